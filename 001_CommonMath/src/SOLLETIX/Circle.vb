Imports System.Windows
Imports GeometRi

Namespace SOLLETIX
''' <summary>
''' Extends GeometRi.Circle3d. The three-point constructor also keeps its own computed centre in
''' CenterPoint and checks it against the base centre.
''' </summary>
Public Class Circle
    Inherits GeometRi.Circle3d

    Private Const ConstClassName = "Circle"

#Region "Membervariablen"
    Private _CenterPoint As Point
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Nimmt den Mittelpunkt, den Durchmesser und die Normale des Kreises
    ''' </summary>
    ''' <param name="Center">Der Mittelpunkt des Kreises</param>
    ''' <param name="Diameter">Der Durchmesser des Kreises</param>
    ''' <param name="Normal">Die Normale den Kreises</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Center As Point, ByVal Diameter As Double, ByVal Normal As Vektor3)
        ' The base constructor takes a radius, so the diameter is halved here; a diameter of 10
        ' gives a radius of 5.
        MyBase.New(Center.ToGeometRiPoint3d, Diameter / 2, Normal.ToGeometRiVector3d)
    End Sub

    Public Sub New(ByVal Pt1 As Point, ByVal Pt2 As Point, ByVal Pt3 As Point)
        MyBase.New(Pt1.ToGeometRiPoint3d, Pt2.ToGeometRiPoint3d, Pt3.ToGeometRiPoint3d)

        Dim cProcName As String = String.Format("{0} - Sub New(2)", ConstClassName)
        Try
            ' Berechnung des Kreises durch drei Punkte in 3D.
            ' Der Kreis bildet die Umrandung des Dreiecks Pt1-Pt2-Pt3 
            ' Pt1 Punktdaten von Punkt 1
            ' Pt2 Punktdaten von Punkt 2
            ' Pt3 Punktdaten von Punkt 3

            Dim X1, Y1, Z1, X2, Y2, Z2 As Double
            X1 = Pt2.X - Pt1.X
            Y1 = Pt2.Y - Pt1.Y
            Z1 = Pt2.Z - Pt1.Z
            X2 = Pt3.X - Pt1.X
            Y2 = Pt3.Y - Pt1.Y
            Z2 = Pt3.Z - Pt1.Z

            ' Skalarprodukte der Kantenvektoren
            Dim D11 As Double = X1 * X1 + Y1 * Y1 + Z1 * Z1
            Dim D12 As Double = X1 * X2 + Y1 * Y2 + Z1 * Z2
            Dim D22 As Double = X2 * X2 + Y2 * Y2 + Z2 * Z2

            Dim Denom As Double
            ' Denom is |e1|²·|e2|² − (e1·e2)², which is zero when the edges are parallel. Below
            ' 1e-10 the constructor returns early and CenterPoint stays unassigned.
            Denom = D11 * D22 - D12 * D12
            If System.Math.Abs(Denom) < 0.0000000001 Then
                Trace.WriteLine(String.Format("{0}: Punkte sind kollinear → kein Kreis möglich", cProcName))
                Return
            End If

            ' Mittelpunkt = Pt1 + S * (Pt2 - Pt1) + T * (Pt3 - Pt1)
            Dim S As Double = (D11 / 2 * D22 - D22 / 2 * D12) / Denom
            Dim T As Double = (D11 * (D22 / 2) - D12 * (D11 / 2)) / Denom

            ' Der Centerpunkt des Kreises
            _CenterPoint = New Point(Pt1.X + S * X1 + T * X2, Pt1.Y + S * Y1 + T * Y2, Pt1.Z + S * Z1 + T * Z2)
            Dim V = MyBase.Center

            ' Vergleich: Centerpunkt mit MyBase.Center
            Dim Deltax As Double = V.X - CenterPoint.X
            Dim Deltay As Double = V.Y - CenterPoint.Y
            Dim Deltaz As Double = V.Z - CenterPoint.Z
            Dim dist_gleich As Double = System.Math.Sqrt(Deltax * Deltax + Deltay * Deltay + Deltaz * Deltaz)
            ' Falls MyBase.Center nicht gleich CenterPoint ist, Warnung anzeigen
            If dist_gleich > 0.001 Then ' Wenn die Differenz größer als 1 µm ist
                Trace.WriteLine(String.Format("{0}: ⚠️ WARNUNG: Center ≠ CenterPoint (Δ={1:F6} mm)", cProcName, dist_gleich))
                Trace.WriteLine(String.Format("  GeometRi.Center : ({0:F6}, {1:F6}, {2:F6})", V.X, V.Y, V.Z))
                Trace.WriteLine(String.Format("  CenterPoint     : ({0:F6}, {1:F6}, {2:F6})", CenterPoint.X, CenterPoint.Y, CenterPoint.Z))
            Else
                Trace.WriteLine(String.Format("{0}: ✅ Center == CenterPoint (Δ={1:F6} mm)", cProcName, dist_gleich))
            End If

        Catch ex As Exception
            ' Exceptions are shown and swallowed, so the caller always receives a constructed
            ' object.
            MessageBox.Show(ex.Message, cProcName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

#End Region 'Constructors

#Region "Membervariablen Kapselung"

    Public ReadOnly Property CenterPoint() As Point
        Get
            Return _CenterPoint
        End Get
    End Property
#End Region '"Membervariablen Kapselung"

End Class
End Namespace
