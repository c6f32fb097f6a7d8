' Wraps one comment command. InitProperties copies its type, ID and text into private fields, and
' the getters return those copies without going back to the command. The setters update the copy
' first and then write the value to the live command, which is resolved from uid on each access.
' Input and GetLine always go straight to the command.
Imports PCDLRN
Imports UID = Common.PCDWrapper.ClsUID
Imports System.Windows
Imports Common.CommonEnumerations
Public Class ClsCommentWrapper

    Private Const ConstClassName As String = "ClsCommentWrapper"

    ''' <summary>
    ''' Used only for the initial snapshot; later reads and writes go through Command instead.
    ''' </summary>
    Private CommentCommand As PCDLRN.Comment

    Public Sub New(ByVal _PCDCommand As Command, ByVal _PCDCommands As Commands)
        Try
            ' This overload builds its own UID from the command and its collection. The other
            ' overload reuses the caller's UID and resolves the command from it.
            uid = New UID(_PCDCommand, _PCDCommands)
            Me.CommentCommand = _PCDCommand.CommentCommand
            InitProperties()
        Catch ex As Exception
            Dim strProcedure As String = String.Format("{0} - Sub New()", ConstClassName)

            MessageBox.Show(ex.Message, strProcedure, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    Public Sub New(ByVal _uid As UID)
        Dim strProcedure As String = $"{NameOf(ClsCommentWrapper)} - Sub New(ByVal _uid As oUID)"

        Try
            Me.uid = _uid
            Me.CommentCommand = Me.Command.CommentCommand
            InitProperties()
        Catch ex As Exception
            MessageBox.Show(ex.Message, strProcedure, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    Private Sub InitProperties()
        Dim procName As String = String.Format("{0} - {1}", ConstClassName, NameOf(InitProperties))

        Try
            Me._CommentType = Me.CommentCommand.CommentType
            Me._ID = Me.CommentCommand.ID
            Me._Comment = Me.CommentCommand.Comment

            ' The flag is only ever set to True here and is never cleared. A Nothing comment text
            ' makes StartsWith throw into the message box.
            If Me.Comment.StartsWith("FIDES") Then Me.IsFidesComment = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, procName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub
    Public Property uid As UID
    Public Property IsFidesComment As Boolean
    Public Property CommentLines As List(Of String)
    Public ReadOnly Property Command As Command
        Get
            ' Resolved on every access, so a Nothing uid throws a NullReferenceException.
            Return uid.FindCommandFromUid
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Prefers the UID text followed by the joined CommentLines, leaving the second part empty
        ' while CommentLines is Nothing. ID and then the default type name are used only without a
        ' UID.
        If Not uid Is Nothing Then
            Dim Comment As String = String.Empty
            If Not CommentLines Is Nothing Then
                Comment = String.Join(Environment.NewLine, CommentLines)
            End If

            Return $"{uid.ToString}{Environment.NewLine}{Comment}"

        ElseIf Not String.IsNullOrEmpty(Me.ID) Then
            Return ID
        Else
            Return MyBase.ToString()
        End If
    End Function


    Private Function GetCommentLines() As List(Of String)
        Dim ProcName As String = $"{ConstClassName} - {NameOf(GetCommentLines)}"
        Dim Lines As New List(Of String)

        Try
            ' Counts consecutive empty lines, and a non-empty line resets the count, so shorter
            ' gaps inside the comment are kept.
            Dim LeerZeilenCount As Integer = 0

            For i = 1 To 1000
                Dim Zeile As String = Me.GetLine(i)
                Lines.Add(Zeile)

                If String.IsNullOrEmpty(Zeile) Then
                    LeerZeilenCount += 1
                Else
                    LeerZeilenCount = 0
                End If

                ' Twenty empty lines in a row end the read and are removed again. With three text
                ' lines followed by blanks, the count reaches 20 at i = 23, giving start = 3 and
                ' anzahl = 20, so three lines remain.
                If LeerZeilenCount = 20 Then
                    Dim start As Integer = Lines.Count - 20
                    Dim anzahl As Integer = Lines.Count - start
                    Lines.RemoveRange(start, anzahl)
                    Exit For
                End If
            Next i

        Catch ex As Exception
            MessageBox.Show(ex.Message, ProcName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return Lines
    End Function

    Public Function GetLine(Line As Integer) As String
        Return Me.Command.CommentCommand.GetLine(Line)
    End Function

    Private _CommentType As ENUM_PCD_COMMENT_TYPES
    Private _ID As String
    Private _Comment As String


    Public Property CommentType As ENUM_PCD_COMMENT_TYPES
        Get
            Return Me._CommentType
        End Get
        Set(value As ENUM_PCD_COMMENT_TYPES)
            Me._CommentType = value
            ' The field is updated before the command is resolved, so a failing write still leaves
            ' the new value in the getter.
            Me.Command.CommentCommand.CommentType = value
        End Set
    End Property

    Public Property ID As String
        Get
            Return Me._ID
        End Get
        Set(value As String)
            Me._ID = value
            Me.Command.CommentCommand.ID = value
        End Set
    End Property

    Public Property Comment As String
        Get
            Return Me._Comment
        End Get
        Set(value As String)
            Me._Comment = value
            Me.Command.CommentCommand.Comment = value
        End Set
    End Property

    Public Property Input As String
        Get
            Return Me.Command.CommentCommand.Input
        End Get
        Set(value As String)
            Me.Command.CommentCommand.Input = value
        End Set
    End Property
End Class
