Imports System.Windows
Imports System.Windows.Media.Media3D
Imports CommunityToolkit.Diagnostics
Imports Common.CommonEnumerations
Imports Common.BasisKlassen.MathPCD
Imports GeometRi
Imports System.Linq.Expressions

''' <summary>
''' Wraps one start-group/end-group pair of the part program. Both ends are held as uids, and
''' the end is looked up on first read when it is not set.
''' </summary>
Public Class ClsGroup
    Const ConstClassName As String = "ClsGroup"
    ReadOnly Cmds As PCDLRN.Commands


    Private _ID As String
    Private _StartGroupUid As ClsUID
    Private _EndGroupUid As ClsUID
#Region "Constructor"
    ' default constructor
    Public Sub New()

    End Sub

    ' new contructor that creates a new group with ID _ID, and positions the cursor behind the group start command
    Public Sub New(_cmd As PCDLRN.Command, _cmds As PCDLRN.Commands, _ID As String)
        ' Errors are shown in a message box and then passed on to the caller, so no
        ' half-built object is returned.
        Try
            Me.ID = _ID
            Me.Cmds = _cmds
            Dim uidBehindThisCmd As New ClsUID(_cmd, _cmds)
            ' position cursor behind the _cmd - for this we need to re-find the command in _cmds, for some reason otherwise the InsertionPointAfter does not work
            Dim cmdToInsertBehind As PCDLRN.Command = uidBehindThisCmd.FindCommandAndPositionCursorBehindIt
            Cmds.InsertionPointAfter(cmdToInsertBehind)
            ' add a new start-group command and assign the ID
            Dim newStartgroupCmd As PCDLRN.Command = Cmds.Add(PCDLRN.OBTYPE.ob_StartgroupCmd, True)
            newStartgroupCmd.ID = _ID
            Me.StartGroupUid = New ClsUID(newStartgroupCmd, Cmds)
            ' add a new end-group command
            Dim newEndgroupCmd As PCDLRN.Command = Cmds.Add(PCDLRN.OBTYPE.ob_EndgroupCmd, True)
            Me.EndGroupUid = New ClsUID(newEndgroupCmd, Cmds)
            ' set the cursor behind the new startgroup-command
            Me.StartGroupUid.FindCommandAndPositionCursorBehindIt()


        Catch ex As Exception
            Dim fn As String = String.Format("{0} - {1}()", ConstClassName, "Sub New")
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Throw
        End Try
    End Sub
    ' new contructor that connects with an existing group starting at _StartGroupUid
    Public Sub New(_StartGroupUid As ClsUID, _cmds As PCDLRN.Commands)
        Me.StartGroupUid = _StartGroupUid
        Me.Cmds = _cmds
    End Sub
#End Region

#Region "Properties"
    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set(value As String)
            _ID = value
        End Set
    End Property

    Public Property StartGroupUid() As ClsUID
        Get
            Return _StartGroupUid
        End Get
        Set(value As ClsUID)
            _StartGroupUid = value
        End Set
    End Property

    Public Property EndGroupUid() As ClsUID
        Get
            ' A failed lookup returns Nothing and leaves the field empty, so the next read
            ' walks the program again.
            If _EndGroupUid Is Nothing Then
                _EndGroupUid = FindEndGroupUid()
            End If
            Return _EndGroupUid
        End Get
        Set(value As ClsUID)
            _EndGroupUid = value
        End Set
    End Property
#End Region


#Region "Hilfsfunktionen"
    ''' <summary>
    ''' set execurion block
    ''' </summary>
    Public Function SelectExecutionBlock() As Boolean
        ' True only when the execution block was set without an exception.
        Dim retVal As Boolean = False
        Dim fn As String = String.Format("{0} - {1}", ConstClassName, "SelectExecutionBlock")
        Try
            Dim cwStartGroupCommand = New ClsCommandWrapper(Me.StartGroupUid.FindCommandFromUid)
            Dim cwEndGrouCommand = New ClsCommandWrapper(Me.StartGroupUid.Group.EndGroupUid.FindCommandFromUid)

            ' The end command comes from the start uid's own Group, not from this instance's
            ' EndGroupUid.
            Me.StartGroupUid.PP.SetExecutionBlock(Me.StartGroupUid.FindCommandFromUid, Me.StartGroupUid.Group.EndGroupUid.FindCommandFromUid)
            retVal = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' deletes this group from the part program
    ''' </summary>
    Public Function Delete() As PCDLRN.Command
        ' Always returns Nothing. Failures are only reported in a message box.
        Dim retVal As PCDLRN.Command = Nothing
        Dim fn As String = String.Format("{0} - {1}", ConstClassName, "Delete")
        Try
            Guard.IsNotNull(Me.StartGroupUid, "StartGroupUid")
            If (Me.EndGroupUid Is Nothing) Then
                Me.EndGroupUid = FindEndGroupUid(Me.StartGroupUid.FindCommandFromUid)
            End If
            Guard.IsNotNull(Me.EndGroupUid, "EndGroupUid")
            Dim EndGroupCmd = EndGroupUid.FindCommandFromUid()
            Dim cmd As PCDLRN.Command = Me.StartGroupUid.FindCommandFromUid
            ' Nested groups between the start and end commands are removed with the range.
            cmd.Parent.RemoveCommandRange(cmd, EndGroupCmd)
        Catch ex As Exception
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' closes the PCD-Group of this group's start command if it is still open and positions the cursor behind the group-end command of this group
    ''' </summary>
    Public Function CloseGroupAndPositionCursonBehindEndGroupCommand() As PCDLRN.Command
        Dim retVal As PCDLRN.Command = Nothing
        Dim fn As String = String.Format("{0} - {1}", ConstClassName, "CloseGroupAndPositionCursonBehindEndGroupCommand")

        Try
            Dim StartgroupCmd As PCDLRN.Command = Me.StartGroupUid.FindCommandAndPositionCursorBehindIt
            ' 1 is the toggle value this code uses for closed. ClsUID.OpenGroup writes 2.
            StartgroupCmd.SetToggleString(1, PCDLRN.ENUM_FIELD_TYPES.ft_Str_Bool)
            StartgroupCmd.ReDraw()
            ' Returns the end command, with the cursor behind it so the next insert follows
            ' the group.
            retVal = Me.EndGroupUid.FindCommandAndPositionCursorBehindIt
        Catch ex As Exception
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVal
    End Function


    ''' <summary>
    ''' Das Ende der PCD-Gruppe finden, die von diesem Startgroup-Command geöffnet wurde
    ''' </summary>
    Public Function FindEndGroupUid() As ClsUID
        Dim retVal As ClsUID = Nothing
        ' The "(0)" and "(1)" suffixes tell the two overloads apart in the message box title.
        Dim fn As String = String.Format("{0} - {1}(0)", ConstClassName, "FindEndGroupUid")

        Try
            Dim StartGroupCommand As PCDLRN.Command = Me.StartGroupUid.FindCommandFromUid
            retVal = Me.FindEndGroupUid(StartGroupCommand)
        Catch ex As Exception
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Das Ende der PCD-Gruppe finden, die von diesem Startgroup-Command geöffnet wurde
    ''' </summary>
    Public Function FindEndGroupUid(cmd As PCDLRN.Command) As ClsUID
        Dim retVal As ClsUID = Nothing
        Dim fn As String = String.Format("{0} - {1}(1)", ConstClassName, "FindEndGroupUid")

        Try
            ' Nothing in gives Nothing out, with no message.
            If Not (cmd Is Nothing) Then

                ' This is the caller's command object, and Next() moves it. Callers pass a
                ' freshly found command and look it up again if they still need the start.
                Dim EndGroupCommand As PCDLRN.Command = cmd
                Dim cntLoop As Integer = 0
                ' Counts nested groups still open. For Start A, Start B, End B, End A: Start B
                ' raises it to 1, End B lowers it to 0, and End A ends the loop.
                Dim cntOpenSubgroups As Integer = 0

                Do
                    cntLoop += 1
                    ' After 9,999 steps without a matching end, Guard throws. The catch shows
                    ' the error and the method returns Nothing.
                    Guard.IsLessThan(cntLoop, 10000, "cntLoop")
                    EndGroupCommand.Next()
                    If EndGroupCommand.Type = PCDLRN.OBTYPE.ob_StartgroupCmd Then
                        cntOpenSubgroups += 1
                    End If
                    If EndGroupCommand.Type = PCDLRN.OBTYPE.ob_EndgroupCmd Then
                        If cntOpenSubgroups = 0 Then
                            Exit Do
                        Else
                            cntOpenSubgroups = cntOpenSubgroups - 1
                        End If
                    End If
                Loop
                retVal = New ClsUID(EndGroupCommand, Cmds)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Inserts a new Group and positions the cursor behind the group-start command
    ''' </summary>
    ''' <param name="CmdToInsertAt">Command over which we will insert the group</param>
    ''' <param name="GroupID">the ID of the new Group</param>
    ''' <returns>the Group-Start Command</returns>
    Public Function WriteGroupAndPositionCursorBehindStartGroupCommand(ByRef CmdToInsertAt As PCDLRN.Command, ByVal GroupID As String) As PCDLRN.Command
        Dim retVal As PCDLRN.Command = Nothing
        Dim fn As String = String.Format("{0} - {1}", ConstClassName, "WriteGroupAndPositionCursorBehindStartGroupCommand")
        Try
            If (CmdToInsertAt Is Nothing) Then
                retVal = CmdToInsertAt
                Exit Try
            End If
            Dim l_Cmd As PCDLRN.Command = CmdToInsertAt
            ' Uses the command's Parent rather than the Cmds field, so this also works on an
            ' instance made with the default constructor.
            Dim l_Cmds = l_Cmd.Parent
            l_Cmds.InsertionPointAfter(l_Cmd)

            Dim l_ID = GroupID
            l_Cmd = l_Cmds.Add(PCDLRN.OBTYPE.ob_StartgroupCmd, True)
            l_Cmd.PutText(l_ID, PCDLRN.ENUM_FIELD_TYPES.ft_Str_ID)
            l_Cmd.Marked = True
            StartGroupUid = New ClsUID(l_Cmd)

            l_Cmd = l_Cmds.Add(PCDLRN.OBTYPE.ob_EndgroupCmd, True)
            l_Cmd.Marked = True
            l_Cmd.ReDraw()
            EndGroupUid = New ClsUID(l_Cmd)
            ' Positions the cursor behind the start so following inserts go inside the new
            ' group.
            StartGroupUid.FindCommandAndPositionCursorBehindIt.ReDraw()
            CmdToInsertAt = StartGroupUid.Cmd
            retVal = StartGroupUid.Cmd
        Catch ex As Exception
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVal
    End Function
#End Region


End Class
