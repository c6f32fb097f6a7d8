' Completes a dictionary of ClsUID entries keyed by 1-based command position, so that each
' position from 1 to the command count gets an entry. The constructor stores the commands and the
' incoming dictionary, then works out a thread count and read areas from application resources.
' FixUidDictionary drops Nothing entries, sorts the rest by key, builds a ClsUID from Cmds.Item
' for each gap and merges those with the originals. ThreadWorkFixImport walks one read area of the
' sorted list and uses SortedUidList and MissingItemsDictionary, so FixUidDictionary must run
' first. Status text goes out as a messenger message.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows
Imports Common.BasisKlassen
Imports Common.PCDWrapper.ClsCommandsWrapper
Imports Common.PCDWrapper.Messages
Imports Common.Localization.CSVConverterView.ViewModel

Imports CommunityToolkit.Mvvm.Messaging
Imports WeakReferenceMessenger = CommunityToolkit.Mvvm.Messaging.WeakReferenceMessenger

Public Class ClsFixIncompleteUidDictionary
        Private Const ConstClassName As String = "ClsFixIncompleteUidDictionary"
        Private ReadOnly Cmds As PCDLRN.Commands
        Private ReadOnly UidDictionary As Dictionary(Of Integer, ClsUID)
        Private SortedUidDictionary As Dictionary(Of Integer, ClsUID)
        Private SortedUidList As List(Of KeyValuePair(Of Integer, ClsUID))

    ''' <summary>
    ''' Filled by FixUidDictionary with the gap positions and shared with ThreadWorkFixImport, which
    ''' adds to it as well.
    ''' </summary>
    Private MissingItemsDictionary As Dictionary(Of Integer, ClsUID)
    Private _MessageListener As ClsMessageListener
    Public ReadOnly Property MessageListener As ClsMessageListener
        Get
            Return _MessageListener
        End Get
    End Property

    ReadOnly Localize As LocalizeCSV
    ''' <summary>
    ''' Starts at 32 but is overwritten in the constructor, which a ReadOnly field allows.
    ''' </summary>
    Private ReadOnly NumThreads As Integer = 32
    Private ReadOnly IsMultiThreadingEnabled As Boolean
    Private ReadOnly ReadAreas As List(Of ClsReadArea)
    Private iCount As Integer
    Public Sub New(ByVal _Cmds As PCDLRN.Commands, ByVal _UidDictionary As Dictionary(Of Integer, ClsUID))
        Dim MethodName As String = $"{ConstClassName} - Sub New()"

        Try
            Cmds = _Cmds
            UidDictionary = _UidDictionary
            _MessageListener = New ClsMessageListener
            Localize = TryCast(Windows.Application.Current.TryFindResource("AppLocalize"), LocalizeCSV)
            ' IIf returns Object, so the resource value is converted on assignment; without the
            ' resource the value is False here and 32 below.
            IsMultiThreadingEnabled = IIf(Application.Current.TryFindResource("IsMultiThreadingEnabled") IsNot Nothing,
                                                Application.Current.Resources("IsMultiThreadingEnabled"), False)
            NumThreads = IIf(Application.Current.TryFindResource("NumberOfThreads") IsNot Nothing,
                                                   Application.Current.Resources("NumberOfThreads"), 32)
            ' Example: with threading on and 20 commands against 32 threads, one thread is used;
            ' with 500 commands all 32 are kept.
            If IsMultiThreadingEnabled = False Then
                NumThreads = 1
            Else
                NumThreads = If(_Cmds.Count < NumThreads, 1, NumThreads)
            End If
            ' Read areas depend on the final thread count, so this must follow the adjustment
            ' above.
            ReadAreas = ClsReadArea.CreateReadAreas(_Cmds.Count, NumThreads)

        Catch ex As Exception

            ' On failure the warning is shown and construction still completes, leaving any field
            ' not yet assigned, such as ReadAreas, at Nothing.
            MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub


    Public Sub UpdateStatusBar(ByVal _StatusBarInfo As ClsStatusBarInfo)
        Dim MethodName As String = $"{ConstClassName} - {NameOf(UpdateStatusBar)}"

        Try
            Dim msg As New UpdateStatusBar(_StatusBarInfo)
            ' Goes through the shared default messenger; when no recipient is registered for
            ' UpdateStatusBar, the send has no effect.
            WeakReferenceMessenger.Default.Send(Of UpdateStatusBar)(msg)

        Catch ex As Exception

            MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub
    ''' <summary>
    ''' Returns Nothing if an exception occurs before the merge; the status message and timing
    ''' traces are side effects.
    ''' </summary>
    Public Function FixUidDictionary(ByVal _AsyncWorker As BackgroundWorker, ByVal _DoWorkEventArgs As DoWorkEventArgs) As Dictionary(Of Integer, ClsUID)
        Dim _FixUidDictionary As Dictionary(Of Integer, ClsUID) = Nothing
        Dim MethodName As String = $"{ConstClassName} - {NameOf(FixUidDictionary)}"
        Dim StartTime As Date
        Try
            StartTime = Now
            MissingItemsDictionary = New Dictionary(Of Integer, ClsUID)
            Dim StatusBarInfo As New ClsStatusBarInfo With {
                .Message = "FixUidDictionary"
            }
            UpdateStatusBar(StatusBarInfo)

            Dim ThreadList As New List(Of Thread)

            ' Remove FalseEntries
            Dim FalseEntryList As New List(Of Integer)
            ' Keys are gathered first and removed in a second loop, because removing from a
            ' Dictionary while enumerating it throws; the removal changes the caller's dictionary
            ' given to the constructor.
            For Each UidPair In UidDictionary
                If UidPair.Value Is Nothing Then
                    FalseEntryList.Add(UidPair.Key)
                    Trace.WriteLine($"FalseEntryList at item {UidPair.Key}")
                End If
            Next

            For Each UidKey As Integer In FalseEntryList
                UidDictionary.Remove(UidKey)
            Next

            ' The gap loop below depends on keys in ascending order, which this sort provides.
            SortedUidDictionary = UidDictionary.OrderBy(Function(entry) entry.Key).ToDictionary(
                Function(pair) pair.Key, Function(pair) pair.Value)
            SortedUidList = SortedUidDictionary.ToList
            Dim LoopTime As Date
            LoopTime = Now

            Dim LastIndex As Integer = 0
            For Each pair In SortedUidList
                LastIndex = LastIndex + 1
                ' Keys are taken as 1-based positions in Cmds. With keys {1, 2, 5}, LastIndex
                ' reaches 3 at key 5, so commands 3 and 4 are built and LastIndex ends at 5.
                ' Positions after the highest key are filled after this loop.
                While LastIndex < pair.Key
                    Dim Cmd As PCDLRN.Command = Cmds.Item(LastIndex)
                    Dim uidItem As New ClsUID(Cmd)
                    MissingItemsDictionary.Add(LastIndex, uidItem)
                    LastIndex = LastIndex + 1
                End While

            Next

            ' Continuing the example with 7 commands, LastIndex goes from 5 to 6 and 7, adding
            ' both; with an empty input dictionary this loop alone builds positions 1 through
            ' Cmds.Count.
            While LastIndex < Cmds.Count
                LastIndex = LastIndex + 1
                Dim Cmd As PCDLRN.Command = Cmds.Item(LastIndex)
                Dim uidItem As New ClsUID(Cmd)
                MissingItemsDictionary.Add(LastIndex, uidItem)
            End While

            Trace.WriteLine($"{MethodName} Time to Browse the UidDictionary = {DateHelper.GetFormattedTimeSpan(LoopTime)}")
            ' Every missing key lies outside the existing keys, so ToDictionary never
            ' meets a duplicate key here.
            _FixUidDictionary = UidDictionary.Union(MissingItemsDictionary).ToDictionary(Function(d) d.Key, Function(d) d.Value)

            ' A mismatch is reported but not corrected, and the dictionary is still returned.
            If _FixUidDictionary.Count <> Cmds.Count Then
                Dim msg As String = $"{MethodName} FixUidDictionary.Count {_FixUidDictionary.Count} <> Cmds.Count {Cmds.Count}"
                MessageBox.Show(msg, MethodName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Trace.WriteLine($"{MethodName} {msg}")
            End If

            Trace.WriteLine($"{MethodName} Time to Fix the UidDictionary = {DateHelper.GetFormattedTimeSpan(StartTime)}")

        Catch ex As Exception

            MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return _FixUidDictionary
    End Function

    ''' <summary>
    ''' Index is a 0-based position in SortedUidList, and IndexOf finds that same position because
    ''' keys are unique. Example with an empty MissingItemsDictionary and keys {1, 2, 5}: index 0
    ''' gives 1, equal to key 1, so nothing is added; index 2 gives 3, not 5, so command 3 is built
    ''' and added. Add throws if that position is already a key.
    ''' </summary>
    Public Sub ThreadWorkFixImport(_ThreadWorkObject As ClsThreadWorkObject)
        Dim _ReadArea = _ThreadWorkObject.ReadArea
        Dim _AsyncWorker = _ThreadWorkObject.AsyncWorker
        Dim _DoWorkEventArgs = _ThreadWorkObject.DoWorkEventArgs

        For Index As Integer = _ReadArea.StartIndex To _ReadArea.EndIndex
            Dim pair = SortedUidList(Index)
            Dim CurrentIndex = SortedUidList.IndexOf(pair) + MissingItemsDictionary.Count + 1
            If Not CurrentIndex = pair.Key Then
                Dim Cmd As PCDLRN.Command = Cmds.Item(CurrentIndex)
                Dim uidItem As New ClsUID(Cmd)
                MissingItemsDictionary.Add(CurrentIndex, uidItem)

            End If


        Next

    End Sub

End Class
