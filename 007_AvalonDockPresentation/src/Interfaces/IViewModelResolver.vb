Imports AvalonDock.Presentation.AvalonBase

Namespace Interfaces
    ''' <summary>
    ''' Used by ApplicationViewModel to resolve content and views.
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IViewModelResolver
        ''' <summary>
        '''  Resolve IDs to ViewModels 
        ''' </summary>
        ''' <param name="content_id"> transforms between id to viewmodel</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function ContentViewModelFromID(content_id As String) As BaseViewModel
         
    End Interface
End Namespace
