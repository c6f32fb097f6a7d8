' Collects the alignment commands of one alignment into wrappers, starting from the command a uid
' points to. When that command begins an alignment block, each command from it up to the
' end-alignment command is wrapped and listed, with the iterative one also kept separately;
' otherwise just the single command is wrapped. The constructor does all the work, and the
' properties only hold its results.
Option Explicit On
Imports System

Imports PCDLRN

Public Class ClsAlignmentCommandsWrapper

    Private _WIteratAlignCommand As ClsAlignmentCommandWrapper

    Private _WAlignCommands As List(Of ClsAlignmentCommandWrapper) = New List(Of ClsAlignmentCommandWrapper)


    Private _Uid As ClsUID

    Private _ID As String

#Region "Constructors&Destructors"

    ''' <summary>
    ''' Exits with empty results when the uid finds no command. For a block of START_ALIGN, ALIGN,
    ''' ITERATALIGN and end, three wrappers are listed, the start command included and the end one
    ''' not, and WIteratAlignCommand is the third; with several iterative commands the last one
    ''' wins. A lone ITERATALIGN command is kept only in WIteratAlignCommand, not in the list.
    ''' </summary>
    Public Sub New(ByRef _uid As ClsUID)

        Const ConstClassName As String = "ClsAlignmentCommandsWrapper" ' NameOf(ClsAlignmentCommandsWrapper)
        Dim ConstSubName As String = String.Format("{0} - Sub New()", ConstClassName)
        Dim Cmd As Command

        Try
            Me.Uid = _uid
            Cmd = Me.Uid.FindCommandAndPositionCursorBehindIt()
            If Cmd Is Nothing Then Exit Sub
            If Cmd.Type = OBTYPE.START_ALIGN Then
                Me.ID = Cmd.ID
                Dim Cmds As PCDLRN.Commands = Cmd.Parent
                While (Cmd.Type <> OBTYPE.EndAlignment_CMD)
                    Dim _uid2 As ClsUID = New ClsUID(Cmd, Cmds)
                    Dim _WAlignCommand As ClsAlignmentCommandWrapper = New ClsAlignmentCommandWrapper(_uid2)
                    If Cmd.Type = OBTYPE.ITERATALIGN_CMD Then
                        Me.WIteratAlignCommand = _WAlignCommand
                    End If
                    Me.WAlignCommands.Add(_WAlignCommand)
                    ' Next is called for its effect on Cmd itself, since its result is not used;
                    ' the loop test reads Cmd.Type again after it.
                    Cmd.Next()
                End While
            Else
                If Cmd.Type = OBTYPE.ITERATALIGN_CMD Then
                    Dim _WAlignCommand As ClsAlignmentCommandWrapper = New ClsAlignmentCommandWrapper(Me.Uid)
                    Me.WIteratAlignCommand = _WAlignCommand
                Else
                    Dim _wClsAlignmentCommand As ClsAlignmentCommandWrapper = New ClsAlignmentCommandWrapper(Me.Uid)
                    Me.WAlignCommands.Add(_wClsAlignmentCommand)
                End If
            End If
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ConstSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try
    End Sub

#End Region

#Region "Properties"
    Public Property WIteratAlignCommand() As ClsAlignmentCommandWrapper
        Get
            Return _WIteratAlignCommand
        End Get
        Set
            _WIteratAlignCommand = Value
        End Set
    End Property

    Public Property WAlignCommands() As List(Of ClsAlignmentCommandWrapper)
        Get
            Return _WAlignCommands
        End Get
        Set
            _WAlignCommands = Value
        End Set
    End Property

    Public Property Uid() As ClsUID
        Get
            Return _Uid
        End Get
        Set
            _Uid = Value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set
            _ID = Value
        End Set
    End Property

#End Region

End Class
