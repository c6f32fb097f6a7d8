Imports Common.BasisKlassen
Imports Common.BasisKlassen.RelayCommand
Imports Common.CommonEnumerations
Imports Common.Helper

Imports PCDLRN
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Data


''' <summary>
''' Wraps a PCDLRN.Probe for WPF binding. It forwards the IProbe members and caches name, path,
''' connection count and wrist-map flag. It also builds sorted tip lists and computes shank tips
''' from base tips whose tip number is 5 lower.
''' </summary>
Public Class ClsProbeWrapper
    Implements PCDLRN.Probe, INotifyPropertyChanged


    'Für ProgressBar und Statusausgabe
    Private StatusBarInfo As ClsStatusBarInfo
    ''' <summary>
    ''' Falls _iProgress != Nothing wurde in MainViewModel festgelegt. Und zwar Property _iProgress As IProgress(Of ClsStatusBarInfo), dann kann ich in 
    ''' ClsTestProgressBarWPF mit Me._iProgress.Report(Me.StatusBarInfo) die Statusmeldung und ProgressbarWerte an die MainView weitergeben und dort anzeigen.
    ''' Siehe auch MainViewModel Sub ProgressBarReport(Value As ClsStatusBarInfo) und die Initialisierung von _iProgress im Sub New des MainViewModels.
    ''' Die Nutzung von Dispatcher.CurrentDispatcher ist auch verantwortlich für diese Übergabe. 
    ''' </summary>
    Public _iProgress As System.IProgress(Of ClsStatusBarInfo)

    Public Event ShankTipsToUpdate_Event()

    Private _wLoadCommand As ClsLoadCommandWrapper


    Private _Probe As PCDLRN.Probe
    Private _Probes As PCDLRN.Probes

    Private _UncalibratedTipList As New List(Of WrapperPCDTip)
    Private _CalibratedTipList As New List(Of WrapperPCDTip)

    Private _wTips As WrapperPCDTips

    Private _IsPresentShankTipsToUpdate As Boolean

    ''' <summary>
    ''' Starts as not done. IsPresentShankTipsToUpdate and ComputeShankTipsAsync change it.
    ''' </summary>
    Private _StatusShankTipsToUpdate As ENUM_PROBE_CALCSHANKTIP_STATUS = ENUM_PROBE_CALCSHANKTIP_STATUS.PROBE_UPDATE_NOT_DONE

    Private _CalibratedTipsListCollectionView As ListCollectionView

    Private _IsSelected As Boolean

    Private _ProbeFileHasChanges As Boolean = False

    Private _Command_OpenProbeDialog As Helper.nRelayCommand.RelayCommand
    Private _Command_CloseProbeDialog As Helper.nRelayCommand.RelayCommand

    Private _Command_CalibrateShankAllTips As RelayCommand.AsyncRelayCommand

    Private _Command_SaveChanges As Helper.nRelayCommand.RelayCommand

    Private _FullName As String
    Private _Name As String
    Private _Path As String
    Private _ConnectionCount As String


    Public Sub New(ByRef _Probe As PCDLRN.Probe)

        Dim StrMethName As String = String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} - {1}", "ClsProbeWrapper", "Sub New()")
        Try
            Me.Probe = _Probe 'das ist in Item Probie Nothign,_Wird erst 2.ten Tim übergeben.

            ' If _Probe is Nothing, reading its Parent throws. The warning is shown and none
            ' of the values below are cached.
            Me.Probes = _Probe.Parent
            ' These values are cached so they remain readable after Me.Probe is released in
            ' DoWork_ComputeShankTips; members that forward to Me.Probe do not.
            Me._Name = Me.Probe.Name
            Me._FullName = Me.Probe.FullName
            Me._Path = Me.Probe.Path
            Me._ConnectionCount = Me.Probe.ConnectionCount
            Me._UseWristMap = Me.Probe.UseWristMap
        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    Public Sub New(ByRef _Probe As PCDLRN.Probe,
                   _wLoadCommand As ClsLoadCommandWrapper)

        Dim StrMethName As String = String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} - {1}", "ClsProbeWrapper", "Sub New()")
        Try

            Me.wLoadCommand = _wLoadCommand
            ' wLoadCommand must not be Nothing. The back-reference is set before Probe is
            ' assigned, so an exception here leaves the wrapper without a probe and without
            ' cached values.
            Me.wLoadCommand.wProbe = Me
            Me.Probe = _Probe

            Me.Probes = _Probe.Parent
            Me._Name = Me.Probe.Name
            Me._FullName = Me.Probe.FullName
            Me._Path = Me.Probe.Path
            Me._ConnectionCount = Me.Probe.ConnectionCount
            Me._UseWristMap = Me.Probe.UseWristMap
        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    Public Function ConnectionDescription(Item As Integer) As String Implements IProbe.ConnectionDescription
        Return Me.Probe.ConnectionDescription(Item)
    End Function
    Public Function ComponentDescription(Item As Integer) As String Implements IProbe.ComponentDescription
        Return Me.Probe.ComponentDescription(Item)
    End Function

    Public Function GetTipComponentList() As List(Of TipComponent)
        Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "GetTipComponentList")
        GetTipComponentList = New List(Of TipComponent)
        Try
            ' Connection indexes are 1-based up to ConnectionCount; with 0 connections the
            ' list stays empty. On an exception, the entries added so far are returned.
            For _i As Integer = 1 To Me.ConnectionCount
                GetTipComponentList.Add(New TipComponent With {.I = _i,
                                                               .ComponentDescription = Me.ComponentDescription(_i),
                                                               .ConnectionDescription = Me.ConnectionDescription(_i)})
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Function


    Public Overrides Function ToString() As String
        Return Me._Name
    End Function

#Region "Properties"

    'Restliche Property sind Readonly

    Public Property wLoadCommand As ClsLoadCommandWrapper
        Get
            Return Me._wLoadCommand
        End Get
        Set(value As ClsLoadCommandWrapper)
            Me._wLoadCommand = value
        End Set
    End Property

    Public Property Probe As PCDLRN.Probe
        Get
            Return Me._Probe
        End Get
        Set(value As PCDLRN.Probe)
            Me._Probe = value
        End Set
    End Property

    Public Property Probes As Probes
        Get
            Return Me._Probes
        End Get
        Set(value As Probes)
            Me._Probes = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt ein Partprogramm zurück, da die Gruppe Parent für Probe das Element Probes zurück liefert
    ''' und die Probes gehören zum Partprogramm, mit Hilfe eines Umweges kann man so das Partprogramm zurückgeben
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Pp As PartProgram
        Get
            ' A probe's Parent is its Probes collection, and that collection's Parent is the
            ' part program.
            Pp = Probes.Parent
        End Get
    End Property

    ''' <summary>
    ''' Gibt eine Commands Objekt zurück.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Cmds As Commands
        Get
            ' Goes through Probes on every call, so it fails once Probes has been released.
            Return Pp.Commands
        End Get
    End Property

    Public ReadOnly Property DebugOnlyVisibilty As Visibility
        Get
            Return Visibility.Collapsed
        End Get
    End Property

    ''' <summary>
    ''' Collection enthält die Tips die noch nicht kalibriert wurden.
    ''' In dieser Collectio sind alle Tips
    ''' </summary>
    ''' <returns></returns>
    Public Property UncalibratedTipList As List(Of WrapperPCDTip)
        Get
            Return Me._UncalibratedTipList
        End Get
        Set(value As List(Of WrapperPCDTip))
            Me._UncalibratedTipList = value
        End Set
    End Property

    Public Property CalibratedTipList As List(Of WrapperPCDTip)
        Get
            Return Me._CalibratedTipList
        End Get
        Set(value As List(Of WrapperPCDTip))
            Me._CalibratedTipList = value
        End Set
    End Property

    Public Property wTips As WrapperPCDTips
        Get
            Return Me._wTips
        End Get
        Set(value As WrapperPCDTips)
            Me._wTips = value
        End Set
    End Property

    Public Property IsPresentShankTipsToUpdate As Boolean
        Get
            Return Me._IsPresentShankTipsToUpdate
        End Get
        Set(value As Boolean)
            Me._IsPresentShankTipsToUpdate = value
            ' Only True changes the status; setting False leaves StatusShankTipsToUpdate at
            ' its previous value.
            If value = True Then
                Me.StatusShankTipsToUpdate = ENUM_PROBE_CALCSHANKTIP_STATUS.PROBE_HAS_TIPS_TO_UPDATE
            End If
            OnPropertyChanged("IsPresentShankTipsToUpdate")

        End Set
    End Property


    ''' <summary>
    ''' Enthält die Information ob noch ShankTips aktualisiert werden müssen, bzw. mir sequentieller Schreibweise StG in der CommandSection 
    ''' aktualisiert und die Commands aktualisiert werden müssen.
    ''' Diese Information wird vom Sub DoWork() gesetzt.
    ''' Wird aber von einem Converter in der View in eine ImagePath umgesetzt, siehe hierzu Converter 
    ''' ClsRessourceImageConverter 
    ''' </summary>
    ''' <returns></returns>
    Public Property StatusShankTipsToUpdate As ENUM_PROBE_CALCSHANKTIP_STATUS
        Get
            Return Me._StatusShankTipsToUpdate
        End Get
        Set(value As ENUM_PROBE_CALCSHANKTIP_STATUS)
            Me._StatusShankTipsToUpdate = value
            OnPropertyChanged("StatusShankTipsToUpdate")
        End Set
    End Property

    ''' <summary>
    ''' Nicht die ObservableCollection(Of WrapperTips) wie in der Klasse WrapperPCDTips nach Tipnummern aufsteigend geordnet!
    ''' </summary>
    ''' <returns>ObservableCollection(Of WrapperPCDTip)</returns>
    Public ReadOnly Property wTipListCollection As ObservableCollection(Of WrapperPCDTip)
        Get
            'nach Kopfform geordnet und nach aufsteigender Tipnummer
            Dim TipList As List(Of WrapperPCDTip) = Me.wTips.WrappedTipList.OrderBy(Function(x) x.wTipNum).OrderBy(Function(x) x.wA).ToList

            Return New ObservableCollection(Of WrapperPCDTip)(TipList)

        End Get

    End Property

    ''' <summary>
    ''' Wird für das Binden der Datagrid: dgrdProbeOnImportClassViews(Durch Kialibrenderung IsSelected), für MainTabControl(Durch ShankTips die 
    ''' aktuallisiert werden müssen ShankAnmalg Klick auf StatusImg) und für Trendview in View ClsTrendViews
    ''' ' Collection enthält die Tips die noch nicht kalibriert wurden
    ''' </summary>
    ''' <returns></returns>
    Public Property UncalibratedTipCollection As ObservableCollection(Of WrapperPCDTip)
        Get
            ' Same order as wTipListCollection: by wA, with ties broken by wTipNum. Only tips
            ' with IsCalibrated False are kept. It reads the list as last assigned, which is
            ' why UncalibratedTipsListCollectionView refreshes it first.
            Dim UncalibratedTipList As List(Of WrapperPCDTip) = Me.UncalibratedTipList.OrderBy(Function(x) x.wTipNum).OrderBy(Function(x) x.wA).Where(Function(x) x.IsCalibrated = False).ToList

            Return New ObservableCollection(Of WrapperPCDTip)(UncalibratedTipList)

        End Get
        Set(value As ObservableCollection(Of WrapperPCDTip))
            ' The incoming value is discarded. Assigning anything only raises the change
            ' notification, so bindings read the getter again.
            OnPropertyChanged("UncalibratedTipCollection")
        End Set
    End Property

    Public ReadOnly Property UncalibratedTipsListCollectionView As ListCollectionView
        Get
            ' Side effect: UncalibratedTipList is rebuilt from wTips on every read, before
            ' UncalibratedTipCollection filters and sorts it.
            Me.UncalibratedTipList = Me.wTipListCollection.Where(Function(x) x.IsCalibrated = False).ToList
            Return New ListCollectionView(Me.UncalibratedTipCollection)
        End Get
    End Property

    ''' <summary>
    ''' Enthält alle Tips die Calibriert wurden, und bei denen der MittelwertA kein Wert Null hat,
    ''' falls doch, so war eine Brücke vorhanden und alle Brückentips werden natürlich ausgeschlossen.
    ''' Und die Tips die ihre eigene Tipkomponente haben die im Probe nicht frei geschaltet ist.
    ''' Dieses werden in der Methode WrapperPCDTips angepasst.
    ''' Wird noch in ClsProbeWrapper Property ShankTipsToUpdateListCollectionView geprüft.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ShankTipsToUpdateListCollectionView As ListCollectionView
        Get
            Dim _ShankTipsToUpdateListCollectionView As ListCollectionView = Nothing
            Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "ShankTipsToUpdateListCollectionView")

            Try

                Dim ShankTipsToUpdateList As New List(Of WrapperPCDTip)
                ' Enumerating this view also rebuilds CalibratedTipList.
                For Each _Tip As WrapperPCDTip In Me.CalibratedTipsListCollectionView
                    Dim reg As New System.Text.RegularExpressions.Regex(_Tip.wTipNum.ToString)

                    ' The partner of a calibrated tip is the tip whose ID equals this tip's ID
                    ' with the first occurrence of its tip number's digits replaced by that
                    ' number plus 5. For example, tip number 3 with an ID such as "T3A0B0"
                    ' maps to "T8A0B0". Only the first match is replaced, wherever those
                    ' digits first appear in the ID. More than one matching tip makes
                    ' SingleOrDefault throw, which lands in the Catch below.
                    Dim CalibratedTip As WrapperPCDTip = Me.wTipListCollection.Where(Function(x) x.wID = reg.Replace(_Tip.wID, (_Tip.wTipNum + 5).ToString, 1)).SingleOrDefault
                    If Not CalibratedTip Is Nothing Then
                        'Test ob überhaupt eine Shank berechnung zu machen ist!
                        If CalibratedTip.IsUpdateNeccessary(_Tip) Then
                            ShankTipsToUpdateList.Add(CalibratedTip)
                        End If
                    End If
                Next

                _ShankTipsToUpdateListCollectionView = New ListCollectionView(ShankTipsToUpdateList)

            Catch ex As Exception
                MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try


            ' On any exception the message is shown and Nothing is returned.
            Return _ShankTipsToUpdateListCollectionView
        End Get
    End Property


    Public ReadOnly Property CalibratedTipsListCollectionView As ListCollectionView
        Get
            ' Reading this getter rebuilds CalibratedTipList, so that list reflects the last
            ' time this view was read.
            Me.CalibratedTipList = Me.wTipListCollection.Where(Function(x) x.IsCalibrated = True).ToList
            Return New ListCollectionView(Me.CalibratedTipList)
        End Get

    End Property

    Public ReadOnly Property SelectedCalibratedTipsListCollectionView As ListCollectionView
        Get
            ' Keeps tips that are both calibrated and selected.
            Dim SelectedCalibratedTipLst As List(Of WrapperPCDTip) = Me.wTipListCollection.Where(Function(x) x.IsCalibrated = True AndAlso x.IsSelected = True).ToList
            Return New ListCollectionView(SelectedCalibratedTipLst)
        End Get
    End Property

    Public ReadOnly Property SelectedTipsListCollectionView As ListCollectionView
        Get
            ' Keeps all selected tips, whether calibrated or not.
            Dim SelectedTipLst As List(Of WrapperPCDTip) = Me.wTipListCollection.Where(Function(x) x.IsSelected = True).ToList
            Return New ListCollectionView(SelectedTipLst)
        End Get
    End Property

    ''' <summary>
    ''' Wird in ClsTrendView an die MainView weitergegeben um die Trendview darzustellen.
    ''' </summary>
    ''' <returns></returns>
    Public Property IsSelected As Boolean
        Get
            Return _IsSelected
        End Get
        Set(value As Boolean)
            _IsSelected = value
            OnPropertyChanged("IsSelected")
        End Set
    End Property

    Public Property ProbeFileHasChanges As Boolean
        Get
            Return Me._ProbeFileHasChanges
        End Get
        Set(value As Boolean)
            Me._ProbeFileHasChanges = value
        End Set
    End Property

#End Region


    Public Sub UpdateUILists()
        Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "UpdateUILists")

        Try
            Me.OnPropertyChanged("UncalibratedTipsListCollectionView")
            Me.OnPropertyChanged("CalibratedTipsListCollectionView")
            Me.OnPropertyChanged("SelectedCalibratedTipsListCollectionView")
            Me.OnPropertyChanged("ShankTipsToUpdateListCollectionView")

            ' The flag is reset first so it reflects only the current shank list. Each
            ' assignment raises PropertyChanged.
            Me.IsPresentShankTipsToUpdate = False
            If Me.ShankTipsToUpdateListCollectionView.Count > 0 Then
                Me.IsPresentShankTipsToUpdate = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the wrapped tips, stores them in wTips and sets the shank-update flag. On an
    ''' exception the warning is shown and Nothing may be returned.
    ''' </summary>
    Public Function GetWrappedTips(ByRef _Tips As PCDLRN.Tips, _StatusBarInfo As ClsStatusBarInfo) As WrapperPCDTips
        Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "GetWrappedTips")
        GetWrappedTips = Nothing
        Try
            Me.StatusBarInfo = _StatusBarInfo
            GetWrappedTips = New WrapperPCDTips(_Tips, Me.StatusBarInfo)
            Me.StatusBarInfo.ProgressBarAus(ClsStatusBarInfo.ENUM_PROGRESSBAR.BOTH_BAR)

            Me.IsPresentShankTipsToUpdate = False
            ' wTips must be assigned before the Count check below, because
            ' ShankTipsToUpdateListCollectionView reads every tip through wTipListCollection,
            ' which uses wTips.
            Me.wTips = GetWrappedTips  'Wird hier einmal gesetzt, damit man immer an die Tips kommt, auch ein Weg

            If Me.ShankTipsToUpdateListCollectionView.Count > 0 Then
                Me.IsPresentShankTipsToUpdate = True
            End If

            ' FinalReleaseComObject drops the runtime wrapper of _Tips. The caller's reference
            ' points at the same wrapper and cannot be used afterwards.
            Runtime.InteropServices.Marshal.FinalReleaseComObject(_Tips)

            ' A blocking full collection followed by waiting for finalizers, so the released
            ' COM references are let go before the method returns.
            GC.Collect(2)
            GC.Collect(2, GCCollectionMode.Forced, True)
            GC.WaitForPendingFinalizers()

        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Function

    Public Function SaveChanges(_FileName As String) As Boolean
        Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "SaveChanges")
        SaveChanges = False
        Try

            Me.Probe.Parent.Item(Me.Name) 'Das ist wohl nicht vom Namen sondern die Position in der Auflistung! Nicht vom Name sondern von der Position in der Auflistung
            Me.Probe.Parent.Item(_FileName) 'Und wählt auch nicht das Item/das datanis was ich will sondern treufft die Wahl für das letze Item in der Auflistung. was Item(Me.Name) gemacht hatte ist bestimmt nicht irrelevant. Also doch die Auflistung von Probelist3.prb
            Me.Probes.Parent.RefreshPart()

            Me.Probes.SaveChanges()
            SaveChanges = True
            ' FinalReleaseComObject returns 0 once the runtime callable wrapper's count
            ' reaches zero. From then on Me.Probes, and with it Pp and Cmds, throw until
            ' Probes is assigned again.
            If Runtime.InteropServices.Marshal.FinalReleaseComObject(Me.Probes) = 0 Then
                GC.Collect(2)
                GC.WaitForPendingFinalizers()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Runs off the UI thread through ComputeShankTipsAsync. It recomputes each shank tip from
    ''' its base tip, saves the probe file if anything changed, then releases Probe and its
    ''' tips.
    ''' </summary>
    Public Sub DoWork_ComputeShankTips()
        Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "DoWork_ComputeShankTips")

        Try
            Trace.WriteLine(StrMethName)

            Dim ShankTipsToUpdate As List(Of WrapperPCDTip) = Me.ShankTipsToUpdateListCollectionView.Cast(Of WrapperPCDTip).ToList
            'Hier sollten die Tips die neu kalibriert wurden, und noch nicht berechnet sind, berechnet werden. Dazu sollte nach meinem Anspruch die
            'ShankTips mit SelectedTips nur noch berechnen, denn die existierender SelectedTips, sind die falschen. Die beziehen sich auf irgendeine KopfformID
            'Und können somit nur in einer Farbe angezeigt werden, hier sollten die Tips mit ausgewählt sein die 
            'eine Berechnung brauchen und von 11 sind immer nur die sequentiellen Tips und die haben auch die KopfformID wie die aktuell erstellte Trend

            'Message ausgabe anstellen
            Dim _StatusBarInfo As New ClsStatusBarInfo
            _StatusBarInfo.HasAllDefined = True
            _StatusBarInfo.IProgress = Me._iProgress
            _StatusBarInfo.Message = $"Calc Shank Tips for probe {Me.Name}"
            _StatusBarInfo.ForProgressbar = ClsStatusBarInfo.ENUM_PROGRESSBAR.BAR_TWO
            ' With zero shank tips, Maximum is 0 and the loop does not run. The save step
            ' below then runs only if ProbeFileHasChanges was already True.
            _StatusBarInfo.ProgressbarTwo.Maximum = ShankTipsToUpdate.Count()
            _StatusBarInfo.ProgressbarTwo.Visibility = Visibility.Visible

            For Each _Tip As WrapperPCDTip In ShankTipsToUpdate

                'Der aktuelle Fortschritt:
                Dim IntStep As Integer = ShankTipsToUpdate.IndexOf(_Tip) + 1
                'Ausgabe der Meldung mit ClsStatusBar
                _StatusBarInfo.ProgressbarTwo.Text = _Tip.wID
                _StatusBarInfo.ProgressbarTwo.Value = IntStep
                _iProgress?.Report(_StatusBarInfo) ' nullabe operator ?.  ruft Report nicht auf wenn nothing enthalten ist.


                'Zum ShankTip das MittelTip aufsuchen
                Dim CalibratedTip As WrapperPCDTip
                Dim TipOne As PCDLRN.Tip = Me.Probe.Tips.Item(_Tip.wID) 'Einsammeln von COM-Objekten

                'TipOne. wie kann ich die Signierung von DhanksTips sicher stellen?
                _Tip.Tip = TipOne
                Dim reg As New System.Text.RegularExpressions.Regex(_Tip.wTipNum.ToString)

                'Wird in: Public ReadOnly Property ShankTipsToUpdateListCollectionView As ListCollectionView
                'Sichergestellt, siehe auch Public Property IsPresentShankTipsToUpdate As Boolean
                CalibratedTip = Me.wTips.WrappedTipList.Where(Function(x) x.wID = reg.Replace(_Tip.wID, (_Tip.wTipNum - 5).ToString, 1)).SingleOrDefault
                If Not CalibratedTip Is Nothing Then
                    'Test auf Änderung needs sheet. Hier noch von der Brücke verursacht, später nachschauen was getan werden muss.
                    Dim TipTwo As PCDLRN.Tip = Me.Probe.Tips.Item(CalibratedTip.wID) 'Einsammeln von COM-Objekten
                    'TipTwo. wie kann ich die Signierung von DhanksTips sicher stellen?
                    CalibratedTip.Tip = TipTwo

                    If _Tip.CalcShankTip(CalibratedTip,
                                         Me.UseWristMap) Then
                        ' Nothing in this class sets the flag back to False. While it is True,
                        ' Command_SaveChanges is enabled.
                        Me.ProbeFileHasChanges = True
                    End If
                    ' TipTwo exists only when the base tip was found, so it is released inside
                    ' this branch. TipOne is fetched for every shank tip and released after
                    ' it.
                    Runtime.InteropServices.Marshal.FinalReleaseComObject(TipTwo)
                End If
                Runtime.InteropServices.Marshal.FinalReleaseComObject(TipOne)

            Next
            'Dieses PrognessbarTwo ausblenden
            _StatusBarInfo.ProgressBarAus(ClsStatusBarInfo.ENUM_PROGRESSBAR.BAR_TWO)
            _StatusBarInfo.ForProgressbar = ClsStatusBarInfo.ENUM_PROGRESSBAR.FIRST_BAR

            Trace.WriteLine($"{StrMethName} - {NameOf(ProbeFileHasChanges)}={Me.ProbeFileHasChanges}")
            If Me.ProbeFileHasChanges Then
                'Message ausgabe anstellen
                _StatusBarInfo.Message = $"Save changes for probe {Me.Name}"
                'Ausgabe der Meldung mit ClsStatusBar
                _iProgress?.Report(_StatusBarInfo) ' nullabe operator ?.  ruft Report nicht auf wenn nothing enthalten ist.

                ' The probe file is saved only while ProbeFileHasChanges is True.
                Me.Probes.SaveChanges()
                Trace.WriteLine($"{StrMethName} - {NameOf(SaveChanges)}")
                Dim aWCmd As New ClsCommandWrapper(Me.Cmds.CurrentCommand)
                If aWCmd.IsActiveTip Then
                    Me.Cmds.CurrentCommand.Remove()
                End If
            End If

            'Message ausgabe anstellen
            _StatusBarInfo.Message = $"FinalReleaseComObject tips for probe {Me.Name}"
            'Ausgabe der Meldung mit ClsStatusBar
            _iProgress?.Report(_StatusBarInfo) ' nullabe operator ?.  ruft Report nicht auf wenn nothing enthalten ist.

            Runtime.InteropServices.Marshal.FinalReleaseComObject(Me.Probe.Tips)

            'Message ausgabe anstellen
            _StatusBarInfo.Message = $"FinalReleaseComObject probe {Me.Name}"
            'Ausgabe der Meldung mit ClsStatusBar
            _iProgress?.Report(_StatusBarInfo) ' nullabe operator ?.  ruft Report nicht auf wenn nothing enthalten ist.

            ' After these releases, Me.Probe and its tips can no longer be used through this
            ' wrapper. Name, Path and the other values cached in the constructor still answer.
            ' A new run needs Probe and Probes reassigned, as Command_CalibrateShankAllTips
            ' does.
            Runtime.InteropServices.Marshal.FinalReleaseComObject(Me.Probe)

            GC.Collect(2)
            GC.WaitForPendingFinalizers()


        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub


#Region "RelayCommand"

    Public ReadOnly Property Command_OpenProbeDialog As Helper.nRelayCommand.RelayCommand
        Get
            If Me._Command_OpenProbeDialog Is Nothing Then
                Me._Command_OpenProbeDialog = New Helper.nRelayCommand.RelayCommand(
                Sub(parameter As Object)
                    Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "Command_OpenProbeDialog")
                    Try
                        Me.wLoadCommand.OpenProbeDialog()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
                    End Try
                End Sub, Function(a)
                             ' Open is available only while no open operation is running, and
                             ' Close only while one is; the two conditions are exact
                             ' opposites.
                             Return Not Me.wLoadCommand.IsInProbeDialogOpenOperation
                         End Function)
            End If

            Return Me._Command_OpenProbeDialog
        End Get
    End Property

    Public ReadOnly Property Command_CloseProbeDialog As Helper.nRelayCommand.RelayCommand
        Get
            If Me._Command_CloseProbeDialog Is Nothing Then
                Me._Command_CloseProbeDialog = New Helper.nRelayCommand.RelayCommand(
                Sub(parameter As Object)
                    Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "Command_OpenProbeDialog")
                    Try
                        Me.wLoadCommand.CloseProbeDialog()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
                    End Try
                End Sub, Function(a)
                             Return Me.wLoadCommand.IsInProbeDialogOpenOperation
                         End Function)
            End If

            Return Me._Command_CloseProbeDialog
        End Get
    End Property


    Public ReadOnly Property Command_CalibrateShankAllTips As RelayCommand.AsyncRelayCommand
        Get
            If Me._Command_CalibrateShankAllTips Is Nothing Then
                Me._Command_CalibrateShankAllTips = New RelayCommand.AsyncRelayCommand(
                    Async Function() As Task
                        Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "Command_CalibrateShankAllTips")
                        Try
                            ' The dialog is opened first. Probes and Probe are then taken
                            ' afresh from the load command, because DoWork_ComputeShankTips
                            ' and SaveChanges release the COM objects this wrapper held.
                            Me.wLoadCommand.OpenProbeDialog()
                            Me.Probes = Me.wLoadCommand.Probes
                            Me.Probe = Me.Probes.Item(Me.wLoadCommand.FileName)

                            Await Me.ComputeShankTipsAsync()

                        Catch ex As Exception
                            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
                        End Try
                    End Function, Function() True)
            End If

            Return Me._Command_CalibrateShankAllTips
        End Get

    End Property

#End Region


#Region "IsEinScheint NEU 21"
#Region "OnPropertyChanged Event UpdateUILists"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

#End Region
#End Region

#Region "IProbe functions"
    'Für ProbeDialog: IProbe
    Public Sub Qualify() Implements IProbe.Qualify
        Me.Probe.Qualify()
    End Sub

    Public Function Dialog() As Boolean Implements IProbe.Dialog
        Return Me.Probe.Dialog()
    End Function

    Private _UseWristMap As Boolean

    Public Sub SelectAllTips() Implements IProbe.SelectAllTips
        Me.Probe.SelectAllTips()
    End Sub
    Public Sub ClearAllTips() Implements IProbe.ClearAllTips
        Me.Probe.ClearAllTips()
    End Sub

    Public Function Qualify2(Settings As QualificationSettings) As Boolean Implements IProbe.Qualify2
        Return Me.Probe.Qualify2(Settings)
    End Function

    Public Sub ResetMeasToTheoForTips() Implements IProbe.ResetMeasToTheoForTips
        Me.Probe.ResetMeasToTheoForTips()
    End Sub

    Public ReadOnly Property Application As PCDLRN.Application Implements IProbe.Application
        Get
            Return Me.Probe.Application
        End Get
    End Property

    Public ReadOnly Property FullName As String Implements IProbe.FullName
        Get
            Return Me._FullName
        End Get
    End Property

    Public ReadOnly Property Name As String Implements IProbe.Name
        Get
            Return Me._Name
        End Get
    End Property

    Public ReadOnly Property Parent As Probes Implements IProbe.Parent
        Get
            Return Me.Probe.Parent
        End Get
    End Property

    Public ReadOnly Property Path As String Implements IProbe.Path
        Get
            Return Me._Path
        End Get
    End Property

    Public ReadOnly Property Tips As Tips Implements IProbe.Tips
        Get
            ' Returns Nothing when no probe is assigned, instead of throwing.
            If Not Me.Probe Is Nothing Then
                Return Me.Probe.Tips
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property ConnectionCount As Integer Implements IProbe.ConnectionCount
        Get
            Return Me._ConnectionCount
        End Get
    End Property

    Public ReadOnly Property ComponentCount As Integer Implements IProbe.ComponentCount
        Get
            Return Me.Probe.ComponentCount
        End Get
    End Property

    Public Property ActiveComponent As Integer Implements IProbe.ActiveComponent
        Get
            Return Me.Probe.ActiveComponent
        End Get
        Set(value As Integer)
            Me.Probe.ActiveComponent = value
        End Set
    End Property

    Public Property ActiveConnection As Integer Implements IProbe.ActiveConnection
        Get
            Return Me.Probe.ActiveConnection
        End Get
        Set(value As Integer)
            Me.Probe.ActiveConnection = value
        End Set
    End Property

    Public ReadOnly Property QualificationSettings As QualificationSettings Implements IProbe.QualificationSettings
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public Property UseWristMap As Boolean Implements IProbe.UseWristMap
        Get
            Return Me._UseWristMap
        End Get
        Set(value As Boolean)
            Me._UseWristMap = value
            'Switching the map might change the length and offset of the probe
            If Not Me.Probe Is Nothing Then
                Me.Probe.UseWristMap = value
            End If

        End Set
    End Property

    Public ReadOnly Property ProbeHeadType As Integer Implements IProbe.ProbeHeadType
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Private _ColumnVisibleOnlyForWrists As Object = Visibility.Collapsed

    Public Sub GetWristProbeInfo(ByRef minAAngle As Double, ByRef maxAAngle As Double, ByRef IncrementA As Double, ByRef minBAngle As Double, ByRef maxBAngle As Double, ByRef IncrementB As Double) Implements IProbe.GetWristProbeInfo
        Throw New NotImplementedException()
    End Sub

#End Region

    Public Function FindClosestTipForFixedHead(vectorI As Double, vectorJ As Double, vectorK As Double, ballDiameter As Double, offsetX As Double, offsetY As Double, offsetZ As Double) As String Implements IProbe.FindClosestTipForFixedHead
        Throw New NotImplementedException()
    End Function

    Public Property ColumnVisibleOnlyForWrists As Visibility
        Get
            ' Visibility follows UseWristMap alone. The stored _ColumnVisibleOnlyForWrists is
            ' not read here, so the setter serves only to raise the notification.
            If Me.UseWristMap Then
                Return Visibility.Visible
            Else
                Return Visibility.Collapsed
            End If
        End Get
        Set(value As Visibility)
            Me._ColumnVisibleOnlyForWrists = value
            OnPropertyChanged("ColumnVisibleOnlyForWrists")
        End Set
    End Property

    Public ReadOnly Property ColumnNotVisibleForWrists As Visibility
        Get
            If Me.UseWristMap Then
                Return Visibility.Collapsed
            Else
                Return Visibility.Visible
            End If
        End Get
    End Property

    ''' <summary>
    ''' Zum Kalibrieren aller Tips des Probes. Hier sollten auch auch die ShankTips Kalibriert werden die virutell im Trendviwe ausgewählt sind(alle).
    ''' </summary>
    ''' <returns></returns>
    Public Function QualifySelectedTips(Settings As QualificationSettings) As Boolean

        Throw New NotImplementedException()
    End Function

    ''' <summary>
    ''' Berechnet die Shanks der Probes der vom wrappedProbe bis zur Sonde bzw. Tip.
    ''' </summary>
    ''' <returns></returns>
    Public Async Function ComputeShankTipsAsync() As Task
        Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "ComputeShankTipsAsync")

        Try
            ' The COM work runs on a thread pool thread. When this is awaited from the UI
            ' thread, the lines after Await resume there, where the dialog, the status
            ' property and the list notifications are touched.
            Await Task.Run(AddressOf Me.DoWork_ComputeShankTips)

            Me.wLoadCommand.CloseProbeDialog()
            ' UpdateUILists runs after this and assigns IsPresentShankTipsToUpdate again. If
            ' any shank tip still needs an update, that setter turns the status back to
            ' PROBE_HAS_TIPS_TO_UPDATE, so DONE only stays when the shank list is empty.
            Me.StatusShankTipsToUpdate = ENUM_PROBE_CALCSHANKTIP_STATUS.PROBE_UPDATE_DONE
            Me.UpdateUILists()
        Catch ex As Exception
            MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Function

    Public ReadOnly Property Command_SaveChanges As Helper.nRelayCommand.RelayCommand
        Get
            If Me._Command_SaveChanges Is Nothing Then
                Me._Command_SaveChanges = New Helper.nRelayCommand.RelayCommand(
                Sub(parameter As Object)
                    Dim StrMethName As String = String.Format("{0} - {1}", "ClsProbeWrapper", "Command_SaveChanges")
                    Try
                        ' Without a parameter nothing is inserted or saved. Beyond this check,
                        ' the parameter's text is not used.
                        If parameter Is Nothing Then Exit Sub
                        Dim StrParam As String = parameter.ToString

                        'Hierein kann noch irgendeine Logik mit eingebaut werden.
                        'Könnte auch alle Cmds vom Type Misc anzeigen. Und wenn man einen auswählt mit Beispielstoff
                        'Misc Command einfügt.

                        Dim LastCmd As Command = Me.Cmds.LastCommand
                        ' New commands go after the last command. The load-probe command names
                        ' this probe through the cached _Name.
                        Me.Cmds.InsertionPointAfter(LastCmd)
                        Dim LulCmd As Command = Me.Cmds.Add(OBTYPE.obLoadProbe, True)
                        LulCmd.LoadProbeCommand.FileName = Me._Name

                        LulCmd.ReDraw()

                        'Der neue CommandsSpeicherraum
                        'Muss nicht beschrieben werden
                        Dim LastCmd1 As Command = Me.Cmds.LastCommand
                        ' The insertion point is moved past the command just added, so later
                        ' insertions follow it.
                        Me.Cmds.InsertionPointAfter(LastCmd1)

                        'Den ProbeFileSpeicherraum deaktivieren
                        Me.Probes.Item(Me.Name)
                        Me.Probes.SaveChanges()

                    Catch ex As Exception
                        MessageBox.Show(ex.Message, StrMethName, MessageBoxButton.OK, MessageBoxImage.Warning)
                    End Try
                End Sub, Function(a)
                             ' Enabled only while ProbeFileHasChanges is True.
                             Return Me.ProbeFileHasChanges
                         End Function)
            End If

            Return Me._Command_SaveChanges
        End Get
    End Property


    Public Class TipComponent
        Public Property I As Integer
        Public Property ConnectionDescription As String
        Public Property ComponentDescription As String

        Public Overrides Function ToString() As String
            Return $"{Me.I} - {Me.ConnectionDescription} - {Me.ComponentDescription}"
        End Function
    End Class


End Class
