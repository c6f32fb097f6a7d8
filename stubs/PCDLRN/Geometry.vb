' Stand-in for the measuring software's COM automation library (PCDLRN): points and DMIS matrices.
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    Public Interface IPoint
        Property I As Double
        Property J As Double
        Property K As Double
        Property X As Double
        Property Y As Double
        Property Z As Double
        Sub IJK(I As Double, J As Double, K As Double)
        Sub XYZ(X As Double, Y As Double, Z As Double)
    End Interface

    Public Interface PointData
        Inherits IPoint
    End Interface

    Public Interface DmisMatrix
        Property PrimaryAxis As PointData
        Property SecondaryAxis As PointData
        Property TertiaryAxis As PointData
        Property Offset As PointData
        Property IsIdentity As Boolean
        Property Copy As DmisMatrix
        Property Inverse As DmisMatrix
        Property _Copy As DmisMatrix
        Sub Reset()
        Sub Normalize()
        Sub SetMatrix(Vector As PointData, Point As PointData, Workplane As ENUM_PLANE_TYPE)
        Sub RotateByAngle(Angle As Double, Workplane As ENUM_PLANE_TYPE)
        Sub RotateToPoint(X As Double, Y As Double, Workplane As ENUM_PLANE_TYPE)
        Sub RotateToVector(Vector As PointData, Workplane As ENUM_PLANE_TYPE)
        Sub TransformDataBack(ByRef PointData As PointData, TransformationType As ENUM_TRANSFORMATION_TYPES, Workplane As ENUM_PLANE_TYPE)
        Sub TransformDataForward(ByRef PointData As PointData, TransformationType As ENUM_TRANSFORMATION_TYPES, Workplane As ENUM_PLANE_TYPE)
        Function Item(Num As Integer) As Double
        Function Multiply(SecondMatrix As DmisMatrix) As DmisMatrix
    End Interface

End Namespace
