' Stand-in for GeometRi.Vector3d of the GeometRi geometry library (not served by NuGet here):
' only the members 001_CommonMath calls.
Public Class Vector3d
    Public ReadOnly Property X As Double
    Public ReadOnly Property Y As Double
    Public ReadOnly Property Z As Double

    Public Sub New(X As Double, Y As Double, Z As Double)
        Me.X = X
        Me.Y = Y
        Me.Z = Z
    End Sub

    ''' <summary>Angle to V in degrees, 0 to 180; NaN when either vector is zero.</summary>
    Public Function AngleToDeg(V As Vector3d) As Double
        Dim c As Double = Dot(V) / (Norm * V.Norm)
        Return System.Math.Acos(System.Math.Max(-1.0, System.Math.Min(1.0, c))) * 180 / System.Math.PI
    End Function

    Friend Function Dot(V As Vector3d) As Double
        Return X * V.X + Y * V.Y + Z * V.Z
    End Function

    Friend Function Cross(V As Vector3d) As Vector3d
        Return New Vector3d(Y * V.Z - Z * V.Y, Z * V.X - X * V.Z, X * V.Y - Y * V.X)
    End Function

    Friend Function Mult(s As Double) As Vector3d
        Return New Vector3d(s * X, s * Y, s * Z)
    End Function

    Friend ReadOnly Property Norm As Double
        Get
            Return System.Math.Sqrt(Dot(Me))
        End Get
    End Property
End Class
