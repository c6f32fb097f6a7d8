' Stand-in for the measuring software's COM automation library (PCDLRN): settings, master/slave dialog, licence info and strategies.
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    Public Interface IApplicationSettings
        Property WarnOkMovPh9 As Integer
        Property WarnOkRotPh9 As Integer
        Property WarningDefaultOkRotPh9 As Integer
        Property WarnNoSavePrg As Integer
        Property WarnOverwritingAlignment As Integer
        Property WarningDefaultNoSavePrg As Integer
        Property WarningDefaultOverwritingAlignment As Integer
        Property WarnOKUsePh9 As Integer
        Property LaunchTempCompDlg As Boolean
        Function GetWarningReturnVal(nIDPrompt As UInteger, defaultVal As UInteger) As UInteger
    End Interface

    Public Interface ApplicationSettings
        Inherits IApplicationSettings
    End Interface

    Public Interface IAutomationSettings
        Property AutomationShowTipMissingMessageBox As Boolean
        Property AutomationShowTipNotCalibratedMessageBox As Boolean
        Property AutomationShowTipCalibrationIsOlderThanAllowedMessageBox As Boolean
        Property AutomationShowTipCalibrationMinMaxDifferenceIsTooLargeMessageBox As Boolean
        Property AutomationShowTipNotAllowedMessageBox As Boolean
        Property AutomationShowReadyToMoveWristToMessageBox As Boolean
    End Interface

    Public Interface AutomationSettings
        Inherits IAutomationSettings
    End Interface

    Public Interface IMasterSlaveDialog
        Property Application As Application
        Property Parent As Application
        Property MeasuringArm As ENUM_MASTERSLAVEDIALOG_MEASUREARM
        Property DCC As ENUM_MASTERSLAVEDIALOG_MEASUREDCC
        Property Position As PointData
        Property MasterProbe As String
        Property MasterTip As String
        Property SlaveProbe As String
        Property SlaveTip As String
        Property tool As String
        Property Visible As Boolean
        Function Calibrate() As Integer
    End Interface

    Public Interface MasterSlaveDlg
        Inherits IMasterSlaveDialog
    End Interface

    Public Interface ILmsLicense
        ReadOnly Property LmsLicenseId As String
        ReadOnly Property Parent As Application
        ReadOnly Property UseLms As Boolean
    End Interface

    Public Interface LmsLicense
        Inherits ILmsLicense
        Property _ID As Integer
    End Interface

    Public Interface Strategies
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Command
        ReadOnly Property Count As Integer
        Property CurrentStrategy As Strategy
        Function Item(Num As Object) As Strategy
    End Interface

    Public Interface Strategy
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Strategies
        ReadOnly Property Name As String
        ReadOnly Property IsDefaultStrategy As Boolean
        ReadOnly Property index As Integer
        ReadOnly Property [Type] As Integer
    End Interface

End Namespace
