' Message object carrying the name of a layout file. Its constructor stores the name and reports
' any exception in a warning box captioned "Messages - LayoutResetMessage" instead of throwing.
Imports System.Windows

Namespace Messages
    ''' <summary>
    ''' Class to delete the current resetlayout file 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LayoutResetMessage
        Public Sub New(_layoutFileName As String)
            Dim Caption As String = String.Format("{0} - {1}", "Messages", "LayoutResetMessage")
            Try
                Me.LayoutFileName = _layoutFileName
            Catch ex As Exception
                MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub
        Public Property LayoutFileName As String
    End Class
End Namespace
