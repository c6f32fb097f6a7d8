' Stand-in for the measuring software's COM automation library (PCDLRN): the application's settings
' and licence objects, a command's strategies and a program's master/slave dialog, in memory.
' Values are kept as set; the licence objects report no licence, and nothing makes them report one.
Namespace PCDLRN

    Public Class ApplicationSettingsClass
        Implements ApplicationSettings

        Public Property WarnOkMovPh9 As Integer Implements IApplicationSettings.WarnOkMovPh9
        Public Property WarnOkRotPh9 As Integer Implements IApplicationSettings.WarnOkRotPh9
        Public Property WarningDefaultOkRotPh9 As Integer Implements IApplicationSettings.WarningDefaultOkRotPh9
        Public Property WarnNoSavePrg As Integer Implements IApplicationSettings.WarnNoSavePrg
        Public Property WarnOverwritingAlignment As Integer Implements IApplicationSettings.WarnOverwritingAlignment
        Public Property WarningDefaultNoSavePrg As Integer Implements IApplicationSettings.WarningDefaultNoSavePrg
        Public Property WarningDefaultOverwritingAlignment As Integer Implements IApplicationSettings.WarningDefaultOverwritingAlignment
        Public Property WarnOKUsePh9 As Integer Implements IApplicationSettings.WarnOKUsePh9
        Public Property LaunchTempCompDlg As Boolean Implements IApplicationSettings.LaunchTempCompDlg

        ''' <summary>No warning is ever answered here, so the caller's default stands.</summary>
        Public Function GetWarningReturnVal(nIDPrompt As UInteger, defaultVal As UInteger) As UInteger Implements IApplicationSettings.GetWarningReturnVal
            Return defaultVal
        End Function
    End Class

    Public Class AutomationSettingsClass
        Implements AutomationSettings

        Public Property AutomationShowTipMissingMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipMissingMessageBox
        Public Property AutomationShowTipNotCalibratedMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipNotCalibratedMessageBox
        Public Property AutomationShowTipCalibrationIsOlderThanAllowedMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipCalibrationIsOlderThanAllowedMessageBox
        Public Property AutomationShowTipCalibrationMinMaxDifferenceIsTooLargeMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipCalibrationMinMaxDifferenceIsTooLargeMessageBox
        Public Property AutomationShowTipNotAllowedMessageBox As Boolean Implements IAutomationSettings.AutomationShowTipNotAllowedMessageBox
        Public Property AutomationShowReadyToMoveWristToMessageBox As Boolean Implements IAutomationSettings.AutomationShowReadyToMoveWristToMessageBox
    End Class

    ''' <summary>The LMS licence: none (no licence id, LMS not used).</summary>
    Public Class LmsLicenseClass
        Implements LmsLicense

        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public ReadOnly Property LmsLicenseId As String = "" Implements ILmsLicense.LmsLicenseId
        Public ReadOnly Property UseLms As Boolean Implements ILmsLicense.UseLms
        Public Property _ID As Integer Implements LmsLicense._ID

        Public ReadOnly Property Parent As Application Implements ILmsLicense.Parent
            Get
                Return _app
            End Get
        End Property
    End Class

    ''' <summary>The feature licence object: it holds no licence.</summary>
    Public Class HullLicenseClass
        Implements HullLicense

        Friend Sub New(app As Application)
            Parent = app
        End Sub

        Public ReadOnly Property Parent As Application
    End Class

    ''' <summary>A command's strategies: the in-memory model has none.</summary>
    Public Class StrategiesClass
        Implements Strategies

        Friend Sub New(parent As Command)
            Me.Parent = parent
        End Sub

        Public ReadOnly Property Parent As Command Implements Strategies.Parent
        Public Property CurrentStrategy As Strategy Implements Strategies.CurrentStrategy

        Public ReadOnly Property Application As Application Implements Strategies.Application
            Get
                Return Parent.Application
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements Strategies.Count
            Get
                Return 0
            End Get
        End Property

        ''' <summary>Nothing: there is no strategy to find.</summary>
        Public Function Item(Num As Object) As Strategy Implements Strategies.Item
            Return Nothing
        End Function
    End Class

    Public Class MasterSlaveDlgClass
        Implements MasterSlaveDlg

        Public Property Application As Application Implements IMasterSlaveDialog.Application
        Public Property Parent As Application Implements IMasterSlaveDialog.Parent
        Public Property MeasuringArm As ENUM_MASTERSLAVEDIALOG_MEASUREARM Implements IMasterSlaveDialog.MeasuringArm
        Public Property DCC As ENUM_MASTERSLAVEDIALOG_MEASUREDCC Implements IMasterSlaveDialog.DCC
        Public Property Position As PointData = New PointDataClass() Implements IMasterSlaveDialog.Position
        Public Property MasterProbe As String Implements IMasterSlaveDialog.MasterProbe
        Public Property MasterTip As String Implements IMasterSlaveDialog.MasterTip
        Public Property SlaveProbe As String Implements IMasterSlaveDialog.SlaveProbe
        Public Property SlaveTip As String Implements IMasterSlaveDialog.SlaveTip
        Public Property tool As String Implements IMasterSlaveDialog.tool
        Public Property Visible As Boolean Implements IMasterSlaveDialog.Visible

        Public Function Calibrate() As Integer Implements IMasterSlaveDialog.Calibrate
            ' Calibrate throws NotImplementedException in this stub, unlike the PCDLRN library,
            ' which carries out the master/slave calibration the dialog is set up for.
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
