' Stand-in for the measuring software's COM automation library (PCDLRN): the creatable point and
' DMIS matrix classes, computing for real in memory.
Imports System.Runtime.InteropServices
Imports MathNet.Numerics.LinearAlgebra

Namespace PCDLRN

    ''' <summary>One stored triple: X/Y/Z and I/J/K read and write the same three values.</summary>
    <ProgId("PCDLRN.PointData")>
    Public Class PointDataClass
        Implements PointData

        Public Property X As Double Implements IPoint.X, IPoint.I
        Public Property Y As Double Implements IPoint.Y, IPoint.J
        Public Property Z As Double Implements IPoint.Z, IPoint.K

        Public Sub XYZ(X As Double, Y As Double, Z As Double) Implements IPoint.XYZ, IPoint.IJK
            Me.X = X : Me.Y = Y : Me.Z = Z
        End Sub

        Friend Shared Function Create(x As Double, y As Double, z As Double) As PointDataClass
            Dim p As New PointDataClass()
            p.XYZ(x, y, z)
            Return p
        End Function
    End Class

    ''' <summary>
    ''' C = [Primary | Secondary | Tertiary] (local axes as columns in reference coordinates) and the
    ''' offset O. Forward (reference → local): p ← C⁻¹(p − O), v ← C⁻¹v; Back: p ← O + C·p, v ← C·v.
    ''' Transformation type 0 is a point, any other a vector; the workplane is not used.
    ''' </summary>
    <ProgId("PCDLRN.DmisMatrix")>
    Public Class DmisMatrixClass
        Implements DmisMatrix

        Public Sub New()
            Reset()
        End Sub

        Public Property PrimaryAxis As PointData Implements DmisMatrix.PrimaryAxis
        Public Property SecondaryAxis As PointData Implements DmisMatrix.SecondaryAxis
        Public Property TertiaryAxis As PointData Implements DmisMatrix.TertiaryAxis
        Public Property Offset As PointData Implements DmisMatrix.Offset

        Private Function Axes() As Matrix(Of Double)
            Return Matrix(Of Double).Build.DenseOfArray(New Double(,) {
                {PrimaryAxis.X, SecondaryAxis.X, TertiaryAxis.X},
                {PrimaryAxis.Y, SecondaryAxis.Y, TertiaryAxis.Y},
                {PrimaryAxis.Z, SecondaryAxis.Z, TertiaryAxis.Z}})
        End Function

        Private Function OffsetVector() As Vector(Of Double)
            Return Vector(Of Double).Build.Dense(New Double() {Offset.X, Offset.Y, Offset.Z})
        End Function

        Private Shared Function FromParts(c As Matrix(Of Double), o As Vector(Of Double)) As DmisMatrixClass
            Dim m As New DmisMatrixClass()
            m.PrimaryAxis = PointDataClass.Create(c(0, 0), c(1, 0), c(2, 0))
            m.SecondaryAxis = PointDataClass.Create(c(0, 1), c(1, 1), c(2, 1))
            m.TertiaryAxis = PointDataClass.Create(c(0, 2), c(1, 2), c(2, 2))
            m.Offset = PointDataClass.Create(o(0), o(1), o(2))
            Return m
        End Function

        Private Shared Function AsMatrixClass(m As DmisMatrix) As DmisMatrixClass
            Dim mc = TryCast(m, DmisMatrixClass)
            If mc IsNot Nothing Then Return mc
            Dim r As New DmisMatrixClass()
            r.PrimaryAxis = m.PrimaryAxis : r.SecondaryAxis = m.SecondaryAxis
            r.TertiaryAxis = m.TertiaryAxis : r.Offset = m.Offset
            Return r
        End Function

        Public Sub Reset() Implements DmisMatrix.Reset
            PrimaryAxis = PointDataClass.Create(1, 0, 0)
            SecondaryAxis = PointDataClass.Create(0, 1, 0)
            TertiaryAxis = PointDataClass.Create(0, 0, 1)
            Offset = PointDataClass.Create(0, 0, 0)
        End Sub

        Public Property IsIdentity As Boolean Implements DmisMatrix.IsIdentity
            Get
                Return Axes().Equals(Matrix(Of Double).Build.DenseIdentity(3)) AndAlso
                       Offset.X = 0 AndAlso Offset.Y = 0 AndAlso Offset.Z = 0
            End Get
            Set(value As Boolean)
                If value Then Reset()
            End Set
        End Property

        Public Sub Normalize() Implements DmisMatrix.Normalize
            For Each a In {PrimaryAxis, SecondaryAxis, TertiaryAxis}
                Dim l = Math.Sqrt(a.X * a.X + a.Y * a.Y + a.Z * a.Z)
                If l > 0 Then a.XYZ(a.X / l, a.Y / l, a.Z / l)
            Next
        End Sub

        Public Property Copy As DmisMatrix Implements DmisMatrix.Copy, DmisMatrix._Copy
            Get
                Return FromParts(Axes(), OffsetVector())
            End Get
            Set(value As DmisMatrix)
                Dim m = AsMatrixClass(value)
                Dim c = m.Axes()
                Dim o = m.OffsetVector()
                PrimaryAxis.XYZ(c(0, 0), c(1, 0), c(2, 0))
                SecondaryAxis.XYZ(c(0, 1), c(1, 1), c(2, 1))
                TertiaryAxis.XYZ(c(0, 2), c(1, 2), c(2, 2))
                Offset.XYZ(o(0), o(1), o(2))
            End Set
        End Property

        ''' <summary>A new matrix (C⁻¹, −C⁻¹·O).</summary>
        Public Property Inverse As DmisMatrix Implements DmisMatrix.Inverse
            Get
                Dim ci = Axes().Inverse()
                Return FromParts(ci, -(ci * OffsetVector()))
            End Get
            Set(value As DmisMatrix)
                Copy = AsMatrixClass(value).Inverse
            End Set
        End Property

        ''' <summary>A new matrix (C_A·C_B, O_A + C_A·O_B).</summary>
        Public Function Multiply(SecondMatrix As DmisMatrix) As DmisMatrix Implements DmisMatrix.Multiply
            Dim b = AsMatrixClass(SecondMatrix)
            Dim c = Axes()
            Return FromParts(c * b.Axes(), OffsetVector() + c * b.OffsetVector())
        End Function

        Public Sub TransformDataForward(ByRef PointData As PointData, TransformationType As ENUM_TRANSFORMATION_TYPES, Workplane As ENUM_PLANE_TYPE) Implements DmisMatrix.TransformDataForward
            Dim v = Vector(Of Double).Build.Dense(New Double() {PointData.X, PointData.Y, PointData.Z})
            If TransformationType = 0 Then v = v - OffsetVector()
            Dim r = Axes().Inverse() * v
            PointData.XYZ(r(0), r(1), r(2))
        End Sub

        Public Sub TransformDataBack(ByRef PointData As PointData, TransformationType As ENUM_TRANSFORMATION_TYPES, Workplane As ENUM_PLANE_TYPE) Implements DmisMatrix.TransformDataBack
            Dim r = Axes() * Vector(Of Double).Build.Dense(New Double() {PointData.X, PointData.Y, PointData.Z})
            If TransformationType = 0 Then r = r + OffsetVector()
            PointData.XYZ(r(0), r(1), r(2))
        End Sub

        Public Function Item(Num As Integer) As Double Implements DmisMatrix.Item
            ' Item throws in this stub for every Num. SetMatrix, RotateByAngle, RotateToPoint and
            ' RotateToVector below throw as well, so only Reset, Normalize, Copy, Inverse,
            ' Multiply and the two Transform methods do any work.
            Throw New NotImplementedException()
        End Function

        Public Sub SetMatrix(Vector As PointData, Point As PointData, Workplane As ENUM_PLANE_TYPE) Implements DmisMatrix.SetMatrix
            Throw New NotImplementedException()
        End Sub

        Public Sub RotateByAngle(Angle As Double, Workplane As ENUM_PLANE_TYPE) Implements DmisMatrix.RotateByAngle
            Throw New NotImplementedException()
        End Sub

        Public Sub RotateToPoint(X As Double, Y As Double, Workplane As ENUM_PLANE_TYPE) Implements DmisMatrix.RotateToPoint
            Throw New NotImplementedException()
        End Sub

        Public Sub RotateToVector(Vector As PointData, Workplane As ENUM_PLANE_TYPE) Implements DmisMatrix.RotateToVector
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace
