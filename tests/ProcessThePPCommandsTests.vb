Imports System.Text.RegularExpressions
Imports Common.ProcessThePPCommands
Imports Common.ProcessThePPCommands.ProcessThePPCommands
Imports Common.ProcessThePPCommands.SharedPattern
Imports Common.ProcessThePPCommands.SharedRegex
Imports PCDLRN
Imports Xunit
Imports R = Common.ProcessThePPCommands.SharedRegex.SharedCompiledRegex

Public Class ProcessThePPCommandsTests

    ' A program in the stand-in holding, behind its start alignment, commands of these (type, ID) pairs, in order.
    Private Shared Function Program(ParamArray cmds() As Object) As Commands
        ' Items are 1-based and item 1 is the start alignment, so the first added command is
        ' Item(2).
        Dim c As Commands = New ApplicationClass().PartPrograms.Add("p.prg", 0, "", "").Commands
        For i = 0 To cmds.Length - 1 Step 2
            ' An empty ID is still assigned, leaving that command without a name.
            c.Add(CType(cmds(i), OBTYPE), True).ID = CStr(cmds(i + 1))
        Next
        Return c
    End Function

    Private Shared Sub Uid(c As Command, u As oCmdUid)
        Dim hi, lo As Integer
        c.GetUniqueID(hi, lo)
        ' Hi and Lo are compared as a pair, so swapped values fail.
        Assert.Equal({hi, lo}, {u.Hi, u.Lo})
    End Sub

    ' Index of the first match, -1 when none.
    Private Shared Function At(r As Regex, id As String) As Integer
        Dim m = r.Match(id)
        Return If(m.Success, m.Index, -1)
    End Function

    <Fact>
    Public Sub FeatureIDPatterns_MatchTheMakersConventions()
        ' Each row is a pattern, an ID and the expected match index. "PT_MLABC1234_LXAB" matching
        ' at 3 shows that a pattern may match after a prefix instead of only at the start.
        Dim rows = {
            (R.RegexVW, "MLABC1234_LXAB", 0), (R.RegexVW, "PT_MLABC1234_LXAB", 3), (R.RegexVW, "XLABC1234_LXAB", -1), (R.RegexVW, "MLABC123_LXAB", -1),
            (R.RegexVWFeatureOderHilfspunkt, "MLABC1234_LXAB_01", 0), (R.RegexVWFeatureOderHilfspunkt, "MLABC1234_LXAB_S", -1),
            (R.RegexVWFeature_PO, "MLABC1234_LXAB_PO", 0), (R.RegexVWFeature_PO, "MLABC1234_LXAB", -1),
            (R.RegexVWFeatureLabel_S, "MLABC1234_LXAB_S", 0), (R.RegexVWFeatureLabel_E, "MLABC1234_LXAB_EK", -1),
            (R.RegexVWFeatureDistance, "MLABC1234_LXABX", 0), (R.RegexVWFeatureDistance, "MLABC1234_LXAB", -1),
            (New Regex(RegexPattern.PatternVW_RefPlane), "ANXYZ0001____", 0), (New Regex(RegexPattern.PatternVW_RefPlane), "ANXYZ0001_AB", -1),
            (New Regex(RegexPattern.PatternVW_GroupLabel), "WKS_ALIGNMENT_TELRILIN", 0), (New Regex(RegexPattern.PatternVW_GroupLabel), "MLABC1234_LXAB", -1),
            (R.RegexBMWFeature, "KL12", 1), (R.RegexBMWFeature, "PLANE1", -1), (R.RegexIXVIVANFeature, "12_R1234_A", 0),
            (R.RegexBMWFeature_PO, "PT_L1", 2), (R.RegexBMWFeature_PO, "L1", -1),
            (R.RegexFordFeature, "R123AHO", 0), (R.RegexFordFeature, "X123AHO", -1), (R.RegexFordFeature_PO, "R123AHO_PO", 0),
            (New Regex(RegexPattern.m_PatternFordID_Label_S), "R123AHO_S", 0), (New Regex(RegexPattern.m_PatternFordID_Label_S), "R123AHO_SX", -1),
            (R.RegexDaimlerFeature, "ABCDEFG1_23M", 0), (R.RegexDaimlerFeature, "ABCDEF1_23", -1),
            (R.RegexDaimlerFeature_PO, "A1234567890_1234_PO", 0), (R.RegexDaimlerFeature_PO, "ABCDEFG1_23", -1),
            (R.RegexGeneralMotorsFeature, "X_AB12HLF", 2), (R.RegexGeneralMotorsFeature, "AB12HLFX", -1),
            (R.RegexGeneralMotorsFeature_PO, "PNT_AB12HLF", 3), (R.RegexGeneralMotorsFeature_PO, "AB12HLF", -1),
            (New Regex(RegexPattern.PatternFunktionsMass), "1_2_34_XY_P", 0), (New Regex(RegexPattern.PatternDistanz), "DXABC1234", -1),
            (New Regex(RegexPattern.RPSFeature), "L01_123_Fz", 0), (New Regex(RegexPattern.RPSFeature), "RPS_01_Hx", -1)}
        For Each row In rows
            ' The ID is the failure message, so a failing row names itself.
            Assert.True(row.Item3 = At(row.Item1, row.Item2), row.Item2)
        Next
        ' Both names refer to one compiled instance.
        Assert.Same(R.RegexBMWFeature, R.RegexIXVIVANFeature)
    End Sub

    <Fact>
    Public Sub OnePPDimension_ReadsTheSampleProgram()
        ' LOC1 is Item(4) and is followed by its three axis commands at Items 5 to 7 and its end
        ' command at Item 8. DIST1 is Item(9), TP1 is Item(10), and the command after TP1 is
        ' Item(11).
        Dim c = Program(201, "MLABC1234_LXAB", 104, "", 1000, "LOC1", 1002, "", 1003, "", 1004, "", 1001, "",
                        1107, "DIST1", 1200, "TP1", 1201, "")
        c.Item(4).DimensionCommand.Feat1 = "MLABC1234_LXAB"
        c.Item(9).DimensionCommand.Feat1 = "F1" : c.Item(9).DimensionCommand.Feat2 = "F2"

        ' cur and n are passed by reference, so the constructor can move the cursor past the
        ' commands it reads.
        Dim cur = c.Item(4), n = 0
        Dim loc As New oOnePPDimension(cur, n)
        Assert.Equal({"LOC1", "MLABC1234_LXAB"}, {loc.Name, loc.Feat1_ID})
        ' The start location is LOC1 itself.
        Uid(c.Item(4), loc.StartLocation)
        Assert.Equal(3, loc.Axis.Count)
        For i = 0 To 2
            Assert.Equal("LOC1", loc.Axis(i).Name)
            Uid(c.Item(5 + i), loc.Axis(i).UID)
            ' Each axis keeps both its UID and its command object, and the two must agree.
            Uid(loc.Axis(i).PCDCmd, loc.Axis(i).UID)
        Next
        Uid(c.Item(8), loc.EndLocation)
        Assert.Equal(4, n)
        ' cur is left on LOC1's end command, Item(8), and n is 4.
        Assert.Equal(CType(1004, OBTYPE), cur.Type)

        ' A dimension with two features and no axis commands leaves EndLocation at 0,0.
        Dim dist As New oOnePPDimension(c.Item(9), n)
        Assert.Equal({"DIST1", "F1", "F2"}, {dist.Name, dist.Feat1_ID, dist.Feat2_ID})
        Assert.Empty(dist.Axis)
        Assert.Equal({0, 0}, {dist.EndLocation.Hi, dist.EndLocation.Lo})

        cur = c.Item(10)
        Dim tp As New oOnePPDimension(cur, n)
        ' TP1 takes the following command as its end, while cur still points at TP1 and n rises to
        ' 5.
        Uid(c.Item(11), tp.EndLocation)
        Assert.Equal("TP1", cur.ID)
        Assert.Equal(5, n)
    End Sub

    <Fact>
    Public Sub OnePPDimension_LocationWithoutEnd_StopsAtTheLastCommand()
        Dim c = Program(1000, "LOC1", 1002, "")
        ' A location followed by one axis and no end command yields a single axis, and EndLocation
        ' stays 0,0.
        Dim loc As New oOnePPDimension(c.Item(2), 0)
        Assert.Single(loc.Axis)
        Assert.Equal({0, 0}, {loc.EndLocation.Hi, loc.EndLocation.Lo})
    End Sub

    <Fact>
    Public Sub OnePPComment_ReadsTextAndId()
        Dim c = Program(170, "")
        c.Item(2).CommentCommand.Comment = "check clamp"
        Dim com As New oOnePPComment(c.Item(2), 0)
        Assert.Equal("check clamp", com.Comment)
        Uid(c.Item(2), com.StartLocation)
    End Sub

    <Fact>
    Public Sub PositiveReporting_NeedsFeatureSelectionAndEachAxisValue()
        Dim c = Program(196, "", 196, "", 195, "")
        For i = 2 To 4
            ' The same toggles go on each command. Only Item(3)'s feature selection differs, being
            ' 2 instead of 1.
            c.Item(i).SetToggleString(1, ENUM_FIELD_TYPES.IF1_POSITIVE_REPORTION_X, 0)
            c.Item(i).SetToggleString(2, ENUM_FIELD_TYPES.IF2_POSITIVE_REPORTION_Y, 0)
            c.Item(i).SetToggleString(1, ENUM_FIELD_TYPES.IF3_POSITIVE_REPORTION_Z, 0)
            c.Item(i).SetToggleString(If(i = 3, 2, 1), ENUM_FIELD_TYPES.IF10_FEATURE_SELECTION, 0)
        Next
        Dim flags = Function(p As oPositiveReporting) {p.IsPositivReporting_X, p.IsPositivReporting_Y, p.IsPositivReporting_Z}
        Assert.Equal({True, True, False}, flags(New oPositiveReporting(c.Item(2))))
        ' With feature selection 2, no axis reports.
        Assert.Equal({False, False, False}, flags(New oPositiveReporting(c.Item(3))))
        ' Item(4) has Item(2)'s toggles but a different command type, and it reads all False, so
        ' the command type also decides.
        Assert.Equal({False, False, False}, flags(New oPositiveReporting(c.Item(4))))
    End Sub

    <Fact>
    Public Sub Move_TakesPointDirectionAndAngle()
        Dim cmd = Program(150, "").Item(2)
        cmd.MoveCommand.XYZ.XYZ(1, 2, 3)
        cmd.MoveCommand.Direction = CType(2, MOVEDIRECTION)
        cmd.MoveCommand.Angle = 45
        Dim m As New oMove(cmd)
        Assert.Equal({1.0, 2.0, 3.0}, {m.XYZ.X, m.XYZ.Y, m.XYZ.Z})
        Assert.Equal(45.0, m.Angle)
        Assert.Equal(CType(2, MOVEDIRECTION), m.Direction)
        Assert.NotNull(m.IJK)
        ' IJK is a separate object from XYZ, so changing one does not move the other.
        Assert.NotSame(m.XYZ, m.IJK)
    End Sub

End Class
