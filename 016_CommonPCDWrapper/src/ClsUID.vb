' Wraps one part-program command, which is looked up in Cmds by its Hi/Lo unique ID. The command
' and its alignment, dimension or group helpers are resolved lazily on first access and then
' cached. The wrapper methods work on start-group commands and the commands that follow them: they
' open or close the group toggle, create a new group through ClsGroup, or remove a range of
' commands. Most of them need Cmds to be set; without it they do nothing and return Nothing.
Imports System.Windows
Imports System.Windows.Media.Media3D
Imports CommunityToolkit.Diagnostics
Imports Common.CommonEnumerations

<Serializable>
Public Class ClsUID
    Inherits Common.PCDWrapper.ClsUidBase

    Const ConstClassName As String = "ClsUID"

    Private _Cmd As PCDLRN.Command
    Private _AlignmentUid As ClsAlignmentUid
    Private _DimensionUid As ClsDimensionUid
    Private _Group As ClsGroup

#Region "Properties"


    Public ReadOnly Property Cmd() As PCDLRN.Command
        Get
            ' The lookup repeats on every access until it finds a command, so a Nothing result is
            ' not cached.
            If (_Cmd Is Nothing) AndAlso (Not (Cmds Is Nothing)) Then
                _Cmd = Cmds.FindByUniqueID(Hi, Lo)
            End If
            Return _Cmd
        End Get
    End Property


    <Xceed.Wpf.Toolkit.PropertyGrid.Attributes.ExpandableObject()>
    Public ReadOnly Property AlignmentUid() As Common.PCDWrapper.ClsAlignmentUid
        Get
            ' Reading Cmd in this condition fills _Cmd first, which is why the constructor below
            ' can pass the field directly.
            If _AlignmentUid Is Nothing AndAlso Cmd IsNot Nothing AndAlso Cmd.IsAlignment Then
                _AlignmentUid = New Common.PCDWrapper.ClsAlignmentUid(Me._Cmd, Me.Cmds)
            End If
            Return _AlignmentUid
        End Get
    End Property

    <Xceed.Wpf.Toolkit.PropertyGrid.Attributes.ExpandableObject()>
    Public ReadOnly Property DimensionUid() As Common.PCDWrapper.ClsDimensionUid
        Get
            If _DimensionUid Is Nothing AndAlso Cmd IsNot Nothing AndAlso Cmd.IsDimension Then
                _DimensionUid = New Common.PCDWrapper.ClsDimensionUid(Me._Cmd, Me.Cmds)
            End If
            Return _DimensionUid
        End Get
    End Property

    <Xceed.Wpf.Toolkit.PropertyGrid.Attributes.ExpandableObject()>
    Public Property Group() As Common.PCDWrapper.ClsGroup
        Get
            ' A group wrapper is built only for a start-group command; its end-group uid is left
            ' unset and found later by ClsGroup's lazy EndGroupUid getter.
            If _Group Is Nothing AndAlso Type = PCDLRN.OBTYPE.ob_StartgroupCmd Then
                _Group = New Common.PCDWrapper.ClsGroup(Me, Me.Cmds)
            End If
            Return _Group
        End Get
        Set(value As ClsGroup)
            _Group = value
        End Set
    End Property
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(_cmd As PCDLRN.Command, _cmds As PCDLRN.Commands)
        MyBase.New(_cmd, _cmds)
    End Sub

    Public Sub New(_cmd As PCDLRN.Command)
        MyBase.New(_cmd)
    End Sub

    Public Sub New(_Lo As Integer, _Hi As Integer)
        MyBase.New(_Lo, _Hi)
    End Sub
#End Region


#Region "PCD Wrapper Stuff"

    ''' <summary>
    ''' Looks at up to ten commands after this one for a dimension whose Feat1 equals the given ID,
    ''' then removes everything from this command through the match. Any exception is shown in a
    ''' message box and swallowed, and the function always returns Nothing.
    ''' </summary>
    Public Function DeleteIXVIVANIppFeatureFromLabelCommand(ByVal IXVIVANFeatureID As String) As PCDLRN.Command
        Dim retVal As PCDLRN.Command = Nothing
        Dim fn As String = String.Format("{0} - {1}", ConstClassName, "DeleteIXVIVANIppFeatureFromLabelCommand")
        Try
            If Not (Cmds Is Nothing) Then
                Dim l_cmd As PCDLRN.Command = Cmds.FindByUniqueID(Hi, Lo)
                Dim cw As New ClsCommandWrapper(l_cmd)
                ' The uid is captured before the scan because the scan advances l_cmd through the
                ' same reference; the start command is later found again from this uid.
                Dim l_uid As New ClsUID(l_cmd, Cmds)
                If (l_cmd IsNot Nothing) Then
                    Dim l_PCDCmdUnderInvestigation As PCDLRN.Command = l_cmd
                    Dim bMatchFound As Boolean = False
                    ' Example: if the third command after this one matches, the range removed is
                    ' this command plus those three.
                    For i As Integer = 1 To 10
                        l_PCDCmdUnderInvestigation.Next()
                        cw = New ClsCommandWrapper(l_PCDCmdUnderInvestigation)
                        If l_PCDCmdUnderInvestigation.IsDimension AndAlso String.Equals(l_PCDCmdUnderInvestigation.DimensionCommand.Feat1, IXVIVANFeatureID) Then
                            bMatchFound = True
                            Select Case cw.Type
                                Case PCDLRN.OBTYPE.ob_ExtPoint
                                    Dim ppCmd As PCDLRN.Command = cw.Command
                                    ' Walks forward until the wrapper reports an end-ext-point, so
                                    ' the whole extended-point block falls inside the removed
                                    ' range.
                                    While Not cw.Type = PCDLRN.OBTYPE.ob_EndExtPoint
                                        ppCmd.Next()
                                        cw = New ClsCommandWrapper(ppCmd)
                                    End While
                                Case Else
                                    ' do nothing here
                            End Select
                            Exit For
                        End If
                    Next
                    ' Without a dimension match, cw is the last command inspected, so this also
                    ' accepts a plain command whose ID equals the feature ID within the
                    ' ten-command window.
                    If String.Equals(cw.ID, IXVIVANFeatureID) Then
                        bMatchFound = True
                    End If
                    If bMatchFound Then
                        Dim cwP1 As ClsCommandWrapper = New ClsCommandWrapper(l_uid.FindCommandFromUid)
                        Cmds.RemoveCommandRange(cwP1.Cmd, cw.Cmd)
                    Else
                        ' Reaching here means neither check matched, and nothing is deleted.
                        Throw New Exception(String.Format("IsSupportedCaseForDeletion = False"))
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, fn, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVal
    End Function

    Public Function DeleteGroup() As PCDLRN.Command
        Dim retVal As PCDLRN.Command = Nothing
        If Not (Cmds Is Nothing) Then
            Dim StartGroupCmd As PCDLRN.Command = Cmds.FindByUniqueID(Hi, Lo)
            Dim GroupUid As New ClsUID(StartGroupCmd, Cmds)
            If (StartGroupCmd IsNot Nothing) Then

                Dim EndGroupCmd As PCDLRN.Command = StartGroupCmd
                ' Stops at the first end-group command and does not count nested groups, unlike
                ' ClsGroup.FindEndGroupUid.
                While Not (EndGroupCmd.Type = PCDLRN.OBTYPE.ob_EndgroupCmd)
                    EndGroupCmd.Next()
                End While

                ' The start is looked up again from its uid because StartGroupCmd was advanced by
                ' the walk above.
                Dim FirstCmd As PCDLRN.Command = GroupUid.FindCommandFromUid
                Dim cwStartCmd As ClsCommandWrapper = New ClsCommandWrapper(FirstCmd)
                ' The group is opened before its command range is removed.
                cwStartCmd.Uid.OpenGroup()
                Dim cwEndCmd As ClsCommandWrapper = New ClsCommandWrapper(EndGroupCmd)
                Cmds.RemoveCommandRange(FirstCmd, EndGroupCmd)
            End If
        End If
        Return retVal
    End Function

    Public Function CloseGroup() As PCDLRN.Command
        Dim retVal As PCDLRN.Command = Nothing
        If Not (Cmds Is Nothing) Then
            Dim StartGroupCmd As PCDLRN.Command = Cmds.FindByUniqueID(Hi, Lo)
            Dim GroupUid As New ClsUID(StartGroupCmd, Cmds)
            If Not (StartGroupCmd Is Nothing) Then
                ' CloseGroup and OpenGroup differ only in the toggle value written (1 here, 2
                ' there); ReDraw refreshes the command's display.
                StartGroupCmd.SetToggleString(1, PCDLRN.ENUM_FIELD_TYPES.ft_Str_Bool)
                StartGroupCmd.ReDraw()
            End If
        End If
        Return retVal
    End Function


    Public Function CreateAndWriteGroupToPCD(ByRef _Cmd As PCDLRN.Command, _ID As String) As PCDLRN.Command
        Dim retVal As PCDLRN.Command = Nothing
        If Not (Cmds Is Nothing) Then
            ' ClsGroup's constructor inserts start and end group commands after _Cmd. It rethrows
            ' after its message box, so failures reach the caller.
            _Group = New Common.PCDWrapper.ClsGroup(_Cmd, Cmds, _ID)
            ' Returns the new start-group command with the cursor behind it; the ByRef _Cmd is not
            ' reassigned.
            Return Group.StartGroupUid.FindCommandAndPositionCursorBehindIt
        End If
        Return retVal
    End Function

    Public Function OpenGroup() As PCDLRN.Command
        Dim retVal As PCDLRN.Command = Nothing
        If Not (Cmds Is Nothing) Then
            Dim StartGroupCmd As PCDLRN.Command = Cmds.FindByUniqueID(Hi, Lo)
            If Not (StartGroupCmd Is Nothing) Then
                StartGroupCmd.SetToggleString(2, PCDLRN.ENUM_FIELD_TYPES.ft_Str_Bool)
                StartGroupCmd.ReDraw()
            End If
        End If
        Return retVal
    End Function


    Public Function GetFirstCommandOnContourPoint() As ClsCommandWrapper
        Dim retVal As ClsCommandWrapper = Nothing
        If Not (Cmds Is Nothing) Then
            ' Collects this command and, if the command just before it is a select-alignment, that
            ' one too. The last entry wins, so the preceding alignment is returned when present
            ' and otherwise this command.
            Dim l_StartGroupCmd As PCDLRN.Command = Cmds.FindByUniqueID(Hi, Lo)
            Dim l_CommandList As New List(Of ClsCommandWrapper)
            If (l_StartGroupCmd IsNot Nothing) Then
                l_CommandList.Add(New ClsCommandWrapper(l_StartGroupCmd))
                l_StartGroupCmd.Prev()
                If l_StartGroupCmd.Type = PCDLRN.OBTYPE.ob_SelectAlignment Then
                    l_CommandList.Add(New ClsCommandWrapper(l_StartGroupCmd))
                End If
            End If
            If (l_CommandList.Count > 0) Then
                retVal = l_CommandList.Last
            End If
        End If
        Return retVal
    End Function


#End Region
End Class
