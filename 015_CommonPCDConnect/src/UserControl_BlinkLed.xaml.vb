' A WPF user control that acts as a blinking LED. It registers three routed events, Blink,
' BlinkRed and BlinkOff, and has one public method to raise each of them on the control itself.
' All three use Direct routing, so only handlers attached to this control receive them. The
' control also implements INotifyPropertyChanged and registers an attached BlinkStatus property
' whose type is ENUM_BLINK_STATUS.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls


Partial Public Class UserControl_BlinkLed
    Inherits UserControl
    Implements INotifyPropertyChanged

#Region "Enums, constants and structs"       '=====================================================================

    ''' <summary>
    ''' The members take the values 0, 1 and 2 in order, so BLINK is the default of any value of
    ''' this type.
    ''' </summary>
    Public Enum ENUM_BLINK_STATUS
        BLINK
        BLINKOFF
        DISCONNECTED
    End Enum

#End Region '================================================================================================================

#Region "Properties, indexers"              '=====================================================================

    ''' <summary>
    ''' The registration runs once, when the type is initialized. A second registration of the same
    ''' name for the same owner would throw.
    ''' </summary>
    Public Shared Property BlinkEvent As RoutedEvent = EventManager.RegisterRoutedEvent("Blink", RoutingStrategy.Direct, GetType(RoutedEventHandler), GetType(UserControl_BlinkLed))

    Public Shared Property BlinkEventRed As RoutedEvent = EventManager.RegisterRoutedEvent("BlinkRed", RoutingStrategy.Direct, GetType(RoutedEventHandler), GetType(UserControl_BlinkLed))

    Public Shared Property BlinkOffEvent As RoutedEvent = EventManager.RegisterRoutedEvent("BlinkOff", RoutingStrategy.Direct, GetType(RoutedEventHandler), GetType(UserControl_BlinkLed))

    ''' <summary>
    ''' Subscriptions go to the routed event store through UIElement.AddHandler, so handlers added
    ''' in code and in XAML share one list.
    ''' </summary>
    Public Custom Event BlinkRed As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            Me.AddHandler(BlinkEventRed, value)
        End AddHandler
        RemoveHandler(ByVal value As RoutedEventHandler)
            Me.RemoveHandler(BlinkEventRed, value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' Delivery follows e.RoutedEvent, not this event, so the arguments must be created
            ' with BlinkEventRed.
            MyBase.RaiseEvent(e)
        End RaiseEvent
    End Event

    Public Custom Event BlinkOff As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            Me.AddHandler(BlinkOffEvent, value)
        End AddHandler
        RemoveHandler(ByVal value As RoutedEventHandler)
            Me.RemoveHandler(BlinkOffEvent, value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As RoutedEventArgs)
            MyBase.RaiseEvent(e)
        End RaiseEvent
    End Event

#End Region '================================================================================================================

#Region "Public methods"                    '=====================================================================

    Public Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Blink has no CLR event wrapper, so listeners attach with AddHandler and BlinkEvent.
    ''' </summary>
    Public Sub RaiseBlinkEvent()
        Dim _newEventArgs As RoutedEventArgs = New RoutedEventArgs(BlinkEvent)
        MyBase.RaiseEvent(_newEventArgs)

    End Sub

    Public Sub RaiseBlinkEventRed()
        Dim _newEventArgs As RoutedEventArgs = New RoutedEventArgs(BlinkEventRed)
        MyBase.RaiseEvent(_newEventArgs)

    End Sub

    ''' <summary>
    ''' Raises BlinkOffEvent, which reaches handlers subscribed through BlinkOff.
    ''' </summary>
    Public Sub RaiseLedIsOffEvent()
        Dim _newEventArgs As RoutedEventArgs = New RoutedEventArgs(BlinkOffEvent)
        MyBase.RaiseEvent(_newEventArgs)

    End Sub

#End Region '================================================================================================================


    Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    Protected Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub


    ''' <summary>
    ''' No metadata is given, so the default value is the enum's zero member, BLINK.
    ''' </summary>
    Private Shared ReadOnly BlinkStatusProperty As DependencyProperty =
            DependencyProperty.RegisterAttached(
            "BlinkStatus",
            GetType(ENUM_BLINK_STATUS),
            GetType(UserControl_BlinkLed))

End Class   'Class UserControl_BlinkLed
