' Stand-in for the measuring software's COM automation library (PCDLRN): types the parts name,
' the move interface 013 implements, trace fields and the application's event source.
Namespace PCDLRN

    ''' <summary>Move data as 013's oMove holds it.</summary>
    Public Interface IMoveCmd
        Property Angle As Double
        Property Direction As MOVEDIRECTION
        Property IJK As PointData
        Property XYZ As PointData
        Property XYZEnd As PointData
        Property XYZStart As PointData
        Property NewTip As String
        Property OldTip As String
        Property Parent As Command
    End Interface

    ''' <summary>A trace-field command; 013 reads its name.</summary>
    Public Interface TRACEFIELD
        Property Name As String
    End Interface

    ''' <summary>The application's events (015 listens to them WithEvents).</summary>
    Public Interface ApplicationObjectEvents
        Event OnOpenPartProgram(PP As PartProgram)
        Event OnClosePartProgram(PP As PartProgram)
        Event OnClosingApplication(UserExit As Boolean, LockObjectCount As Integer)
        Event OnUpdateStatusMessage(StatusMessage As String)
        Event OnDialogOpen(DmisDialog As DmisDialog)
        Event OnOpenRemotePanelDialog(PartProg As PartProgram, DialogId As Integer, hWnd As Integer, Message As String, BtnId1 As Integer, BtnId2 As Integer, BtnId3 As Integer, BtnId4 As Integer, DefaultBtn As Integer)
        Event OnQuickFeatureSelection(QuickFeatureSelection As QuickFeatureSelection)
        Event OnObjectAboutToExecute(PartProg As PartProgram, Cmmd As Command)
    End Interface

    ' Types the parts only name; they carry no members here.
    Public Interface ArrayIndex : End Interface
    Public Interface Attach : End Interface
    Public Interface BladeScanCommand : End Interface
    Public Interface BundledStations : End Interface
    Public Interface CadWindows : End Interface
    Public Interface Calibration : End Interface
    Public Interface DataTypes : End Interface
    Public Interface DigitalThreadID : End Interface
    Public Interface DigitalThreadIDArray : End Interface
    Public Interface DigitalThreadIDPairArray : End Interface
    Public Interface DimFormat : End Interface
    Public Interface DimInfo : End Interface
    Public Interface DispMetaFile : End Interface
    Public Interface DmisDialog : End Interface
    Public Interface ExecutedCommands : End Interface
    Public Interface ExecutionWindow : End Interface
    Public Interface ExternalCommand : End Interface
    Public Interface FCFCommand : End Interface
    Public Interface FileIO : End Interface
    Public Interface HullLicense : End Interface
    Public Interface IBasicScan : End Interface
    Public Interface LabelTemplates : End Interface
    Public Interface LEAPFROG : End Interface
    Public Interface LIVWindow : End Interface
    Public Interface LoadMachine : End Interface
    Public Interface Machine : End Interface
    Public Interface Machines : End Interface
    Public Interface MarkedSetInfoList : End Interface
    Public Interface MiniroutineInfoList : End Interface
    Public Interface ModalCmd : End Interface
    Public Interface OldBasic : End Interface
    Public Interface OptimizePath : End Interface
    Public Interface OPTIONPROBE : End Interface
    Public Interface OptMotion : End Interface
    Public Interface PartProgramSettings : End Interface
    Public Interface PortLock : End Interface
    Public Interface ProbeToolBoxPages : End Interface
    Public Interface QualificationSettings : End Interface
    Public Interface QuickFeatureSelection : End Interface
    Public Interface QuickStart : End Interface
    Public Interface ReadoutWindow : End Interface
    Public Interface RegistrySettings : End Interface
    Public Interface ReportTemplates : End Interface
    Public Interface RoutineExecutionTimeManager : End Interface
    Public Interface STATISTICS : End Interface
    Public Interface StringArray : End Interface
    Public Interface Targets : End Interface
    Public Interface TempComp : End Interface
    Public Interface ToleranceCommand : End Interface
    Public Interface ToolkitInternalCommands : End Interface
    Public Interface Tools : End Interface

End Namespace
