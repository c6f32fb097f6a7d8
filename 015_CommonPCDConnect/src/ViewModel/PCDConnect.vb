' Shows how part-program comments are read, changed and filtered through PCDConnect, with a small
' property-change base class and a class that fetches two settings strings from PC-DMIS. Every
' example follows the same path: build an IPCDApplication (the real PCDApplicationWrapper or a
' MockPCDApplication), hand it to PCDConnect, call Connect, then OpenPartProgram, then walk
' pp.Commands. Each Using block disposes the PCDConnect when it ends, even when an exception
' leaves it early. MeasurementService and PCDConnectFactory choose between the real and the mock
' application, so the same calling code runs against either.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports PCDLRN_TESTConsole
Imports System.Management

Namespace ViewModel

    Public Class ViewModel_PCDConnectBase
        Implements INotifyPropertyChanged

        Public Property MyBool As Boolean

        Public Property MyBool2 As Boolean

        ' Implement INotifyPropertyChanged
        Public Event PropertyChanged As PropertyChangedEventHandler _
   Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Raises PropertyChanged with the given name and Me as sender. It is Overridable so
        ''' derived view models can hook in before or after the event. Setters must pass the exact
        ''' property name, because bindings match on that string.
        ''' </summary>
        Protected Overridable Sub OnPropertyChanged(
    ByVal propertyName As String)

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End Sub

    End Class

End Namespace

Public Class ClsPCDLangStrings

    Private Const ConstClassName As String = "ClsPCDLangStrings"

    ''' <summary>
    ''' No As clause is given, so both properties are typed Object. Their backing fields are written
    ''' only in the constructor and stay Nothing when no command is passed or the lookup fails.
    ''' </summary>
    Public ReadOnly Property PathLinesCreatedMessage
    Public ReadOnly Property HideProbePathLinesMessage

    ''' <summary>
    ''' The command is used only as an expression evaluator, so any PCDLRN.Command works here and
    ''' none is kept.
    ''' </summary>
    Public Sub New(_cmd As PCDLRN.Command)

        Dim ConstSubName As String = $"{ConstClassName} - Sub New()"

        Try

            If Not _cmd Is Nothing Then
                ' SolveExpression evaluates a GETSETTING expression and the result is cast to
                ' IVariable before its StringValue is read. The numbers inside LangStr are passed
                ' through unchanged. If the cast or the call throws, the second assignment is
                ' skipped as well.
                _PathLinesCreatedMessage = CType(_cmd.SolveExpression("GETSETTING(""LangStr(2518)"")"), PCDLRN.IVariable).StringValue
                _HideProbePathLinesMessage = CType(_cmd.SolveExpression("GETSETTING(""LangStr(33000)"")"), PCDLRN.IVariable).StringValue
            End If

        Catch ex As Exception
            ' Errors are shown in a WPF message box titled with the class and sub name, and are
            ' not rethrown. The object is therefore still created, possibly with empty properties.
            System.Windows.MessageBox.Show(ex.Message, ConstSubName,
                                           Windows.MessageBoxButton.OK,
                                           Windows.MessageBoxImage.Warning)
        End Try

    End Sub
End Class

''' <summary>
''' Examples for reading, creating and modifying comments
''' </summary>
Public Class CommentPropertyDocumentation
    ''' <summary>
    ''' Creating and modifying comments
    ''' </summary>
    Public Sub CommentAPI_Explanation()
        ' === Creating, reading and modifying comments in PC-DMIS Part Program ===
        ' Comments in PC-DMIS are managed via an ICommand object
        ' The ICommand interface offers a uniform method for
        ' accessing and processing commands.

    End Sub

    '===========================================================
    'Example 1 - Reading comments
    '===========================================================
    Public Sub Example1_ReadComment()
        Dim pcdApp = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)

            ' Connect returns a Boolean, so a failed connection skips the whole body quietly.
            If pcd.Connect Then
                Dim pp As IPartProgram = pcd.OpenPartProgram("C:\Routines\MyPart.prg")

                For Each Command As ICommand In pp.Commands
                    If Command.IsComment Then
                        Dim comment As String = Command.Comment
                        System.Console.WriteLine($"Found comment: {comment}")
                    End If
                Next
            End If

        End Using

    End Sub
    '===========================================================
    'Example 2 - Creating comments
    '===========================================================
    Public Sub Example2_AddComment()

        Dim pcdApp = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)

            If pcd.Connect Then
                Dim pp As IPartProgram = pcd.OpenPartProgram("C:\Routines\MyPart.prg")

                ' Comments are usually added via the PC-DMIS user interface,
                ' but they can also be added via code.
                ' The ICommand interface offers a Comment property for this

            End If

        End Using

    End Sub

    '===========================================================
    'Example 3 - Change comment
    '===========================================================
    Public Sub Example3_ModifyComment()
        Dim pcdApp = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)

            If pcd.Connect Then
                Dim pp As IPartProgram = pcd.OpenPartProgram("C:\Routines\MyPart.prg")

                For Each ppCommand In pp.Commands
                    If ppCommand.IsComment AndAlso ppCommand.Comment.Contains("TODO") Then
                        ppCommand.Comment = ppCommand.Comment.Replace("TODO", "DONE")
                        System.Console.WriteLine($"Updated comment: {ppCommand.Comment}")
                    End If
                Next
                ' Save runs once after the loop, and it runs even when no comment was changed.
                pp.Save()
            End If

        End Using

    End Sub

    '===========================================================
    'Example 4 - Find specific comments
    '===========================================================
    Public Sub Example4_FindTellerixComments()
        Dim pcdApp = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)

            If pcd.Connect Then
                Dim pp As IPartProgram = pcd.OpenPartProgram("C:\Routines\MyPart.prg")

                Dim tellerixComments = New List(Of ICommand)

                For Each ppCommand As ICommand In pp.Commands
                    ' StartsWith uses the current culture and is case-sensitive, so "Tellerix
                    ' ..." does not match.
                    If ppCommand.IsComment AndAlso ppCommand.Comment.StartsWith("TELLERIX") Then
                        ' The command objects are collected rather than their text, so callers can
                        ' still edit or inspect them afterwards.
                        tellerixComments.Add(ppCommand)
                    End If
                Next

                Console.WriteLine($"Found {tellerixComments.Count} TELLERIX comments")
            End If

        End Using

    End Sub

    Public Sub TestExample1_MockComment()
        Dim mockApp = New MockPCDApplication()

        Using pcd = New PCDConnect(mockApp)
            pcd.Connect()

            ' Create part program with COMMENT command
            Dim pp = pcd.OpenPartProgram("C:\Test\TestRoutine.prg")
            ' The mock does not infer the type from the "COMMENT" string, so the test sets
            ' IsComment itself. DirectCast throws InvalidCastException if Add returns anything
            ' other than a MockCommand.
            Dim cmd = pp.Commands.Add("COMMENT")
            DirectCast(cmd, MockCommand).IsComment = True
            cmd.Comment = "Test Comment"

            ' Verify comment
            If cmd.Comment <> "Test Comment" Then
                ' Throwing serves as the test assertion here: a mismatch surfaces as an exception
                ' from the method.
                Throw New Exception("Comment mismatch")
            End If
        End Using
    End Sub

    Public Sub TestExample2_CommandTypes()
        Dim mockApp = New MockPCDApplication()
        Using pcd = New PCDConnect(mockApp)
            pcd.Connect()

            Dim pp = pcd.OpenPartProgram("C:\Test\TestRoutine.prg")

            ' Add different command types
            Dim commentCmd = pp.Commands.Add("COMMENT")
            DirectCast(commentCmd, MockCommand).IsComment = True

            ' Each command gets exactly one flag, so each check below confirms that the mock
            ' reports back the flag it was given.
            Dim featureCmd = pp.Commands.Add("CIRCLE")
            DirectCast(featureCmd, MockCommand).IsFeature = True

            Dim alignmentCmd = pp.Commands.Add("ALIGNMENT")
            DirectCast(alignmentCmd, MockCommand).IsAlignment = True

            ' Verify types
            If Not commentCmd.IsComment Then Throw New Exception("Should be comment")
            If Not featureCmd.IsFeature Then Throw New Exception("Should be feature")
            If Not alignmentCmd.IsAlignment Then Throw New Exception("Should be alignment")

        End Using
    End Sub


    Public Sub BestPractice1_CheckIsComment()
        Dim pcdApp = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)
            If pcd.Connect Then
                Dim pp As IPartProgram = pcd.OpenPartProgram("C:\Routines\MyPart.prg")

                For Each ppCommand As ICommand In pp.Commands
                    If ppCommand.IsComment Then
                        Dim comment As String = ppCommand.Comment
                    End If
                Next
            End If
        End Using

    End Sub

    Public Sub BestPractice2_ErrorHandling()
        Dim pcdApp = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)
            ' The outer Try catches failures in Connect, in OpenPartProgram or in enumerating
            ' Commands. Exit Try jumps to End Try, after which Using still disposes pcd.
            Try
                If Not pcd.Connect Then
                    ' Message reads "connection failed" in German.
                    Console.WriteLine("Verbindung fehlgeschlagen")
                    Exit Try
                End If

                Dim pp As IPartProgram = pcd.OpenPartProgram("C:\Routines\MyPart.prg")
                If pp Is Nothing Then
                    ' Message reads "part program could not be opened" in German.
                    Console.WriteLine("Part Program konnte nicht geöffnet werden")
                    Exit Try
                End If

                For Each ppCommand As ICommand In pp.Commands
                    ' The inner Try is per command, so one command that throws is logged with its
                    ' ID and the loop moves on to the next one.
                    Try
                        If ppCommand.IsComment Then
                            Dim comment As String = ppCommand.Comment
                        End If
                    Catch ex As Exception
                        Console.WriteLine($"Error processing command {ppCommand.ID}: {ex.Message}")
                    End Try
                Next
            Catch ex As Exception
                Console.WriteLine($"Fatal error: {ex.Message}")
            End Try
        End Using
    End Sub

    Public Sub BestPractice3_ProperDisposal()
        Dim pcdApp = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)
            ' Even if Connect throws, Using still calls Dispose on pcd.
            pcd.Connect()
        End Using

    End Sub

    Public Sub ComparisonOldVsNew()
        Dim pcdAppW As New PCDApplicationWrapper()

        Using pcd = New PCDConnect(pcdAppW)

            If pcd.Connect Then
                Dim pp As IPartProgram = pcd.OpenPartProgram("C:\Test.prg")
                For Each ppCommand As ICommand In pp.Commands
                    If ppCommand.IsComment Then
                        Dim comment As String = ppCommand.Comment
                    End If
                Next
            End If
        End Using

    End Sub

    Public Sub Troubleshooting()

    End Sub
End Class
Public Class PCDConnectUsageExamples
    Public Sub ProductionExample()
        ' Preferred version (without global variable)
        Using pcd = New PCDConnect() ' Uses PCDApplicationWrapper automatically
            If pcd.Connect() Then
                ' The version is read only after Connect has succeeded.
                Console.WriteLine($"Connected to PC-DMIS {pcd.Version}")

                ' Open part program
                Dim pp = pcd.OpenPartProgram("C:\Routines\MyPart.prg")
                If pp IsNot Nothing Then
                    Console.WriteLine($"Opened: {pp.Name}")
                End If
            End If
        End Using

        ' Alternative Version (with explicit PCDApplicationWrapper instance)
        Dim pcdApp As IPCDApplication = New PCDApplicationWrapper()
        Using pcd = New PCDConnect(pcdApp)
            pcd.Connect()
        End Using
    End Sub

    Public Sub TestExample()
        ' Create mock application
        Dim mockApp = New MockPCDApplication()
        ' The version is set on the mock before PCDConnect sees it, so anything read during
        ' Connect reflects it.
        mockApp.SetVersion("2024.1.0.0")

        ' Use with PCDConnect
        Using pcd = New PCDConnect(mockApp)
            pcd.Connect()

            ' Test your code
            Dim pp = pcd.OpenPartProgram("C:\Test\TestRoutine.prg")
            If pp Is Nothing Then
                Throw New Exception("Part program should not be null")
            End If
            ' The test expects Name to be only the file name of the path given, without its
            ' folder.
            If pp.Name <> "TestRoutine.prg" Then
                Throw New Exception("Name mismatch")
            End If
        End Using
    End Sub

    Public Sub EventHandlingExample()
        Dim mockApp = New MockPCDApplication()

        ' Subscribe to events
        AddHandler mockApp.StatusMessageReceived,
        Sub(sender, msg) Console.WriteLine($"Status: {msg}")

        ' Both handlers are attached before Connect and OpenPartProgram, so they are in place for
        ' any events those calls and SimulateStatusMessage raise. The lambdas are never removed
        ' and live as long as mockApp.
        AddHandler mockApp.PartProgramOpenedCustom,
Sub(sender, pp) Console.WriteLine($"Opened: {pp.FullName}")

        Using pcd = New PCDConnect(mockApp)
            pcd.Connect()

            ' Trigger events
            mockApp.SimulateStatusMessage("Ready")
            pcd.OpenPartProgram("C:\Test.prg")
        End Using
    End Sub
    Public Sub ServiceLayerExample()
        ' The same service type is built once with the real wrapper and once with the mock, and
        ' only the injected IPCDApplication changes.
        Dim measurementService = New MeasurementService(New PCDApplicationWrapper())
        measurementService.ExecuteMeasurement("C:\Routines\Part123.prg")
        ' For testing:
        Dim mockApp = New MockPCDApplication()
        Dim testService = New MeasurementService(mockApp)
        testService.ExecuteMeasurement("C:\Test\TestRoutine.prg")
    End Sub

    Public Sub DIContainerExample()
        ' This example requires the Microsoft.Extensions.DependencyInjection Nuget package
        Console.WriteLine("DI Container example - requires Microsoft.Extensions.DependencyInjection package")
    End Sub

    Public Sub FactoryExample()
        ' Production
        Using pcd = PCDConnectFactory.CreateProduction()
            pcd.Connect()
        End Using

        ' Tests
        Using pcd = PCDConnectFactory.CreateTest()
            pcd.Connect()
        End Using
    End Sub

    Public Class MeasurementService
        ''' <summary>
        ''' One PCDConnect is created per service and reused, so every ExecuteMeasurement call
        ''' connects and disconnects the same instance.
        ''' </summary>
        Private ReadOnly _pcdConnect As PCDConnect

        Public Sub New(pcdApplication As IPCDApplication)
            _pcdConnect = New PCDConnect(pcdApplication)
        End Sub

        ''' <summary>
        ''' Returns True only when Connect succeeds, the program opens and Execute returns without
        ''' throwing. Every other outcome returns False, including exceptions, which are written to
        ''' Trace.
        ''' </summary>
        Public Function ExecuteMeasurement(routinePath As String) As Boolean
            Try
                ' Check connection
                If Not _pcdConnect.Connect() Then
                    Return False
                End If

                ' Load and execute routine
                Dim pp = _pcdConnect.OpenPartProgram(routinePath)
                If pp IsNot Nothing Then
                    pp.Execute()
                    Return True
                End If
                Return False
            Catch ex As Exception
                Trace.WriteLine($"Measurement failed: {ex.Message}")
                Return False
            Finally
                ' Finally also runs after each early Return False, so the connection is closed on
                ' every path, including the failed-Connect one.
                _pcdConnect.Disconnect()
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Each method returns a new, not yet connected PCDConnect, and the caller owns it and must
    ''' dispose it.
    ''' </summary>
    Public Class PCDConnectFactory
        Public Shared Function CreateProduction() As PCDConnect
            Return New PCDConnect(New PCDApplicationWrapper())
        End Function

        Public Shared Function CreateTest() As PCDConnect
            Return New PCDConnect(New MockPCDApplication())
        End Function

        ''' <summary>
        ''' Builds a mock that reports the given version string, for code that branches on
        ''' pcd.Version.
        ''' </summary>
        Public Shared Function CreateWithVersion(version As String) As PCDConnect
            Dim mockApp = New MockPCDApplication()
            mockApp.SetVersion(version)
            Return New PCDConnect(mockApp)
        End Function
    End Class
End Class
