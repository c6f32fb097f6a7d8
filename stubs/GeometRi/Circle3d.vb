' Stand-in for GeometRi.Circle3d of the GeometRi geometry library (not served by NuGet here):
' only the members 001_CommonMath calls.
Public Class Circle3d
    Private Const Tolerance As Double = 0.000000001
    Private ReadOnly _Normal As Vector3d

    Public ReadOnly Property Center As Point3d
    Public ReadOnly Property R As Double

    Public Sub New(Center As Point3d, Radius As Double, Normal As Vector3d)
        Me.Center = Center
        R = Radius
        _Normal = Normal.Mult(1 / Normal.Norm)
    End Sub

    ''' <summary>
    ''' Circle through three points (circumcircle). Collinear points do not throw: centre, R and
    ''' normal are then NaN.
    ''' </summary>
    Public Sub New(P1 As Point3d, P2 As Point3d, P3 As Point3d)
        Dim a As Vector3d = P2.Minus(P1)
        Dim b As Vector3d = P3.Minus(P1)
        Dim n As Vector3d = a.Cross(b)
        Dim nn As Double = n.Dot(n)
        ' P1 + ((|a|² b - |b|² a) x n) / (2 |n|²)
        Dim w As Vector3d = b.Mult(a.Dot(a)).Cross(n)
        Dim u As Vector3d = n.Cross(a.Mult(b.Dot(b)))
        Center = P1.Add(New Vector3d(w.X + u.X, w.Y + u.Y, w.Z + u.Z).Mult(1 / (2 * nn)))
        R = P1.Minus(Center).Norm
        _Normal = n.Mult(1 / System.Math.Sqrt(nn))
    End Sub

    ''' <summary>
    ''' A line in the circle's plane gives a Segment3d between its two crossings, or a Point3d when
    ''' it touches the circle. A line crossing the plane gives the crossing point if it lies on the
    ''' circle. Otherwise Nothing.
    ''' </summary>
    Public Function IntersectionWith(L As Line3d) As Object
        Dim d As Vector3d = L.Direction.Mult(1 / L.Direction.Norm)
        Dim w As Vector3d = L.Point.Minus(Center)
        Dim nd As Double = _Normal.Dot(d)
        If System.Math.Abs(nd) > Tolerance Then
            Dim X As Point3d = L.Point.Add(d.Mult(-_Normal.Dot(w) / nd))
            If System.Math.Abs(X.Minus(Center).Norm - R) <= Tolerance Then Return X
            Return Nothing
        End If
        If System.Math.Abs(_Normal.Dot(w)) > Tolerance Then Return Nothing

        ' Foot of the perpendicular from the centre, then half the chord to each side.
        Dim foot As Point3d = L.Point.Add(d.Mult(-d.Dot(w)))
        Dim dist As Double = foot.Minus(Center).Norm
        If dist > R + Tolerance Then Return Nothing
        If dist >= R - Tolerance Then Return foot
        Dim h As Double = System.Math.Sqrt(R * R - dist * dist)
        Return New Segment3d(foot.Add(d.Mult(h)), foot.Add(d.Mult(-h)))
    End Function
End Class
