' Stand-in for GeometRi.Line3d and GeometRi.Segment3d of the GeometRi geometry library (not
' served by NuGet here): only the members 001_CommonMath calls.
Public Class Line3d
    Friend ReadOnly Point As Point3d
    Friend ReadOnly Direction As Vector3d

    Public Sub New(P As Point3d, V As Vector3d)
        Point = P
        Direction = V
    End Sub
End Class

Public Class Segment3d
    Public ReadOnly Property P1 As Point3d
    Public ReadOnly Property P2 As Point3d

    Public Sub New(P1 As Point3d, P2 As Point3d)
        Me.P1 = P1
        Me.P2 = P2
    End Sub
End Class
