' Presents a part program's probes as an observable collection of ClsProbeWrapper items, while the
' IProbes members forward to a PCDLRN Probes COM object held in Probes. The second constructor
' gathers the program's load-probe commands and keeps one per distinct non-empty probe file. It
' then hands them to GetWrappedProbeList, which for each one temporarily appends a load-probe
' command, reads the probe and its tips, and discards the changes. Probes is reassigned on each
' such pass and set to Nothing when CancelChanges or SaveChanges releases it, so members that read
' it need a fresh assignment first. Progress goes to an optional IProgress as status bar updates.
Imports Common.BasisKlassen
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows
Imports PCDLRN

Public Class ClsProbesWrapper
    Inherits ObservableCollection(Of ClsProbeWrapper)
    Implements IProbes

#Region "Contructor"
    ''' <summary>
    ''' Only stores the given Probes object; no wrapper items are built, so the collection stays
    ''' empty and wProbeList stays Nothing.
    ''' </summary>
    Public Sub New(ByRef _Probes As Probes)

        Try
            Me.Probes = _Probes

        Catch ex As Exception
            Dim sTitle As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", NameOf(ClsProbesWrapper), "Sub New()")
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)

        End Try
    End Sub


    ''' <summary>
    ''' Builds the wrapper items from the active part program. Errors are shown in a warning box and
    ''' swallowed, so the caller always gets an instance, possibly with wProbeList still Nothing.
    ''' </summary>
    Public Sub New(ByRef _WrappedActivePp As ClsPPWrapper, _iProgress As IProgress(Of ClsStatusBarInfo), _IsUpdateTipsImmediately As Boolean)

        Try
            Me.iProgress = _iProgress
            Me.WrappedActivePp = _WrappedActivePp
            Me.Pp = _WrappedActivePp.PP
            Me.IsUpdateTipsImmediately = _IsUpdateTipsImmediately
            Dim aLoadProbeCmds As IEnumerable(Of ClsCommandWrapper) = WrappedActivePp.WrappedCommands.Where(Function(x) x.IsLoadProbe)
            ' Grouping by file name and keeping each group's first command removes repeats:
            ' commands loading A, B, A and an empty name yield A (its first command) and B,
            ' because empty or Nothing names are dropped after grouping.
            Me.wLoadProbeCommands = aLoadProbeCmds _
                                    .GroupBy(Function(y) y.WLoadProbe.FileName) _
                                    .Select(Function(z) z.First) _
                                    .Where(Function(u) Not String.IsNullOrEmpty(u.WLoadProbe.FileName)).ToList
            Me.wLoadProbes = (From x In wLoadProbeCommands Select x.WLoadProbe).ToList
            Dim sProbes As List(Of String) = (From x In wLoadProbes Select x.FileName).ToList
            WrappedActivePp.CloseProbeDialog()

            ' Assigned to the backing field because wProbeList has no setter.
            _wProbeList = GetWrappedProbeList(sProbes)

        Catch ex As Exception
            Dim sTitle As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", NameOf(ClsProbesWrapper), "Sub New()")
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)

        End Try
    End Sub
#End Region

#Region "Property"

    ''' <summary>
    ''' Part program whose Commands and Probes are used; set from the wrapped program in the second
    ''' constructor or from the argument of GetWrappedTipsList.
    ''' </summary>
    Public Property Pp As PartProgram

    ''' <summary>
    ''' Live COM collection that every IProbes member forwards to; reset to Pp.Probes for each probe
    ''' read and cleared to Nothing after release.
    ''' </summary>
    Public Property Probes() As Probes

    Public Property WrappedActivePp As ClsPPWrapper

    ''' <summary>
    ''' Read-only list of the wrapped probes.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property wProbeList() As List(Of ClsProbeWrapper)
        Get
            Return _wProbeList
        End Get
    End Property


    Private _wProbeList As List(Of ClsProbeWrapper)

    ''' <summary>
    ''' One load-probe command per distinct probe file, in order of first appearance in the program.
    ''' </summary>
    Public Property wLoadProbeCommands() As List(Of ClsCommandWrapper)

    ''' <summary>
    ''' Load-probe wrappers of wLoadProbeCommands in the same order; their count sets the progress
    ''' maximum.
    ''' </summary>
    Public Property wLoadProbes() As List(Of ClsLoadCommandWrapper)

    Private iProgress As IProgress(Of ClsStatusBarInfo)
    ''' <summary>
    ''' When True, GetWrappedProbeList computes shank tips while reading and the status text says
    ''' Compute instead of Search.
    ''' </summary>
    Public Property IsUpdateTipsImmediately As Boolean
#End Region

#Region "Method"

    ''' <summary>
    ''' Create Probes Collection and fill with Probe item.
    ''' </summary>
    ''' <param name="sProbes"></param>
    ''' <returns></returns>
    Public Function GetWrappedProbeList(ByVal sProbes As List(Of String)) As List(Of ClsProbeWrapper)
        ' The returned list and the collection itself receive the same wrappers, but only for load
        ' commands whose ToggleArmEnvironment is set; other load commands add nothing.
        Dim aList As New List(Of ClsProbeWrapper)
        Dim sTitle As String = $"{ NameOf(ClsProbesWrapper)} - { NameOf(GetWrappedProbeList)}"

        Try
            Dim aCommands As Commands = Pp.Commands


            ' Two status objects are reused for every probe: one carries the probe number for the
            ' status message, the other drives ProgressbarOne.
            Dim aStatusBarProbeInfo = New ClsStatusBarInfo With {.PGBMaximum = wLoadProbes.Count,
                                                                .Value = 0,
                                                                .ForProgressbar = ClsStatusBarInfo.ENUM_PROGRESSBAR.StatusMessage,
                                                                .IProgress = iProgress}

            Dim aStatusBarProgressOneInfo = New ClsStatusBarInfo

            With aStatusBarProgressOneInfo
                .ForProgressbar = ClsStatusBarInfo.ENUM_PROGRESSBAR.ProgressbarOne
                .ProgressbarOne.Maximum = wLoadProbes.Count
                .ProgressbarOne.Visibility = Visibility.Visible
                .IProgress = iProgress
            End With

            Dim strSearchOrCompute As String = "Search Shank Tips for"
            If IsUpdateTipsImmediately Then strSearchOrCompute = "Compute Shank Tips for"

            For Each wLoadProbe As ClsLoadCommandWrapper In wLoadProbes
                ' IndexOf gives a 1-based position; with five probes the third reports value 3 and
                ' the bar text 3 of 5.
                Dim index As Integer = wLoadProbes.IndexOf(wLoadProbe) + 1

                aStatusBarProbeInfo.Value = index
                aStatusBarProbeInfo.AnyKindOfObject = wLoadProbe.FileName
                iProgress?.Report(aStatusBarProbeInfo)

                With aStatusBarProgressOneInfo
                    .Message = $"{strSearchOrCompute} { wLoadProbe.FileName}..."
                    .ProgressbarOne.Text = $"{ index} of { wLoadProbes.Count}"
                    .ProgressbarOne.Value = index
                    .AnyKindOfObject = wLoadProbe.FileName
                End With
                iProgress?.Report(aStatusBarProgressOneInfo)

                ' Positions the insertion point right after the probe's own load command.
                aCommands.InsertionPointAfter(wLoadProbe.Command)

                If wLoadProbe.ToggleArmEnvironment Then

                    ' Moves the insertion point to the end and appends a temporary load-probe
                    ' command naming the same file; it is removed again at the end of this branch.
                    aCommands.InsertionPointAfter(aCommands.LastCommand)
                    Dim aProbeCommand As Command = aCommands.Add(OBTYPE.CMDLOADPROBE, True)

                    With aProbeCommand.LoadProbeCommand
                        .FileName = wLoadProbe.FileName
                    End With

                    ' Probes is read again from the part program on each pass because
                    ' CancelChanges in the previous pass released it and set it to Nothing.
                    Me.Probes = Pp.Probes
                    Dim aProbe As probe = Pp.Probes.Item(wLoadProbe.FileName)
                    Dim aWProbe As New ClsProbeWrapper(aProbe, wLoadProbe)

                    aWProbe._iProgress = iProgress
                    MyBase.Add(aWProbe)
                    aList.Add(aWProbe)

                    ' Tips are wrapped with the shared status object, so their progress reports
                    ' reuse the probe's maximum and value.
                    aWProbe.wTips = aWProbe.GetWrappedTips(aProbe.Tips, aStatusBarProbeInfo)

                    ' Shank tips are computed only when immediate update is requested, the probe
                    ' has shank tips to update, and a progress sink exists.
                    If IsUpdateTipsImmediately Then
                        If aWProbe.IsPresentShankTipsToUpdate Then
                            If iProgress IsNot Nothing Then
                                aWProbe.DoWork_ComputeShankTips()
                            End If
                        End If
                    End If

                    ' The probe is released first. CancelChanges then discards edits and releases
                    ' Probes, and only after that is the temporary command removed, so the program
                    ' is left without the added command.
                    ReleaseProbeObject(aProbe)
                    Me.CancelChanges() ' do not save changes !
                    aProbeCommand.Remove()

                Else
                    ' If Probes is Nothing here, CancelChanges returns at once; otherwise it
                    ' discards changes and releases it.
                    Me.CancelChanges() ' do not save changes !
                End If

            Next wLoadProbe
            ' Hides ProgressbarOne once all probes are done; an exception skips this step and
            ' leaves the bar visible.
            aStatusBarProgressOneInfo.ProgressBarAus(ClsStatusBarInfo.ENUM_PROGRESSBAR.ProgressbarOne)

        Catch ex As Exception
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        ' After an exception, the list holds the wrappers built up to that point.
        Return aList

    End Function

    ''' <summary>
    ''' Create WProbeList for already existing Probes in Part Program.
    ''' Every Probes has an associated Tips Object for which a Tips Collection is created
    ''' </summary>
    ''' <returns></returns>
    Public Function GetWrappedTipsList(ByVal _PP As PartProgram) As List(Of ClsProbeWrapper)

        ' Unlike GetWrappedProbeList, this walks the wrappers already in the collection and
        ' replaces each one's wTips. It returns every wrapper, including those whose load command
        ' has ToggleArmEnvironment off and so keep their previous tips.
        Dim wProbeList As New List(Of ClsProbeWrapper)
        Dim sTitle As String = $"{ NameOf(ClsProbesWrapper)} - { NameOf(GetWrappedTipsList)}"

        Try
            Me.Pp = _PP
            Dim aCommands As Commands = Pp.Commands
            Dim aStatusBarProbeInfo = New ClsStatusBarInfo
            Dim aStatusBarProgressOneInfo = New ClsStatusBarInfo

            For Each wProbe As ClsProbeWrapper In Me
                Dim wLoadProbe As ClsLoadCommandWrapper = wProbe.wLoadCommand
                Dim index As Integer = MyBase.IndexOf(wProbe) + 1

                ' Create Tips object just to check for Existance of Tips
                With aStatusBarProbeInfo
                    ' The status maximum comes from wLoadProbes while the bar maximum is the
                    ' collection's own count; ProgressbarOne is reported only through AsyncWorker,
                    ' not through iProgress.
                    .PGBMaximum = wLoadProbes.Count
                    .Message = $"Create Tip list for {wLoadProbe.FileName} ..."
                    .Value = index
                    .AnyKindOfObject = wLoadProbe.FileName
                    .ForProgressbar = ClsStatusBarInfo.ENUM_PROGRESSBAR.StatusMessage
                End With
                iProgress?.Report(aStatusBarProbeInfo)

                With aStatusBarProgressOneInfo
                    .ForProgressbar = ClsStatusBarInfo.ENUM_PROGRESSBAR.ProgressbarOne
                    .ProgressbarOne.Visibility = Visibility.Visible
                    .ProgressbarOne.Maximum = MyBase.Count
                    .ProgressbarOne.Value = index
                    .ProgressbarOne.Text = $"{ index} of { MyBase.Count}"
                    .Message = $"Create Tip list for {wLoadProbe.FileName} ..."
                    .AsyncWorker?.ReportProgress(index, aStatusBarProgressOneInfo)
                End With


                ' Same temporary load-command sequence as in GetWrappedProbeList: the probe is
                ' released, changes are cancelled, then the added command is removed.
                aCommands.InsertionPointAfter(wLoadProbe.Command)
                If wLoadProbe.ToggleArmEnvironment Then
                    aCommands.InsertionPointAfter(aCommands.LastCommand)
                    Dim aProbeCommand As Command = aCommands.Add(OBTYPE.CMDLOADPROBE, True)

                    With aProbeCommand.LoadProbeCommand
                        .FileName = wLoadProbe.FileName
                    End With

                    Me.Probes = Pp.Probes
                    Dim aProbe As probe = Pp.Probes.Item(wLoadProbe.FileName)

                    wProbe.wTips = wProbe.GetWrappedTips(aProbe.Tips, aStatusBarProbeInfo)
                    ReleaseProbeObject(aProbe)
                    Me.CancelChanges() ' do not save changes !
                    aProbeCommand.Remove()
                Else
                    Me.CancelChanges() ' do not save changes !
                End If
                wProbeList.Add(wProbe)
            Next
            aStatusBarProgressOneInfo.ProgressBarAus(ClsStatusBarInfo.ENUM_PROGRESSBAR.ProgressbarOne)

        Catch ex As Exception
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return wProbeList
    End Function


    Public Overrides Function ToString() As String
        ' Reports the number of probes in the COM collection as text, not the number of wrapper
        ' items.
        Return CStr(Probes.Count)
    End Function


    ''' <summary>
    ''' Releases the Probes COM object and forces full garbage collections so any leftover runtime
    ''' wrappers are finalized. Success is tested through Visible: once released, reading the object
    ''' throws, the getter turns that into False, and False counts as released. True means the
    ''' object still answers, so an exception is raised and shown, and the function returns False.
    ''' </summary>
    Public Function ReleaseProbesObject() As Boolean
        Dim bIsProbesReleased As Boolean = False
        Dim sTitle As String = $"{ NameOf(ClsProbesWrapper)} - { NameOf(ReleaseProbesObject)}()"
        Try
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Probes)

            ' check if all unused variables are being collected
            GC.Collect(2)
            System.GC.Collect(2, GCCollectionMode.Forced, True)
            GC.WaitForPendingFinalizers()

            If Visible() = True Then
                Throw New Exception("Something went wrong.")
            Else
                bIsProbesReleased = True
                ' Lets the next CancelChanges or SaveChanges see that it is already released.
                Probes = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return bIsProbesReleased
    End Function
    ''' <summary>
    ''' Same release-and-collect sequence for a single probe object but without a check; it returns
    ''' False only when the release or the collection throws.
    ''' </summary>
    Public Function ReleaseProbeObject(ByRef _Probe As probe) As Boolean
        Dim bIsProbeReleased As Boolean = False
        Dim sTitle As String = $"{ NameOf(ClsProbesWrapper)} - { NameOf(ReleaseProbeObject)}()"
        Try
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(_Probe)
            ' check if all unused variables are being collected
            GC.Collect(2)
            System.GC.Collect(2, GCCollectionMode.Forced, True)
            GC.WaitForPendingFinalizers()
            bIsProbeReleased = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return bIsProbeReleased
    End Function

#End Region

#Region "Interface"

    Public ReadOnly Property Application As PCDLRN.Application Implements IProbes.Application
        Get
            Return Probes.Application
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base Count and returns the COM collection's probe count, which can differ from
    ''' the number of wrapper items; code needing the wrappers uses MyBase.Count, as
    ''' GetWrappedTipsList does.
    ''' </summary>
    Public Shadows ReadOnly Property Count As Integer Implements IProbes.Count
        Get
            Return Probes.Count
        End Get
    End Property

    Public ReadOnly Property Parent As PartProgram Implements IProbes.Parent
        Get
            Return Probes.Parent
        End Get
    End Property

    Public Property NewEnum As Object Implements IProbes.NewEnum
        Get
            Return Probes.NewEnum
        End Get
        Set(value As Object)
            Probes.NewEnum = value
        End Set
    End Property

    ''' <summary>
    ''' Any failure, such as a released or missing Probes, reads as False and is ignored on set;
    ''' ReleaseProbesObject depends on that False result.
    ''' </summary>
    Public Property Visible As Boolean Implements IProbes.Visible
        Get

            Try

                Return Probes.Visible

            Catch ex As Exception
                Return False

            End Try
        End Get

        Set(value As Boolean)

            Try
                Probes.Visible = value
            Catch ex As Exception

            End Try
        End Set
    End Property


    ''' <summary>
    ''' Overloads the collection's Add(item) with a file-name form that goes straight to the COM
    ''' collection and adds no wrapper item.
    ''' </summary>
    Public Overloads Function Add(FileName As String) As Boolean Implements IProbes.Add
        Return Probes.Add(FileName)
    End Function

    ''' <summary>
    ''' Shadows the collection's Item, so a lookup by name or number returns the COM probe, not a
    ''' wrapper.
    ''' </summary>
    Public Shadows Function Item(NameorNum As Object) As probe Implements IProbes.Item
        Return Probes.Item(NameorNum)
    End Function

    ''' <summary>
    ''' Save Changes and release Probes object
    ''' </summary>
    Public Sub SaveChanges() Implements IProbes.SaveChanges

        Dim sTitle As String = $"{ NameOf(ClsProbesWrapper)} - { NameOf(SaveChanges)}()"
        Try

            ' Nothing means Probes was never assigned (the second constructor does not assign
            ' it) or has already been released. The call then does nothing.
            If Probes Is Nothing Then Return

            ' A failed release is turned into an exception only so that it reaches the warning box
            ' below; the save itself has already happened by then.
            Probes.SaveChanges()

            If Not ReleaseProbesObject() Then
                Throw New Exception("Something went wrong.")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try


    End Sub

    Public Sub CancelChanges() Implements IProbes.CancelChanges
        Dim sTitle As String = $"{ NameOf(ClsProbesWrapper)} - { NameOf(CancelChanges)}()"
        Try

            ' Nothing when Probes was never assigned or has already been released.
            If Probes Is Nothing Then Return 'Check if probes object is already released

            ' GetWrappedProbeList and GetWrappedTipsList call this after each probe to drop the
            ' edits made while reading it.
            Probes.CancelChanges()

            If Not ReleaseProbesObject() Then
                Throw New Exception("Something went wrong.")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, sTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the COM collection's _Item with the same name-or-number key as Item.
    ''' </summary>
    Public Function _Item(NameorNum As Object) As probe Implements IProbes._Item
        Return Probes._Item(NameorNum)
    End Function

    Public Sub SaveChangesAndCloseDialog() Implements IProbes.SaveChangesAndCloseDialog
    End Sub

#End Region
End Class
