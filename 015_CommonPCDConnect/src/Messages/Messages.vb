Imports System.Windows

Namespace Messages
''' <summary>
''' Message that PCDMIS is connected
''' </summary>
Public Class PCDIsConnectedMessage

    ''' <summary>
    ''' Message that PCDMIS Is connected
    ''' </summary>
    ''' <param name="_IsConnected"></param>
    Public Sub New(ByVal _IsConnected As Boolean)
        ' loggerText is built up front so it can serve as the warning box caption if the
        ' assignment fails.
        Dim loggerText As String = String.Format("{0} - {1}", "Messages", "PCDIsConnectedMessage")

        Try
            Me.IsConnected = _IsConnected

        Catch ex As Exception
            MessageBox.Show(ex.Message, loggerText, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    Private _IsConnected As Boolean

    ''' <summary>
    ''' The setter is public, so a receiver can change the value after the message has been sent.
    ''' </summary>
    Public Property IsConnected() As Boolean
        Get
            Return _IsConnected
        End Get
        Set(value As Boolean)
            _IsConnected = value
        End Set
    End Property


End Class

''' <summary>
''' Message that PP Has Changed
''' </summary>
Public Class PPHasChangedMessage

    ''' <summary>
    ''' Message that the part program has changed
    ''' </summary>
    ''' <param name="_HasChanged"></param>
    Public Sub New(ByVal _HasChanged As Boolean)
        ' loggerText is built up front so it can serve as the warning box caption if the
        ' assignment fails.
        Dim loggerText As String = String.Format("{0} - {1}", "Messages", "PPHasChangedMessage")

        Try
            Me.HasChanged = _HasChanged

        Catch ex As Exception
            MessageBox.Show(ex.Message, loggerText, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    Private _HasChanged As Boolean

    Public Property HasChanged() As Boolean
        Get
            Return _HasChanged
        End Get
        Set(value As Boolean)
            _HasChanged = value
        End Set
    End Property


End Class
End Namespace
