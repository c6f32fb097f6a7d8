' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of DimensionCmdClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class DimensionCmdClass

        Public Property Angle As Double Implements IDimensionCmd.Angle
        Public Property Length As Double Implements IDimensionCmd.Length
        Public Property NOMINAL As Double Implements IDimensionCmd.NOMINAL
        Public Property Minus As Double Implements IDimensionCmd.Minus
        Public Property Plus As Double Implements IDimensionCmd.Plus
        Public Property ArrowMultiplier As Double Implements IDimensionCmd.ArrowMultiplier
        ''' <summary>
        ''' Reading Bonus throws in this stub, whereas in the PCDLRN library it returns the bonus
        ''' tolerance of the dimension.
        ''' </summary>
        Public ReadOnly Property Bonus As Double Implements IDimensionCmd.Bonus
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>Measured − NOMINAL.</summary>
        Public ReadOnly Property Deviation As Double Implements IDimensionCmd.Deviation
            Get
                Return Measured - NOMINAL
            End Get
        End Property
        Public ReadOnly Property DevAngle As Double Implements IDimensionCmd.DevAngle
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>Settable on the stand-in (the model measures nothing); the interface reads these only.</summary>
        Public Property Max As Double Implements IDimensionCmd.Max
        Public Property Measured As Double Implements IDimensionCmd.Measured
        Public Property Min As Double Implements IDimensionCmd.Min
        Public Property AxisLetter As String = "" Implements IDimensionCmd.AxisLetter
        ''' <summary>How far the deviation lies beyond +Plus (positive) or −Minus (negative); 0 within the tolerance.</summary>
        Public ReadOnly Property OutTol As Double Implements IDimensionCmd.OutTol
            Get
                If Deviation > Plus Then Return Deviation - Plus
                If Deviation < -Minus Then Return Deviation + Minus
                Return 0
            End Get
        End Property
        Public Property Feat1 As String Implements IDimensionCmd.Feat1
        Public Property Feat2 As String Implements IDimensionCmd.Feat2
        Public Property Feat3 As String Implements IDimensionCmd.Feat3
        Public Property Datum1 As String Implements IDimensionCmd.Datum1
        Public Property DATUM2 As String Implements IDimensionCmd.DATUM2
        Public Property Datum3 As String Implements IDimensionCmd.Datum3
        Public Property AXIS As ENUM_DIM_AXISTYPE Implements IDimensionCmd.AXIS
        Public Property GraphicalAnalysis As Boolean Implements IDimensionCmd.GraphicalAnalysis
        Public Property TextualAnalysis As Boolean Implements IDimensionCmd.TextualAnalysis
        Public Property OutputMode As ENUM_DIM_OUTPUTTYPE Implements IDimensionCmd.OutputMode
        Public Property ParallelPerpendicular As ENUM_DIM_PERP_PARALLEL Implements IDimensionCmd.ParallelPerpendicular
        Public Property RadiusType As ENUM_DIM_RADIUS_TYPE Implements IDimensionCmd.RadiusType
        Public Property Units As UNITTYPE Implements IDimensionCmd.Units
        Public Property Profile As ENUM_DIM_PROF_TYPE Implements IDimensionCmd.Profile
        Public Property TruePositionModifier As ENUM_DIM_TP_MODIFIER Implements IDimensionCmd.TruePositionModifier
        Public Property TruePosUseAxis As ENUM_DIM_TP_USE_AXIS Implements IDimensionCmd.TruePosUseAxis
        Public ReadOnly Property IsLocationAxis As Boolean Implements IDimensionCmd.IsLocationAxis
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property IsTruePosAxis As Boolean Implements IDimensionCmd.IsTruePosAxis
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property IsProfileDimension As Boolean Implements IDimensionCmd.IsProfileDimension
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property TruePositionDatumModifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.TruePositionDatumModifier
        Public Property DimensionModifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.DimensionModifier
        Public Property Datum1Modifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.Datum1Modifier
        Public Property Datum2Modifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.Datum2Modifier
        Public Property Datum3Modifier As ENUM_DIM_TP_MATERIAL_CONDITION Implements IDimensionCmd.Datum3Modifier
        Public ReadOnly Property ProfilePointInfoCount As Integer Implements IDimensionCmd.ProfilePointInfoCount
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property Angle2DToFrom As Integer Implements IDimensionCmd.Angle2DToFrom
        Public Property Angle2DSupplemental As Integer Implements IDimensionCmd.Angle2DSupplemental
        ''' <summary>The in-memory model holds no measurements, so there is nothing to evaluate.</summary>
        Public Sub Evaluate() Implements IDimensionCmd.Evaluate
        End Sub
        Public Sub AddAxes() Implements IDimensionCmd.AddAxes
            Throw New NotImplementedException()
        End Sub
        Public Function GetProfilePointInfos(InfoType As ENUM_POINT_INFO_TYPES, CoordSystem As FDATA_COORDSYS, Alignment As String) As Object Implements IDimensionCmd.GetProfilePointInfos
            Throw New NotImplementedException()
        End Function
        ''' <summary>
        ''' Throws in this stub, whereas in the PCDLRN library it returns the command of the feature
        ''' that the dimension references at the given position.
        ''' </summary>
        Public Function GetReferencedFeature(Num As Integer) As Command Implements IDimensionCmd.GetReferencedFeature
            Throw New NotImplementedException()
        End Function
        Public Function GetDigitalThreadIDForCharacteristic() As DigitalThreadID Implements IDimensionCmd.GetDigitalThreadIDForCharacteristic
            Throw New NotImplementedException()
        End Function
        Public Function SetDigitalThreadIDForCharacteristic(CharacteristicID As DigitalThreadID) As Boolean Implements IDimensionCmd.SetDigitalThreadIDForCharacteristic
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
