' Stand-in for the measuring software's COM automation library (PCDLRN): the feature command.
' A plain class (016's ClsFeatureCommandWrapper inherits it); the stand-in's commands hand out
' one per feature command, linked to it.
Namespace PCDLRN

    Public Class FeatCmd

        Public Sub New()
        End Sub

        ''' <summary>The command this feature belongs to (set by the stand-in's command list).</summary>
        Friend Owner As CommandData
        Friend OwnerList As CommandsClass
        Private _id As String
        Private ReadOnly _triples As New Dictionary(Of String, Double())

        Private Function GetTriple(key As String, ByRef a As Double, ByRef b As Double, ByRef c As Double) As Boolean
            Dim t As Double() = Nothing
            If Not _triples.TryGetValue(key, t) Then Return False
            a = t(0) : b = t(1) : c = t(2)
            Return True
        End Function

        ''' <summary>The feature's ID: the owning command's ID (one value).</summary>
        Public Property ID As String
            Get
                Return If(Owner Is Nothing, _id, Owner.ID)
            End Get
            Set(value As String)
                If Owner Is Nothing Then _id = value Else Owner.ID = value
            End Set
        End Property

        Public ReadOnly Property Parent As Command
            Get
                Return OwnerList?.Cursor(Owner)
            End Get
        End Property

        Public Property AutoCircularMove As Boolean
        Public Property AutoClearPlane As Boolean
        Public Property AutoPH9 As Boolean
        Public Property AutoReadPos As Boolean
        Public Property Bound As Boolean
        Public Property DCCFindNomsMode As Boolean
        Public Property DCCMeasureInMasterMode As Boolean
        Public Property DisplayConeAngle As Boolean
        Public Property FindHole As Boolean
        Public Property Inner As Boolean
        Public Property InteriorHit As Boolean
        Public Property Line3D As Boolean
        Public Property ManualPrePosition As Boolean
        Public Property MeasureSlotWidth As Boolean
        Public Property Polar As Boolean
        Public Property UsePin As Boolean
        Public Property UseTheoValuesForBestfit As Boolean
        ''' <summary>True when the command's auto-move toggle selects a move (toggle n = move type n − 1, 1 = none).</summary>
        Public ReadOnly Property AutoMove As Boolean
            Get
                Return Owner IsNot Nothing AndAlso OwnerList.Cursor(Owner).GetToggleValue(ENUM_FIELD_TYPES.FIELD_FEAT_FILTER_AUTO_MOVE) > 1
            End Get
        End Property
        Public ReadOnly Property HasUserDefinedHits As Boolean
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property AutoMoveDistance As Double
        Public Property AutoMoveDistance2 As Double
        Public Property BoxLength As Double
        Public Property BoxWidth As Double
        Public Property CircularRadiusIn As Double
        Public Property CircularRadiusOut As Double
        Public Property CornerRadius As Double
        Public Property Depth As Double
        Public Property Deviation As Double
        Public Property EdgeThickness As Double
        Public Property EndAngle As Double
        Public Property EndAngle2 As Double
        Public Property Increment As Double
        Public Property Indent As Double
        Public Property Indent2 As Double
        Public Property Indent3 As Double
        Public Property InitHits As Double
        Public Property MeasAngle As Double
        Public Property MeasDiam As Double
        Public Property MeasLength As Double
        Public Property PermHits As Double
        Public Property Spacer As Double
        Public Property StartAngle As Double
        Public Property StartAngle2 As Double
        Public Property TheoAngle As Double
        Public Property TheoDiam As Double
        Public Property TheoHeight As Double
        Public Property TheoLength As Double
        Public Property TheoMajorAxis As Double
        Public Property TheoMinorAxis As Double
        Public Property TheoPinDiam As Double
        Public Property TheoSmallLength As Double
        Public Property Thickness As Double
        Public Property Tolerance As Double
        Public Property VisionMag As Double
        ''' <summary>
        ''' Reading MeasHeight, MeasMajorAxis, MeasMinorAxis, MeasPinDiam or MeasSmallLength throws
        ''' NotImplementedException in this stub on every call, where the real library returns the
        ''' measured value; the Theo* counterparts above are plain stored properties.
        ''' </summary>
        Public ReadOnly Property MeasHeight As Double
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MeasMajorAxis As Double
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MeasMinorAxis As Double
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MeasPinDiam As Double
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MeasSmallLength As Double
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property NumHits As Integer
        Public Property NumHitsPerRow As Integer
        Public Property NumRows As Integer
        Public Property OperatorNormType As Integer
        Public Property VisionTargetColor As Integer
        Public Property ReferenceID As String
        Public Property AlignWorkPlane As ENUM_ALIGN_WORKPLANE
        Public Property BestFitMathType As ENUM_BEST_FIT_MATH_TYPES
        Public Property EdgeMeasureOrder As EDGE_MEASURE_TYPES
        Public Property FilterType As ENUM_FILTER_TYPES
        Public Property GenericAlignMode As ENUM_GENERIC_ALIGN
        Public Property GenericDisplayMode As ENUM_GENERIC_DISPLAY
        Public Property GenericType As ENUM_GENERIC_TYPES
        Public Property HighPointSearchMode As HIGH_POINT_SEARCH_MODES
        Public Property ReferenceType As ENUM_FEATREF_TYPES
        Public Property VisionTargetType As ENUM_VISION_TARGET_TYPE
        Public ReadOnly Property Targets As Targets
            Get
                ' Targets also throws in this stub, so code that walks a feature's targets cannot
                ' run against it.
                Throw New NotImplementedException()
            End Get
        End Property

        ''' <summary>The feature's input feature IDs, in order (GetInputID counts from 1).</summary>
        Private ReadOnly _inputIDs As New List(Of String)

        Public Function AddInputFeat(Value As String) As Boolean
            _inputIDs.Add(Value)
            Return True
        End Function

        Public Function AddInputFeatures(Value As Object) As Integer
            ' Throws whatever Value holds; only AddInputFeat and SetInputFeat change the input
            ' list in this stub, and RemoveInputFeat throws too.
            Throw New NotImplementedException()
        End Function

        Public Function CalculateNominals() As Boolean
            ' CalculateNominals, CountHits and GenerateHits throw in this stub rather than working
            ' on hits, so any test that reaches them fails at the call.
            Throw New NotImplementedException()
        End Function

        Public Function CountHits() As Boolean
            Throw New NotImplementedException()
        End Function

        ''' <summary>The in-memory model keeps no derived values, so there is nothing to evaluate.</summary>
        Public Function Evaluate(MeasNominal As EVALUATION_TYPES) As Boolean
            Return True
        End Function

        Public Function GenerateHits() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function GetCircMoveItem(Value1 As Integer, Value2 As Integer, CoordSystem As FDATA_COORDSYS, Value4 As String, Workplane As ENUM_PLANE_TYPE) As PointData
            Throw New NotImplementedException()
        End Function

        ''' <summary>Copies the triple stored by PutData under (DataType, TheoMeas) into PointData; False if none.</summary>
        Public Function GetData(ByRef PointData As PointData, DataType As FDATA_TYPES, TheoMeas As FDATA_DATASET, CoordSystem As FDATA_COORDSYS, AlignID As String, Workplane As ENUM_PLANE_TYPE) As Boolean
            Dim t As Double() = Nothing
            ' CoordSystem, AlignID and Workplane take no part in the lookup or the result, so the
            ' triple comes back exactly as PutData stored it, with no conversion to another
            ' coordinate system or alignment.
            If Not _triples.TryGetValue("D" & CInt(DataType) & "|" & CInt(TheoMeas), t) Then Return False
            PointData.XYZ(t(0), t(1), t(2))
            Return True
        End Function

        Public Function GetDigitalThreadIDForFeatureByCharacteristic(CharacteristicID As DigitalThreadID) As DigitalThreadID
            Throw New NotImplementedException()
        End Function

        Public Function GetDigitalThreadIDsForFeature() As DigitalThreadIDPairArray
            Throw New NotImplementedException()
        End Function

        Public Function GetFormError() As Double
            Throw New NotImplementedException()
        End Function

        Public Function GetHit(Value1 As Integer, DataType As FHITDATA_TYPES, TheoMeas As FDATA_DATASET, CoordSystem As FDATA_COORDSYS, Value5 As String, Workplane As ENUM_PLANE_TYPE) As PointData
            ' Every hit accessor here (GetHit, GetHitTValue, GetPoints, GetSampleHit, SetHit,
            ' SetHit2) throws in this stub, so no hit data can be read or written through it.
            Throw New NotImplementedException()
        End Function

        Public Function GetHitTValue(Value1 As Integer, ByRef Value2 As Double) As Boolean
            Throw New NotImplementedException()
        End Function

        ''' <summary>The Value-th input ID (from 1); "" past the end.</summary>
        Public Function GetInputID(Value As Integer) As String
            If Value < 1 OrElse Value > _inputIDs.Count Then Return ""
            Return _inputIDs(Value - 1)
        End Function

        Public Function GetInputOffset(Value As Integer) As Double
            Throw New NotImplementedException()
        End Function

        Public Function GetPoint(PointType As FPOINT_TYPES, TheoMeas As FDATA_DATASET, ByRef X As Double, ByRef Y As Double, ByRef Z As Double) As Boolean
            Return GetTriple("P" & CInt(PointType) & "|" & CInt(TheoMeas), X, Y, Z)
        End Function

        Public Function GetPoints(DataType As FHITDATA_TYPES, TheoMeas As FDATA_DATASET, CoordSystem As FDATA_COORDSYS, Value4 As String, Workplane As ENUM_PLANE_TYPE) As Object
            Throw New NotImplementedException()
        End Function

        Public Function GetSampleHit(Value1 As Integer, DataType As FHITDATA_TYPES, TheoMeas As FDATA_DATASET, CoordSystem As FDATA_COORDSYS, Value5 As String, Workplane As ENUM_PLANE_TYPE) As PointData
            Throw New NotImplementedException()
        End Function

        Public Function GetSurfaceVectors(TheoMeas As FDATA_DATASET, ByRef Value2 As Double, ByRef Value3 As Double, ByRef Value4 As Double, ByRef Value5 As Double, ByRef Value6 As Double, ByRef Value7 As Double) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function GetVector(VectorType As FVECTOR_TYPES, TheoMeas As FDATA_DATASET, ByRef I As Double, ByRef J As Double, ByRef K As Double) As Boolean
            Return GetTriple("V" & CInt(VectorType) & "|" & CInt(TheoMeas), I, J, K)
        End Function

        ''' <summary>Stores a copy of the triple under (DataType, TheoMeas); the other arguments are not used.</summary>
        Public Function PutData(ByRef Data As PointData, DataType As FDATA_TYPES, TheoMeas As FDATA_DATASET, CoordSystem As FDATA_COORDSYS, AlignID As String, Optional Workplane As ENUM_PLANE_TYPE = 0) As Boolean
            _triples("D" & CInt(DataType) & "|" & CInt(TheoMeas)) = {Data.X, Data.Y, Data.Z}
            Return True
        End Function

        Public Function PutPoint(PointType As FPOINT_TYPES, TheoMeas As FDATA_DATASET, X As Double, Y As Double, Z As Double) As Boolean
            _triples("P" & CInt(PointType) & "|" & CInt(TheoMeas)) = {X, Y, Z}
            Return True
        End Function

        Public Function PutSurfaceVectors(TheoMeas As FDATA_DATASET, Value2 As Double, Value3 As Double, Value4 As Double, Value5 As Double, Value6 As Double, Value7 As Double) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function PutVector(VectorType As FVECTOR_TYPES, TheoMeas As FDATA_DATASET, I As Double, J As Double, K As Double) As Boolean
            _triples("V" & CInt(VectorType) & "|" & CInt(TheoMeas)) = {I, J, K}
            Return True
        End Function

        Public Function RemoveInputFeat(Value As Integer) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function SetDigitalThreadIDForFeatureByCharacteristic(FeatureID As DigitalThreadID, CharacteristicID As DigitalThreadID) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function SetHit(Value1 As Integer, DataType As FHITDATA_TYPES, TheoMeas As FDATA_DATASET, Value4 As Double, Value5 As Double, Value6 As Double) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function SetHit2(Value1 As Integer, DataType As FHITDATA_TYPES, TheoMeas As FDATA_DATASET, CoordSystem As FDATA_COORDSYS, Value5 As String, Workplane As ENUM_PLANE_TYPE, Value7 As Double, Value8 As Double, Value9 As Double) As Boolean
            Throw New NotImplementedException()
        End Function

        ''' <summary>Replaces input Value2 (from 1), or adds it right behind the last one.</summary>
        Public Function SetInputFeat(Value1 As String, Value2 As Integer) As Boolean
            If Value2 < 1 OrElse Value2 > _inputIDs.Count + 1 Then Return False
            If Value2 > _inputIDs.Count Then _inputIDs.Add(Value1) Else _inputIDs(Value2 - 1) = Value1
            Return True
        End Function

        Public Function SetInputOffset(Value1 As Integer, Value2 As Double) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
