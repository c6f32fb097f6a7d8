' Code-behind for an LED control that turns boolean trigger properties into bubbling routed
' events. Setting IsBlinkGreen, IsBlinkRed or IsBlinkOff to True raises Blink, BlinkRed or
' BlinkOff and at once resets the property to False, so the next True counts as a change again. An
' optional intermediate mode runs a DispatcherTimer that raises Blink on every second tick and
' raises BlinkOff when stopped. Loaded and Unloaded pause and resume that timer as the control
' enters and leaves the visual tree, while the enable flag itself is left untouched.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Threading

Partial Public Class UcBlinkLed
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Created lazily by StartIntermediateBlink; it stays Nothing until intermediate blinking is
    ''' first enabled.
    ''' </summary>
    Private _blinkTimer As DispatcherTimer
    ''' <summary>
    ''' Tick phase: a tick that finds this True raises Blink, and each tick flips it.
    ''' </summary>
    Private _isBlinkOn As Boolean = False
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ' ############## DEPENDENCY PROPERTIES ##############
    Public Shared ReadOnly IsIntermediateBlinkEnabledProperty As DependencyProperty = DependencyProperty.Register("IsIntermediateBlinkEnabled", GetType(Boolean), GetType(UcBlinkLed), New PropertyMetadata(False, AddressOf OnIsIntermediateBlinkEnabledChanged))
    ''' <summary>
    ''' The default of 500 ms per tick gives one Blink every 1000 ms.
    ''' </summary>
    Public Shared ReadOnly IntermediateBlinkIntervalProperty As DependencyProperty = DependencyProperty.Register("IntermediateBlinkInterval", GetType(Integer), GetType(UcBlinkLed), New PropertyMetadata(500, AddressOf OnIntermediateBlinkIntervalChanged))
    ''' <summary>
    ''' Registered under the name IsBlinkGreen, matching the CLR wrapper below, which is the name
    ''' XAML bindings resolve.
    ''' </summary>
    Public Shared ReadOnly IsBlinkProperty As DependencyProperty = DependencyProperty.Register("IsBlinkGreen", GetType(Boolean), GetType(UcBlinkLed), New PropertyMetadata(False, AddressOf OnIsBlinkChanged))
    Public Shared ReadOnly IsBlinkRedProperty As DependencyProperty = DependencyProperty.Register("IsBlinkRed", GetType(Boolean), GetType(UcBlinkLed), New PropertyMetadata(False, AddressOf OnIsBlinkRedChanged))
    Public Shared ReadOnly IsBlinkOffProperty As DependencyProperty = DependencyProperty.Register("IsBlinkOff", GetType(Boolean), GetType(UcBlinkLed), New PropertyMetadata(False, AddressOf OnIsBlinkOffChanged))
    ' ################################################

    ' Dependency Proeprty per gestire i lampeggi intermedi
    Public Property IsIntermediateBlinkEnabled As Boolean
        Get
            Return GetValue(IsIntermediateBlinkEnabledProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsIntermediateBlinkEnabledProperty, value)
        End Set
    End Property

    Private Shared Sub OnIsIntermediateBlinkEnabledChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim BlinkLed As UcBlinkLed = TryCast(d, UcBlinkLed)
        If BlinkLed IsNot Nothing Then
            ' Enabling starts the timer at the current interval; disabling stops it and raises
            ' BlinkOff.
            If CBool(e.NewValue) Then
                BlinkLed.StartIntermediateBlink(BlinkLed.IntermediateBlinkInterval)
            Else
                BlinkLed.StopIntermediateBlink()
            End If
        End If
    End Sub

    Public Property IntermediateBlinkInterval As Integer
        Get
            Return GetValue(IntermediateBlinkIntervalProperty)
        End Get
        Set(ByVal value As Integer)
            SetValue(IntermediateBlinkIntervalProperty, value)
        End Set
    End Property

    Private Shared Sub OnIntermediateBlinkIntervalChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim BlinkLed As UcBlinkLed = TryCast(d, UcBlinkLed)
        ' While disabled, a new interval is only stored and is used on the next enable; while
        ' enabled, the timer restarts with the new period and a reset phase.
        If (BlinkLed IsNot Nothing) AndAlso BlinkLed.IsIntermediateBlinkEnabled Then
            BlinkLed.StartIntermediateBlink(CInt(e.NewValue))
        End If
    End Sub

    ' BlinkGreen dependency property
    Public Property IsBlinkGreen As Boolean
        Get
            Return GetValue(IsBlinkProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsBlinkProperty, value)
        End Set
    End Property

    Private Shared Sub OnIsBlinkChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim BlinkLed As UcBlinkLed = TryCast(d, UcBlinkLed)
        If BlinkLed IsNot Nothing Then
            ' Only the change to True acts; the reset below re-enters this callback with False,
            ' which does nothing.
            If CBool(e.NewValue) Then
                BlinkLed.TriggerBlink()
                ' Clearing right away makes the property a one-shot trigger. WPF calls the
                ' callback only when the value changes, so without the reset a second True would
                ' be ignored.
                BlinkLed.SetValue(IsBlinkProperty, False)
            End If
        End If
    End Sub

    ' BlinkRed dependency property
    Public Property IsBlinkRed As Boolean
        Get
            Return GetValue(IsBlinkRedProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsBlinkRedProperty, value)
        End Set
    End Property

    Private Shared Sub OnIsBlinkRedChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim BlinkLed As UcBlinkLed = TryCast(d, UcBlinkLed)
        If BlinkLed IsNot Nothing Then
            If CBool(e.NewValue) Then
                BlinkLed.TriggerBlinkRed()
                BlinkLed.SetValue(IsBlinkRedProperty, False)
            End If
        End If
    End Sub

    ' BlinkOff dependency property
    Public Property IsBlinkOff As Boolean
        Get
            Return GetValue(IsBlinkOffProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsBlinkOffProperty, value)
        End Set
    End Property

    Private Shared Sub OnIsBlinkOffChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim BlinkLed As UcBlinkLed = TryCast(d, UcBlinkLed)
        If BlinkLed IsNot Nothing Then
            If CBool(e.NewValue) Then
                BlinkLed.TriggerBlinkOff()
                BlinkLed.SetValue(IsBlinkOffProperty, False)
            End If
        End If
    End Sub

    ' ############## ROUTED EVENT PER LACCENSIONE ##############
    Public Shared ReadOnly BlinkEvent As RoutedEvent = EventManager.RegisterRoutedEvent("Blink", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(UcBlinkLed))
    Public Shared ReadOnly BlinkRedEvent As RoutedEvent = EventManager.RegisterRoutedEvent("BlinkRed", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(UcBlinkLed))
    Public Shared ReadOnly BlinkOffEvent As RoutedEvent = EventManager.RegisterRoutedEvent("BlinkOff", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(UcBlinkLed))

    ' Evento esterno che forzerà laccensione ##############
    Public Custom Event Blink As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            ' The brackets select the UIElement method rather than the VB keyword, so the handler
            ' is stored in the routed-event system instead of in a delegate field.
            [AddHandler](BlinkEvent, value)
        End AddHandler
        RemoveHandler(ByVal value As RoutedEventHandler)
            [RemoveHandler](BlinkEvent, value)
        End RemoveHandler

        RaiseEvent(sender As Object, e As RoutedEventArgs)
            ' The sender argument is ignored; routing uses the source carried in e, which the
            ' Trigger methods set to this control.
            MyBase.RaiseEvent(e)
        End RaiseEvent
    End Event

    Public Custom Event BlinkRed As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            [AddHandler](BlinkRedEvent, value)
        End AddHandler

        RemoveHandler(ByVal value As RoutedEventHandler)
            [RemoveHandler](BlinkRedEvent, value)
        End RemoveHandler

        RaiseEvent(sender As Object, e As RoutedEventArgs)
            MyBase.RaiseEvent(e)
        End RaiseEvent
    End Event

    Public Custom Event BlinkOff As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            [AddHandler](BlinkOffEvent, value)
        End AddHandler

        RemoveHandler(ByVal value As RoutedEventHandler)
            [RemoveHandler](BlinkOffEvent, value)
        End RemoveHandler

        RaiseEvent(sender As Object, e As RoutedEventArgs)
            MyBase.RaiseEvent(e)
        End RaiseEvent
    End Event


    ' Costruttore
    Public Sub New()
        InitializeComponent()
        AddHandler Loaded, AddressOf OnUcBlinkLedLoaded
        AddHandler Unloaded, AddressOf OnUcBlinkLedUnloaded
    End Sub

    Private Sub OnUcBlinkLedLoaded(sender As Object, e As RoutedEventArgs)
        ' Resume the intermediate blink paused by Unloaded.
        If IsIntermediateBlinkEnabled AndAlso _blinkTimer IsNot Nothing AndAlso Not _blinkTimer.IsEnabled Then
            _blinkTimer.Start()
            _isBlinkOn = False
        End If
    End Sub

    Private Sub OnUcBlinkLedUnloaded(sender As Object, e As RoutedEventArgs)
        If _blinkTimer IsNot Nothing Then
            ' Only pauses the timer; IsIntermediateBlinkEnabled stays True so Loaded can resume
            ' it.
            _blinkTimer.Stop()
        End If
    End Sub

    Public Sub TriggerBlink()
        RaiseEvent Blink(Me, New RoutedEventArgs(UcBlinkLed.BlinkEvent, Me))
    End Sub

    Public Sub TriggerBlinkRed()
        RaiseEvent BlinkRed(Me, New RoutedEventArgs(UcBlinkLed.BlinkRedEvent, Me))
    End Sub

    Public Sub TriggerBlinkOff()
        RaiseEvent BlinkOff(Me, New RoutedEventArgs(UcBlinkLed.BlinkOffEvent, Me))
    End Sub

    Public Sub StartIntermediateBlink(Optional interval As Integer = 500)
        If _blinkTimer Is Nothing Then
            ' The Tick handler is attached only when the timer is created, so repeated starts
            ' never add a second handler.
            _blinkTimer = New DispatcherTimer()
            AddHandler _blinkTimer.Tick, AddressOf OnBlinkTimerTick
        End If
        _blinkTimer.Interval = TimeSpan.FromMilliseconds(interval)
        _blinkTimer.Start()
        ' Restarting resets the phase. For example, with 500 ms the ticks at 500, 1000 and 1500 ms
        ' give off, Blink, off, so Blink fires every 1000 ms.
        _isBlinkOn = False
    End Sub

    Public Sub StopIntermediateBlink()
        If _blinkTimer IsNot Nothing Then
            _blinkTimer.Stop()
        End If
        ' BlinkOff is raised even if the timer was never created, so disabling always sends the
        ' off event.
        TriggerBlinkOff()
    End Sub

    Private Sub OnBlinkTimerTick(sender As Object, e As EventArgs)
        ' Blink is raised on alternate ticks only, which halves the blink rate relative to the
        ' timer period.
        If _isBlinkOn Then
            TriggerBlink()
        End If
        _isBlinkOn = Not _isBlinkOn
    End Sub

    Protected Sub OnPropertyChanged(<CallerMemberName> Optional ByVal propertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
