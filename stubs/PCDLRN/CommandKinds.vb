' Stand-in for the measuring software's COM automation library (PCDLRN): the typed views of a command (alignment, dimension, flow control, move, comment, variable, probe and tip commands).
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    Public Interface IAlignCommand
        Property AboutAxis As ENUM_AXIS_TYPE
        Property AXIS As ENUM_AXIS_TYPE
        Property ExternalID As String
        Property FeatID As String
        Property FeatID2 As String
        Property ID As String
        Property InitID As String
        Property ExternalFileID As String
        Property FindCad As Boolean
        Property MeasAllFeat As Boolean
        Property RepierceCad As Boolean
        Property UseBodyAxis As Boolean
        Property AverageError As Boolean
        Property MeasAllFeatAlways As Boolean
        Property Offset As Double
        Property PointTolerance As Double
        Property Workplane As ENUM_PLANE_TYPE
        ReadOnly Property Parent As Command
        ReadOnly Property NumInputs As Integer
        Property Angle As PointData
        Property BFOffset As PointData
        ReadOnly Property MachineToPartMatrix As DmisMatrix
        ReadOnly Property CadToPartMatrix As DmisMatrix
        Property IterativeLevelAxis As PAXISTYPE
        Property IterativeRotateAxis As PAXISTYPE
        Property IterativeOriginAxis As PAXISTYPE
        Function AddLevelFeat(ID As String) As Boolean
        Function AddRotateFeat(ID As String) As Boolean
        Function AddOriginFeat(ID As String) As Boolean
        Function AddBestFitFeat(ID As String, Tolerance As Double) As Boolean
        Sub CalculateMatrices()
        Function CalculateDeviation(Item As Integer, ByRef deviation_before As Double, ByRef ijk_before As Double, ByRef deviation_after As Double, ByRef ijk_after As Double) As Boolean
        Sub CalculateStatistics(ByRef MEAN As Double, ByRef STDDEV As Double)
        Function GetFeatureIdByIndex(index As Integer) As String
        Sub GetBFIterations(ByRef max_iterations As Integer, ByRef actual_iterations As Integer)
        Function CalculateDeviation2(Item As Integer, ByRef nAxisUsed As Integer, ByRef dTheoXYZAfter As Double, ByRef dMeasXYZAfter As Double, ByRef dDeviationAfter As Double, ByRef dIJKAfter As Double) As Boolean
    End Interface

    Public Interface AlignCmnd
        Inherits IAlignCommand
    End Interface

    Public Interface IDimensionCmd
        Property Angle As Double
        Property Length As Double
        Property NOMINAL As Double
        Property Minus As Double
        Property Plus As Double
        Property ArrowMultiplier As Double
        ReadOnly Property Bonus As Double
        ReadOnly Property Deviation As Double
        ReadOnly Property DevAngle As Double
        ReadOnly Property Max As Double
        ReadOnly Property Measured As Double
        ReadOnly Property Min As Double
        ReadOnly Property OutTol As Double
        Property ID As String
        Property Feat1 As String
        Property Feat2 As String
        Property Feat3 As String
        Property Datum1 As String
        Property DATUM2 As String
        Property Datum3 As String
        ReadOnly Property Parent As Command
        Property AXIS As ENUM_DIM_AXISTYPE
        Property GraphicalAnalysis As Boolean
        Property TextualAnalysis As Boolean
        Property OutputMode As ENUM_DIM_OUTPUTTYPE
        Property ParallelPerpendicular As ENUM_DIM_PERP_PARALLEL
        Property RadiusType As ENUM_DIM_RADIUS_TYPE
        Property Units As UNITTYPE
        Property Profile As ENUM_DIM_PROF_TYPE
        Property TruePositionModifier As ENUM_DIM_TP_MODIFIER
        Property TruePosUseAxis As ENUM_DIM_TP_USE_AXIS
        ReadOnly Property AxisLetter As String
        ReadOnly Property IsLocationAxis As Boolean
        ReadOnly Property IsTruePosAxis As Boolean
        ReadOnly Property IsProfileDimension As Boolean
        Property TruePositionDatumModifier As ENUM_DIM_TP_MATERIAL_CONDITION
        Property DimensionModifier As ENUM_DIM_TP_MATERIAL_CONDITION
        Property Datum1Modifier As ENUM_DIM_TP_MATERIAL_CONDITION
        Property Datum2Modifier As ENUM_DIM_TP_MATERIAL_CONDITION
        Property Datum3Modifier As ENUM_DIM_TP_MATERIAL_CONDITION
        ReadOnly Property ProfilePointInfoCount As Integer
        Property Angle2DToFrom As Integer
        Property Angle2DSupplemental As Integer
        Sub Evaluate()
        Sub AddAxes()
        Function GetProfilePointInfos(InfoType As ENUM_POINT_INFO_TYPES, CoordSystem As FDATA_COORDSYS, Alignment As String) As Object
        Function GetReferencedFeature(Num As Integer) As Command
        Function GetDigitalThreadIDForCharacteristic() As DigitalThreadID
        Function SetDigitalThreadIDForCharacteristic(CharacteristicID As DigitalThreadID) As Boolean
    End Interface

    Public Interface DimensionCmd
        Inherits IDimensionCmd
    End Interface

    Public Interface IFlowControlCmd
        ReadOnly Property ArgumentName As String
        ReadOnly Property ArgumentDescription As String
        Property AngleOffset As Double
        Property xAxisOffset As Double
        Property yAxisOffset As Double
        Property zAxisOffset As Double
        Property EndNum As Integer
        Property StartNum As Integer
        Property ErrorMode As ENUM_ERROR_MODES
        Property ErrorType As ENUM_ERROR_TYPES
        Property FileName As String
        Property ID As String
        Property Label As String
        Property SubName As String
        Property Expression As String
        ReadOnly Property NumArguments As Integer
        ReadOnly Property SkipCount As Integer
        Property ReportAutoPrint As Boolean
        Function AddArgument(Position As Integer, Argument As String, Name As String, DESCRIPTION As String) As Boolean
        Function AddSkipNum(Number As Integer) As Boolean
        Function GetArgumentName(Position As Integer) As String
        Function SetArgumentName(Position As Integer, Name As String) As Boolean
        Function GetArgumentDescription(Position As Integer) As String
        Function SetArgumentDescription(Position As Integer, DESCRIPTION As String) As Boolean
        Function GetArgumentExpression(Position As Integer) As String
        Function SetArgumentExpression(Position As Integer, Expression As String) As Boolean
        Function IsExpressionValid(Expression As String) As Boolean
        Function RemoveArgument(Position As Integer) As Boolean
        Function GetSkipNum(index As Integer) As Integer
        Function RemoveSkipNum(index As Integer) As Boolean
        Sub SetRightSideOfAssignment(Expression As String)
        Sub SetLeftSideOfAssignment(Expression As String)
        Function IsValidLeftHandValue(Expression As String) As Boolean
        Function IsValidSubroutineArgumentName(Expression As String) As Boolean
        Function GetLeftSideOfExpression() As String
        Function GetRightSideOfExpression() As String
    End Interface

    Public Interface FlowControlCmd
        Inherits IFlowControlCmd
    End Interface

    Public Interface MoveCmd
        Property XYZ As PointData
        Property Direction As MOVEDIRECTION
        Property Angle As Double
    End Interface

    Public Interface IComment
        Property Comment As String
        Property ID As String
        Property Input As String
        Property CommentType As ENUM_PCD_COMMENT_TYPES
        Function GetLine(Line As Integer) As String
    End Interface

    Public Interface Comment
        Inherits IComment
    End Interface

    Public Interface IVariable
        Property VariableType As VARIABLE_TYPE_TYPES
        Property LongValue As Integer
        Property DoubleValue As Double
        Property StringValue As String
        Property CommandValue As Command
        Property PointValue As PointData
        Function GetArrayUpperBound() As Integer
        Function GetArrayLowerBound() As Integer
        Function GetArrayIndexValue(index As Integer) As Variable
        Function SetArrayIndexValue(index As Integer, Variable As Variable) As Boolean
    End Interface

    Public Interface Variable
        Inherits IVariable
    End Interface

    Public Interface ILoadProbe
        Property FileName As String
        Function GetTipsName() As String
    End Interface

    Public Interface LoadProbe
        Inherits ILoadProbe
    End Interface

    Public Interface IActiveTip
        Property TipID As String
        Property Radius As Double
        Property Angle As Double
        Function GetShankVector(ByRef I As Double, ByRef J As Double, ByRef K As Double) As Boolean
    End Interface

    Public Interface ActiveTip
        Inherits IActiveTip
    End Interface

End Namespace
