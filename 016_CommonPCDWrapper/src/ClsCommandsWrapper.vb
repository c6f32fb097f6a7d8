' Wraps every command of the loaded part program and sorts the wrappers into typed lists and
' lookup dictionaries. A wrapping method first copies UidDictionary into SortedUidDictionary,
' which is keyed by command index. It splits the index range into ClsReadArea blocks, runs one
' worker per block, and then adds the wrappers to this collection in ascending index order. The
' workers share _progressCounter and _lastReportedProgress (reports go out under _progressLock),
' iCount, and _sortLock, which serialises writes to the lists and dictionaries. The order of calls
' matters. UidDictionary must already be filled, and each ClsUID must carry its WrappedCmd before
' CreateSortedListsFromMultipleThreads runs. CreateDictionaries needs LabelListWrapped from that
' step, which is the order InitializeAsync uses.
Option Explicit On

Imports System.Threading
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Globalization
Imports System.Collections.Concurrent
Imports System.Windows
Imports PCDLRN
Imports System.Text.RegularExpressions
Imports Common.BasisKlassen
Imports Common.CommonEnumerations
Imports Common.ProcessThePPCommands.SharedRegex


Partial Public Class ClsCommandsWrapper
    Inherits ObservableCollection(Of ClsCommandWrapper)

    ''' <summary>
    ''' Keyed by command ID. The comparison ignores case, whether built by ToDictionary or by
    ''' the duplicate fallback, so "P1" and "p1" are one key.
    ''' </summary>
    Public Property CommandIdDictionary As Dictionary(Of String, ClsCommandWrapper)

    ''' <summary>
    ''' Rebuilds the filtered index-to-UID dictionaries from SortedUidDictionary, then the
    ''' case-insensitive ID lookup and the label lookup. Every filter reads y.Value.WrappedCmd, so a
    ''' UID whose WrappedCmd is Nothing throws a NullReferenceException. That exception lands in the
    ''' outer Catch, which shows a message box and returns False, leaving the later dictionaries
    ''' unbuilt. The BackgroundWorker and DoWorkEventArgs parameters are not read in this body.
    ''' </summary>
    Public Function CreateDictionaries(ByRef _AsyncWorker As BackgroundWorker, ByRef _DoWorkEventArgs As DoWorkEventArgs) As Boolean
        Dim functionReturnValue As Boolean = False
        Dim sSubName As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", ClsCommandsWrapper.ConstClassName, "CreateDictionaries")
        Try
            Trace.WriteLine(String.Format("{0}-------------------------------------------------------------------{0}{1}", Environment.NewLine, NameOf(CreateDictionaries)))

            Dim dStart As DateTime = Now
            Dim dStartTimer As DateTime

            ' StatusBarInfo is created by the part-program constructor; if it is Nothing, this
            ' line throws into the outer Catch and the method returns False.
            StatusBarInfo.Message = "Create sorted dictioanaries"

            dStartTimer = Now
            ' Keys stay the command indices from SortedUidDictionary, so a key here names the same
            ' command as in every other Sorted...UidDictionary.
            SortedLabelUidDictionary = SortedUidDictionary.Where(Function(y) y.Value.WrappedCmd.Type = CMDTYPE.LABEL).ToDictionary(Function(x) x.Key, Function(x) x.Value)
            Trace.WriteLine($"{sSubName} Time to create the {NameOf(SortedLabelUidDictionary)} dictionary = {DateHelper.GetFormattedTimeSpan(dStartTimer)}")

            '-------------------------------------------------------------------------------
            'Read all Workplanes
            '--
            dStartTimer = Now
            ' Workplanes are selected by Type alone, without the feature test that
            ' SortInUidDictionaries applies first.
            SortedWorkplaneUidDictionary = SortedUidDictionary.Where(Function(y) y.Value.WrappedCmd.Type = CMDTYPE.WORKPLANE).ToDictionary(Function(x) x.Key, Function(x) x.Value)
            Trace.WriteLine($"{sSubName} Time to create the {NameOf(SortedWorkplaneUidDictionary)} dictionary = {DateHelper.GetFormattedTimeSpan(dStartTimer)}")

            dStartTimer = Now
            ' A command counts here if either flag is set; an ESF that is also flagged as a
            ' feature is stored once, because the key is the index.
            SortedFeaturesAndESFUidDictionary = SortedUidDictionary.Where(Function(y) y.Value.WrappedCmd.IsFeature OrElse y.Value.WrappedCmd.IsESF).ToDictionary(Function(x) x.Key, Function(x) x.Value)
            Trace.WriteLine($"{sSubName} Time to create the {NameOf(SortedFeaturesAndESFUidDictionary)} dictionary = {DateHelper.GetFormattedTimeSpan(dStartTimer)}")

            '-------------------------------------------------------------------------------
            'Read all features with ID
            '--
            dStartTimer = Now
            ' Built from the feature/ESF dictionary rather than from SortedUidDictionary, so it
            ' must come after the line above and is always a subset of it.
            SortedFeaturesAndESFWithIDUidDictionary = SortedFeaturesAndESFUidDictionary.Where(Function(y) y.Value.WrappedCmd.IsCommandHasID).ToDictionary(Function(x) x.Key, Function(x) x.Value)
            Trace.WriteLine($"{sSubName} Time to create the {NameOf(SortedFeaturesAndESFWithIDUidDictionary)} dictionary = {DateHelper.GetFormattedTimeSpan(dStartTimer)}")

            dStartTimer = Now
            ' Also a subset of the feature/ESF dictionary, built the same way as the line above.
            SortedESFUidDictionary = SortedFeaturesAndESFUidDictionary.Where(Function(y) y.Value.WrappedCmd.IsESF).ToDictionary(Function(x) x.Key, Function(x) x.Value)
            Trace.WriteLine($"{sSubName} Time to create the {NameOf(SortedESFUidDictionary)} dictionary = {DateHelper.GetFormattedTimeSpan(dStartTimer)}")

            dStartTimer = Now
            ' Alignments are chosen by the IsAlignment flag, not by a CMDTYPE value, so they may
            ' overlap with the other dictionaries.
            SortedAlignmentUidDictionary = SortedUidDictionary.Where(Function(y) y.Value.WrappedCmd.IsAlignment).ToDictionary(Function(x) x.Key, Function(x) x.Value)
            Trace.WriteLine($"{sSubName} Time to create the {NameOf(SortedAlignmentUidDictionary)} dictionary = {DateHelper.GetFormattedTimeSpan(dStartTimer)}")


            '-------------------------------------------------------------------------------
            'Create the iDictionary which holds either 
            '- the commands with unique ID from "SortedFeaturesAndESFUidDictionary" dctionary
            'or
            '- the control points' (Control Values) with unique ID    
            '--
            Try
                ' Entries with a Nothing or empty ID are left out. ToDictionary throws an
                ' ArgumentException as soon as two IDs are equal under OrdinalIgnoreCase, for
                ' example "P1" and "p1", and the whole assignment is then abandoned for the
                ' fallback below.
                CommandIdDictionary = SortedFeaturesAndESFUidDictionary.Where(Function(y) Not String.IsNullOrEmpty(y.Value.WrappedCmd.ID)).ToDictionary(Function(x) x.Value.WrappedCmd.ID, Function(x) x.Value.WrappedCmd, StringComparer.OrdinalIgnoreCase)
            Catch ex As Exception
                'There is at least one double ID. Because of that it is impossible to create the dictionary
                DuplicateFeaturesList = New List(Of ClsCommandWrapper)
                ' Fallback path: the first entry reached for an ID wins and each later one goes to
                ' DuplicateFeaturesList. With index 5 "P1" reached before index 9 "p1", index 5 is
                ' stored and index 9 is listed as a duplicate. DuplicateFeaturesList is only
                ' assigned on this path.
                For Each Kvp As KeyValuePair(Of Integer, ClsUID) In SortedFeaturesAndESFUidDictionary
                    If Not String.IsNullOrEmpty(Kvp.Value.WrappedCmd.ID) Then
                        ' Because the failed ToDictionary never assigned its result,
                        ' CommandIdDictionary still holds its previous value. On a first call that
                        ' value is Nothing and is replaced here; a dictionary from an earlier call
                        ' is kept and added to.
                        If CommandIdDictionary Is Nothing Then CommandIdDictionary = New Dictionary(Of String, ClsCommandWrapper)(StringComparer.OrdinalIgnoreCase)
                        If Not CommandIdDictionary.ContainsKey(Kvp.Value.WrappedCmd.ID) Then
                            CommandIdDictionary.Add(Kvp.Value.WrappedCmd.ID, Kvp.Value.WrappedCmd)
                        Else
                            DuplicateFeaturesList.Add(Kvp.Value.WrappedCmd)
                        End If
                    End If
                Next
            End Try

            '-------------------------------------------------------------------------------
            'Create the iDictionary for all Label
            '--
            LabelErrorList = New List(Of ClsCommandWrapper)
            ' LabelListWrapped comes from SortInLists, so CreateSortedListsFromMultipleThreads
            ' must have run first; if the list is Nothing, the loop throws into the outer Catch.
            ' LabelDictionary is created by the part-program constructor and is not cleared here,
            ' so it compares keys with the default case-sensitive comparer and keeps entries from
            ' earlier calls.
            For Each LWrapped As ClsCommandWrapper In LabelListWrapped
                ' A Nothing entry goes straight to LabelErrorList because of AndAlso. A label
                ' whose ID is Nothing makes ContainsKey throw an ArgumentNullException, which ends
                ' in the outer Catch.
                If LWrapped IsNot Nothing AndAlso Not LabelDictionary.ContainsKey(LWrapped.ID) Then
                    LabelDictionary.Add(LWrapped.ID, LWrapped)
                Else
                    ' Gets both Nothing entries and labels whose ID is already a key, so a
                    ' repeated label ID keeps its first wrapper in LabelDictionary.
                    LabelErrorList.Add(LWrapped)
                End If
            Next

            Trace.WriteLine($"{sSubName} Time to create the dictionaries = {DateHelper.GetFormattedTimeSpan(dStart)}")

            ' Reached even when the duplicate fallback ran; duplicate IDs count as success, and
            ' the duplicates stay visible through DuplicateFeaturesList.
            functionReturnValue = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Worker for one read area, started through Task.Run by
    ''' CreateWrappedCommandsFromMultipleThreads. The state argument is a boxed value tuple, and
    ''' CType unboxes it. The caller must pass exactly these five element types in this order. The
    ''' cast sits before the Try, so a mismatch faults the task and reaches the caller's
    ''' Task.WaitAll as an AggregateException. Unlike ThreadWorkCreatedWrappedCommandsAsync, this
    ''' routine does not itself assign UidOfCmd.WrappedCmd.
    ''' </summary>
    Private Sub ThreadWorkCreatedWrappedCommandsOptimized(state As Object)
        Dim threadData = CType(state, (area As ClsReadArea,
              commandsCount As Integer,
              progress As ClsStatusBarInfo,
              asyncWorker As BackgroundWorker,
              cancellationToken As CancellationToken))
        Try

            Dim readArea As ClsReadArea = threadData.area
            Dim commandsCount As Integer = threadData.commandsCount
            Dim progress As ClsStatusBarInfo = threadData.progress
            Dim worker As BackgroundWorker = threadData.asyncWorker
            Dim cancellationToken As CancellationToken = threadData.cancellationToken

            Dim UidOfCmd As ClsUID = Nothing

            ' The range is inclusive at both ends; each value of i is used as a key into
            ' SortedUidDictionary.
            For i As Integer = readArea.StartIndex To readArea.EndIndex
                ' A cancellation request simply returns, so the task still finishes as completed
                ' rather than cancelled, and the caller's cancellation branch does not see it.
                If cancellationToken.IsCancellationRequested Then
                    Return
                End If

                ' All tasks share _progressCounter, so Interlocked.Increment hands each processed
                ' index its own count between 1 and the total. Indexes that are skipped further
                ' down are counted too, which lets the total still reach commandsCount.
                Dim currentProgress As Integer = System.Threading.Interlocked.Increment(_progressCounter)

                ' The tasks only read SortedUidDictionary here; a missing index breaks into an
                ' attached debugger and is skipped.
                If Not SortedUidDictionary.TryGetValue(i, UidOfCmd) Then
                    Debugger.Break()
                    Continue For
                End If

                ' FindCommandFromUid supplies the live command for this UID; if it returns
                ' Nothing, the index is skipped like a missing key.
                Dim PCDCommand = UidOfCmd.FindCommandFromUid
                If PCDCommand Is Nothing Then
                    Debugger.Break()
                    Continue For
                End If

                ' The snapshot is taken once and is used both by the wrapper constructor and by
                ' the feature test below, so the command's properties are read a single time.
                Dim cmdSnapshot = ClsCommandWrapper.ClsCommandSnapshot.CreateFrom(PCDCommand)

                ' The index i is given to the wrapper so that it keeps its position in the
                ' program.
                Dim WCmd = New ClsCommandWrapper(WPP, PCDCommand, Cmds, i, UidOfCmd, cmdSnapshot) With {
                     .WPP = WPP
                    }

                ' Optimized feature preloading
                If cmdSnapshot.IsFeature OrElse
                       (Not String.IsNullOrEmpty(cmdSnapshot.ToolkitVWMP) AndAlso cmdSnapshot.ToolkitVWMP.StartsWith("MELLETOR")) Then
                    ' Reached for features and for commands whose ToolkitVWMP starts with
                    ' "MELLETOR". The IsNullOrEmpty test comes first, so StartsWith is never
                    ' called on Nothing. WParent is set before PreWarmWFeature, so the feature
                    ' wrapper already knows its owner when it is handed over.
                    Dim w As New ClsFeatureCommandWrapper(UidOfCmd, PCDCommand) With {
                                                                                 .WParent = WCmd
                                                                                  }
                    WCmd.PreWarmWFeature(w)
                End If

                ' The share of processed items as a whole percentage: 250 of 1000 gives 25. CInt
                ' rounds half to even, so 5 of 200 (2.5) gives 2 and 7 of 200 (3.5) gives 4.
                Dim progressPercent As Integer = CInt((currentProgress / commandsCount) * 100)

                ' Tasks reach this point out of order, so the check inside the lock lets the
                ' reported percentage only rise. If one task has already reported 41, another that
                ' computed 40 sends nothing.
                If ShouldReportProgress(currentProgress, commandsCount, progressPercent) Then
                    SyncLock _progressLock
                        If progressPercent > _lastReportedProgress Then
                            _lastReportedProgress = progressPercent
                            ' worker may be Nothing, in which case no report is made.
                            ' BackgroundWorker.ReportProgress throws an InvalidOperationException
                            ' when WorkerReportsProgress is False, which ends this task in the
                            ' Catch.
                            worker?.ReportProgress(progressPercent, progress)
                        End If
                    End SyncLock
                End If
            Next
        Catch ex As Exception
            ' An exception stops only this task's remaining indexes; the other tasks keep going,
            ' and the caller's WaitAll does not see the error because it is handled here.
            Dim sSubName As String = String.Format("{0} - {1}", ClsCommandsWrapper.ConstClassName, "ThreadWorkCreatedWrappedCommandsOptimized")
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Per-index work as in ThreadWorkCreatedWrappedCommandsOptimized, used by
    ''' ReadWrappedFeatureCommandsFromMultipleThreads. Here the wrapper gets WPP only through the
    ''' constructor argument, not through an initializer.
    ''' </summary>
    Private Sub ThreadWorkReadWrappedFeatureCommandsOptimized(state As Object)
        Dim threadData = CType(state, (area As ClsReadArea, commandsCount As Integer, progress As ClsStatusBarInfo, asyncWorker As BackgroundWorker, cancellationToken As CancellationToken))
        Try

            Dim readArea As ClsReadArea = threadData.area
            Dim commandsCount As Integer = threadData.commandsCount
            Dim progress As ClsStatusBarInfo = threadData.progress
            Dim worker As BackgroundWorker = threadData.asyncWorker
            Dim cancellationToken As CancellationToken = threadData.cancellationToken

            Dim UidOfCmd As ClsUID = Nothing

            For i As Integer = readArea.StartIndex To readArea.EndIndex
                If cancellationToken.IsCancellationRequested Then
                    Return
                End If

                ' The shared counter is reset by the calling method before the tasks start, so
                ' percentages begin at zero for each run.
                Dim currentProgress As Integer = System.Threading.Interlocked.Increment(_progressCounter)

                If Not SortedUidDictionary.TryGetValue(i, UidOfCmd) Then
                    Debugger.Break()
                    Continue For
                End If

                Dim PCDCommand = UidOfCmd.FindCommandFromUid
                If PCDCommand Is Nothing Then
                    Debugger.Break()
                    Continue For
                End If

                Dim cmdSnapshot = ClsCommandWrapper.ClsCommandSnapshot.CreateFrom(PCDCommand)

                ' The wrapper is built from the same snapshot that decides, just below, whether a
                ' feature wrapper is attached.
                Dim WCmd = New ClsCommandWrapper(WPP, PCDCommand, Cmds, i, UidOfCmd, cmdSnapshot)

                ' Optimized feature preloading
                If cmdSnapshot.IsFeature OrElse
                       (Not String.IsNullOrEmpty(cmdSnapshot.ToolkitVWMP) AndAlso cmdSnapshot.ToolkitVWMP.StartsWith("MELLETOR")) Then
                    Dim w As New ClsFeatureCommandWrapper(UidOfCmd, PCDCommand) With {
                                                                                 .WParent = WCmd
                                                                                  }
                    WCmd.PreWarmWFeature(w)
                End If

                ' Same rounding as the other workers: 1 of 3 gives 33, and 2 of 3 gives 67.
                Dim progressPercent As Integer = CInt((currentProgress / commandsCount) * 100)

                If ShouldReportProgress(currentProgress, commandsCount, progressPercent) Then
                    SyncLock _progressLock
                        If progressPercent > _lastReportedProgress Then
                            _lastReportedProgress = progressPercent
                            ' Reports go through the BackgroundWorker passed in the tuple and
                            ' carry the shared StatusBarInfo object as user state.
                            worker?.ReportProgress(progressPercent, progress)
                        End If
                    End SyncLock
                End If
            Next
        Catch ex As Exception
            Dim sSubName As String = String.Format("{0} - {1}", ClsCommandsWrapper.ConstClassName, "ThreadWorkCreatedWrappedCommandsOptimized")
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a count is worth a report. For totals under 200, every item reports.
    ''' Otherwise only multiples of UpdateIntervalValue and the final count report. The constructor
    ''' sets that interval to Cmds.Count / 100, with a minimum of 1. With 5000 commands the interval
    ''' is 50, so counts 50, 100, … 5000 report, about once per percent. The percentage argument is
    ''' not part of the test.
    ''' </summary>
    Private Function ShouldReportProgress(currentCount As Integer, totalCount As Integer, percentage As Integer) As Boolean
        ' Report progress every 1%
        Return If(totalCount < 200,
                      True,
                      currentCount Mod UpdateIntervalValue = 0 OrElse
                      currentCount = totalCount)
    End Function

    ''' <summary>
    ''' Synchronous variant for BackgroundWorker use: it blocks the calling thread in Task.WaitAll
    ''' until every area is done. It then appends the wrappers to this collection in index order. It
    ''' returns False on cancellation or on any error, and in both cases nothing is added to the
    ''' collection.
    ''' </summary>
    Private Function CreateWrappedCommandsFromMultipleThreads(_AsyncWorker As BackgroundWorker, _DoWorkEventArgs As DoWorkEventArgs, _AnzThreads As Integer, _WCommandsPCD As ClsCommandsWrapperPCD) As Boolean
        Dim functionReturnValue As Boolean = False

        Dim sSubName As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", ClsCommandsWrapper.ConstClassName, "CreateWrappedCommandsFromMultipleThreads")
        Dim dStartAll As DateTime = Now
        Dim cancellationTokenSource As CancellationTokenSource = Nothing
        Try

            Dim dStart As DateTime = Now
            Dim dStartTimer As DateTime = Now

            Dim TimeItTakes As New ClsTimeItTakes With {
                    .Operation = sSubName,
                    .StartAt = DateHelper.GetFormattedTime()
                    }

            'Sort the UID Dictionary
            SortedUidDictionary = New SortedDictionary(Of Integer, ClsUID)(UidDictionary)
            ' The sorted copy made just above is the data every task reads and what orders the
            ' final Add loop; later changes to UidDictionary do not reach it.
            Trace.WriteLine($"{sSubName} Time to create {NameOf(SortedUidDictionary)} = {DateHelper.GetFormattedTimeSpan(dStart)}")

            '---------------------------------------------------------------------------
            'Create the read areas for the multiple threads
            Dim TimeStart As DateTime = Now
            ' The areas are computed from Cmds.Count, while progress percentages divide by iMax,
            ' which is SortedUidDictionary.Count.
            ReadAreas = ClsReadArea.CreateReadAreas(CInt(Cmds.Count), _AnzThreads)

            If Me.StatusBarInfo IsNot Nothing AndAlso Me.Localize IsNot Nothing Then
                StatusBarInfo.PGBMaximum = 100
                ' Only the singular or plural thread word differs between the two messages.
                If ReadAreas.Count = 1 Then
                    StatusBarInfo.Message = $"{Localize.Activity.Activity_CreatingTheWrappedCommands } - {PP.Name} - {Localize.Activity.Activity_Auf} {ReadAreas.Count} {Localize.Activity.Activity_Thread }..."
                Else
                    StatusBarInfo.Message = $"{Localize.Activity.Activity_CreatingTheWrappedCommands } - {PP.Name} - {Localize.Activity.Activity_Auf} {ReadAreas.Count} {Localize.Activity.Activity_Threads }..."
                End If
            End If

            ' Initialize progress tracking
            _progressCounter = 0
            ' These two fields are shared by every worker routine in this class, so they are reset
            ' before any task starts; two such runs at the same time would mix their counts.
            _lastReportedProgress = -1

            '--------------------------------------------------------------------------------------
            '2024-04-19 Damit ist es möglich den Thread abzubrechen
            cancellationTokenSource = New CancellationTokenSource()

            Dim tasks = New List(Of Task)()
            Dim iMax As Integer = SortedUidDictionary.Count

            For Each area As ClsReadArea In ReadAreas
                ' threadData is declared inside the loop body, so each lambda captures that
                ' iteration's tuple. The tuple is boxed to Object when passed as the routine's
                ' state. The token given to Task.Run only stops tasks that have not started yet.
                Dim threadData = (area, iMax, StatusBarInfo, _AsyncWorker, cancellationTokenSource.Token)
                tasks.Add(Task.Run(Sub() ThreadWorkCreatedWrappedCommandsOptimized(threadData),
                                                                                    cancellationTokenSource.Token))
            Next

            ' Wait for all tasks to complete
            Try
                ' WaitAll rethrows task failures wrapped in an AggregateException, which is why
                ' the handler below looks at the inner exceptions.
                Task.WaitAll(tasks.ToArray)
            Catch ex As AggregateException
                ' If any inner exception is an OperationCanceledException (TaskCanceledException
                ' included), the DoWork result is marked cancelled. The method then returns False
                ' before the collection is filled. Any other failure is rethrown to the outer
                ' Catch.
                For Each inner In ex.InnerExceptions
                    If TypeOf inner Is OperationCanceledException Then
                        If _DoWorkEventArgs IsNot Nothing Then
                            _DoWorkEventArgs.Result = "Cancelled"
                            _DoWorkEventArgs.Cancel = True
                        End If
                        Return False
                    End If
                Next
                Throw
            End Try

            Trace.WriteLine($"Main thread: Total time to process from {ReadAreas.Count} threads = {DateHelper.GetFormattedTimeSpan(TimeStart)}")

            ' The English text is a fallback that is replaced when the localisation resource was
            ' found.
            StatusBarInfo.Message = "Ready"
            If Localize IsNot Nothing Then
                StatusBarInfo.Message = Localize.Activity.Ready
            End If
            ' No null check here: with _AsyncWorker Nothing, this throws into the outer Catch and
            ' the method returns False before any wrapper is added.
            _AsyncWorker.ReportProgress(100, StatusBarInfo)

            'Add the CommandWrapper to this wrapper collection by this
            Dim wrappedCommands As IEnumerable(Of ClsCommandWrapper) = SortedUidDictionary.Values.Select(Function(x) x.WrappedCmd)
            ' Values of a SortedDictionary come in ascending key order, so the collection ends up
            ' in program order. Each element gets the shared PCD command wrapper before it is
            ' added, and each Add raises CollectionChanged.
            For Each Element In wrappedCommands
                Element.WCommandsPCD = _WCommandsPCD
                Me.Add(Element)
            Next

            '---------------------------------------------------------------------------
            functionReturnValue = True
            ' Timing is recorded in TimeItTakesList only when the whole run succeeds.
            TimeItTakes.EndAt = DateHelper.GetFormattedTime
            TimeItTakes.TimeItTake = DateHelper.GetFormattedTimeSpan(dStartTimer)
            TimeItTakesList.Add(TimeItTakes)

            Trace.WriteLine($"Time to complete {TimeItTakes.Operation} = {TimeItTakes.TimeItTake}")

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            functionReturnValue = False
        Finally
            ' The Finally block also runs on the early Return False after cancellation, so the
            ' token source is disposed and the total time is traced on every exit.
            If cancellationTokenSource IsNot Nothing Then
                cancellationTokenSource.Dispose()
            End If
            Trace.WriteLine($"{ConstClassName} Time to complete {NameOf(CreateWrappedCommandsFromMultipleThreads)} = {DateHelper.GetFormattedTimeSpan(dStartAll)}")
        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Liest alle wrapped Commands aus der Messprogramme aus mehreren Threads ein
    ''' aber ließt nur die Feature ein
    ''' </summary>
    ''' <returns></returns>
    Private Function ReadWrappedFeatureCommandsFromMultipleThreads(_AsyncWorker As BackgroundWorker, _DoWorkEventArgs As DoWorkEventArgs) As Boolean
        ' Wraps the commands again with feature pre-warming on a single worker and reports
        ' progress through _AsyncWorker, without adding anything to this collection.
        ' SortedFeaturesAndESFWithIDUidDictionary must already exist, from CreateDictionaries or
        ' CreateSortedUidDictionaries. If it is Nothing, the Where call below throws an
        ' ArgumentNullException into the outer Catch.
        Dim functionReturnValue As Boolean = False

        Dim sSubName As String = $"{ConstClassName} - {NameOf(ReadWrappedFeatureCommandsFromMultipleThreads)}"
        Dim dStartAll As DateTime = Now
        Dim cancellationTokenSource As CancellationTokenSource = Nothing
        Try

            Dim dStart As DateTime = Now
            Dim dStartTimer As DateTime = Now

            Dim TimeItTakes As New ClsTimeItTakes With {
                    .Operation = sSubName,
                    .StartAt = DateHelper.GetFormattedTime()
                    }

            ' The shared compiled Regex instance is used as is, rather than building a new pattern
            ' on each call.
            Dim regexIXVIVANFeature As Regex = SharedCompiledRegex.RegexIXVIVANFeature
            ' Keeps only features with a non-empty ID that matches the shared IXVIVAN feature
            ' pattern.
            Dim FeaturesWithID_WSP_TP As List(Of KeyValuePair(Of Integer, ClsUID)) = SortedFeaturesAndESFWithIDUidDictionary.Where(
                                            Function(x) _
                                                Not String.IsNullOrEmpty(x.Value.WrappedCmd.ID) AndAlso
                                                x.Value.WrappedCmd.IsFeature AndAlso
                                                regexIXVIVANFeature.IsMatch(x.Value.WrappedCmd.ID)).ToList

            '----------------------------------------------------------------------------------
            'Anzahl der Threads ermitteln Damit sollte es egal sein ob ein oder mehrere Threads
            NumThreads = GetOptimalThreadCount(SortedFeaturesAndESFWithIDUidDictionary.Count)

            ' Whatever value is chosen here, the assignment below sets NumThreads to 1. That value
            ' stays in the shared field, which CreateSortedLCV and CreateSortedUidDictionaries
            ' later use as their thread count.
            If IsMultiThreadingEnabled = False Then
                NumThreads = 1
            End If

            'Ein Thread funktioniert beim Feature einlesen, mehrere Threads aber nicht
            NumThreads = 1

            '---------------------------------------------------------------------------
            'Create the read areas for the multiple threads
            Dim TimeStart As DateTime = Now
            ' With NumThreads at 1, a single read area is created and one task runs.
            ReadAreas = ClsReadArea.CreateReadAreas(CInt(Cmds.Count), NumThreads)

            If Me.StatusBarInfo IsNot Nothing AndAlso Me.Localize IsNot Nothing Then
                StatusBarInfo.PGBMaximum = 100
                If ReadAreas.Count = 1 Then
                    StatusBarInfo.Message = $"{Localize.Activity.Activity_CreatingTheWrappedCommands } - {PP.Name} - {Localize.Activity.Activity_Auf} {ReadAreas.Count} {Localize.Activity.Activity_Thread }..."
                Else
                    StatusBarInfo.Message = $"{Localize.Activity.Activity_CreatingTheWrappedCommands } - {PP.Name} - {Localize.Activity.Activity_Auf} {ReadAreas.Count} {Localize.Activity.Activity_Threads }..."
                End If
            End If

            ' Initialize progress tracking
            _progressCounter = 0
            _lastReportedProgress = -1

            '--------------------------------------------------------------------------------------
            '2024-04-19 Damit ist es möglich den Thread abzubrechen
            cancellationTokenSource = New CancellationTokenSource()

            Dim tasks = New List(Of Task)()
            Dim iMax As Integer = SortedUidDictionary.Count

            For Each area As ClsReadArea In ReadAreas
                Dim threadData = (area, iMax, StatusBarInfo, _AsyncWorker, cancellationTokenSource.Token)
                ' The worker wraps every index in the area, not only the filtered features;
                ' feature wrappers are attached only to commands the snapshot marks as features or
                ' MELLETOR toolkit commands.
                tasks.Add(Task.Run(Sub() ThreadWorkReadWrappedFeatureCommandsOptimized(threadData),
                                                                                        cancellationTokenSource.Token))

            Next

            ' Wait for all tasks to complete
            Try
                Task.WaitAll(tasks.ToArray)
            Catch ex As AggregateException
                For Each inner In ex.InnerExceptions
                    If TypeOf inner Is OperationCanceledException Then
                        If _DoWorkEventArgs IsNot Nothing Then
                            _DoWorkEventArgs.Result = "Cancelled"
                            _DoWorkEventArgs.Cancel = True
                        End If
                        Return False
                    End If
                Next
                Throw
            End Try

            Trace.WriteLine($"Main thread: Total time to process from {ReadAreas.Count} threads = {DateHelper.GetFormattedTimeSpan(TimeStart)}")

            StatusBarInfo.Message = "Ready"
            If Localize IsNot Nothing Then
                StatusBarInfo.Message = Localize.Activity.Ready
            End If
            ' As in CreateWrappedCommandsFromMultipleThreads, _AsyncWorker must not be Nothing
            ' here.
            _AsyncWorker.ReportProgress(100, StatusBarInfo)

            ' Success here means every area was processed. This method does not add wrappers to
            ' the collection, nor does it rebuild the lists or dictionaries.
            functionReturnValue = True
            TimeItTakes.EndAt = DateHelper.GetFormattedTime
            TimeItTakes.TimeItTake = DateHelper.GetFormattedTimeSpan(dStartTimer)
            TimeItTakesList.Add(TimeItTakes)

            Trace.WriteLine($"Time to complete {TimeItTakes.Operation} = {TimeItTakes.TimeItTake}")

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            functionReturnValue = False
        Finally
            If cancellationTokenSource IsNot Nothing Then
                cancellationTokenSource.Dispose()
            End If
            Trace.WriteLine($"{ConstClassName} Time to complete {NameOf(ReadWrappedFeatureCommandsFromMultipleThreads)} = {DateHelper.GetFormattedTimeSpan(dStartAll)}")
        End Try

        Return functionReturnValue
    End Function


#Region "Async Thread Work"
    ''' <summary>
    ''' Liest alle wrapped Commands aus der Messprogramme aus mehreren Threads ein
    '''
    ''' VORSICHT Diese Methode funktioniert nur wen die UID Dictionaries alle gefüllt sind
    ''' </summary>
    ''' <returns></returns>
    Private Sub ThreadWorkCreatedWrappedCommandsAsync(readArea As ClsReadArea, commandsCount As Integer, progress As IProgress(Of ClsStatusBarInfo), cancellationToken As CancellationToken)
        ' Task body for CreateWrappedCommandsFromMultipleThreadsAsync. Cancellation is thrown per
        ' index but caught just below, so the task completes normally. The caller's own
        ' ThrowIfCancellationRequested after Task.WhenAll turns that into an
        ' OperationCanceledException, and the caller returns False.
        Try
            Dim UidOfCmd As ClsUID = Nothing

            For i As Integer = readArea.StartIndex To readArea.EndIndex
                cancellationToken.ThrowIfCancellationRequested()

                Dim currentProgress As Integer = System.Threading.Interlocked.Increment(_progressCounter)

                ' The areas are built from Cmds.Count, while the keys come from UidDictionary; an
                ' index without a key breaks into the debugger and is skipped.
                If Not SortedUidDictionary.TryGetValue(i, UidOfCmd) Then
                    Debugger.Break()
                    Continue For
                End If

                Dim PCDCommand = UidOfCmd.FindCommandFromUid
                If PCDCommand Is Nothing Then
                    Debugger.Break()
                    Continue For
                End If

                Dim cmdSnapshot = ClsCommandWrapper.ClsCommandSnapshot.CreateFrom(PCDCommand)

                Dim WCmd = New ClsCommandWrapper(WPP, PCDCommand, Cmds, i, UidOfCmd, cmdSnapshot) With {
                     .WPP = WPP
                    }
                ' Storing the wrapper on the UID is what later steps rely on. The Async creator
                ' reads x.WrappedCmd to fill the collection, and ThreadWorkSortInLists,
                ' SortInUidDictionaries and CreateDictionaries read it to classify the command.
                UidOfCmd.WrappedCmd = WCmd

                ' Optimized feature preloading
                If cmdSnapshot.IsFeature OrElse
                       (Not String.IsNullOrEmpty(cmdSnapshot.ToolkitVWMP) AndAlso cmdSnapshot.ToolkitVWMP.StartsWith("MELLETOR")) Then
                    Dim w As New ClsFeatureCommandWrapper(UidOfCmd, PCDCommand) With {
                                                                                 .WParent = WCmd
                                                                                  }
                    WCmd.PreWarmWFeature(w)
                End If

                ' Example: with commandsCount 400, the 100th processed index gives 25.
                Dim progressPercent As Integer = CInt((currentProgress / commandsCount) * 100)

                If ShouldReportProgress(currentProgress, commandsCount, progressPercent) Then
                    SyncLock _progressLock
                        If progressPercent > _lastReportedProgress Then
                            _lastReportedProgress = progressPercent

                            If StatusBarInfo IsNot Nothing Then
                                ' StatusBarInfo is one shared object, so its Value is written
                                ' inside the lock together with the reported percentage. A
                                ' Progress(Of T) handler runs later on its captured context and
                                ' may already see a higher Value than the one that triggered it.
                                StatusBarInfo.Value = progressPercent
                            End If

                            If progress IsNot Nothing Then
                                progress.Report(StatusBarInfo)
                            End If
                        End If
                    End SyncLock
                End If
            Next
        Catch ex As OperationCanceledException
            ' Handle cancellation
        Catch ex As Exception
            Dim sSubName As String = $"{ConstClassName} - {NameOf(ThreadWorkCreatedWrappedCommandsAsync)}"
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub
#End Region


#Region "Thread aller erstellten WrapperCommands Sortierung"

    ''' <summary>
    ''' Thread start routine for sorting one read area into the typed lists. It requires the
    ''' lists to exist already; an index without a UID or a wrapped command is skipped.
    ''' </summary>
    Public Sub ThreadWorkSortInLists(_ThreadWorkObject As ClsCommandsWrapper.ClsThreadWorkObject)

        ' Thread start routine for CreateSortedListsFromMultipleThreads and CreateSortedLCV. iMax
        ' is the full UID count, not this area's size, so percentages describe the whole run.
        Dim readArea As ClsReadArea = _ThreadWorkObject.ReadArea
        Dim iMax As Integer = SortedUidDictionary.Count
        Dim UidOfCmd As ClsUID = Nothing

        Try
            For i As Integer = readArea.StartIndex To readArea.EndIndex
                ' iCount is the class-level counter, reset to 0 by the caller before the threads
                ' start; every sort thread adds to it.
                iCount += 1


                If SortedUidDictionary.TryGetValue(i, UidOfCmd) = False Then
                    Debugger.Break()
                    Continue For
                End If

                ' WrappedCmd is set by ThreadWorkCreatedWrappedCommandsAsync, so the wrapping step
                ' must have finished before sorting starts.
                Dim WCmd = UidOfCmd.WrappedCmd
                If WCmd Is Nothing Then
                    Debugger.Break()
                    Continue For
                End If

                'Sort the Commands from each thread in to cmdList, one thread at a time
                SyncLock _sortLock
                    ' List(Of T) does not support concurrent writers, so SortInLists runs under
                    ' _sortLock. With several threads the lists fill in interleaved order. With
                    ' one thread, as InitializeAsync requests, they stay in ascending index order.
                    SortInLists(WCmd)
                End SyncLock

                ' Example: iCount 150 of iMax 300 gives 50.
                Dim iPercent As Integer = CInt((iCount / iMax) * 100)

                ' Without a worker, as in InitializeAsync, there is neither progress reporting nor
                ' a cancellation check.
                If _ThreadWorkObject.AsyncWorker IsNot Nothing Then
                    If iMax < 200 Then
                        _ThreadWorkObject.AsyncWorker.ReportProgress(iPercent, StatusBarInfo)
                    Else
                        If iCount Mod UpdateIntervalValue = 0 OrElse iCount = iMax Then
                            _ThreadWorkObject.AsyncWorker.ReportProgress(iPercent, StatusBarInfo)
                        End If
                    End If

                    ' Pause the application if cancel is clicked
                    If _ThreadWorkObject.AsyncWorker.CancellationPending Then
                        ' Setting Cancel and Result lets the BackgroundWorker's completion handler
                        ' see the run as cancelled.
                        If _ThreadWorkObject.DoWorkEventArgs IsNot Nothing Then
                            _ThreadWorkObject.DoWorkEventArgs.Result = "Cancelled"
                            _ThreadWorkObject.DoWorkEventArgs.Cancel = True
                        End If

                        Console.WriteLine($"Thread {_ThreadWorkObject.ThreadNumber}: Request is send to cancel")
                        ' Interrupt on the current thread raises a ThreadInterruptedException only
                        ' if this thread later blocks; the Return below is what ends the work for
                        ' this area. The other threads stop when they check CancellationPending
                        ' themselves.
                        _ThreadWorkObject.Thread.Interrupt()
                        Console.WriteLine($"Thread {_ThreadWorkObject.ThreadNumber}: Method Interrupt() was called")

                        Return
                    End If

                End If
            Next


        Catch ex As Exception
            Dim sSubName As String = String.Format("{0} - {1}", ClsCommandsWrapper.ConstClassName, "ThreadWorkSortInLists")
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

#End Region


#Region "Thread aller erstellten WrapperCommands Sortierung to UidDictionaries"

    ''' <summary>
    ''' Thread start routine that fills the Sorted...UidDictionary sets for one read area. An
    ''' index without a UID entry is skipped.
    ''' </summary>
    Public Sub ThreadWorkSortInUidDictionaries(_ThreadWorkObject As ClsCommandsWrapper.ClsThreadWorkObject)

        ' Thread start routine for CreateSortedUidDictionaries. Exceptions from
        ' SortInUidDictionaries are caught inside that function; anything else thrown in this
        ' loop, such as from ReportProgress, is not caught here.
        Dim readArea As ClsReadArea = _ThreadWorkObject.ReadArea
        Dim iMax As Integer = SortedUidDictionary.Count

        For i As Integer = readArea.StartIndex To readArea.EndIndex
            iCount += 1

            Dim UidOfCmd As ClsUID = Nothing
            If SortedUidDictionary.TryGetValue(i, UidOfCmd) = False Then
                Continue For
            End If

            ' DictionaryEntry boxes the index and the UID, and SortInUidDictionaries casts them
            ' back with CInt and CType.
            Dim entry = New DictionaryEntry(i, UidOfCmd)
            SyncLock _sortLock
                ' Dictionary(Of TKey, TValue) does not support concurrent writers, so the shared
                ' _sortLock lets one thread write at a time.
                SortInUidDictionaries(entry)
            End SyncLock


            ' Same whole-run percentage as in ThreadWorkSortInLists.
            Dim iPercent As Integer = CInt((iCount / iMax) * 100)

            If _ThreadWorkObject.AsyncWorker IsNot Nothing Then
                ' Same rule as ShouldReportProgress: under 200 items every item reports; otherwise
                ' every UpdateIntervalValue-th count and the last count report.
                If iMax < 200 Then
                    _ThreadWorkObject.AsyncWorker.ReportProgress(iPercent, StatusBarInfo)
                Else
                    If iCount Mod UpdateIntervalValue = 0 OrElse iCount = iMax Then
                        _ThreadWorkObject.AsyncWorker.ReportProgress(iPercent, StatusBarInfo)
                    End If
                End If

                ' Pause the application if cancel is clicked
                If _ThreadWorkObject.AsyncWorker.CancellationPending Then
                    If _ThreadWorkObject.DoWorkEventArgs IsNot Nothing Then
                        _ThreadWorkObject.DoWorkEventArgs.Result = "Cancelled"
                        _ThreadWorkObject.DoWorkEventArgs.Cancel = True
                    End If

                    Console.WriteLine($"Thread {_ThreadWorkObject.ThreadNumber}: Request is send to cancel")
                    _ThreadWorkObject.Thread.Interrupt()
                    Console.WriteLine($"Thread {_ThreadWorkObject.ThreadNumber}: Method Interrupt() was called")

                    Return
                End If

            End If
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Recreates the five typed lists, splits SortedUidDictionary.Count into areas and sorts each
    ''' area on its own thread. It blocks until all of them are joined and returns True once the
    ''' join loop is done, whatever the threads reported. The worker and event args may be Nothing,
    ''' as InitializeAsync passes them.
    ''' </summary>
    Public Function CreateSortedListsFromMultipleThreads(ByRef _AsyncWorker As BackgroundWorker, ByRef _DoWorkEventArgs As DoWorkEventArgs, _AnzThreads As Integer) As Boolean

        Dim functionReturnValue As Boolean = False

        Dim sSubName As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", ClsCommandsWrapper.ConstClassName, "CreateSortedListsFromMultipleThreads")

        Try
            Dim dStart As DateTime = Now

            '-------------------------------------------------------------------------
            'Create the "SortedCommands" commands and put into list
            '--
            FeatureListWrapped = New List(Of ClsCommandWrapper)
            ' Fresh lists on every call, so no entries are carried over from an earlier sort.
            FeatureWithIDListWrapped = New List(Of ClsCommandWrapper)
            ESFFeatureListWrapped = New List(Of ClsCommandWrapper)
            WorkplaneListWrapped = New List(Of ClsCommandWrapper)
            LabelListWrapped = New List(Of ClsCommandWrapper)


            'Do threading
            ReadAreas = ClsReadArea.CreateReadAreas(SortedUidDictionary.Count, _AnzThreads)

            StatusBarInfo.Message = "Create sorted lists"
            Trace.WriteLine($"{Environment.NewLine}-------------------------------------------------------------------{Environment.NewLine}{NameOf(CreateSortedListsFromMultipleThreads)}")

            ' Reset before the threads start, because all of them increment it for the shared
            ' percentage.
            iCount = 0
            ' The loop counts from 1 so that thread numbers in the console messages start at 1,
            ' while ReadAreas itself is indexed from 0.
            For i As Integer = 1 To ReadAreas.Count
                Dim newThread As New Thread(AddressOf ThreadWorkSortInLists)
                Dim workObject As New ClsThreadWorkObject(newThread, i, ReadAreas(i - 1), _AsyncWorker, _DoWorkEventArgs)
                ThreadsList.Add(newThread)
                ' Thread.Start(Object) hands workObject to the parameterized start routine.
                newThread.Start(workObject)
            Next

            'Wait for all threads to complete     
            For Each WrapperThread In ThreadsList
                ' ThreadsList is not cleared between calls, so it also holds threads from earlier
                ' runs; Join on a thread that has already finished returns at once.
                WrapperThread.Join()
            Next
            Trace.WriteLine($"Main thread: Total time to process {NameOf(ThreadWorkSortInLists)} from {NumThreads} threads = {DateHelper.GetFormattedTimeSpan(dStart)}")

            functionReturnValue = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Runs ThreadWorkSortInLists again over the existing ReadAreas, one thread for each
    ''' NumThreads. The lists are not recreated here, so entries are appended to whatever they
    ''' already hold. If ReadAreas has fewer than NumThreads entries, ReadAreas(i - 1) throws after
    ''' earlier threads have started, and the method returns False.
    ''' </summary>
    Public Function CreateSortedLCV(ByRef _AsyncWorker As BackgroundWorker, ByRef _DoWorkEventArgs As DoWorkEventArgs) As Boolean
        Dim functionReturnValue As Boolean = False

        Dim sSubName As String = $"{ConstClassName} - {NameOf(CreateSortedListsFromMultipleThreads)}"

        Try
            Dim dStart As DateTime = Now

            StatusBarInfo.Message = "Create sorted lists Collection Views"
            Trace.WriteLine($"{Environment.NewLine}-------------------------------------------------------------------{Environment.NewLine}{NameOf(CreateSortedLCV)}")

            ' Reset so this pass's percentages start at zero.
            iCount = 0
            For i As Integer = 1 To NumThreads
                Dim newThread As New Thread(AddressOf ThreadWorkSortInLists)
                Dim workObject As New ClsThreadWorkObject(newThread, i, ReadAreas(i - 1), _AsyncWorker, _DoWorkEventArgs)
                ThreadsList.Add(newThread)
                newThread.Start(workObject)
            Next

            'Wait for all threads to complete     
            For Each WrapperThread In ThreadsList
                WrapperThread.Join()
            Next
            Trace.WriteLine($"Main thread: Total time to process {NameOf(ThreadWorkSortInLists)} from {NumThreads} threads = {DateHelper.GetFormattedTimeSpan(dStart)}")

            functionReturnValue = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function


    ''' <summary>
    ''' Recreates the feature/ESF, with-ID, ESF, workplane and label UID dictionaries and fills them
    ''' on NumThreads threads over the existing ReadAreas. The alignment dictionary and
    ''' CommandIdDictionary are left as they are. Each UID must already carry its WrappedCmd.
    ''' </summary>
    Public Function CreateSortedUidDictionaries(ByRef _AsyncWorker As BackgroundWorker, ByRef _DoWorkEventArgs As DoWorkEventArgs) As Boolean
        Dim functionReturnValue As Boolean = False

        Dim sSubName As String = $"{ConstClassName} - {NameOf(CreateSortedUidDictionaries)}"
        Try
            Dim dStart As DateTime = Now

            'Create the SortedUid...Dictionaries
            SortedFeaturesAndESFUidDictionary = New Dictionary(Of Integer, ClsUID)
            SortedFeaturesAndESFWithIDUidDictionary = New Dictionary(Of Integer, ClsUID)
            SortedESFUidDictionary = New Dictionary(Of Integer, ClsUID)
            SortedWorkplaneUidDictionary = New Dictionary(Of Integer, ClsUID)
            SortedLabelUidDictionary = New Dictionary(Of Integer, ClsUID)


            StatusBarInfo.Message = "Create sorted dictionaries"
            Trace.WriteLine($"{Environment.NewLine}-------------------------------------------------------------------{Environment.NewLine}{NameOf(CreateSortedUidDictionaries)}")

            '---------------------------------------------------------------------------
            'Fill Dictionaries with threading
            iCount = 0
            ' As in CreateSortedLCV, ReadAreas must hold at least NumThreads areas, or ReadAreas(i
            ' - 1) throws into the Catch.
            For i As Integer = 1 To NumThreads
                Dim newThread As New Thread(AddressOf ThreadWorkSortInUidDictionaries)
                Dim workObject As New ClsThreadWorkObject(newThread, i, ReadAreas(i - 1), _AsyncWorker, _DoWorkEventArgs)
                ThreadsList.Add(newThread)
                newThread.Start(workObject)
            Next

            'Wait for all threads to complete     
            For Each WrapperThread In ThreadsList
                ' Joins every thread in ThreadsList, including finished ones from earlier calls.
                WrapperThread.Join()
            Next
            Trace.WriteLine($"Main thread: Total time to process {NameOf(ThreadWorkSortInUidDictionaries)} from {NumThreads} threads = {DateHelper.GetFormattedTimeSpan(dStart)}")

            functionReturnValue = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

#Region "List Sorted Commands"

    ''' <summary>
    ''' Sortieren in die 
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SortInLists(x As ClsCommandWrapper) As Boolean

        ' Sorts one wrapper into the typed lists and must be called under _sortLock. Feature or
        ' ESF is tested first, so a feature is never also placed in the workplane or label list.
        ' An ESF lands in both FeatureListWrapped and ESFFeatureListWrapped. Commands of any other
        ' type are ignored. Returns True unless an exception occurs, for instance when the lists
        ' were not created.
        Dim functionReturnValue As Boolean = False
        Try
            Dim dStart As DateTime
            dStart = Now

            'Sort Feature Commands into list
            If x.IsFeature OrElse
               x.IsESF Then
                ' Both features and ESFs go into FeatureListWrapped, which the HasFeatures
                ' property counts.
                FeatureListWrapped.Add(x)
                If x.IsCommandHasID Then
                    FeatureWithIDListWrapped.Add(x)
                End If

                If x.IsESF Then
                    ESFFeatureListWrapped.Add(x)
                End If

            ElseIf x.Type = CMDTYPE.WORKPLANE Then
                'Sort the WORKPLANE Command is in list
                WorkplaneListWrapped.Add(x)

            ElseIf x.Type = CMDTYPE.LABEL Then
                'Sort the LABEL Command is in list
                LabelListWrapped.Add(x)
            End If

            '
            ' Done looping through the list, all sorted
            '
            functionReturnValue = True

        Catch ex As Exception
            Dim sSubName As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", ClsCommandsWrapper.ConstClassName, "SortInLists")
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

#End Region


#Region "Dictionary Sorted UID"

    ''' <summary>
    ''' TIPP: Mit For Parallel bei vielen Schleifen probleme bereitet die Ausgabedatei oft leer ist, also getted nich alle Daten in die Dictionary
    ''' Mit .AsParalle kein Problem
    ''' Sortieren in die SortedUid Dictionaries bzw. Lists
    ''' </summary>
    ''' <param name="_DictionaryEntry"></param>
    ''' <remarks></remarks>
    Private Function SortInUidDictionaries(_DictionaryEntry As DictionaryEntry) As Boolean

        Dim functionReturnValue As Boolean = False

        Try

            Dim dStart As DateTime
            dStart = Now

            ' TryCast gives Nothing for a value that is not a ClsUID, and reading .WrappedCmd then
            ' throws into the Catch. The same happens when the UID has no wrapper yet.
            Dim WrappedCmd As ClsCommandWrapper = TryCast(_DictionaryEntry.Value, ClsUID).WrappedCmd

            'Sort Feature Commands into list
            If WrappedCmd.IsFeature OrElse WrappedCmd.IsESF Then
                ' The classification mirrors SortInLists, so the lists and dictionaries agree when
                ' both run over the same commands. Add throws on a key that is already present,
                ' for example after a second pass without recreating the dictionaries. The Catch
                ' then skips the with-ID and ESF adds for this entry.
                SortedFeaturesAndESFUidDictionary.Add(CInt(_DictionaryEntry.Key), CType(_DictionaryEntry.Value, ClsUID))

                'Only feature with ID
                If WrappedCmd.IsCommandHasID Then
                    ' Only entries already placed in the feature/ESF dictionary can get here, so
                    ' this dictionary is always a subset of it.
                    SortedFeaturesAndESFWithIDUidDictionary.Add(CInt(_DictionaryEntry.Key), CType(_DictionaryEntry.Value, ClsUID))
                End If

                'Sort ESF Commands into Dictionaries
                If WrappedCmd.IsESF Then
                    SortedESFUidDictionary.Add(CInt(_DictionaryEntry.Key), CType(_DictionaryEntry.Value, ClsUID))
                End If

            ElseIf WrappedCmd.Type = CMDTYPE.WORKPLANE Then
                'Sort the WORKPLANE Command in dictionaries
                SortedWorkplaneUidDictionary.Add(CInt(_DictionaryEntry.Key), CType(_DictionaryEntry.Value, ClsUID))

            ElseIf WrappedCmd.Type = CMDTYPE.LABEL Then
                'Sort the LABEL Command in dictionaries
                SortedLabelUidDictionary.Add(CInt(_DictionaryEntry.Key), CType(_DictionaryEntry.Value, ClsUID))

            End If

            '
            ' Done looping through the list, all sorted
            '
            functionReturnValue = True

        Catch ex As Exception
            Dim sSubName As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", ClsCommandsWrapper.ConstClassName, "SortInUidDictionaries")
            MessageBox.Show(ex.Message, sSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return functionReturnValue
    End Function

#End Region

End Class
