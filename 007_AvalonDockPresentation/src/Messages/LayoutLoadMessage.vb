' Message object that pairs a layout XML string with the name of the layout file it belongs to.
Imports System.Windows

Namespace Messages
    ''' <summary>
    ''' Class to select the content Xml filename and Content.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class LayoutLoadMessage
        Public Sub New(_LayoutXmlString As String, _layoutFileName As String)
            Dim Caption As String = String.Format("{0} - {1}", "Messages", "LayoutLoadMessage")
            ' Any exception while storing the two values is shown in a warning box captioned
            ' "Messages - LayoutLoadMessage" and swallowed, so construction still completes.
            Try
                Me.LayoutXmlString = _LayoutXmlString
                Me.LayoutFileName = _layoutFileName
            Catch ex As Exception
                MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub
        Public Property LayoutXmlString As String
        Public Property LayoutFileName As String
    End Class

End Namespace
