' Drives one LED's blink state for data binding. Commands set the pulse flags IsBlinkGreen,
' IsBlinkRed and IsBlinkOff, which the view reacts to, and a DispatcherTimer repeatedly pulses
' green while running. StartBlinking and StopBlinking flip IsRunning, which decides which of the
' two start/stop commands is enabled. BlinkInterval feeds the timer period. PCDBlinkLedsViewModel
' groups two independent instances, each with its own timer.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading

Public Class BlinkLedViewModel
    Implements INotifyPropertyChanged

    Private _isBlinkGreen As Boolean
    Private _isBlinkRed As Boolean
    Private _isBlinkOff As Boolean
    Private _isRunning As Boolean
    ''' <summary>
    ''' Timer period in milliseconds; 1000 means one green pulse per second.
    ''' </summary>
    Private _blinkInterval As Integer = 1000
    Private _toolTipText As String

    Private _blinkTimer As DispatcherTimer

    Public Sub New()
        ' The pulse commands have no predicate, so they are always enabled; the start/stop pair is
        ' gated on IsRunning.
        BlinkGreenCommand = New BlinkLedRelayCommand.RelayCommand(Sub(param) IsBlinkGreen = True)
        BlinkRedCommand = New BlinkLedRelayCommand.RelayCommand(Sub(param) IsBlinkRed = True)
        BlinkOffCommand = New BlinkLedRelayCommand.RelayCommand(Sub(param) IsBlinkOff = True)
        StartBlinkingCommand = New BlinkLedRelayCommand.RelayCommand(Sub(param) StartBlinking(), Function(param) Not IsRunning)
        StopBlinkingCommand = New BlinkLedRelayCommand.RelayCommand(Sub(param) StopBlinking(), Function(param) IsRunning)

        InitializeTimer()

    End Sub

    Private Sub InitializeTimer()

        _blinkTimer = New DispatcherTimer With {.Interval = TimeSpan.FromMilliseconds(_blinkInterval)}
        AddHandler _blinkTimer.Tick, AddressOf OnTimerTick

    End Sub

    Private Sub OnTimerTick(sender As Object, e As EventArgs)
        IsBlinkGreen = True
        ' The flag is not cleared at once but by a call queued at Background priority, so work
        ' already queued at higher dispatcher priorities runs while it is still True.
        Application.Current.Dispatcher.BeginInvoke(Sub() IsBlinkGreen = False, DispatcherPriority.Background)
    End Sub

    Private Sub StartBlinking()
        ' Re-applies the interval before starting so a value set while stopped takes effect.
        _blinkTimer.Interval = TimeSpan.FromMilliseconds(_blinkInterval)
        _blinkTimer.Start()
        IsRunning = True
    End Sub

    Private Sub StopBlinking()
        _blinkTimer.Stop()
        IsRunning = False
        ' Pulses the off flag so listeners are told to switch the LED off after the last green
        ' pulse.
        IsBlinkOff = True
    End Sub

    Public Property ToolTipText As String
        Get
            Return _toolTipText
        End Get
        Set(value As String)
            If Not String.Equals(_toolTipText, value) Then
                _toolTipText = value
                OnPropertyChanged(NameOf(ToolTipText))
            End If

        End Set
    End Property

    Public Property IsBlinkGreen As Boolean
        Get
            Return _isBlinkGreen
        End Get
        Set(ByVal value As Boolean)
            ' There is no equality guard, so assigning True again still raises PropertyChanged and
            ' every command execution or timer tick notifies listeners.
            _isBlinkGreen = value
            OnPropertyChanged()
        End Set
    End Property

    Public Property IsBlinkRed As Boolean
        Get
            Return _isBlinkRed
        End Get
        Set(ByVal value As Boolean)
            _isBlinkRed = value
            OnPropertyChanged()

        End Set
    End Property

    Public Property IsBlinkOff As Boolean
        Get
            Return _isBlinkOff
        End Get
        Set(ByVal value As Boolean)
            _isBlinkOff = value
            OnPropertyChanged()

        End Set
    End Property

    Public Property IsRunning As Boolean
        Get
            Return _isRunning
        End Get
        Set(value As Boolean)
            ' The guard keeps repeated assignments from re-raising both CanExecuteChanged events.
            ' For example, StartBlinking makes this True, which disables Start and enables Stop.
            If _isRunning = value Then Return
            _isRunning = value
            OnPropertyChanged()
            DirectCast(StartBlinkingCommand, BlinkLedRelayCommand.RelayCommand).RaiseCanExecuteChanged()
            DirectCast(StopBlinkingCommand, BlinkLedRelayCommand.RelayCommand).RaiseCanExecuteChanged()
        End Set
    End Property

    Public Property BlinkInterval As Integer
        Get
            Return _blinkInterval
        End Get
        Set(value As Integer)
            ' Zero, negative and unchanged values are ignored, so the timer period stays positive.
            If _blinkInterval = value OrElse value <= 0 Then Return
            _blinkInterval = value
            OnPropertyChanged()

            ' A running timer picks up the new period immediately; for example, 250 gives a pulse
            ' every 250 ms.
            If _blinkTimer IsNot Nothing Then
                _blinkTimer.Interval = TimeSpan.FromMilliseconds(_blinkInterval)
            End If
        End Set
    End Property

    Public Property BlinkGreenCommand As ICommand

    Public Property BlinkRedCommand As ICommand

    Public Property BlinkOffCommand As ICommand

    Public Property StartBlinkingCommand As ICommand

    Public Property StopBlinkingCommand As ICommand

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' CallerMemberName fills in the calling property's name, so the setters call this without
    ''' arguments.
    ''' </summary>
    Protected Sub OnPropertyChanged(<CallerMemberName> Optional propertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class

''' <summary>
''' Holds two separate LED view models; each has its own timer and commands, so the two LEDs blink
''' independently.
''' </summary>
Public Class PCDBlinkLedsViewModel
    Implements INotifyPropertyChanged

    Private _VM_BlinkLedPCD As BlinkLedViewModel

    Private _VM_BlinkLedPP As BlinkLedViewModel

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        VM_BlinkLedPCD = New BlinkLedViewModel()
        VM_BlinkLedPP = New BlinkLedViewModel()
    End Sub

    Public Property VM_BlinkLedPCD As BlinkLedViewModel
        Get
            Return _VM_BlinkLedPCD
        End Get
        Set(value As BlinkLedViewModel)
            ' There is no equality guard, so replacing an instance always notifies and bindings
            ' under this path rebind to the new one.
            _VM_BlinkLedPCD = value
            OnPropertyChanged()
        End Set
    End Property

    Public Property VM_BlinkLedPP As BlinkLedViewModel
        Get
            Return _VM_BlinkLedPP
        End Get
        Set(value As BlinkLedViewModel)
            _VM_BlinkLedPP = value
            OnPropertyChanged()
        End Set
    End Property

    Protected Sub OnPropertyChanged(<CallerMemberName> Optional propertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
