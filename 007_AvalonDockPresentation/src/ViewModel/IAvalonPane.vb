' Interfaces describing a dock pane's bindable state. IAvalonPane covers title, icon, content id
' and the selection, activation, close and visibility flags, and IAvalonAnchorable adds hiding and
' auto-hide minimum sizes.
Imports AvalonDock.Presentation.RelayCommand
Imports System.Windows.Media

Namespace ViewModel
    Public Interface IAvalonPane
        Property Title() As String
        Property IconSource() As ImageSource
        Property ContentId() As String
        Property IsSelected() As Boolean
        Property IsActive() As Boolean
        Property CanClose() As Boolean
        Property IsVisible() As Boolean
      
    End Interface


    Public Interface IAvalonAnchorable
        Inherits IAvalonPane
        Property CanHide() As Boolean
        Property AutoHideMinWidth() As Double
        Property AutoHideMinHeight() As Double
       
    End Interface
End Namespace
