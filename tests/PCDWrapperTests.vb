Imports Common.PCDWrapper
Imports Common.PCDWrapper.SharedClasses
Imports Xunit

Public Class PCDWrapperTests

    <Fact>
    Public Sub CreateReadAreas_SplitsIntoOneBasedRanges()
        Dim threads As Integer = 3
        ' 10 rows over 3 threads gives 3 rows each, and the last area takes the remainder, rows 7
        ' to 10. The thread count is passed by reference and is left at 3.
        Dim areas = ClsReadArea.CreateReadAreas(10, threads)
        Assert.Equal({"T=1 S=1 E=3", "T=2 S=4 E=6", "T=3 S=7 E=10"}, areas.Select(Function(a) a.ToString()))
        Assert.Equal(3, threads)

        threads = 4
        ' With more threads than rows, each row gets an area of its own, and the thread count is
        ' written back as 2.
        areas = ClsReadArea.CreateReadAreas(2, threads)
        Assert.Equal({"T=1 S=1 E=1", "T=2 S=2 E=2"}, areas.Select(Function(a) a.ToString()))
        Assert.Equal(2, threads)

        areas = ClsReadArea.CreateReadAreas(0, threads)
        ' With zero rows there is one area whose end, 0, lies before its start, 1, so it covers no
        ' row.
        Assert.Equal({"T=1 S=1 E=0"}, areas.Select(Function(a) a.ToString()))
    End Sub

    <Fact>
    Public Sub PointDataWrappers_FormatPaddedInvariantColumns()
        Dim p As New ClsPCDPointDataWrapper()
        p.X = 12.5
        ' Each coordinate is right-aligned in 11 characters with 4 decimals, so the unset Y and Z
        ' print as 0.0000.
        Assert.Equal("    12.5000     0.0000     0.0000", p.ToString())

        Dim pd As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
        pd.XYZ(-0.70710678, 0.70710678, 0)
        ' Vectors keep the same width with 7 decimals, so -0.70710678 prints as -0.7071068.
        Assert.Equal(" -0.7071068  0.7071068  0.0000000", New ClsPCDVectorData(pd).ToString())
        ' A plain PointData set through the variable interface is wrapped.
        Dim v As New ClsVariableWrapper With {.PointValue = pd}
        ' The setter wraps the raw PointData, and Y is read back through that wrapper.
        Assert.Equal(0.70710678, v.PointValue.Y)
    End Sub

    <Fact>
    Public Sub Labels_BuildTheirNamesFromPrefixAndID()
        Dim alg As New ClsAlignmentLabel("P", "A1", "G")
        Assert.Equal("P_A1_ALIGNMENT_S", alg.Label_Alignment_S)
        Assert.Equal("P_A1_ALIGNMENT_G", alg.Label_Group)
        Assert.Equal("A1_DONE", alg.Label_Done)
        Assert.Equal("A1_ALLDONE", alg.Label_AllDone)
        Assert.Equal("A1.ALN", alg.ALG_ExternalFilename)
        Assert.Equal("A1_ALIGNMENT_S", New ClsAlignmentLabel("", "A1", "G").Label_Alignment_S)

        Dim feat As New ClsFeatureLabel("X", "AB1234567CDEFG", "G")
        Assert.Equal("AB1234567CDEFG_S", feat.Label_S)
        Assert.Equal("ESP_1234567", feat.Label_ESPDimension)
        Assert.Equal("X_AB1234567CDEFG", feat.Label_BWMIppFeature)
        Assert.Equal("ESP_B1", New ClsFeatureLabel("BMWIPP", "B1", "G").Label_ESPDimension)
    End Sub

    ''' <summary>A1 (alignment), PNT1 (feature, slave arm), G1 (start group) and its end group.</summary>
    Private Shared Function NewProgram(ByRef uid As ClsUID) As PCDLRN.Commands
        ' The application is created by COM ProgID, so these tests need the PCDLRN library
        ' registered.
        Dim app As PCDLRN.Application = CreateObject("PCDLRN.Application")
        Dim cmds = app.PartPrograms.Add("P", Nothing, "", "").Commands
        cmds.Add(PCDLRN.OBTYPE.START_ALIGN, True).ID = "A1"
        Dim pnt = cmds.Add(PCDLRN.OBTYPE.COMMAND_FEAT, True)
        pnt.ID = "PNT1"
        ' The slave-arm flag is what the arm-switching test relies on.
        pnt.SetSlaveArm()
        cmds.Add(PCDLRN.OBTYPE.ob_StartgroupCmd, True).ID = "G1"
        cmds.Add(PCDLRN.OBTYPE.ob_EndgroupCmd, True)
        Dim hi, lo As Integer
        ' GetUniqueID gives hi first, but the ClsUID constructor takes lo first.
        pnt.GetUniqueID(hi, lo)
        ' Cmds must be set before any lookup, because the uid searches only this collection.
        uid = New ClsUID(lo, hi) With {.Cmds = cmds}
        Return cmds
    End Function

    <Fact>
    Public Sub Uid_FindsItsCommandAndPlacesTheCursor()
        Dim uid As ClsUID = Nothing
        Dim cmds = NewProgram(uid)
        Assert.Equal("PNT1", uid.FindCommandFromUid().ID)
        ' Placing the cursor behind a command leaves that command current. Placing it above leaves
        ' the preceding command, A1, current.
        Assert.Equal("PNT1", uid.FindCommandAndPositionCursorBehindIt().ID)
        Assert.Equal("PNT1", cmds.CurrentCommand.ID)
        Assert.Equal("A1", uid.FindCommandAndPositionCursorAboveIt().ID)
        Assert.Equal("A1", cmds.CurrentCommand.ID)
        Assert.Equal("PNT1", uid.MarkCommand().ID)

        Assert.Equal("PNT1", uid.ScrollCommandIntoViewAndPositionCursorBehindIt().ID)
        ' Scrolling into view neither adds nor removes commands.
        Assert.Equal(5, cmds.Count)
        Assert.Equal("PNT1", cmds.CurrentCommand.ID)
        ' The text lists Lo before Hi.
        Assert.Equal($"None - Type= ,  (Uid= {uid.Lo},{uid.Hi})", uid.ToString())

        ' Remove succeeds once. After that the command is no longer found, so a second Remove
        ' returns False.
        Assert.True(uid.Remove())
        Assert.Null(uid.FindCommandFromUid())
        Assert.False(uid.Remove())
        ' A uid whose command is not found has no alignment or dimension view.
        Dim ghost As New ClsUID(-7, -7) With {.Cmds = cmds}
        ' An id that matches no command yields Nothing for both views rather than throwing.
        Assert.Null(ghost.AlignmentUid)
        Assert.Null(ghost.DimensionUid)
    End Sub

    <Fact>
    Public Sub Uid_SwitchesArmAndReadsAlignment()
        Dim uid As ClsUID = Nothing
        Dim cmds = NewProgram(uid)
        Dim pp = cmds.Parent
        ' Starting on arm 1, reading the alignment switches the program to arm 2, since PNT1 is on
        ' the slave arm.
        pp.CurrentArm = 1
        Assert.Equal("A1", uid.GetAlignmentID())
        Assert.Equal(2, pp.CurrentArm)

        uid.FindCommandFromUid().SetBothArms()
        ' Once the command is on both arms, the toggle selects arm 1.
        uid.ToggleCurrentArmToCommand()
        Assert.Equal(1, pp.CurrentArm)

        Dim grp = cmds.Item("G1")
        Dim hi, lo As Integer
        grp.GetUniqueID(hi, lo)
        Dim groupUid As New ClsUID(lo, hi) With {.Cmds = cmds}
        ' Opening the group shows up as toggle value 2 on the group's ft_Str_Bool field.
        groupUid.OpenGroup()
        Assert.Equal(2, grp.GetToggleValue(PCDLRN.ENUM_FIELD_TYPES.ft_Str_Bool))
    End Sub

End Class
