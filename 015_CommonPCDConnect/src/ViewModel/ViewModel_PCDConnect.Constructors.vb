' Builds the connection view model in one of four ways. Three constructors run
' InitializeViewModel, which creates the LED view model, subscribes the class's own close events,
' creates the two polling timers and the LED-loaded commands. Two of those three then apply the
' connect switch, which turns the timers on or off. The fourth constructor only stores two LED
' controls. Construction errors are shown in a warning box instead of propagating, so a caller can
' receive a partly initialized instance.
Imports System.Windows

Imports Common.Helper
Imports Common.WpfCustomControlLib

Namespace ViewModel
    Partial Public Class ViewModel_PCDConnect : Inherits ViewModel_PCDConnectBase

#Region "Constructors"

        Public Sub New()
            MyBase.New
            Try
                ' Both timers are created here but stay disabled, because this constructor never
                ' sets the connect switch.
                InitializeViewModel()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "ViewModel_PCDConnect - Sub New()", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Public Sub New(IsConnectDirectly As Boolean)
            MyBase.New
            Dim Method As String = $"{ConstClassName} - Sub New()"
            Try
                ' InitializeViewModel must run before the switch is set. The switch setter enables
                ' DispatcherTimer_PCD and DispatcherTimer_PP only when they are not Nothing, so
                ' the reverse order would leave polling off.
                InitializeViewModel()
                IsPCDConnectFromSwitch = IsConnectDirectly
                Trace.WriteLine(ConstClassName & Common.BasisKlassen.DateHelper.GetFormattedTime)
                Trace.WriteLine($"{NameOf(IsPCDConnectFromSwitch)} = {IsPCDConnectFromSwitch}")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Public Sub New(IsConnectDirectly As Boolean, IsStartDispatcher As Boolean)
            MyBase.New
            Dim Method As String = $"{ConstClassName} - Sub New()"
            Try
                InitializeViewModel()
                ' When IsStartDispatcher is False the switch keeps its default False, so whatever
                ' IsConnectDirectly says, the timers stay disabled and no connect or disconnect
                ' runs.
                If IsStartDispatcher Then IsPCDConnectFromSwitch = IsConnectDirectly
                Trace.WriteLine(ConstClassName & Common.BasisKlassen.DateHelper.GetFormattedTime)
                Trace.WriteLine($"{NameOf(IsPCDConnectFromSwitch)} = {IsPCDConnectFromSwitch}")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

#End Region ' "Constructors"

#Region "Sub's and Function's"

        ''' <summary>
        ''' Runs neither InitializeViewModel nor the switch, so VM_PCDBlinkLeds, the timers, the
        ''' close-event handlers and the LED-loaded commands all stay Nothing.
        ''' </summary>
        Public Sub New(ByRef _BlinkLedPCD As UserControl_BlinkLed, ByRef _BlinkLedPP As UserControl_BlinkLed)
            Dim Method As String = $"{NameOf(ViewModel_PCDConnect)} - Sub New(LED)"
            Try
                Me.BlinkLedPCD = _BlinkLedPCD
                Me.BlinkLedPP = _BlinkLedPP
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' A second call adds both handlers again, so each close event would run its handler twice,
        ''' and it replaces both timers.
        ''' </summary>
        Public Sub InitializeViewModel()
            Dim Method As String = $"{ConstClassName} - {NameOf(InitializeViewModel)}"
            Try
                VM_PCDBlinkLeds = New PCDBlinkLedsViewModel 'Must be out of Init otherwise GoToTraceMode Blonk-Control doesn´t work!!! (Error 2.1.9 begin of 2022)

                'Add Handlers for delegations and events
                AddHandler ClosePartProgramEvent, AddressOf ReleasePartProgramm
                AddHandler OnClosingApplicationEvent, AddressOf OnClosingApplication

                'Connection with PCD not controlled from inside via DispatcherTImer => import Mode from PCD
                Start_DispatcherTimer_PCD(New TimeSpan(0, 0, 0, 2, 800))
                ' The TimeSpan arguments are days, hours, minutes, seconds and milliseconds, so
                ' the PCD timer ticks every 2.8 s and the part-program timer every 3 s.
                Start_DispatcherTimer_PP(New TimeSpan(0, 0, 0, 3, 0))
                _TooltipPCDConnect = Localized_Messages.ToolTip_NotConnected
                _TooltipPPConnect = Localized_Messages.ToolTip_PPIsNotOpen
                ' Overrides the field's declared default of True; writing the backing field raises
                ' no PropertyChanged.
                _IsUpdateTooltipFromInside = False   'Inside means from PCD-Interface-Control: If True then from inside Connect/Disconnect (if connection fail)
                _pcdblinkledloadedCommand = New nRelayCommand.RelayCommand(Of RoutedEventArgs)(AddressOf OnPCDBlinkLedLoadedCommand)
                _ppblinkledloadedCommand = New nRelayCommand.RelayCommand(Of RoutedEventArgs)(AddressOf OnPPBlinkLedLoadedCommand)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

#End Region ' "Sub's and Function's"

    End Class
End Namespace 'Development
