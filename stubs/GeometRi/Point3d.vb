' Stand-in for GeometRi.Point3d of the GeometRi geometry library (not served by NuGet here):
' only the members 001_CommonMath calls.
Public Class Point3d
    Public ReadOnly Property X As Double
    Public ReadOnly Property Y As Double
    Public ReadOnly Property Z As Double

    Public Sub New(X As Double, Y As Double, Z As Double)
        Me.X = X
        Me.Y = Y
        Me.Z = Z
    End Sub

    ''' <summary>The radius vector of this point.</summary>
    Public Function ToVector() As Vector3d
        Return New Vector3d(X, Y, Z)
    End Function

    Friend Function Add(V As Vector3d) As Point3d
        Return New Point3d(X + V.X, Y + V.Y, Z + V.Z)
    End Function

    Friend Function Minus(P As Point3d) As Vector3d
        Return New Vector3d(X - P.X, Y - P.Y, Z - P.Z)
    End Function
End Class
