' Reads the commands of the wrapper's measurement program into the wrapper's UidDictionary, one
' ClsUID per command index, by splitting the command range into read areas and walking each area
' on its own worker. The thread-based drivers start one Thread per area, report progress through a
' BackgroundWorker and join all threads before checking the result. The async driver runs one Task
' per area, reports through IProgress and stops on a CancellationToken. All state lives on the
' wrapper given to the constructor, so a driver resets the counter and read areas before its
' workers start.
Option Explicit On

Imports System.ComponentModel
Imports System.Threading
Imports System.Windows
Imports Common.BasisKlassen
Imports Common.CommonEnumerations
Imports Common.Helper
Imports Common.Math
Imports PCDLRN

Public Class ClsCommandsReader
#Region "Fields"
    Private Const ConstClassName = "ClsCommandsReader"
    ''' <summary>
    ''' Holds all state shared between the drivers and their workers: Cmds, UidDictionary,
    ''' ReadAreas, ThreadsList, the iCount counter, UpdateIntervalValue, StatusBarInfo and the
    ''' localized texts.
    ''' </summary>
    Private ReadOnly _wrapper As PCDWrapper.ClsCommandsWrapper
    Private ReadOnly Activity_LeseMessprogramme As String
#End Region 'Fields



#Region "Constructor"
    Public Sub New(wrapper As ClsCommandsWrapper)
        Dim ConstMethodName = $"{ConstClassName} - Sub New()"

        Try
            _wrapper = wrapper

        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Exclamation)

        End Try
    End Sub

#End Region 'Constructor


#Region "LinkedListMultipleThreads"

    ''' <summary>
    ''' Builds one read area per requested thread, starts a thread for each area and waits for all
    ''' of them. It returns True and sets the Result to OK only when the dictionary holds exactly
    ''' one entry per command. Any exception is shown in a message box, and the method then returns
    ''' False.
    ''' </summary>
    Public Function ReadAllCommandsFromMultipleThreads(_AsyncWorker As System.ComponentModel.BackgroundWorker, ByRef _DoWorkEventArgs As DoWorkEventArgs, _AnzThreads As Integer) As Boolean
        Dim ConstMethodName = $"{ConstClassName} - ReadAllCommandsFromMultipleThreads"

        ReadAllCommandsFromMultipleThreads = False
        Dim _starttimeMethod As Date = Now

        Try
            'Clear the UidDictionary
            _wrapper.UidDictionary.Clear()

            Dim start As DateTime = Now
            Dim _starttime As Date = Now

            'TimeItTake
            Dim _TimeItTake As New ClsTimeItTakes() With {.Operation = ConstMethodName, .StartAt = DateHelper.GetFormattedTime()}

            ' ThreadsList is cleared first so that the join loop below waits only for the threads
            ' started by this call.
            _wrapper.ThreadsList.Clear()
            ' The number of areas, not _AnzThreads, sets the thread count and the singular or
            ' plural wording of the status message.
            _wrapper.ReadAreas = ClsReadArea.CreateReadAreas(_wrapper.Cmds.Count, _AnzThreads)

            If (_wrapper.StatusBarInfo IsNot Nothing) AndAlso (_wrapper.Localize IsNot Nothing) Then
                _wrapper.StatusBarInfo.PGBMaximum = 100
                If _wrapper.ReadAreas.Count = 1 Then
                    _wrapper.StatusBarInfo.Message = $"{_wrapper.Localize.Activity.Activity_LeseMessprogramme} - {_wrapper.PP.Name} - {_wrapper.Localize.Activity.Activity_Auf} {_wrapper.ReadAreas.Count} {_wrapper.Localize.Activity.Activity_Thread}..."
                Else
                    _wrapper.StatusBarInfo.Message = $"{_wrapper.Localize.Activity.Activity_LeseMessprogramme} - {_wrapper.PP.Name} - {_wrapper.Localize.Activity.Activity_Auf} {_wrapper.ReadAreas.Count} {_wrapper.Localize.Activity.Activity_Threads}..."
                End If

            End If

            _wrapper.iCount = 0
            ' ReadAreas is zero-based, so area i - 1 goes to the thread numbered i, giving thread
            ' numbers that start at 1.
            For i As Integer = 1 To _wrapper.ReadAreas.Count
                Dim _thread As New Thread(AddressOf ThreadWorkReadAllCommands)
                Dim _workObject As New ClsCommandsWrapper.ClsThreadWorkObject(_thread, i, _wrapper.ReadAreas(i - 1), _AsyncWorker, _DoWorkEventArgs)
                _wrapper.ThreadsList.Add(_thread)
                _thread.Start(_workObject)
            Next

            ' join the workers
            For Each _thread As Thread In _wrapper.ThreadsList
                ' Join blocks until every worker has finished, so the count comparison below sees
                ' the final dictionary and the final Cancel flag.
                _thread.Join()
            Next

            Trace.WriteLine($"Main thread: Total time to process {NameOf(ThreadWorkReadAllCommands)} from {_wrapper.NumThreads} threads = {DateHelper.GetFormattedTimeSpan(start)}")

            If _wrapper.StatusBarInfo IsNot Nothing Then
                _wrapper.StatusBarInfo.Message = If(_wrapper.Localize Is Nothing, "Ready", _wrapper.Localize.Activity.Ready)
            End If
            ' Reports 100 percent once at the end, whatever percentage the workers last reported.
            _AsyncWorker.ReportProgress(100, _wrapper.StatusBarInfo)

            _TimeItTake.EndAt = DateHelper.GetFormattedTime()
            _TimeItTake.TimeItTake = DateHelper.GetFormattedTimeSpan(_starttime)

            _wrapper.TimeItTakesList.Add(_TimeItTake)

            Trace.WriteLine($"Time to complete {_TimeItTake.Operation} = {_TimeItTake.TimeItTake}")

            ' A full read adds one entry per index, so fewer entries mean that a worker stopped
            ' early or skipped indices. Causes include a cancel, an exception or a command that
            ' was Nothing. Example: 1000 commands with one area cut short at 250 leaves a count of
            ' 750.
            If _wrapper.UidDictionary.Count <> _wrapper.Cmds.Count Then
                If System.Diagnostics.Debugger.IsAttached Then
                    Stop
                End If
                Trace.WriteLine($"UidDictionary.Count {_wrapper.UidDictionary.Count} <> Cmds.Count {_wrapper.Cmds.Count}")

                ' The Cancel flag is set by a worker that saw CancellationPending. A short count
                ' is therefore reported as ABBRUCH after a user abort and as FEHLER otherwise.
                If _DoWorkEventArgs.Cancel = True Then
                    _DoWorkEventArgs.Result = ENUM_MESSPROGRAMME_EINLESEN.ABBRUCH
                Else
                    _DoWorkEventArgs.Result = ENUM_MESSPROGRAMME_EINLESEN.FEHLER
                End If

                ReadAllCommandsFromMultipleThreads = False
                Exit Function
            End If

            _DoWorkEventArgs.Result = ENUM_MESSPROGRAMME_EINLESEN.OK
            ReadAllCommandsFromMultipleThreads = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Exclamation)

        Finally
            Trace.WriteLine($"{ConstClassName} Time to complete {NameOf(ReadAllCommandsFromMultipleThreads)} = {DateHelper.GetFormattedTimeSpan(_starttimeMethod)}")

        End Try

    End Function

    Public Function ReadAllFeatureCommandsFromMultipleThreads(_1 As System.ComponentModel.BackgroundWorker, ByRef _2 As DoWorkEventArgs, _3 As Integer) As Boolean
        Dim ConstMessageBoxCaption = $"{ConstClassName} - ReadAllCommandsFromMultipleThreads"

        ReadAllFeatureCommandsFromMultipleThreads = False
        Dim _starttimeMethod As Date = Now

        Try
            Stop

            ReadAllFeatureCommandsFromMultipleThreads = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Exclamation)

        Finally
            Trace.WriteLine($"{ConstClassName} Time to complete {NameOf(ReadAllFeatureCommandsFromMultipleThreads)} = {DateHelper.GetFormattedTimeSpan(_starttimeMethod)}")

        End Try

    End Function

#End Region 'LinkedListMultipleThreads


#Region "LinkedListSingleThread"

    ''' <summary>
    ''' Runs the same worker over a single area that covers all commands and waits for it. The
    ''' return value depends only on the Cancel flag, not on the dictionary count. The dictionary is
    ''' not cleared here and ThreadsList is not used.
    ''' </summary>
    Public Function ReadAllCommandsFromSingleThreads(_AsyncWorker As System.ComponentModel.BackgroundWorker, ByRef _DoWorkEventArgs As DoWorkEventArgs) As Boolean
        Dim ConstMessageBoxCaption = $"{ConstClassName} - ReadAllCommandsFromSingleThreads"
        ReadAllCommandsFromSingleThreads = False

        Try
            Dim start = Now

            _wrapper.ReadAreas = ClsReadArea.CreateReadAreas(_wrapper.Cmds.Count, 1)
            _wrapper.iCount = 0

            Dim _thread As New Thread(AddressOf ThreadWorkReadAllCommands)
            Dim _workObject As New ClsCommandsWrapper.ClsThreadWorkObject(_thread, 1, _wrapper.ReadAreas.First, _AsyncWorker, _DoWorkEventArgs)
            _thread.Start(_workObject)

            _thread.Join()

            Trace.WriteLine($"Main thread: Total time to read the pp with {_wrapper.UidDictionary.Count} commands from single thread = {DateHelper.GetFormattedTimeSpan(start)}")

            If _DoWorkEventArgs.Cancel() = True Then
                Return False
            Else
                Return True
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Exclamation)

        End Try

    End Function

    ''' <summary>
    ''' Walks one read area of the linked command list. It takes the command at StartIndex, then
    ''' advances with Next once per index. Each command is stored under its index i, so areas
    ''' written in parallel never share a key.
    ''' </summary>
    Private Sub ThreadWorkReadAllCommands(_ThreadWorkObject As ClsCommandsWrapper.ClsThreadWorkObject)
        Try
            Dim _ReadArea As ClsReadArea = _ThreadWorkObject.ReadArea
            Dim _NumCmds = _wrapper.Cmds.Count
            ' Only the first command of the area is fetched by index; every later one comes from
            ' Next on the same object.
            Dim _Cmd As PCDLRN.Command = _wrapper.Cmds.Item(_ReadArea.StartIndex)

            For i = _ReadArea.StartIndex To _ReadArea.EndIndex
                '====================================================
                'Dieser Block muss threadsafe sein. Deshalb benutze ich hierfür Interlocked.
                Interlocked.Increment(_wrapper.iCount)
                ' If the current command is Nothing, Next is never called again, so the rest of
                ' the area adds nothing and the count check in the caller fails.
                If _Cmd IsNot Nothing Then
                    Dim _ClsUID As New ClsUID(_Cmd, _wrapper.Cmds)
                    If UidDictionaryIsInvalid(_wrapper) Then
                        Stop
                    End If
                    _wrapper.UidDictionary.TryAdd(i, _ClsUID)

                    _Cmd.Next()
                    '====================================================
                    Dim _percent As Integer = CInt((_wrapper.iCount / _NumCmds) * 100)
                    ' Under 200 commands every step is reported. Above that, a report is sent only
                    ' at multiples of UpdateIntervalValue and at the last command, which limits
                    ' calls to the UI thread.
                    If _NumCmds < 200 Then
                        _ThreadWorkObject.AsyncWorker.ReportProgress(_percent, _wrapper.StatusBarInfo)
                    Else
                        If (_wrapper.iCount Mod _wrapper.UpdateIntervalValue = 0) OrElse (_wrapper.iCount = _NumCmds) Then
                            _ThreadWorkObject.AsyncWorker.ReportProgress(_percent, _wrapper.StatusBarInfo)
                        End If
                    End If

                    If _ThreadWorkObject.AsyncWorker IsNot Nothing Then
                        If _ThreadWorkObject.AsyncWorker.CancellationPending Then
                            'user pressed the abort button
                            If _ThreadWorkObject.DoWorkEventArgs IsNot Nothing Then
                                ' Writing to the shared DoWorkEventArgs lets the driver see the
                                ' cancel after Join and choose ABBRUCH.
                                _ThreadWorkObject.DoWorkEventArgs.Result = "Cancelled"
                                _ThreadWorkObject.DoWorkEventArgs.Cancel = True
                            End If

                            Console.WriteLine($"Thread {_ThreadWorkObject.ThreadNumber}: Request is send to cancel")
                            _ThreadWorkObject.Thread.Interrupt()
                            Console.WriteLine($"Thread {_ThreadWorkObject.ThreadNumber}: Method Interrupt() was called")
                            Exit Sub
                        End If
                    End If
                End If

            Next

        Catch ex As Exception
            Dim ConstMessageBoxCaption = $"{ConstClassName} - ThreadWorkReadAllCommands"
            MessageBox.Show(ex.Message, ConstMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Exclamation)

        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the dictionary reference is Nothing; an empty dictionary counts as
    ''' valid.
    ''' </summary>
    Private Shared Function UidDictionaryIsInvalid(wrapper As ClsCommandsWrapper) As Boolean
        If wrapper.UidDictionary Is Nothing Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Task-based version of the area walk. Before each command it checks the token, and the
    ''' cancellation exception is caught here, so the task ends normally and the caller's count
    ''' check then fails.
    ''' </summary>
    Private Sub ThreadWorkReadAllCommandsAsync(readArea As ClsReadArea, progress As IProgress(Of ClsStatusBarInfo), cancellationToken As CancellationToken)
        Try
            '================================================================
            Dim _NumCmds = _wrapper.Cmds.Count
            Dim _Cmd As PCDLRN.Command = _wrapper.Cmds.Item(readArea.StartIndex)   ' Der erste Command

            For i As Integer = readArea.StartIndex To readArea.EndIndex
                '====================================================
                'Dieser Block muss threadsafe sein. Deshalb benutze ich hierfür Interlocked.
                cancellationToken.ThrowIfCancellationRequested()
                ' The value returned by Increment is unique to this step, so each multiple of
                ' UpdateIntervalValue triggers exactly one report, even when threads race.
                Dim _nextiCount = Interlocked.Increment(_wrapper.iCount)
                If _Cmd IsNot Nothing Then
                    Dim _ClsUID As New ClsUID(_Cmd, _wrapper.Cmds)

                    ' If a key is already present, TryAdd returns False and the command is
                    ' dropped, which later shows up as a count mismatch.
                    _wrapper.UidDictionary.TryAdd(i, _ClsUID)  'TryAdd() sperrt das Dictionary nur temporär
                    _Cmd.Next()
                End If
                '====================================================

                ' Progress auf Statusbar
                Dim _percent As Integer = CInt((_nextiCount / _NumCmds) * 100)
                ' Unlike the thread version, this step also runs when the command is Nothing, so
                ' progress still advances for skipped indices.
                If _NumCmds < 200 OrElse (_nextiCount Mod _wrapper.UpdateIntervalValue = 0) OrElse (_nextiCount = _NumCmds) Then
                    If _wrapper.StatusBarInfo IsNot Nothing Then
                        _wrapper.StatusBarInfo.Value = _percent
                    End If
                    progress?.Report(_wrapper.StatusBarInfo)
                End If
            Next
            '================================================================

        Catch ex As OperationCanceledException
            'DoNothing
        Catch ex As Exception
            Dim ConstMessageBoxCaption = $"{ConstClassName} - ThreadWorkReadAllCommandsAsync"
            MessageBox.Show(ex.Message, ConstMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Exclamation)

        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every command was stored. A cancel returns False, either through the
    ''' OperationCanceledException raised by WhenAll or through the short dictionary count left
    ''' after a worker stopped quietly.
    ''' </summary>
    Public Async Function ReadAllCommandsFromMultipleThreadsAsync(progress As IProgress(Of ClsStatusBarInfo), numThreads As Integer, cancellationToken As CancellationToken) As Task(Of Boolean)
        Dim ConstMessageBoxCaption = $"{ConstClassName} - ReadAllCommandsFromMultipleThreadsAsync"
        Dim _starttimeMethod As Date = Now

        Try
            'Clear the UidDictionary
            _wrapper.UidDictionary.Clear()

            _wrapper.ReadAreas = ClsReadArea.CreateReadAreas(_wrapper.Cmds.Count, numThreads)

            _wrapper.iCount = 0     ' Die Anzahl der bisher bearbeitenten Elemente zurücksetzen
            ' Sets the report interval to one percent of the commands. Example: 1234 commands give
            ' CInt(12.34) = 12. 50 commands give CInt(0.5), which rounds to 0 under banker's
            ' rounding and is then raised to 1.
            _wrapper.UpdateIntervalValue = CInt(_wrapper.Cmds.Count / 100)    ' Ein Prozent aller Commands

            ' Eine Untergrenze festlegen
            _wrapper.UpdateIntervalValue = If(_wrapper.UpdateIntervalValue = 0, 1, _wrapper.UpdateIntervalValue)

            If (_wrapper.StatusBarInfo IsNot Nothing) AndAlso (_wrapper.Localize IsNot Nothing) Then
                _wrapper.StatusBarInfo.PGBMaximum = 100
                _wrapper.StatusBarInfo.Message = $"{_wrapper.Localize.Activity.Activity_LeseMessprogramme} - {_wrapper.PP.Name} - {_wrapper.Localize.Activity.Activity_Auf} {_wrapper.ReadAreas.Count} {If(_wrapper.ReadAreas.Count = 1, _wrapper.Localize.Activity.Activity_Thread, _wrapper.Localize.Activity.Activity_Threads)}..."

            End If

            ' One Task per area. Passing the token to Task.Run makes tasks that had not yet
            ' started complete as cancelled, so WhenAll throws and the catch below returns False.
            Await Task.WhenAll(_wrapper.ReadAreas.Select(Function(area) Task.Run(Sub() ThreadWorkReadAllCommandsAsync(area, progress, cancellationToken), cancellationToken)).ToList())

            If _wrapper.StatusBarInfo IsNot Nothing Then
                _wrapper.StatusBarInfo.Message = If(_wrapper.Localize Is Nothing, "Ready", _wrapper.Localize.Activity.Ready)
            End If
            ' The final report carries the Ready message after all workers have finished.
            progress?.Report(_wrapper.StatusBarInfo)

            If _wrapper.UidDictionary.Count <> _wrapper.Cmds.Count Then
                Stop
                Trace.WriteLine($"UidDictionary.Count {_wrapper.UidDictionary.Count} <> Cmds.Count {_wrapper.Cmds.Count}")

                Return False
            End If

            Return True

        Catch ex As OperationCanceledException
            Return False

        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMessageBoxCaption, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Return False

        Finally
            Trace.WriteLine($"{ConstClassName} Time to complete {NameOf(ReadAllCommandsFromMultipleThreadsAsync)} = {DateHelper.GetFormattedTimeSpan(_starttimeMethod)}")

        End Try

    End Function

#End Region 'LinkedListSingleThread


End Class
