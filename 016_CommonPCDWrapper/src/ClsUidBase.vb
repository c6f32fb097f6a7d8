' Wraps the unique ID pair (Hi, Lo) of a PCDLRN command, together with the Commands collection it
' came from. Each operation looks the live command up again through FindByUniqueID rather than
' keeping the command object. The constructors that take a command fill Hi, Lo, ID, Type and
' IndexInPP through IntitializeClass. The integer constructor sets only the pair, so Cmds must be
' assigned before any lookup. On top of that lookup, the methods move the insertion point, mark,
' scroll to or remove the command, read its arm assignment, and search upward for a preceding
' command whose arm does not conflict. Most exceptions end in a warning message box and a default
' result.
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Windows
Imports Common.CommonEnumerations

<Serializable()>
Public Class ClsUidBase
  Implements IEquatable(Of ClsUID)

#Region "fields"
  Private Const ConstClassName As String = "ClsUidBase"

  ''' <summary>
  ''' Both start at -1 until GetUniqueID or the integer constructor sets them. Every lookup and
  ''' Equals use only this pair.
  ''' </summary>
  Protected _Lo As Integer = -1
  Protected _Hi As Integer = -1
  Private _WrappedCmd As ClsCommandWrapper
  ''' <summary>
  ''' Every finder checks this first. While it is Nothing they return Nothing, False or NOTDEFINED
  ''' instead of throwing.
  ''' </summary>
  Private _Cmds As PCDLRN.Commands
  Private _ID As String = "None"  ' CommandID
  ''' <summary>
  ''' Stays -1 when IndexOf fails in IntitializeClass.
  ''' </summary>
  Private _IndexInPP As Integer = -1
  Private _Type As String = String.Empty

#End Region

  'no argument constructor
  Public Sub New()
  End Sub

  'parameter constructors
  Public Sub New(_cmd As PCDLRN.Command)

    Try
      ' A Nothing command leaves every field at its default, including Cmds, so later lookups find
      ' nothing.
      If _cmd Is Nothing Then Exit Sub
      ' This overload takes the collection from the command's Parent, while the two-argument
      ' overload lets the caller pass it in.
      _Cmds = _cmd.Parent
      Call IntitializeClass(_cmd)
    Catch ex As Exception
      Dim strTitle As String = String.Format("{0} - Sub New(1)", ConstClassName)
      MessageBox.Show(ex.Message, strTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
  End Sub

  Public Sub New(_cmd As PCDLRN.Command, _commmands As PCDLRN.Commands)

    Try
      If _cmd Is Nothing Then Exit Sub
      _Cmds = _commmands
      Call IntitializeClass(_cmd)
    Catch ex As Exception
      Dim strTitle As String = String.Format("{0} - Sub New(1)", ConstClassName)
      MessageBox.Show(ex.Message, strTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
  End Sub


  ''' <summary>
  ''' Cmds is not set here, so FindByUniqueID-based methods return their empty result until the
  ''' caller assigns Cmds.
  ''' </summary>
  Public Sub New(_Lo As Integer, _Hi As Integer)
    Me.Lo = _Lo
    Me.Hi = _Hi
  End Sub

#Region "Properties"
  Public Property Lo As Integer
    Get
      Return _Lo
    End Get
    Set(ByVal value As Integer)
      _Lo = value
    End Set
  End Property

  Public Property Hi As Integer
    Get
      Return _Hi
    End Get
    Set(ByVal value As Integer)
      _Hi = value
    End Set
  End Property

  Public Property WrappedCmd As ClsCommandWrapper
    Get
      Return _WrappedCmd
    End Get
    Set(value As ClsCommandWrapper)
      _WrappedCmd = value
    End Set
  End Property

  Public Property Cmds As PCDLRN.Commands
    Get
      Return _Cmds
    End Get
    Set(value As PCDLRN.Commands)
      _Cmds = value
    End Set
  End Property

  ''' <summary>
  ''' Unlike the finders, this reads Cmds without a Nothing check.
  ''' </summary>
  Public ReadOnly Property PP As PCDLRN.PartProgram
    Get
      Return Cmds.Parent
    End Get
  End Property

  Public Property ID As String
    Get
      Return _ID
    End Get
    Set(ByVal value As String)
      _ID = value
    End Set
  End Property

  Public Property IndexInPP As Integer
    Get
      Return _IndexInPP
    End Get
    Set(ByVal value As Integer)
      _IndexInPP = value
    End Set
  End Property

  Public Property Type As String
    Get
      Return _Type
    End Get
    Set(value As String)
      _Type = value
    End Set
  End Property

  Public ReadOnly Property DisplayString As String
    Get
      Return String.Format("{0},{1}", _Lo, _Hi)
    End Get
  End Property


#End Region

#Region "Public methods"
  'initialize _cmd and display string
  Private Sub IntitializeClass(_cmd As PCDLRN.Command)

    Try
      ' GetUniqueID takes Hi first, the same argument order FindByUniqueID(Hi, Lo) uses everywhere
      ' below.
      _cmd.GetUniqueID(_Hi, _Lo) 'writes  _Hi, _Lo
      _ID = _cmd.ID
      _Type = _cmd.Type

      ' The nested Try means a failed IndexOf is only traced, and IndexInPP keeps -1. The ID and
      ' type already read survive instead of falling into the outer warning box.
      Try
        _IndexInPP = _Cmds.IndexOf(_cmd)
      Catch ex As Exception
        Dim strLocationID As String = String.Format("{0} - {1}", ConstClassName, "IntitializeClass")
        Trace.WriteLine($"Handeled exception in {strLocationID} - {ToString()}")
      End Try

    Catch ex As Exception
      Dim strTitle As String = String.Format("{0} - {1}", ConstClassName, "IntitializeClass")
      MessageBox.Show(ex.Message, strTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try

  End Sub

  'find _pcdCmds ClsUID returns object if found, if not returns nothing
  Public Function FindCommandFromUid() As PCDLRN.Command
    Dim _cmd As PCDLRN.Command = Nothing

    If (Cmds IsNot Nothing) Then

      _cmd = Cmds.FindByUniqueID(Hi, Lo)
      If _cmd IsNot Nothing Then
        Return _cmd
      End If

    End If

    Return Nothing
  End Function

  'find _pcdCmds ClsUID, and set _currentcmd to command after it returns object if found, if not returns nothing
  Public Function FindCommandAndPositionCursorBehindIt() As PCDLRN.Command
    Dim _cmd As PCDLRN.Command = Nothing

    If (Cmds IsNot Nothing) Then
      _cmd = Cmds.FindByUniqueID(Hi, Lo)
      If (_cmd IsNot Nothing) Then
        Cmds.InsertionPointAfter(_cmd)
        Return _cmd
      End If

    End If

    Return Nothing
  End Function

  Public Function GetAlignmentID() As String

    ' The cursor is placed after this command and CurrentArm is corrected before the expression is
    ' solved, so it is evaluated from this command's position. The answer is read as StringValue.
    Dim _CurrentCmd As PCDLRN.Command = ToggleCurrentArmToCommand()
    Dim strCmd As String = "GETCOMMAND(""1"",""UP"",""1"")"
    ' calculate this command that returns the alignmentcommand for it
    Dim strAlignmentID As String = _CurrentCmd.SolveExpression(strCmd).StringValue

    Trace.WriteLine($"  GetAlignmentID: Feature '{ID}' → AlignmentID '{strAlignmentID}'")
    Return strAlignmentID
  End Function

  Public Function ToggleCurrentArmToCommand() As PCDLRN.Command
    ' Move cursor just after current command
    Dim _CurrentCmd As PCDLRN.Command = FindCommandAndPositionCursorBehindIt()
    ' pcd4u Bug: Now correct CurrentArm property
    If (Me.Cmds IsNot Nothing) Then
      Dim _Pp As PCDLRN.PartProgram = Me.Cmds.Parent
      ' The flags are tested in the order master, slave, both, and only the first match acts.
      ' CurrentArm is written only when it differs, so an arm already correct produces no trace.
      ' Both-arm commands are put on arm 1.
      If _CurrentCmd.MasterArm AndAlso _Pp.CurrentArm <> 1 Then ' fix bug in PCDmis PP-Dienst
        Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_Pp.CurrentArm} to 1 (MasterArm) for feature {ID}")
        _Pp.CurrentArm = 1
      ElseIf _CurrentCmd.SlaveArm AndAlso _Pp.CurrentArm <> 2 Then ' fix bug in PCDmis PP-Dienst
        Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_Pp.CurrentArm} to 2 (SlaveArm) for feature {ID}")
        _Pp.CurrentArm = 2
      ElseIf _CurrentCmd.BothArms AndAlso _Pp.CurrentArm <> 1 Then ' both arms - set to master
        Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_Pp.CurrentArm} to 1 (MasterArm) for feature {ID}")
        _Pp.CurrentArm = 1
      End If
    End If
    Return _CurrentCmd
  End Function

  Public Function FindCommandAndPositionCursorAboveIt() As PCDLRN.Command

    Dim _cmd As PCDLRN.Command = Nothing

    If (Cmds IsNot Nothing) Then

      _cmd = Cmds.FindByUniqueID(Hi, Lo)
      If _cmd IsNot Nothing Then
        ' Prev repositions this same Command object to its predecessor. The insertion point and
        ' current command therefore become the one just above the target, and that predecessor is
        ' what is returned.
        _cmd.Prev()
        Cmds.InsertionPointAfter(_cmd)
        Cmds.SetCurrentCommand(_cmd)
        Return _cmd
      End If

    End If

    Return Nothing

  End Function

  ' if command associated with this uid is preceeded by FIDES: comment returns a ClsCommandWrapper
  Public Function FindFidesCommentCommand() As ClsCommandWrapper

    Dim _Cmd As PCDLRN.Command
    Dim _Result As ClsCommandWrapper = Nothing

    If (Cmds IsNot Nothing) Then

      _Cmd = Cmds.FindByUniqueID(Hi, Lo)
      If _Cmd IsNot Nothing Then
        _Cmd.Prev()
        ' StartsWith is case-sensitive here, so only text beginning exactly with "FIDES:" counts.
        ' The wrapper is built around the preceding comment, not around the target command.
        If _Cmd.IsComment AndAlso _Cmd.CommentCommand.Comment.StartsWith("FIDES:") Then
          _Result = New ClsCommandWrapper(_Cmd)

        End If
      End If

    End If

    Return _Result

  End Function

  Public Function MarkCommand() As PCDLRN.Command
    Dim _cmd As PCDLRN.Command = Nothing

    If (Cmds IsNot Nothing) Then

      _cmd = Cmds.FindByUniqueID(Hi, Lo)
      If _cmd IsNot Nothing Then
        ' Start and end are the same command, so the execution block covers just this one command.
        Cmds.Parent.SetExecutionBlock(_cmd, _cmd)
        Return _cmd
      End If

    End If

    Return Nothing
  End Function

  Public Function ScrollCommandIntoViewAndPositionCursorBehindIt() As PCDLRN.Command

    Dim _cmd As PCDLRN.Command = Nothing

    If (Cmds IsNot Nothing) Then

      _cmd = Cmds.FindByUniqueID(Hi, Lo)
      If _cmd IsNot Nothing Then
        _cmd.Prev()
        Cmds.InsertionPointAfter(_cmd)
        ' A temporary command of type 72 is added after the predecessor, redrawn and removed
        ' again, so the program holds the same commands afterwards.
        _cmd = Cmds.Add(CType(72, PCDLRN.OBTYPE), True)
        _cmd.ReDraw()
        _cmd.Remove()

        ' The lookup runs again after the temporary edit. The final insertion point is after the
        ' target, and the target itself is returned.
        _cmd = FindCommandAndPositionCursorBehindIt()
        Return _cmd
      End If

    End If

    Return Nothing
  End Function

  Public Function Remove() As Boolean

    Dim _Cmd As PCDLRN.Command

    If (Cmds IsNot Nothing) Then

      _Cmd = Cmds.FindByUniqueID(Hi, Lo)
      If _Cmd IsNot Nothing Then
        ' The result of Remove is not checked. True only means the command was found and Remove
        ' was called.
        _Cmd.Remove()
        Return True
      End If

    End If

    Return False

  End Function

  Public Function GetArmAssignment() As ENUM_ARMASSIGNMENT       'MasterArm = 1, SlaveArm = 2, BothArms (MasterArm oder SlaveArm kann beides sein)
    Dim strLocationID As String = String.Format("{0} - {1}", "ClsUID", "GetArmAssignment")

    ' NOTDEFINED is what remains when Cmds is Nothing, the command is not found, no arm flag is
    ' set, or an exception occurs.
    GetArmAssignment = ENUM_ARMASSIGNMENT.NOTDEFINED
    Try
      If (Cmds IsNot Nothing) Then

        Dim _Cmd = Cmds.FindByUniqueID(Hi, Lo)
        If _Cmd IsNot Nothing Then
          If (_Cmd.MasterArm) Then
            GetArmAssignment = ENUM_ARMASSIGNMENT.ARM1
          ElseIf (_Cmd.SlaveArm) Then
            GetArmAssignment = ENUM_ARMASSIGNMENT.ARM2
          ElseIf (_Cmd.BothArms) Then
            GetArmAssignment = ENUM_ARMASSIGNMENT.BOTHARMS
          End If
        End If

      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, strLocationID, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try

  End Function

  Public Function GetAlignmentIDFromGetAlignmentCommand() As String
    Dim strRet As String = String.Empty
    Try
      Dim strAlignmentID As String = GetAlignmentCommand.ID
      ' Only an ID that splits into exactly two parts is cut. For example, "A1:2" becomes "A1",
      ' while "A1" or "A:B:C" is returned unchanged.
      Dim splitstring() As String = strAlignmentID.Split(New Char() {":"c})
      If splitstring.Length = 2 Then
        strAlignmentID = splitstring(0)
      End If
      strRet = strAlignmentID

    Catch ex As Exception
      Dim strLocation As String = String.Format("{0} - {1}", "ClsUID", "GetAlignmentIDFromGetAlignmentCommand")
      MessageBox.Show(ex.Message, strLocation, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
    Return strRet
  End Function

  Public Function GetAlignmentCommand() As ClsCommandWrapper
    Dim strLocation As String = String.Format("{0} - {1}", "ClsUID", "GetAlignmentCommand")
    GetAlignmentCommand = Nothing
    Try
      If (Not Cmds Is Nothing) Then
        Dim _Cmd = Cmds.FindByUniqueID(Hi, Lo)
        If (Not _Cmd Is Nothing) Then

          Dim nCounter As Integer = 0
          Dim strCmd As String
          Dim newCmd As PCDLRN.Command = Nothing
          Dim strCmd10 As String
          Dim newCmd10 As PCDLRN.Command = Nothing
          ' Asks for the nCounter-th command of type "1" above this one, stopping at the first
          ' whose arm does not conflict or when none is left. If all 1000 candidates conflict,
          ' newCmd still holds the last one checked.
          While (nCounter < 1000)
            nCounter += 1
            strCmd = String.Format("GETCOMMAND(""1"",""UP"",""{0}"")", nCounter)
            newCmd = _Cmd.SolveExpression(strCmd).CommandValue
            If newCmd Is Nothing Then
              Exit While
            Else
              If (IsArmAssignmentCompatible(_Cmd, newCmd)) Then
                Exit While
              End If
            End If
          End While
          nCounter = 0
          ' The same upward search, repeated for commands of type "10", with the counter reset
          ' first.
          While (nCounter < 1000)
            nCounter += 1
            strCmd10 = String.Format("GETCOMMAND(""10"",""UP"",""{0}"")", nCounter)
            newCmd10 = _Cmd.SolveExpression(strCmd10).CommandValue
            If newCmd10 Is Nothing Then
              Exit While
            Else
              If (IsArmAssignmentCompatible(_Cmd, newCmd10)) Then
                Exit While
              End If
            End If
          End While
          'both arm assignment
          If (Not newCmd Is Nothing AndAlso Not newCmd10 Is Nothing) Then
            ' When both searches succeed, the higher index wins, meaning the candidate nearer
            ' above the source. For example, type "1" at index 5 and type "10" at index 12 returns
            ' the index-12 command. Equal indexes also return newCmd10.
            Dim nIndex1 As Integer = Cmds.IndexOf(newCmd)
            Dim nIndex2 As Integer = Cmds.IndexOf(newCmd10)
            If (nIndex1 > nIndex2) Then
              Return New ClsCommandWrapper(newCmd)
            Else
              Return New ClsCommandWrapper(newCmd10)
            End If
          ElseIf (Not newCmd Is Nothing) Then
            Return New ClsCommandWrapper(newCmd)
          ElseIf (Not newCmd10 Is Nothing) Then
            Return New ClsCommandWrapper(newCmd10)
          End If

        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, strLocation, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try

  End Function


  'returns a string in the form "ID - Type= Type,  (Uid= Lo,Hi)"
  Public Overrides Function ToString() As String
    Return String.Format("{0} - Type= {1},  (Uid= {2},{3})", ID, Type, Lo, Hi)
  End Function

#End Region

#Region "IEqualable interface methods"
  ''' <summary>
  ''' The argument must cast to ClsUID, so any other type yields False before the pair is compared.
  ''' </summary>
  Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
    Dim bResult As Boolean = False
    Dim strLocationID As String = String.Format("{0} - {1}", ConstClassName, "Equals")
    Try
      If obj Is Nothing Then
        bResult = False
        Exit Function
      End If

      Dim other As ClsUID = TryCast(obj, ClsUID)
      If other Is Nothing Then
        bResult = False
        Exit Function
      Else
        bResult = Equals(other)
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message, strLocationID, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
    Return bResult
  End Function

  'we have to decide when a ClsUID should be the same objects
  Public Overloads Function Equals(ByVal other As ClsUID) As Boolean Implements IEquatable(Of ClsUID).Equals
    Dim _Result As Boolean = False
    Dim strLocationID As String = String.Format("{0} - {1}", ConstClassName, "Equals")
    Try

      ' ID, Type and Cmds are ignored, so UIDs with the same pair count as equal even if they came
      ' from different collections. A Nothing argument throws, which shows the warning and returns
      ' False.
      If (Me.Hi = other.Hi AndAlso Me.Lo = other.Lo) Then
        _Result = True
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message, strLocationID, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try

    Return _Result

  End Function

  Private Function IsArmAssignmentCompatible(sourceCmd As PCDLRN.Command, AlignmentCmd As PCDLRN.Command) As Boolean
    Dim bIsCompatible As Boolean = True

    ' Only a master/slave cross pair conflicts. Both-arm or unflagged commands on either side
    ' count as compatible.
    If (sourceCmd.MasterArm AndAlso AlignmentCmd.SlaveArm) Then
      bIsCompatible = False
    ElseIf (sourceCmd.SlaveArm AndAlso AlignmentCmd.MasterArm) Then
      bIsCompatible = False
    End If

    Return bIsCompatible
  End Function

#End Region


  ''' <summary>
  ''' The members take the default values 0 to 3, so ARM1 is 0 and ARM2 is 1. GetArmAssignment maps
  ''' MasterArm, SlaveArm and BothArms onto the first three.
  ''' </summary>
  Public Enum ENUM_ARMASSIGNMENT
    ARM1
    ARM2
    BOTHARMS
    NOTDEFINED
  End Enum

End Class
