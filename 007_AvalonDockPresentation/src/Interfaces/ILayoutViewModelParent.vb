Imports System.Windows
Imports Xceed.Wpf.AvalonDock.Layout.Serialization

Namespace Interfaces
    ''' <summary>
    ''' A LayoutInterface
    ''' Used by LayoutViewModel. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface ILayoutViewModelParent
        ''' <summary>
        ''' Parent contract for the layout view model: busy state, the app data folder, and content
        ''' reload during layout deserialization.
        ''' </summary>
        Property IsBusy() As Boolean
        ReadOnly Property DirAppData() As String
        ''' <summary>
        ''' Reload the content to be loaded during the layout
        ''' </summary>
        ''' <param name="args"></param>
        ''' <remarks></remarks>
        Sub ReloadContentOnStartUp(args As LayoutSerializationCallbackEventArgs)

    End Interface

End Namespace
