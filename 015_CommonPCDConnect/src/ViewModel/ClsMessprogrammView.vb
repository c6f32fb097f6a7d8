' Wraps a part program object for display, copying its full name, name, modified flag and command
' count once in the constructor. Later changes reach the UI only through the setters:
' CommandsCounter and IsModified raise change notifications, and IsModified sets HasChange
' whenever its value flips. Each HasChange assignment also broadcasts a PPHasChangedMessage
' through the default WeakReferenceMessenger, so other parts of the program can react without
' holding a reference to this object.
Imports System.Windows
Imports CommunityToolkit.Mvvm.Messaging
Imports Common.PCDConnect.Messages

Namespace ViewModel
''' <summary>
''' Klasse Messprogramm Details
''' </summary>
Public Class ClsMessprogrammView
    Inherits ViewModel_PCDConnectBase
    Private Const ConstClassName As String = "ClsMessprogrammView"

    Private _Messprogramm As PCDLRN.PartProgram
    Private _Name As String
    Private _FullName As String
    Private _CommandsCounter As Int32

    Private _IsModified As Boolean
    Private _StatusHasChanged As Boolean = False
    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    Public Sub New(_PP As PCDLRN.PartProgram)
        Dim StrFunctionName As String = String.Format("{0} - Sub New()", ConstClassName)
        Try
            Me.Messprogramm = _PP
            Me.FullName = Messprogramm.FullName
            Me.Name = Messprogramm.Name
            ' A separate Try lets a failed IsModified read leave the flag False while the command
            ' count is still read.
            Try
                Me.IsModified = Messprogramm.IsModified
            Catch ex As Exception

            End Try

            If Messprogramm.Commands IsNot Nothing Then
                ' CommandsCounter stays 0 when Commands is Nothing.
                Me.CommandsCounter = CType(Messprogramm.Commands, PCDLRN.ICommands).Count
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, StrFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    Public Property Messprogramm() As PCDLRN.PartProgram
        Get
            Return Me._Messprogramm
        End Get
        Set(value As PCDLRN.PartProgram)
            Me._Messprogramm = value
        End Set
    End Property


    ''' <summary>
    ''' Name and FullName raise no change notification, so bound views keep the values shown when
    ''' the object was built.
    ''' </summary>
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(value As String)
            Me._Name = value
        End Set
    End Property
    Public Property FullName() As String
        Get
            Return Me._FullName
        End Get
        Set(value As String)
            Me._FullName = value
        End Set
    End Property

    Public Property CommandsCounter() As Int32
        Get
            Return Me._CommandsCounter
        End Get
        Set(value As Int32)
            Me._CommandsCounter = value
            Me.OnPropertyChanged("CommandsCounter")
        End Set
    End Property

    Public Property IsModified() As Boolean
        Get
            Return Me._IsModified
        End Get
        Set(value As Boolean)
            ' Any flip sets HasChange True, even True to False; a repeated value only raises the
            ' IsModified notification.
            If Not _IsModified = value Then
                Me._IsModified = value
                Me.HasChange = True
            End If
            Me._IsModified = value
            Me.OnPropertyChanged("IsModified")
        End Set
    End Property

    Public Property HasChange() As Boolean
        Get
            Return Me._StatusHasChanged
        End Get
        Set(value As Boolean)
            ' Each assignment sends a message, even with an unchanged value.
            Me._StatusHasChanged = value
            Dim msg As PPHasChangedMessage = New PPHasChangedMessage(value)
            WeakReferenceMessenger.Default.Send(msg)
            Me.OnPropertyChanged("HasChange")
        End Set
    End Property

End Class
End Namespace
