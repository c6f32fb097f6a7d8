' Listens on the MVVM Toolkit messenger for UpdateStatusBar messages and hands each message's
' status info to the progress reporter that the info itself carries. Registration runs once in the
' constructor, so every instance starts listening as soon as it is created.
Imports GeometRi
Imports PCDLRN
Imports System.ComponentModel
Imports CommunityToolkit.mvvm.ComponentModel
Imports CommunityToolkit.Mvvm.Input
Imports CommunityToolkit.Mvvm.Messaging
Imports Common.BasisKlassen
Imports Common.Localization
Imports Common.CommonEnumerations
Imports Common.PCDWrapper.Messages
Imports System.Windows

Public Class ClsMessageListener
    Inherits ObservableRecipient

#Region "Constructors"

    Public Sub New()
        InitMessenger()
    End Sub

#End Region

#Region "Properties"
    Private Const ConstClassName As String = NameOf(ClsMessageListener)

    Private _WSelectedCmd As ClsCommandWrapper
    Public Property WSelectedCmd As ClsCommandWrapper
        Get
            Return _WSelectedCmd
        End Get
        Set(value As ClsCommandWrapper)
            _WSelectedCmd = value
        End Set
    End Property
#End Region

    Private Sub InitMessenger()
        ' A message with no status info, or info with no progress object, is dropped without
        ' error; otherwise the info object is passed to its own reporter.
        Me.Messenger.Register(Of UpdateStatusBar)(Me,
            Sub(r, m)
                Dim StatusBarInfo As ClsStatusBarInfo = m.StatusBarInfo
                StatusBarInfo?.IProgress?.Report(StatusBarInfo)
            End Sub)
    End Sub

    Public ReadOnly Property BindableProperty As Boolean
        Get
            Return True
        End Get
    End Property

End Class
