' Message object carrying the Type of pane to close, stored by the constructor in the settable
' Type property.
Imports AvalonDock.Presentation.ViewModel
Imports System.Windows

Namespace Messages
    ''' <summary>
    ''' Close a Pane
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ClosePaneMessage
        Public Sub New(_Type As Type)
            Me.Type = _Type
        End Sub
        Public Property Type As Type
    End Class

End Namespace
