' Message object sent through the messenger to carry a ClsStatusBarInfo to listeners such as
' ClsMessageListener, which report it through the info's own progress object.
Imports Common.BasisKlassen
Imports System.Windows

Namespace Messages
    Public Class UpdateStatusBar
        Private _StatusBarInfo As ClsStatusBarInfo

        ''' <summary>
        ''' Nothing is accepted and stored, and the listener then ignores the message.
        ''' </summary>
        Public Sub New(_StatusBar As ClsStatusBarInfo)
            Try
                Me.StatusBarInfo = _StatusBar
            Catch ex As Exception
                MessageBox.Show(ex.Message, "UpdateStatusBar - Sub New()", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Public Property StatusBarInfo As ClsStatusBarInfo
            Get
                Return _StatusBarInfo
            End Get
            Set(value As ClsStatusBarInfo)
                _StatusBarInfo = value
            End Set
        End Property

    End Class

End Namespace
