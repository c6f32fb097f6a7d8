Imports System.IO
Imports Common.PCDConnect
Imports Common.PCDConnect.PCDConnectUsageExamples
Imports Connection = Common.PCDConnect.PCDConnect
Imports Xunit

Public Class PCDConnectTests

    Private Shared Function Output(action As Action) As String
        Dim saved = Console.Out
        Dim writer As New StringWriter()
        Console.SetOut(writer)
        Try
            action()
        Finally
            Console.SetOut(saved)
        End Try
        Return writer.ToString()
    End Function

    Private Shared Function Types(commands As IEnumerable(Of MockCommand)) As String()
        Return commands.Select(Function(c) c.TypeString).ToArray()
    End Function

    Private Shared Function Comments(pp As IPartProgram) As List(Of String)
        Return pp.Commands.Where(Function(c) c.IsComment).Select(Function(c) c.Comment).ToList()
    End Function

    <Fact>
    Public Sub PCDConnect_OverTheMock()
        Dim mock As New MockPCDApplication()
        mock.SetVersion("2024.1.0.0")
        Using pcd As New Connection(mock)
            Assert.True(pcd.Connect())
            Assert.Equal("2024.1.0.0", pcd.Version)
            Dim pp = pcd.OpenPartProgram("C:\Test\A.prg")
            Assert.Equal("A.prg", pp.Name)
            pp.Commands.Add("COMMENT").Comment = "first"
            pp.Commands.Add("CIRCLE")
            Assert.Equal({"first"}, Comments(pp))
            Assert.Equal("525", pp.Commands.Last().Type)
            Assert.True(mock.IsRunning)
        End Using
        Assert.False(mock.IsRunning)
        Assert.Equal("2024.1.0.0", PCDConnectFactory.CreateWithVersion("2024.1.0.0").Version)
    End Sub

    <Fact>
    Public Sub PCDConnect_OverTheWrapperOnTheStandIn()
        Dim wrapper As New PCDApplicationWrapper()
        Assert.True(wrapper.IsRunning)
        Using pcd As New Connection(wrapper)
            Assert.True(pcd.Connect())
            Assert.NotNull(pcd.Version)
            Dim pp = pcd.OpenPartProgram("C:\Routines\Wrapped.prg")
            Assert.Equal("Wrapped.prg", pp.Name)
            Assert.Equal("C:\Routines\Wrapped.prg", pp.FullName)
            Dim cmd = pp.Commands.Add("COMMENT")
            cmd.Comment = "hello"
            pp.Commands.Add("170").Comment = "world"
            Assert.Equal("170", cmd.Type)
            Assert.Equal({"hello", "world"}, Comments(pp))
            Assert.Equal("hello", DirectCast(pp.Commands, PCDCommandCollectionWrapper)(1).Comment)
            Assert.True(pp.IsDirty)
            pp.Save()
            Assert.False(pp.IsDirty)
        End Using
        Assert.False(wrapper.IsRunning)
        Assert.Null(wrapper.VersionString)
    End Sub

    <Fact>
    Public Sub MeasurementService_ExecuteMeasurement()
        Assert.True(New MeasurementService(New MockPCDApplication()).ExecuteMeasurement("C:\Test\TestRoutine.prg"))
        Assert.True(New MeasurementService(New PCDApplicationWrapper()).ExecuteMeasurement("C:\Routines\Part123.prg"))
    End Sub

    <Fact>
    Public Sub Examples_SelfChecks()
        Dim docs As New CommentPropertyDocumentation()
        docs.TestExample1_MockComment()
        docs.TestExample2_CommandTypes()
        Dim examples As New PCDConnectUsageExamples()
        examples.TestExample()
        Dim text = Output(AddressOf examples.EventHandlingExample)
        Assert.Contains("Status: Ready", text)
        Assert.Contains("Opened: C:\Test.prg", text)
        text = Output(AddressOf examples.ProductionExample)
        Assert.Contains("Opened: MyPart.prg", text)
    End Sub

    <Fact>
    Public Sub Examples_SeeTheCommentsAnotherConnectionAdded()
        Using pcd As New Connection(New PCDApplicationWrapper())
            Assert.True(pcd.Connect())
            Dim pp = pcd.OpenPartProgram("C:\Routines\MyPart.prg")
            pp.Commands.Add("COMMENT").Comment = "TODO check clamp"
            pp.Commands.Add("COMMENT").Comment = "TELLERIX 1"
            Dim last = pp.Commands.Add("COMMENT")
            pp.Save()
            last.Comment = "TELLERIX 2"
            Assert.True(pp.IsDirty)
        End Using
        Dim docs As New CommentPropertyDocumentation()
        Assert.Contains("Found comment: TELLERIX 2", Output(AddressOf docs.Example1_ReadComment))
        Assert.Equal("Updated comment: DONE check clamp", Output(AddressOf docs.Example3_ModifyComment).Trim())
        Assert.Contains("Found comment: DONE check clamp", Output(AddressOf docs.Example1_ReadComment))
        Assert.Equal("Found 2 TELLERIX comments", Output(AddressOf docs.Example4_FindTellerixComments).Trim())
        Call New PCDLRN.ApplicationClass().PartPrograms.Remove("MyPart.prg")
    End Sub

    <Fact>
    Public Sub CommandTypeMapper_NamesNumbersAndCategories()
        Assert.Equal(170, CInt(CommandTypeMapper.StringToOBTYPE("comment")))
        Assert.Equal(2, CInt(CommandTypeMapper.StringToOBTYPE(" LEVEL ")))
        Assert.Equal(170, CInt(CommandTypeMapper.StringToOBTYPE("170")))
        Assert.Throws(Of ArgumentException)(Function() CommandTypeMapper.StringToOBTYPE("XYZ"))
        Assert.Equal(CommandCategory.ConstructedFeature, CommandTypeMapper.GetCommandCategory("CIRCLE"))
        Assert.Equal(CommandCategory.MeasuredFeature, CommandTypeMapper.GetCommandCategory("POINT"))
        Assert.Equal(CommandCategory.Alignment, CommandTypeMapper.GetCommandCategory("ALN"))
        Assert.Equal(CommandCategory.Dimension, CommandTypeMapper.GetCommandCategory("X_LOCATION"))
        Assert.Equal(CommandCategory.FlowControl, CommandTypeMapper.GetCommandCategory("ENDIF"))
        Assert.Equal(CommandCategory.FlowControl, CommandTypeMapper.GetCommandCategory("ob_endif"))
        Assert.Equal(CommandCategory.Modal, CommandTypeMapper.GetCommandCategory("MOVE"))
        Assert.Equal(CommandCategory.Unknown, CommandTypeMapper.GetCommandCategory(""))
    End Sub

    <Fact>
    Public Sub Mocks_Rules()
        Dim pps As New MockPartPrograms()
        pps.CreateTestData(3)
        Assert.Equal(3, pps.Count)
        Assert.Same(pps(0), pps.Active)
        Assert.Same(pps(1), pps.Open("program2.PRG"))
        Assert.Same(pps(1), pps.Active)
        Assert.Same(pps(2), pps.Open("c:\test\PROGRAM3.prg"))
        Assert.Equal(3, pps.Count)
        Assert.Equal({"CIRCLE", "PLANE", "COMMENT", "CIRCLE", "PLANE"}, Types(pps(0).Commands))
        Assert.Equal(3, pps.SaveAllModified())
        Assert.Equal(0, pps.SaveAllModified())

        Dim cmds As New MockCommandCollection()
        cmds.CreateTestData(2, 3, 1)
        Assert.Equal({"COMMENT", "COMMENT", "PLANE", "POINT", "CIRCLE", "ALIGNMENT"}, Types(cmds))

        Dim mock As New MockPCDApplication()
        mock.SetVersion("2024.1.5.317")
        Assert.Equal({2024, 1, 317}, {mock.MajorVersion, mock.MinorVersion, mock.BuildNumber})
    End Sub

    <Fact>
    Public Sub PCDAccessLock_ReleaseWithoutHolderIsANoOp()
        PCDAccessLock.ReleasePCDAccess()
        PCDAccessLock.AcquirePCDAccess()
        Assert.True(PCDAccessLock.IsLocked)
        PCDAccessLock.ReleasePCDAccess()
        PCDAccessLock.ReleasePCDAccess()
        Assert.False(PCDAccessLock.IsLocked)
        PCDAccessLock.AcquirePCDAccess()
        Assert.True(PCDAccessLock.IsLocked)
        PCDAccessLock.ReleasePCDAccess()
    End Sub

    <Fact>
    Public Sub LocalizedTexts()
        Assert.Equal("Ready.", Localized_Messages.Hauptaktivität_Ready)
        Assert.Equal("Bitte Messprogramm öffnen...", Localized_Messages.Hauptaktivität_BitteMessprogrammÖffnen)
        Assert.EndsWith("Please close one of these processes.", Localized_Messages.PCDIs32Bit_ClientIs64Bit)
        Assert.StartsWith("Connects/disconnects PCDLRN interface", Localized_Tooltip.PCDConnectSwitch)
    End Sub

End Class
