' Holds the view model's bindable state and the polling that keeps it attached to a running PCDLRN
' Application. Most properties store a backing field and raise PropertyChanged. A few pass
' straight through to the live PCD object (visibility, part programs) or to PCDConnect.
' IsPCDConnectFromSwitch is the control point: it enables or disables DispatcherTimer_PCD and
' DispatcherTimer_PP, and switching off also disconnects. On each tick a timer looks the
' application up again, stores it in PCD and rebinds EventsPCD. LED controls arrive through the
' Loaded commands and are handed to each lookup so it can show status on them.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Threading

Imports Common.PCDInfo
Imports Common.Helper
Imports Common.WpfCustomControlLib
Imports Common.PCDConnect.PCDConnect

Imports PCDLRN

Namespace ViewModel
    Partial Public Class ViewModel_PCDConnect ': Inherits ViewModel_Ribbon

#Region "Fields and Properties"

        Public Property PCDConnectView As PCDConnect                    'Um dort Hide/Unhide zu realisieren 

        ''' <summary>
        ''' Starts as an empty collection, so bindings see an empty list rather than Nothing until
        ''' it is replaced.
        ''' </summary>
        Public Property MessprogrammeView As ObservableCollection(Of ClsMessprogrammView) = New ObservableCollection(Of ClsMessprogrammView)
        Private _ActiveMessprogrammPresenter As ClsMessprogrammView
        Public Property ActiveMessprogrammPresenter As ClsMessprogrammView
            Get
                Return _ActiveMessprogrammPresenter
            End Get
            Set(value As ClsMessprogrammView)
                _ActiveMessprogrammPresenter = value
                OnPropertyChanged(NameOf(ActiveMessprogrammPresenter))
            End Set
        End Property

        Private _PCDApplicationWrapper As Common.PCDWrapper.WrapperPCDApplication
        Public Property PCDApplicationWrapper As Common.PCDWrapper.WrapperPCDApplication
            Get
                Return _PCDApplicationWrapper
            End Get
            Set(value As Common.PCDWrapper.WrapperPCDApplication)
                _PCDApplicationWrapper = value
                OnPropertyChanged(NameOf(PCDApplicationWrapper))
            End Set
        End Property

        Public Property PCDInfo As ClsPCDInfo
        Private _PCD As PCDLRN.Application
        Private _ActivePartProgramm As PartProgram
        Public Property PCD As PCDLRN.Application
            Get
                Return _PCD
            End Get
            Set(value As PCDLRN.Application)
                _PCD = value
                OnPropertyChanged(NameOf(PCD))
            End Set
        End Property
        Public Property ActivePartProgramm As PartProgram
            Get
                Return _ActivePartProgramm
            End Get
            Set(value As PartProgram)
                _ActivePartProgramm = value
                OnPropertyChanged(NameOf(ActivePartProgramm))
            End Set
        End Property
        ''' <summary>
        ''' Read through the live PCD on every access; Nothing while no application is held.
        ''' </summary>
        Public ReadOnly Property PartPrograms As PartPrograms
            Get
                If Not PCD Is Nothing Then
                    Return PCD.PartPrograms
                Else
                    Return Nothing
                End If
            End Get
        End Property

        'LED

        Public ReadOnly Property PCDBlinkLedLoadedCommand As nRelayCommand.RelayCommand(Of RoutedEventArgs)               ': Implements ICommand    'Steuert alles beim Drücken, bzw. zeigt den Befehl an wenn ausführbar von Eigenschaft Thema
            Get
                Return _pcdblinkledloadedCommand
            End Get
        End Property
        ''' <summary>
        ''' Bound to the PCD LED's Loaded event. The event source becomes BlinkLedPCD, which the PCD
        ''' timer tick then passes to every lookup. TryCast yields Nothing when the source is
        ''' another element type, which clears the stored LED.
        ''' </summary>
        Private Sub OnPCDBlinkLedLoadedCommand(ByVal e As System.Windows.RoutedEventArgs)
            Try
                Dim _UserControlBlinkLed As UserControl_BlinkLed = TryCast(e.Source, UserControl_BlinkLed)
                BlinkLedPCD = _UserControlBlinkLed
            Catch ex As Exception
                MessageBox.Show(ex.Message, $"ViewModel_PCDConnect - Sub {NameOf(OnPCDBlinkLedLoadedCommand)}()", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Public ReadOnly Property PPBlinkLedLoadedCommand As nRelayCommand.RelayCommand(Of RoutedEventArgs)               ': Implements ICommand    'Steuert alles beim Drücken, bzw. zeigt den Befehl an wenn ausführbar von Eigenschaft Thema
            Get
                Return _ppblinkledloadedCommand
            End Get
        End Property
        ''' <summary>
        ''' Same as the PCD handler, but for the part-program LED, which the PP timer tick passes to
        ''' its lookups.
        ''' </summary>
        Private Sub OnPPBlinkLedLoadedCommand(ByVal e As System.Windows.RoutedEventArgs)
            Try
                Dim _UserControlBlinkLed As UserControl_BlinkLed = TryCast(e.Source, UserControl_BlinkLed)
                BlinkLedPP = _UserControlBlinkLed
            Catch ex As Exception
                MessageBox.Show(ex.Message, $"ViewModel_PCDConnect - Sub {NameOf(OnPPBlinkLedLoadedCommand)}()", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Private _pcdblinkledloadedCommand As nRelayCommand.RelayCommand(Of RoutedEventArgs)
        Private _ppblinkledloadedCommand As nRelayCommand.RelayCommand(Of RoutedEventArgs)

        Private _CommandLEDLoaded_PCD As nRelayCommand.RelayCommand(Of RoutedEventArgs)
        Public ReadOnly Property CommandLEDLoaded_PCD() As nRelayCommand.RelayCommand(Of RoutedEventArgs)
            Get
                ' Built lazily on first read and cached afterwards; its CanExecute always returns
                ' True.
                If _CommandLEDLoaded_PCD Is Nothing Then
                    _CommandLEDLoaded_PCD = New nRelayCommand.RelayCommand(Of RoutedEventArgs)(Sub(e As System.Windows.RoutedEventArgs)
                                                                                                  Dim _UserControlBlinkLed = e.Source
                                                                                              End Sub, Function(e As System.Windows.RoutedEventArgs) True)
                End If
                Return _CommandLEDLoaded_PCD
            End Get
        End Property

        Protected _VM_PCDBlinkLeds As PCDBlinkLedsViewModel
        Public Property VM_PCDBlinkLeds As PCDBlinkLedsViewModel
            Get
                Return _VM_PCDBlinkLeds
            End Get
            Set(value As PCDBlinkLedsViewModel)
                _VM_PCDBlinkLeds = value
                OnPropertyChanged(NameOf(VM_PCDBlinkLeds))
            End Set
        End Property
        ''' <summary>
        ''' Passes through VM_PCDBlinkLeds, so this throws NullReferenceException while that is
        ''' Nothing, for example before InitializeViewModel has run.
        ''' </summary>
        Public ReadOnly Property VM_BlinkLedPCD As BlinkLedViewModel
            Get
                Return VM_PCDBlinkLeds.VM_BlinkLedPCD
            End Get
        End Property
        Public ReadOnly Property VM_BlinkLedPP As BlinkLedViewModel
            Get
                Return VM_PCDBlinkLeds.VM_BlinkLedPP
            End Get
        End Property

        Private _CommandLEDLoaded_PP As nRelayCommand.RelayCommand(Of RoutedEventArgs)
        Public ReadOnly Property CommandLEDLoaded_PP() As nRelayCommand.RelayCommand(Of RoutedEventArgs)
            Get
                ' Created lazily and cached like the PCD variant; CanExecute is always True.
                If _CommandLEDLoaded_PP Is Nothing Then
                    _CommandLEDLoaded_PP = New nRelayCommand.RelayCommand(Of RoutedEventArgs)(Sub(e As System.Windows.RoutedEventArgs)
                                                                                             End Sub, Function(e As System.Windows.RoutedEventArgs) True)
                End If
                Return _CommandLEDLoaded_PP
            End Get
        End Property

        '-------------------------------------------------------------------------

        Public Property IsPCDConnectFromSwitch As Boolean
            Get
                Return _IsPCDConnectFromSwitch
            End Get
            Set(value As Boolean)
                Dim Method As String = $"{ConstClassName} - {NameOf(IsPCDConnectFromSwitch)}"
                _IsPCDConnectFromSwitch = value
                Trace.WriteLine($"{Method} {NameOf(IsPCDConnectFromSwitch)}: {_IsPCDConnectFromSwitch} {Common.BasisKlassen.DateHelper.GetFormattedTime}")
                ' True connects at once instead of waiting for the first tick, but only when no
                ' connection has been counted and no application is held. DisconnectFromPCD resets
                ' ConnectedCounter to 0 and PCD to Nothing, so after a disconnect the next True
                ' connects again.
                If value = True AndAlso ConnectedCounter = 0 AndAlso PCD Is Nothing Then PCD = PCDConnect.Get_PCDMISInstanceIfPossibleAndMangeAllErrors(Me)
                ' Both timers follow the switch value. If they have not been created yet, the
                ' switch still changes but no polling starts.
                If Not DispatcherTimer_PCD Is Nothing Then
                    DispatcherTimer_PCD.IsEnabled = value
                    Trace.WriteLine($"{Method} {NameOf(DispatcherTimer_PCD)}.IsEnabled: {DispatcherTimer_PCD.IsEnabled} {Common.BasisKlassen.DateHelper.GetFormattedTime}")
                End If
                If Not DispatcherTimer_PP Is Nothing Then
                    DispatcherTimer_PP.IsEnabled = value
                    Trace.WriteLine($"{Method} {NameOf(DispatcherTimer_PP)}.IsEnabled: {DispatcherTimer_PP.IsEnabled} {Common.BasisKlassen.DateHelper.GetFormattedTime}")
                End If
                ' Switching off also releases the application and resets all connection state, so
                ' a later True starts from scratch.
                If value = False Then DisconnectFromPCD()
                OnPropertyChanged(NameOf(IsPCDConnectFromSwitch))
            End Set
        End Property
        <Browsable(False)>
        Private _IsPCDConnectFromSwitch As Boolean

        Public Property ScaleTransform As ScaleTransform
            Get
                Return _ScaleTransform
            End Get
            Set(value As ScaleTransform)
                _ScaleTransform = value
                OnPropertyChanged("ScaleTransform")
            End Set
        End Property
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Protected _ScaleTransform As New ScaleTransform

        ''' <summary>
        ''' Declared True, but InitializeViewModel sets it to False.
        ''' </summary>
        Private _IsUpdateTooltipFromInside As Boolean = True
        Public Property IsUpdateTooltipFromInside As Boolean
            Get
                Return _IsUpdateTooltipFromInside
            End Get
            Set(value As Boolean)
                _IsUpdateTooltipFromInside = value
                OnPropertyChanged(NameOf(IsUpdateTooltipFromInside))
            End Set
        End Property
        Public ReadOnly Property TooltipPCDConnectSwitch As String                   'Wird über Localized gelöst
            Get
                Return Localized_Tooltip.PCDConnectSwitch
            End Get
        End Property
        Public Property TooltipPCDConnect As String                                  'Wird über Binding aus dem PCDConnectList-Viewmodell gelöst 
            Get
                Return _TooltipPCDConnect
            End Get
            Set(value As String)
                _TooltipPCDConnect = value
                OnPropertyChanged(NameOf(TooltipPCDConnect))
            End Set
        End Property
        Public Property TooltipPPConnect As String
            Get
                Return _TooltipPPConnect
            End Get
            Set(value As String)
                _TooltipPPConnect = value
                OnPropertyChanged(NameOf(TooltipPPConnect))
            End Set
        End Property
        ''' <summary>
        ''' InitializeViewModel and DisconnectFromPCD write these backing fields directly, bypassing
        ''' PropertyChanged.
        ''' </summary>
        <Browsable(False)>
        Protected _TooltipPCDConnect As String
        <Browsable(False)>
        Protected _TooltipPPConnect As String

        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Protected _IsCOPPresentInPP As Boolean = False
        Public Property IsCOPPresentInPP As Boolean
            Get
                Return _IsCOPPresentInPP
            End Get
            Set(value As Boolean)
                _IsCOPPresentInPP = value
                OnPropertyChanged(NameOf(IsCOPPresentInPP))
            End Set
        End Property

        Private _IsPCDVisibleTrigger As Boolean
        Public Property IsPCDVisibleTrigger As Boolean
            Get
                Return _IsPCDVisibleTrigger
            End Get
            Set(value As Boolean)
                _IsPCDVisibleTrigger = value
                OnPropertyChanged(NameOf(IsPCDVisibleTrigger))
            End Set
        End Property

        Private _PCDCanPPExecute As Boolean
        Public Property PCDCanPPExecute As Boolean
            Get
                Return _PCDCanPPExecute
            End Get
            Set(ByVal value As Boolean)
                _PCDCanPPExecute = value
                OnPropertyChanged("PCDCanPPExecute")
            End Set
        End Property

        Private _IsPCDAccessible As Boolean
        Public Property IsPCDAccessible As Boolean
            Get
                Return _IsPCDAccessible
            End Get
            Set(ByVal value As Boolean)
                _IsPCDAccessible = value
                OnPropertyChanged("IsPCDAccessible")
            End Set
        End Property

        Public Property LocalizedLangStrings As ClsPCDLangStrings

        Private IsFirstConnectToPP As Boolean
        Private _IsPPAccessible As Boolean
        Public Property IsPPAccessible As Boolean
            Get
                Return _IsPPAccessible
            End Get
            Set(ByVal value As Boolean)
                _IsPPAccessible = value
                ' Only the first assignment, of either value, tries to build LocalizedLangStrings
                ' from the active program's current command. The flag is set before PCD is
                ' checked, so if PCD or its active program is Nothing at that moment, this setter
                ' does not try again.
                If IsFirstConnectToPP = False Then
                    IsFirstConnectToPP = True
                    If Not PCD Is Nothing AndAlso Not PCD.ActivePartProgram Is Nothing Then
                        Dim _Command As Command = PCD.ActivePartProgram.Commands.CurrentCommand
                        LocalizedLangStrings = New ClsPCDLangStrings(_Command)
                    End If
                End If
                ' IsPPAccessibleEvent is Shared, so every subscriber hears this from any instance.
                ' It is raised on each assignment, even when the value is unchanged.
                RaiseEvent IsPPAccessibleEvent(value)
                OnPropertyChanged(NameOf(IsPPAccessible))
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes PCD.Visible live. Without an application the getter returns False and
        ''' the setter only raises PropertyChanged.
        ''' </summary>
        Public Property IsPCDVisible As Boolean
            Get
                If Not PCD Is Nothing Then
                    Return PCD.Visible
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If Not PCD Is Nothing Then PCD.Visible = value
                OnPropertyChanged(NameOf(IsPCDVisible))
            End Set
        End Property

        Private _IsFirstConnect As Boolean
        Public Property IsFirstConnect As Boolean
            Get
                Return _IsFirstConnect
            End Get
            Set(ByVal value As Boolean)
                _IsFirstConnect = value
                ' Only True propagates. It marks availability as changed, which in turn copies the
                ' version string from PCD; False leaves that flag as it was.
                If value Then IsPCDAvailabilityHasChangedTheFirstTime = value
                OnPropertyChanged("IsFirstConnect")
            End Set
        End Property

        Private _IsPCDAvailabilityHasChangedTheFirstTime As Boolean
        Public Property IsPCDAvailabilityHasChangedTheFirstTime As Boolean
            Get
                Return _IsPCDAvailabilityHasChangedTheFirstTime
            End Get
            Set(ByVal value As Boolean)
                _IsPCDAvailabilityHasChangedTheFirstTime = value
                ' The version is copied only if PCD exists at the moment the flag turns True.
                ' DisconnectFromPCD clears it back to String.Empty.
                If value AndAlso Not PCD Is Nothing Then VersionString = PCD.VersionString
                OnPropertyChanged("IsPCDAvailabilityHasChangedTheFirstTime")
            End Set
        End Property

        Private _ConnectedCounter As Integer
        Public Property ConnectedCounter As Integer
            Get
                Return _ConnectedCounter
            End Get
            Set(ByVal value As Integer)
                _ConnectedCounter = value
                OnPropertyChanged(NameOf(ConnectedCounter))
            End Set
        End Property

        Private _VersionString As String
        Public Property VersionString As String
            Get
                Return _VersionString
            End Get
            Set(ByVal value As String)
                _VersionString = value
                OnPropertyChanged(NameOf(VersionString))
            End Set
        End Property

        ''' <summary>
        ''' The value lives on PCDConnect, not in this instance; PP_Events sets it to True whenever
        ''' a part program opens.
        ''' </summary>
        Public Property IsChangeOnPPDetected As Boolean
            Get
                Return PCDConnect.IsChangeOnPPDetected
            End Get
            Set(value As Boolean)
                PCDConnect.IsChangeOnPPDetected = value
                OnPropertyChanged(NameOf(IsChangeOnPPDetected))
            End Set
        End Property

        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Protected _IsWKSAlignmentPresent As Boolean
        Public Property IsWKSAlignmentPresent As Boolean
            Get
                Return _IsWKSAlignmentPresent
            End Get
            Set(value As Boolean)
                _IsWKSAlignmentPresent = value
                OnPropertyChanged(NameOf(IsWKSAlignmentPresent))
            End Set
        End Property

        Public Property DI_ToolKitFolder As DirectoryInfo
            Get
                Return _DI_ToolKitFolder
            End Get
            Set(value As DirectoryInfo)
                _DI_ToolKitFolder = value
                OnPropertyChanged(NameOf(DI_ToolKitFolder))
            End Set
        End Property
        Private _DI_ToolKitFolder As DirectoryInfo

        Public Property FI_StandardPartFile As FileInfo
            Get
                Return _FI_StandardPartFile
            End Get
            Set(value As FileInfo)
                _FI_StandardPartFile = value
                OnPropertyChanged(NameOf(FI_StandardPartFile))
            End Set
        End Property
        Private _FI_StandardPartFile As FileInfo

        Public Property IsTurnOnPCDVisibilityRequested As Boolean
            Get
                Return _IsTurnOnPCDVisibilityRequested
            End Get
            Set(value As Boolean)
                _IsTurnOnPCDVisibilityRequested = value
                OnPropertyChanged(NameOf(IsTurnOnPCDVisibilityRequested))
            End Set
        End Property
        Private _IsTurnOnPCDVisibilityRequested As Boolean

        Public Property PCDDefaultMachine As String
            Get
                Return _PCDDefaultMachine
            End Get
            Set(value As String)
                _PCDDefaultMachine = value
                OnPropertyChanged(NameOf(PCDDefaultMachine))
            End Set
        End Property
        Private _PCDDefaultMachine As String

        ''' <summary>
        ''' The setter writes PCD.Visible only when PCD is not Nothing.
        ''' </summary>
        Public Property PCDVisiblityToggle As Boolean                   'Wird sofort in PCD-Mics durchgeführt
            Get
                ' Same as IsPCDVisible: False while no application is held.
                Dim Visible As Boolean = False
                If Not PCD Is Nothing Then Visible = PCD.Visible        'Sinn?
                Return Visible
            End Get
            Set(value As Boolean)
                If Not PCD Is Nothing Then PCD.Visible = value
                OnPropertyChanged(NameOf(PCDVisiblityToggle))           'Wofür soll das sein?
            End Set
        End Property

#Region "DispatcherTimers"

        Public Property DispatcherTimer_PCD As DispatcherTimer
            Get
                Return _DispatcherTimer_PCD
            End Get
            Set(value As DispatcherTimer)
                _DispatcherTimer_PCD = value
                OnPropertyChanged(NameOf(DispatcherTimer_PCD))
            End Set
        End Property
        Protected _DispatcherTimer_PCD As DispatcherTimer
        Public Property DispatcherTimer_PP As DispatcherTimer
            Get
                Return _DispatcherTimer_PP
            End Get
            Set(value As DispatcherTimer)
                _DispatcherTimer_PP = value
                OnPropertyChanged(NameOf(DispatcherTimer_PP))
            End Set
        End Property
        Protected _DispatcherTimer_PP As DispatcherTimer

        Private _BlinkLedPCD As UserControl_BlinkLed
        Public Property BlinkLedPCD As UserControl_BlinkLed
            Get
                Return _BlinkLedPCD
            End Get
            Set(ByVal value As UserControl_BlinkLed)
                _BlinkLedPCD = value
            End Set
        End Property
        Private _BlinkLedPP As UserControl_BlinkLed
        Public Property BlinkLedPP As UserControl_BlinkLed
            Get
                Return _BlinkLedPP
            End Get
            Set(ByVal value As UserControl_BlinkLed)
                _BlinkLedPP = value
            End Set
        End Property

        ''' <summary>
        ''' Starts True so that the first tick which finds an application makes its window visible
        ''' once; the tick then clears the flag.
        ''' </summary>
        Protected _IsFirstPCDConnectAfterStart As Boolean = True
        Public Property IsFirstPCDConnectAfterStart As Boolean
            Get
                Return _IsFirstPCDConnectAfterStart
            End Get
            Set(value As Boolean)
                _IsFirstPCDConnectAfterStart = value
                OnPropertyChanged(NameOf(IsFirstPCDConnectAfterStart))
            End Set
        End Property


        ''' <summary>
        ''' Each call builds a new timer and attaches the tick handler without starting it. A
        ''' previous timer is only replaced in the property, not stopped.
        ''' </summary>
        Public Sub Start_DispatcherTimer_PCD(_TimeSpan As TimeSpan)
            DispatcherTimer_PCD = New DispatcherTimer With {
            .Interval = _TimeSpan  '2 Sekunden -> Mit CancelRule Problem mit Delay, darum verkleinert
            }
            AddHandler DispatcherTimer_PCD.Tick, AddressOf DispatcherTimer_PCD_Tick
        End Sub

        Private Sub DispatcherTimer_PCD_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Try
                ' Passes only the PCD LED and Nothing for the PP LED. The result replaces PCD on
                ' every tick, so a lookup returning Nothing drops the held application.
                PCD = Get_PCDMISInstanceIfPossibleAndMangeAllErrors(BlinkLedPCD, Nothing)

                'TEST 20.10.2023: PCD wird immer test, d.h., wenn eine Kommunikation mit PCD nicht möglich ist, wird PCD disposed
                If Not PCD Is Nothing Then
                    ' Built once per connection. DisconnectFromPCD sets it to Nothing, so the next
                    ' connection wraps the new PCD.
                    If PCDApplicationWrapper Is Nothing Then PCDApplicationWrapper = New Common.PCDWrapper.WrapperPCDApplication(PCD)
                    ' The wrapper keeps the last LockObjectCount seen. When the application
                    ' reports a different count, a collect-and-finalize pass runs before the new
                    ' count is stored. Example: stored 3, now 5, so it collects and stores 5; the
                    ' next tick that reads 5 does nothing.
                    If PCDApplicationWrapper.wLockObjectCount <> PCD.LockObjectCount Then
                        CollectAndWaitForPendingFinalizers()
                        PCDApplicationWrapper.wLockObjectCount = PCD.LockObjectCount
                    End If
                    If IsFirstPCDConnectAfterStart = True Then
                        IsPCDVisible = True                     'Hole PCD in Vorform, wenn PCD bereits läuft
                        IsFirstPCDConnectAfterStart = False
                    End If
                    ' Assigning the WithEvents field on every tick binds the Handles methods to
                    ' the current application's events object.
                    EventsPCD = PCD.ApplicationEvents
                Else
                    ' With no application the accessibility flag drops, and assigning Nothing
                    ' detaches every EventsPCD handler.
                    IsPCDAccessible = False
                    EventsPCD = Nothing
                End If
                ' Makes WPF re-evaluate CanExecute on all commands, so bound buttons follow the
                ' new connection state.
                System.Windows.Input.CommandManager.InvalidateRequerySuggested()
            Catch ex As Exception
                Trace.WriteLine($"DispatcherTimer_PCD_Tick EX: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern as the PCD timer: the timer is created and wired here, and the switch
        ''' setter starts it.
        ''' </summary>
        Public Sub Start_DispatcherTimer_PP(_TimeSpan As TimeSpan)
            DispatcherTimer_PP = New DispatcherTimer With {
                .Interval = _TimeSpan   '3 Sekunden
            }
            AddHandler DispatcherTimer_PP.Tick, AddressOf DispatcherTimer_PP_Tick
        End Sub

        Public Sub DispatcherTimer_PP_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Try
                ' Passes only the PP LED. Exceptions here are swallowed without any trace, unlike
                ' in the PCD tick.
                PCD = Get_PCDMISInstanceIfPossibleAndMangeAllErrors(Nothing, BlinkLedPP)
                System.Windows.Input.CommandManager.InvalidateRequerySuggested()
            Catch ex As Exception

            End Try
        End Sub
#End Region ' " DispatcherTimers "

#End Region ' " Fields and Properties "

    End Class

End Namespace
