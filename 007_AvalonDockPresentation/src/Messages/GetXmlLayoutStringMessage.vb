' Message object that carries a layout XML string. The constructor stores it and, if the
' assignment throws, shows the exception text in a warning box captioned "Messages -
' GetXmlLayoutStringMessage" rather than propagating it.
Imports System.Windows

Namespace Messages
    ''' <summary>
    ''' Constructor to get Xml Content for selected content
    ''' </summary>
    ''' <remarks></remarks>
    Public Class GetXmlLayoutStringMessage
        Public Sub New(_LayoutXmlString As String)
            Dim Caption As String = String.Format("{0} - {1}", "Messages", "GetXmlLayoutStringMessage")
            Try

                Me.LayoutXmlString = _LayoutXmlString
            Catch ex As Exception
                MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Public Property LayoutXmlString As String
    End Class

End Namespace
