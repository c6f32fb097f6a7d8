' Adapts a PCDLRN AutomationSettings object by implementing the same interface and forwarding
' every property read and write to one wrapped instance. The wrapped instance comes only from the
' constructor that takes it and is held in a read-only field, so a wrapper is created around an
' existing settings object before any property is touched. Values are never stored here; the
' wrapper keeps no state of its own beyond that reference.
Imports PCDLRN
Imports System.ComponentModel
Imports System.Windows

Public Class ClsAutomationSettingsWrapped
    Implements AutomationSettings
    Implements INotifyPropertyChanged
    ''' <summary>
    ''' Joined with the method description to build the message-box title in the constructor's error
    ''' handler, giving "ClsAutomationSettingsWrapped - Sub New()".
    ''' </summary>
    Private Const ConstClassName As String = "ClsAutomationSettingsWrapped"

    ''' <summary>
    ''' The target of every forwarded get and set; being ReadOnly it can only be assigned inside a
    ''' constructor, so each wrapper stays bound to one settings object for its whole lifetime.
    ''' </summary>
    Private ReadOnly AutomationSettings As AutomationSettings

#Region "PropertyChanged"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raises PropertyChanged with the given name; Overridable so a derived class can add work
    ''' around the notification.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves the wrapped field as Nothing, so any property access on an instance built this way
    ''' throws a NullReferenceException.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(_AutomationSettings As AutomationSettings)
        Dim _MethodName As String = $"{ConstClassName} - Sub New()"

        ' A failure here is shown to the user as a warning box rather than thrown, so construction
        ' always completes.
        Try
            AutomationSettings = _AutomationSettings

        Catch ex As Exception
            MessageBox.Show(ex.Message, _MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        Finally
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns Object.ToString, i.e. the type name, not any of the setting values.
    ''' </summary>
    Public Overrides Function ToString() As String

        Return MyBase.ToString

    End Function


    ''' <summary>
    ''' Each property below reads and writes straight through to the wrapped object, so changes made
    ''' through other references to that object are seen here at once.
    ''' </summary>
    Public Property AutomationShowTipMissingMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipMissingMessageBox
        Get
            Return AutomationSettings.AutomationShowTipMissingMessageBox
        End Get
        Set(value As Boolean)
            AutomationSettings.AutomationShowTipMissingMessageBox = Value
        End Set
    End Property

    Public Property AutomationShowTipNotCalibratedMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipNotCalibratedMessageBox
        Get
            Return AutomationSettings.AutomationShowTipNotCalibratedMessageBox
        End Get
        Set(value As Boolean)
        AutomationSettings.AutomationShowTipNotCalibratedMessageBox = Value
        End Set
    End Property

    Public Property AutomationShowTipCalibrationIsOlderThanAllowedMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipCalibrationIsOlderThanAllowedMessageBox
        Get
            Return AutomationSettings.AutomationShowTipCalibrationIsOlderThanAllowedMessageBox
        End Get
        Set(value As Boolean)
            AutomationSettings.AutomationShowTipCalibrationIsOlderThanAllowedMessageBox = Value
        End Set
    End Property

    Public Property AutomationShowTipCalibrationMinMaxDifferenceIsTooLargeMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipCalibrationMinMaxDifferenceIsTooLargeMessageBox
        Get
            Return AutomationSettings.AutomationShowTipCalibrationMinMaxDifferenceIsTooLargeMessageBox
        End Get
        Set(value As Boolean)
            AutomationSettings.AutomationShowTipCalibrationMinMaxDifferenceIsTooLargeMessageBox = Value
        End Set
    End Property

    Public Property AutomationShowTipNotAllowedMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipNotAllowedMessageBox
        Get
            Return AutomationSettings.AutomationShowTipNotAllowedMessageBox
        End Get
        Set(value As Boolean)
            AutomationSettings.AutomationShowTipNotAllowedMessageBox = value
        End Set
    End Property

    Public Property AutomationShowReadyToMoveWristToMessageBox As Boolean Implements IAutomationSettings.AutomationShowReadyToMoveWristToMessageBox
        Get
            Return AutomationSettings.AutomationShowReadyToMoveWristToMessageBox
        End Get
        Set(value As Boolean)
            AutomationSettings.AutomationShowReadyToMoveWristToMessageBox = value
        End Set
    End Property

End Class
