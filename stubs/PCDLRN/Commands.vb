' Stand-in for the measuring software's COM automation library (PCDLRN): part-program commands and their list.
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    Public Interface ICommand
        Property ID As String
        Property _ID As String
        Property IPuid As String
        ReadOnly Property Count As Integer
        ReadOnly Property SlotType As Integer
        ReadOnly Property [Type] As OBTYPE
        ReadOnly Property IsFeature As Boolean
        ReadOnly Property IsAlignment As Boolean
        ReadOnly Property IsBasicScan As Boolean
        ReadOnly Property IsBlade As Boolean
        ReadOnly Property IsDimension As Boolean
        ReadOnly Property IsFlowControl As Boolean
        ReadOnly Property IsModal As Boolean
        ReadOnly Property IsMove As Boolean
        ReadOnly Property IsCalibration As Boolean
        ReadOnly Property IsAttach As Boolean
        ReadOnly Property IsExternalCommand As Boolean
        ReadOnly Property IsOptionProbe As Boolean
        ReadOnly Property IsLeapfrog As Boolean
        ReadOnly Property IsOptMotion As Boolean
        ReadOnly Property IsArrayIndex As Boolean
        ReadOnly Property IsFileIOCommand As Boolean
        ReadOnly Property IsTempComp As Boolean
        ReadOnly Property IsDisplayMetaFile As Boolean
        ReadOnly Property IsComment As Boolean
        ReadOnly Property IsStatistic As Boolean
        ReadOnly Property IsTraceField As Boolean
        ReadOnly Property IsActiveTip As Boolean
        ReadOnly Property IsLoadProbe As Boolean
        ReadOnly Property IsDimFormat As Boolean
        ReadOnly Property IsDimInfo As Boolean
        ReadOnly Property IsLoadMachine As Boolean
        ReadOnly Property IsScan As Boolean
        ReadOnly Property IsHit As Boolean
        ReadOnly Property IsMeasuredFeature As Boolean
        ReadOnly Property IsConstructedFeature As Boolean
        ReadOnly Property IsDCCFeature As Boolean
        ReadOnly Property SlaveArm As Boolean
        ReadOnly Property MasterArm As Boolean
        ReadOnly Property BothArms As Boolean
        ReadOnly Property Skipped As Boolean
        ReadOnly Property MissedHit As Boolean
        ReadOnly Property UnexpectedHit As Boolean
        ReadOnly Property IsToolkitCommand As Boolean
        ReadOnly Property IsFCFCommand As Boolean
        ReadOnly Property IsToleranceCommand As Boolean
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Commands
        ReadOnly Property AlignmentCommand As AlignCmnd
        ReadOnly Property DimensionCommand As DimensionCmd
        ReadOnly Property DimensionEndCommand As DimensionCmd
        ReadOnly Property ModalCommand As ModalCmd
        ReadOnly Property MoveCommand As MoveCmd
        ReadOnly Property FlowControlCommand As FlowControlCmd
        ReadOnly Property Feature As ENUM_FEATURE_TYPES
        ReadOnly Property FeatureCommand As FeatCmd
        ReadOnly Property BladeScanCommand As BladeScanCommand
        ReadOnly Property BasicScanCommand As IBasicScan
        ReadOnly Property ScanCommand As IBasicScan
        Property Marked As Boolean
        Property ShowIDOnCad As Boolean
        Property CopyMeasToNom As Boolean
        Property RecalculateINOUT As Boolean
        Property HasBreakpoint As Boolean
        Property TracksErrors As Boolean
        Property ExpectsMiss As Boolean
        ReadOnly Property CalibrationCommand As Calibration
        ReadOnly Property AttachCommand As Attach
        ReadOnly Property ExternalCommand As ExternalCommand
        ReadOnly Property OptionProbeCommand As OPTIONPROBE
        ReadOnly Property LeapfrogCommand As LEAPFROG
        ReadOnly Property OptMotionCommand As OptMotion
        ReadOnly Property ArrayIndexCommand As ArrayIndex
        ReadOnly Property FileIOCommand As FileIO
        ReadOnly Property TempCompCommand As TempComp
        ReadOnly Property DisplayMetaFileCommand As DispMetaFile
        ReadOnly Property CommentCommand As Comment
        ReadOnly Property StatisticCommand As STATISTICS
        ReadOnly Property TraceFieldCommand As TRACEFIELD
        ReadOnly Property ActiveTipCommand As ActiveTip
        ReadOnly Property LoadProbeCommand As LoadProbe
        ReadOnly Property DimFormatCommand As DimFormat
        ReadOnly Property DimInfoCommand As DimInfo
        ReadOnly Property LoadMachineCommand As LoadMachine
        ReadOnly Property TypeDescription As String
        ReadOnly Property DisplayID As String
        ReadOnly Property CommandGUIDString As String
        ReadOnly Property DataTypes As DataTypes
        Property CadPointerCount As Integer
        Property ItemIndex As Integer
        Property UserDefinedUniqueID As Integer
        ReadOnly Property ToolkitInternalCommands As ToolkitInternalCommands
        ReadOnly Property Strategies As Strategies
        ReadOnly Property FCFCommand As FCFCommand
        ReadOnly Property ToleranceCommand As ToleranceCommand
        ReadOnly Property ToolkitParentCommand As Command
        Function [Next]() As Boolean
        Function Prev() As Boolean
        Sub Remove()
        Function Dialog() As Boolean
        Function Item(Num As Integer) As Command
        Function Dialog2(ByRef DialogObject As DmisDialog) As Boolean
        Function SetExpression(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean
        Function GetExpression(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As String
        Sub RemoveExpression(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer)
        Function Execute() As Boolean
        Sub Mark()
        Function GetText(DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As String
        Function PutText(NewVal As String, DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Boolean
        Sub ReDraw()
        Sub GetUniqueID(ByRef HiPart As Integer, ByRef LoPart As Integer)
        Function IsExpressionValid(Expression As String) As Boolean
        Function SolveExpression(Expression As String) As Variable
        Function GetToggleString(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As String
        Function SetSlaveArm() As Boolean
        Function SetMasterArm() As Boolean
        Function SetBothArms() As Boolean
        Function SetToggleString(ToggleIndex As Integer, DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Boolean
        Function OptimizedSolveExpression(Expression As String) As Variable
        Function OptimizedSetExpression(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean
        Sub CadPointerAdd(sNewValue As String)
        Function CadPointerRemove(index As Integer) As String
        Sub UpdateDimensionNominals(UpdateObjectText As Boolean)
        Function GetToolkitData(sToolkitKey As String) As Object
        Function PutToolkitData(Value As Object, sToolkitKey As String) As Boolean
        Function ToggleCommandType(MinorWordOrToggleIndex As Object) As Command
        Function RemoveBundleInstance(StationIndex As Integer) As Boolean
        Function GetBundleInstance(StationIndex As Integer) As Command
        Function AddBundleInstance(StationIndex As Integer) As Boolean
        Function CreateBundleFeatures() As Boolean
        Function IsBundledCommand() As Boolean
        Function Compute() As Boolean
        Function SetExpressionEx(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean
        Function GetExpressionEx(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String
        Sub RemoveExpressionEx(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String)
        Function GetTextEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String
        Function PutTextEx(NewVal As String, DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean
        Function GetToggleStringEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String
        Function SetToggleStringEx(ToggleIndex As Integer, DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean
        Function OptimizedSetExpressionEx(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean
        Function GetDigitalThreadIDForCharacteristic() As DigitalThreadID
        Function SetDigitalThreadIDForCharacteristic(CharacteristicID As DigitalThreadID) As Boolean
        Function GetDigitalThreadIDForFeatureByCharacteristic(CharacteristicID As DigitalThreadID) As DigitalThreadID
        Function SetDigitalThreadIDForFeatureByCharacteristic(FeatureID As DigitalThreadID, CharacteristicID As DigitalThreadID) As Boolean
        Function GetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex As Integer, SegmentIndex As Integer) As DigitalThreadID
        Function SetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex As Integer, SegmentIndex As Integer, CharacteristicID As DigitalThreadID) As Boolean
        Function GetDigitalThreadIDForMultiSegmentCharacteristic() As DigitalThreadIDArray
        Function GetDigitalThreadIDsForFeature() As DigitalThreadIDPairArray
        Property CadPointer(index As Integer) As String
        ReadOnly Property GetFieldValue(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Object
        ReadOnly Property HasField(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean
        ReadOnly Property GetToggleValue(DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Integer
        ReadOnly Property GetDataTypeCount(DataType As ENUM_FIELD_TYPES) As Integer
        ReadOnly Property GetDataTypeCountUniqueIndex(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Integer
        ReadOnly Property GetFieldValueEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Object
        ReadOnly Property HasFieldEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean
        ReadOnly Property GetToggleValueEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Integer
        ReadOnly Property GetDataTypeCountUniqueIndexEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Integer
        ReadOnly Property GetDataTypeCountEx(DataType As ENUM_FIELD_TYPES, Content As String) As Integer
        Function GetNext() As Command
        Function GetPrev() As Command
    End Interface

    Public Interface Command
        Inherits ICommand
    End Interface

    Public Interface ICommands
        ReadOnly Property Parent As PartProgram
        ReadOnly Property Count As Integer
        ReadOnly Property LastCommand As Command
        ReadOnly Property CurrentCommand As Command
        ReadOnly Property CurrentAlignment As Command
        Property NewEnum As Object
        Function InsertionPointAfter(Command As Command) As Boolean
        Function MarkAll(MarkManual As Boolean) As Boolean
        Function Add(Type As OBTYPE, AutoPosition As Boolean) As Command
        Function Item(Num As Object) As Command
        Function FindByUniqueID(HiPart As Integer, LoPart As Integer) As Command
        Function IndexOf(Command As Command) As Integer
        Function _Item(Num As Object) As Command
        Function RemoveCommandRange(StartCommand As Command, EndCommand As Command) As Boolean
        Function SetCurrentCommand(Command As Command) As Boolean
    End Interface

    Public Interface Commands
        Inherits ICommands
    End Interface

End Namespace
