Option Strict On
Option Explicit On

Imports System.Collections.Concurrent
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows
Imports Common.BasisKlassen
Imports Common.CommonEnumerations
Imports Common.Localization.CSVConverterView.ViewModel
Imports Common.ProcessThePPCommands.SharedRegex
Imports PCDLRN


Partial Public Class ClsCommandsWrapper
    Inherits ObservableCollection(Of ClsCommandWrapper)
    Implements INotifyPropertyChanged

#Region "Classes"
    'Contains methods for thread specific data.
    Public Class ClsThreadWorkObject

        ''' <summary>
        ''' Carries the thread itself so that the worker can interrupt its own thread on cancel.
        ''' ThreadNumber starts at 1 and is used only in log lines.
        ''' </summary>
        Public Property Thread As Thread
        Public Property ReadArea As ClsReadArea
        Public Property AsyncWorker As BackgroundWorker
        Public Property DoWorkEventArgs As DoWorkEventArgs
        Public Property ThreadNumber As Integer

        Public Sub New(_Thread As Thread,
                       _ThreadNumber As Integer,
                       _ReadArea As ClsReadArea,
                       _AsyncWorker As BackgroundWorker,
                       _e As DoWorkEventArgs)


            Dim sSubName As String = String.Format("{0} - Sub New(1)", NameOf(ClsThreadWorkObject))
            Try
                Me.Thread = _Thread
                Me.ThreadNumber = _ThreadNumber
                Me.ReadArea = _ReadArea
                Me.AsyncWorker = _AsyncWorker
                Me.DoWorkEventArgs = _e

                ' BackgroundWorker.ReportProgress throws InvalidOperationException when
                ' WorkerReportsProgress is False. The break surfaces that mismatch before any
                ' thread starts reporting.
                If Me.AsyncWorker IsNot Nothing Then
                    If Me.AsyncWorker.WorkerReportsProgress = False Then
                        Debugger.Break()
                    End If

                    If Me.AsyncWorker.WorkerSupportsCancellation = False Then
                        Debugger.Break()
                    End If
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try
        End Sub

    End Class

#End Region

#Region "Constants"

    Private Const ConstClassName As String = NameOf(ClsCommandsWrapper)
    ' Add this field to track progress variables
    Private _progressCounter As Integer = 0
    ''' <summary>
    ''' Starts at -1 so that a first report of 0 percent still passes the greater-than check.
    ''' </summary>
    Private _lastReportedProgress As Integer = -1
    ''' <summary>
    ''' Guards _lastReportedProgress together with the report call, so the check and the report
    ''' happen as one step.
    ''' </summary>
    Private ReadOnly _progressLock As New Object()
    ''' <summary>
    ''' Lets the sorting threads add to the shared lists and dictionaries one at a time.
    ''' </summary>
    Private ReadOnly _sortLock As New Object()
    'NumThreads
    '---
    Friend NumThreads As Integer = 32 'NumThreads of threads to spin up
    ''' <summary>
    ''' Read from the application resource in the constructor. It is False when the resource is
    ''' absent.
    ''' </summary>
    Friend IsMultiThreadingEnabled As Boolean
    ''' <summary>
    ''' Set in the constructor to Cmds.Count / 100, rounded and at least 1. With the
    ''' parameterless constructor it stays 0.
    ''' </summary>
    Friend UpdateIntervalValue As Integer
    'Timers to know how long everything takes
    Public TimeItTakesList As New List(Of ClsTimeItTakes)

    'Dictionarys for Reading the SPS Commands from Mess programme with threading
    '---
    'Using a ConcurrentDictionary that can be added to without problem from another thread

    Public Property UidDictionary As ConcurrentDictionary(Of Integer, ClsUID) = New ConcurrentDictionary(Of Integer, ClsUID)
    ''' <summary>
    ''' Rebuilt from UidDictionary before each wrapping pass. Enumerating it gives the commands
    ''' in ascending index order.
    ''' </summary>
    Public Property SortedUidDictionary As SortedDictionary(Of Integer, ClsUID) = New SortedDictionary(Of Integer, ClsUID)

    'The actual list of the commands in the Mess programme "loaded" from the PCD Database
    '---
    Public Property Cmds As Commands

#Region "Threading"
    '--
    'ThreadsList
    '--
    Friend ThreadsList As List(Of Thread)
    'Bereich der Commands die jeder Thread zu bearbeiten hat
    '---
    Friend ReadAreas As List(Of ClsReadArea)
    'Damit sollte es möglich sein den Dialog abzubrechen
    '---
    Friend DoWorkEventArgs As DoWorkEventArgs
    'Asynchroner Worker
    '---
    Friend AsyncWorker As BackgroundWorker
    ' StatusBarInfo
    ' Create a progress reporting object
    ' Retrieve the progress object as a parameter
    ' or fall back to a default implementation
    '--
    Friend StatusBarInfo As ClsStatusBarInfo
    Friend _progress As IProgress(Of ClsStatusBarInfo)
    Friend _cancellationToken As CancellationToken
    ' Counting the progress
    '--
    Friend iCount As Integer
#End Region

#End Region


#Region "Properties"

    ''' <summary>
    ''' Nothing when the AppLocalize resource is missing, which is why the callers check it
    ''' before use.
    ''' </summary>
    Friend ReadOnly Localize As LocalizeCSV

    Public Event ErrorReadingCommandsEvent(sender As Object)

    Private _ReadResult As ENUM_MESSPROGRAMME_EINLESEN
    Public Property ReadResult As ENUM_MESSPROGRAMME_EINLESEN
        Get
            Return Me._ReadResult
        End Get
        Set(ByVal value As ENUM_MESSPROGRAMME_EINLESEN)
            Me._ReadResult = value
        End Set
    End Property

    ' Alle Commands der aktuell geladenen Messprogramme im PCD
    '--
    Private ReadOnly _commandsReader As ClsCommandsReader

    Private _CmdsSnapshot() As Command
    Public Property CmdsSnapshot() As Command()
        Get
            Return Me._CmdsSnapshot
        End Get
        Set(ByVal value() As Command)
            Me._CmdsSnapshot = value
        End Set
    End Property

    ' Wir benötigen wahrscheinlich nur den Namen des Messprogramms um das geladene Mess PP rauszufinden werden
    '--
    Friend ReadOnly PP As IPartProgram
    Friend ReadOnly WPP As ClsPPWrapper

    Public ReadOnly Property WPPs As ClsPPsWrapper
        Get
            If Me.WPP IsNot Nothing Then
                Return Me.WPP.WPPs
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' _PP must be a ClsPPWrapper or a PartProgram. For any other type PP stays Nothing and the
    ''' Commands access below throws. WPP is set only for a ClsPPWrapper. Application.Current
    ''' must exist. Cmds is assigned first because the thread count, the interval and
    ''' WCommandsPCD all depend on it.
    ''' </summary>
    Private Sub New(_PP As IPartProgram)

        If TypeOf _PP Is ClsPPWrapper Then
            Me.WPP = TryCast(_PP, ClsPPWrapper)
            Me.PP = WPP.PP
        ElseIf TypeOf _PP Is PartProgram Then
            Me.PP = TryCast(_PP, PartProgram)
        End If

        Me.Cmds = Me.PP.Commands
        Me.Localize = TryCast(Windows.Application.Current.TryFindResource("AppLocalize"), LocalizeCSV)
        Me.StatusBarInfo = New ClsStatusBarInfo

        Me.WCommandsPCD = New ClsCommandsWrapperPCD(Me.Cmds)

        ThreadsList = New List(Of Thread)
        LabelDictionary = New Dictionary(Of String, ClsCommandWrapper)

        ' IIf evaluates both arguments, so the Resources lookup runs even when TryFindResource
        ' found nothing. CBool turns a Nothing result into False.
        Me.IsMultiThreadingEnabled = CBool(IIf(Windows.Application.Current.TryFindResource("IsMultiThreadingEnabled") IsNot Nothing, Windows.Application.Current.Resources("IsMultiThreadingEnabled"), False))

        ' Example with 8 processors: 4 threads below 1000 commands, 6 threads from 1000 to
        ' 9999, and 8 threads from 10000.
        Me.NumThreads = GetOptimalThreadCount(Me.Cmds.Count)
        If IsMultiThreadingEnabled = False Then NumThreads = 1

        ' Integer conversion uses banker's rounding. For example, 250 commands give 2.5, which
        ' rounds to 2, and 40 commands give 0.4, which rounds to 0 and is raised to 1 below.
        Me.UpdateIntervalValue = CInt(Me.Cmds.Count / 100.0)
        Me.UpdateIntervalValue = If(Me.UpdateIntervalValue = 0,
                                         1,
                                         Me.UpdateIntervalValue)

        'Reads all commands from a Messprogramme, then wrapped the commands in -> WrappedCommandsPCD <- list
        '--
        Me._commandsReader = New ClsCommandsReader(Me)

    End Sub

    ''' <summary>
    ''' Leaves Cmds, StatusBarInfo, ThreadsList, LabelDictionary and PP unset, and
    ''' UpdateIntervalValue at 0. NumThreads stays at its field default.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region


#Region "Lists and Dictionaries to Control"

    'The actual list of the commands in the Mess programme "loaded" from the PCD Database --- Siehe ReadWrappedPCDCommands()
    '---
    Public Property WCommandsPCD As ClsCommandsWrapperPCD

    'Lists for reading the SPS Commands from Mess programme
    '---
    Public Property FeatureListWrapped As List(Of ClsCommandWrapper)
    Public Property DimensionListWrapped As List(Of ClsCommandWrapper)
    Public Property CommentListWrapped As List(Of ClsCommandWrapper)
    Public Property TellerixCommentListWrapped As List(Of ClsCommandWrapper)
    Public Property LabelListWrapped As List(Of ClsCommandWrapper)

    Public Property ESFFeatureListWrapped As List(Of ClsCommandWrapper)
    Public Property WorkplaneListWrapped As List(Of ClsCommandWrapper)


    'Dictionarys for accesing the Commands
    '---
    Public Property LabelDictionary As Dictionary(Of String, ClsCommandWrapper)

    ''' <summary>
    ''' Filled by CreateDictionaries with Nothing entries and with labels whose ID already had
    ''' an entry.
    ''' </summary>
    Public Property LabelErrorList As List(Of ClsCommandWrapper)

    ''' <summary>
    ''' Assigned only when building CommandIdDictionary hits a repeated ID. Otherwise it is
    ''' Nothing or holds the result of an earlier call.
    ''' </summary>
    Public Property DuplicateFeaturesList As List(Of ClsCommandWrapper)

    'Analog zu dem Label_PO bzw. Label
    'Wichtig ist das ALIGNMENT auch immer in doppelter Mehrfachausführung ist
    'wenn der Alignment nicht den Zusatz ID hat
    '--
    Public Property AttachCommandsList As List(Of ClsCommandWrapper)


    'Dictionarys for accesing the Commands
    '--
    Public Property UidArray As ClsUID()

    'Dictionarys for accesing the Commands
    '--
    ReadOnly Property HasFeatures As Boolean
        Get
            ' False until CreateSortedListsFromMultipleThreads has built the list.
            If FeatureListWrapped IsNot Nothing AndAlso FeatureListWrapped.Count > 0 Then
                Return True
            End If
            Return False
        End Get
    End Property

    'Dictionarys for accesing the Commands
    '--
    Public Property FeatureWithIDListWrapped As List(Of ClsCommandWrapper)

    'Dictionarys for accesing the Commands
    '--
    Public Property SortedFeaturesAndESFUidDictionary As Dictionary(Of Integer, ClsUID)

    'Dictionarys for accesing the Commands
    '--
    Public Property SortedFeaturesAndESFWithIDUidDictionary As Dictionary(Of Integer, ClsUID)

    'Dictionarys for accesing the Commands
    '--
    Public Property SortedESFUidDictionary As Dictionary(Of Integer, ClsUID)

    'Dictionarys for accesing the Commands
    '--
    Public Property SortedWorkplaneUidDictionary As Dictionary(Of Integer, ClsUID)

    'Liste alle Commands die das Label enthalten
    '---
    Public Property SortedLabelUidDictionary As Dictionary(Of Integer, ClsUID)

    'Dictionarys for accesing the Commands
    '--
    Public Property SortedAlignmentUidDictionary As Dictionary(Of Integer, ClsUID)
#End Region


#Region "Methods"

    Public Sub BrowseForAlignmentID()

        Dim sSubName As String = $"{ConstClassName} - {NameOf(BrowseForAlignmentID)}"
        Try

            Dim StartID As String = String.Empty
            Dim EndID As String = String.Empty

            For Each x In Me
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Below 1000 commands the count is capped at 4. From 1000 to 9999 it is three quarters of
    ''' the processors, at least 2 and without an upper cap, so 32 processors give 24. From
    ''' 10000 commands it is capped at 16.
    ''' </summary>
    Private Function GetOptimalThreadCount(commandsCount As Integer) As Integer
        Dim processorCount As Integer = Environment.ProcessorCount
        If commandsCount < 1000 Then
            Return System.Math.Min(4, processorCount)
        ElseIf commandsCount < 10000 Then
            Return System.Math.Max(2, CInt(processorCount * 0.75))
        Else
            Return System.Math.Min(processorCount, 16)
        End If
    End Function

    ''' <summary>
    ''' Liest alle wrapped Commands aus der Messprogramme aus mehreren Threads ein
    ''' </summary>
    ''' <returns></returns>
    Friend Async Function CreateWrappedCommandsFromMultipleThreadsAsync(
progress As IProgress(Of ClsStatusBarInfo),
cancellationToken As CancellationToken,
threadCount As Integer,
commandsPCD As ClsCommandsWrapperPCD
) As Task(Of Boolean)

        Dim sSubName As String = $"{NameOf(ClsCommandsWrapper)} - {NameOf(CreateWrappedCommandsFromMultipleThreadsAsync)}"
        Dim dStartAll As DateTime = Now

        Try
            SortedUidDictionary = New SortedDictionary(Of Integer, ClsUID)(UidDictionary)

            ' Areas are sized by Cmds.Count, while the progress total below uses
            ' SortedUidDictionary.Count.
            ReadAreas = ClsReadArea.CreateReadAreas(Cmds.Count, threadCount)

            If StatusBarInfo IsNot Nothing AndAlso Localize IsNot Nothing Then
                StatusBarInfo.PGBMaximum = 100
                StatusBarInfo.Message = $"{Localize.Activity.Activity_CreatingTheWrappedCommands} - {PP.Name} - {Localize.Activity.Activity_Auf} {ReadAreas.Count} {If(ReadAreas.Count = 1, Localize.Activity.Activity_Thread, Localize.Activity.Activity_Threads)}..."
            End If

            ' Initialize progress tracking
            _progressCounter = 0
            _lastReportedProgress = -1

            Dim commandsCount As Integer = SortedUidDictionary.Count
            ' Task.Run gets the token too, so areas not yet started when cancellation arrives
            ' become Canceled tasks. Task.WhenAll then throws TaskCanceledException, which the
            ' OperationCanceledException catch handles.
            Dim tasks As List(Of Task) = ReadAreas.Select(Function(area)
                                                              Return Task.Run(Sub() ThreadWorkCreatedWrappedCommandsAsync(area,
                                                                                                                           commandsCount,
                                                                                                                           progress,
                                                                                                                           cancellationToken),
                                                                              cancellationToken)
                                                          End Function).ToList()

            ' The workers swallow their own OperationCanceledException, so the check on the
            ' next line is what turns a cancellation into a False result.
            Await Task.WhenAll(tasks)
            cancellationToken.ThrowIfCancellationRequested()


            If StatusBarInfo IsNot Nothing Then
                StatusBarInfo.Message = If(Localize IsNot Nothing, Localize.Activity.Ready, "Ready")
            End If

            progress?.Report(StatusBarInfo)

            ' Ascending index order gives program order. Every UID must have WrappedCmd set by
            ' the worker, or the loop throws.
            Dim wrappedCommands As IEnumerable(Of ClsCommandWrapper) = SortedUidDictionary.Values.
            Select(Function(x) x.WrappedCmd)

            For Each element In wrappedCommands
                element.WCommandsPCD = commandsPCD
                Me.Add(element)
            Next

            Return True

        Catch ex As OperationCanceledException
            ' Handle cancellation
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Return False
        Finally
            Trace.WriteLine($"{ConstClassName} Time to complete {NameOf(CreateWrappedCommandsFromMultipleThreadsAsync)} = {DateHelper.GetFormattedTimeSpan(dStartAll)}")
        End Try
    End Function

    ''' <summary>
    ''' Factory Funktion zur Erzeugung der Commands
    ''' </summary>
    ''' <returns></returns>
    Public Shared Async Function CreateAsync(_PP As IPartProgram, progress As IProgress(Of ClsStatusBarInfo), cancellationToken As CancellationToken) As Task(Of ClsCommandsWrapper)
        ' The constructor is private, so this factory is the only way in. InitializeAsync
        ' reports failure and cancellation through ReadResult instead of throwing, so callers
        ' must check ReadResult.
        Dim wCommand = New ClsCommandsWrapper(_PP)
        Await wCommand.InitializeAsync(progress, cancellationToken)
        Return wCommand
    End Function


    Public Async Function InitializeAsync(progress As IProgress(Of ClsStatusBarInfo), cancellationToken As CancellationToken) As Task
        ' Stays UNBEKANNT until a later step sets a final value.
        ReadResult = ENUM_MESSPROGRAMME_EINLESEN.UNBEKANNT
        Try

            ' Runs before wrapping, because the wrapping step copies UidDictionary.
            If Not Await _commandsReader.ReadAllCommandsFromMultipleThreadsAsync(progress, Me.NumThreads, cancellationToken) Then
                ReadResult = ENUM_MESSPROGRAMME_EINLESEN.FEHLER
                Return
            End If

            If Not Await Me.CreateWrappedCommandsFromMultipleThreadsAsync(progress, cancellationToken, Me.NumThreads, Me.WCommandsPCD) Then
                ReadResult = ENUM_MESSPROGRAMME_EINLESEN.FEHLER
                Return
            End If

            'Group Command
            '----------------------------------------------------------------------
            'Suche nach all den Commands die zu einer Gruppe gehören
            ' Durch alle Commands durchsteppen
            'Wenn das Command ein "Group_Begin" ist dann kommt ein Lable
            'Das gleiche in grün Group_Structure_Begin, Label
            'Alle Commands dazwischen gehören zu einer Gruppe
            'Das Group_Structure_End  und End Gruop schließen die Gruppe
            '--
            Dim beginn As ClsCommandWrapper = Nothing
            ' Walks the collection in program order. GRPBEGIN and GRPEND commands get no group
            ' themselves. Groups are not nested: an inner GRPEND clears the group for the rest
            ' of the outer one. After a GRPBEGIN with no matching GRPEND, every later command
            ' gets that group.
            For Each WCmd As ClsCommandWrapper In Me
                Select Case WCmd.Type
                    Case CMDTYPE.GRPBEGIN
                        beginn = WCmd
                    Case CMDTYPE.GRPEND
                        beginn = Nothing
                    Case Else
                        WCmd.BelongingGroup = beginn
                End Select

            Next


            BrowseForAlignmentID()
            ' Must run before CreateDictionaries, which reads LabelListWrapped. One thread and
            ' a Nothing worker mean no progress reports and no cancellation.
            CreateSortedListsFromMultipleThreads(Nothing, Nothing, 1)
            ' CreateDictionaries builds its Sorted...UidDictionary sets itself from
            ' SortedUidDictionary, so CreateSortedUidDictionaries is not needed before it.
            Me.CreateDictionaries(Nothing, Nothing)
            ReadResult = ENUM_MESSPROGRAMME_EINLESEN.OK

        Catch ex As OperationCanceledException
            ReadResult = ENUM_MESSPROGRAMME_EINLESEN.ABBRUCH
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                       $"{ConstClassName} - {NameOf(InitializeAsync)}",
                       MessageBoxButton.OK,
                       MessageBoxImage.Exclamation)
            ReadResult = ENUM_MESSPROGRAMME_EINLESEN.FEHLER
        End Try
    End Function

#Region "Find CmdInstance by ID"

    ''' <summary>
    ''' Findet die erste Commands mit diesem ID Bei PC-DMIS LABEL oder LABEL_PO
    ''' </summary>
    ''' <param name="Cmds"></param>
    ''' <returns>Label</returns>
    ''' <remarks></remarks>
    Public Shared Function Find_CmdInstanceByID(ByRef Cmds As ICommands, sSearchID As String) As ICommand

        ' Looks up the exact ID first, then the _PO forms. A found command becomes the
        ' insertion point, so following inserts go after it. When nothing is found the
        ' insertion point is left unchanged.
        Dim functionReturnValue As ICommand = Nothing
        Try

            'Das ICommands Objekt iCmds muss free sein sonst kommt es zu einer fehlermeldung
            'die lautet "... system cannot mashal ..." bzw. wird in der Message ein Kaffeehäferl angezeigt
            '-> Blödes ding, bitte den Release Button !!!
            '
            If Cmds Is Nothing Then
                Return Nothing
            End If

            Dim iCmd As Command = Cmds.Item(sSearchID)
            If iCmd Is Nothing Then
                iCmd = TryCast(FindCmdInstanceOfPOPunktByIDAndPositionCursorBehind(Cmds, sSearchID), Command)
            End If


            If iCmd IsNot Nothing Then
                Cmds.InsertionPointAfter(iCmd) 'End
                functionReturnValue = iCmd
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Wrapper_PCDCommands - Find_CmdInstanceByID()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Findet die erste Commands mit diesem ID Bei PC-DMIS LABEL_PO
    ''' </summary>
    ''' <returns>Label_PO</returns>
    ''' <remarks></remarks>
    Public Shared Function FindCmdInstanceOfPOPunktByIDAndPositionCursorBehind(ByRef Cmds As ICommands, sSearchID As String) As ICommand

        'Das ICommands Objekt iCmds muss free sein sonst kommt es zu einer fehlermeldung
        'die lautet "... system cannot mashal ..." bzw. wird in der Message ein Kaffeehäferl angezeigt
        '-> Blödes ding, bitte den Release Button !!!
        '
        Dim sSubName As String = $"{ConstClassName} - {NameOf(FindCmdInstanceOfPOPunktByIDAndPositionCursorBehind)}"

        Dim functionReturnValue As ICommand = Nothing

        Try
            ' DirectCast throws when the result is not a Command. The catch then shows a
            ' message and returns Nothing.
            Dim iCmd As Command = DirectCast(FindCmdInstanceOfPOPunktByID(Cmds, sSearchID), Command)

            If iCmd IsNot Nothing Then
                Cmds.InsertionPointAfter(iCmd) 'End
                functionReturnValue = iCmd
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Findet die erste Commands mit diesem ID Bei PC-DMIS LABEL_PO
    ''' </summary>
    ''' <returns>Label_PO</returns>
    ''' <remarks></remarks>
    Public Shared Function FindCmdInstanceOfPOPunktByID(ByRef Cmds As ICommands, sSearchID As String) As ICommand

        'Das ICommands Objekt iCmds muss free sein sonst kommt es zu einer fehlermeldung
        'die lautet "... system cannot mashal ..." bzw. wird in der Message ein Kaffeehäferl angezeigt
        '-> Blödes ding, bitte den Release Button !!!
        '
        Dim sSubName As String = $"{ConstClassName} - {NameOf(FindCmdInstanceOfPOPunktByID)}"

        Dim functionReturnValue As ICommand = Nothing

        Try
            ' Lookup order is ID_PO, then ID_PO_N, then _ID. For "P1" that means "P1_PO",
            ' "P1_PO_N" and "_P1". The second Item call runs only when the first returns
            ' Nothing.
            Dim iCmd As Command = If(Cmds.Item(sSearchID & "_PO"), Cmds.Item(sSearchID & "_PO_N"))
            If iCmd Is Nothing Then iCmd = Cmds.Item("_" & sSearchID)

            If iCmd IsNot Nothing Then
                functionReturnValue = iCmd
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Findet die erste Commands mit diesem ID Bei PC-DMIS LABEL oder LABEL_PO
    ''' </summary>
    ''' <returns>Label_PO</returns>
    ''' <remarks></remarks>
    Public Shared Function FindAnyCmdInstanceByID(ByRef Cmds As ICommands, sSearchID As String) As ICommand

        'Das ICommands Objekt iCmds muss free sein sonst kommt es zu einer fehlermeldung
        'die lautet "... system cannot mashal ..." bzw. wird in der Message ein Kaffeehäferl angezeigt
        '-> Blödes ding, bitte den Release Button !!!
        '
        Dim sSubName As String = $"{ConstClassName} - {NameOf(FindAnyCmdInstanceByID)}"

        Dim functionReturnValue As ICommand = Nothing

        Try
            ' Same lookup order as Find_CmdInstanceByID, but this version never moves the
            ' insertion point.
            Dim iCmd As Command = Cmds.Item(sSearchID)
            If iCmd IsNot Nothing Then
                functionReturnValue = iCmd
                Return functionReturnValue
            End If

            iCmd = If(Cmds.Item(sSearchID & "_PO"), Cmds.Item(sSearchID & "_PO_N"))
            If iCmd Is Nothing Then iCmd = Cmds.Item("_" & sSearchID)

            If iCmd IsNot Nothing Then
                functionReturnValue = iCmd
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

#End Region

#End Region


#Region "Public Event"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


#End Region

End Class
