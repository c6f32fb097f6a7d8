' Models a finite cylinder by center point, axis vector, diameter and length, and intersects it
' with a line. IntersectWithLine first projects the line into the plane through the center normal
' to the axis. It then intersects that projection with a circle of the cylinder's diameter through
' GeometRi. Each hit is lifted back onto the original line along the axis and kept only if it lies
' within half the length of the center plane and within the line's extent. ToString writes the
' four values on separate lines.
Imports System.Windows
Imports System.Globalization

Namespace SOLLETIX
Public Class Cylinder

#Region "Class-level fields"
    ''' <summary>
    ''' This point is treated as the middle of the cylinder: IntersectWithLine accepts hits up to
    ''' Length/2 on either side of it along the axis.
    ''' </summary>
    Private _Point As Point
    Private _Vektor As Vektor3
    Private _Diameter As Double
    Private _Length As Double

#End Region 'Class-level fields

#Region "Constructor"

    ''' <summary>
    ''' Constructor der den Zylindermittelpunkt, Drehachse, Durchmesser und Länge übernimmt
    ''' </summary>
    ''' <param name="Center">Mittelpunkt des Zylinders</param>
    ''' <param name="Normal">Drehachse</param>
    ''' <param name="CylinderDiameter">Durchmesser des Zylinders</param>
    ''' <param name="CylinderLength">Länge des Zylinders</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Center As Point, ByVal Normal As Vektor3, ByVal CylinderDiameter As Double, ByVal CylinderLength As Double)
        Point = Center
        Vektor = Normal
        Diameter = CylinderDiameter
        Length = CylinderLength
    End Sub

#End Region 'Constructor

#Region "Membervariablen Kapselung"

    Public Property Point() As Point
        Get
            Return _Point
        End Get
        Set(ByVal Value As Point)
            _Point = Value
        End Set
    End Property

    Public Property Vektor() As Vektor3
        Get
            Return _Vektor
        End Get
        Set(ByVal Value As Vektor3)
            _Vektor = Value
        End Set
    End Property

    Public Property Diameter() As Double
        Get
            Return _Diameter
        End Get
        Set(ByVal Value As Double)
            _Diameter = Value
        End Set
    End Property

    Public Property Length() As Double
        Get
            Return _Length
        End Get
        Set(ByVal Value As Double)
            _Length = Value
        End Set
    End Property

#End Region '"Membervariablen Kapselung"

#Region "Public methods"

    Public Overrides Function ToString() As String
        ' Format index 1 appears twice and index 3 is another newline, giving four lines: point,
        ' vector, "Diameter d" and "Lenght l".
        Return String.Format("{0}{1}{2}{3}{4}{1}{5}",
                             Point,
                             System.Environment.NewLine,
                             Vektor,
                             System.Environment.NewLine,
                             "Diameter " & Diameter,
                             "Lenght " & Length)
    End Function

    ''' <summary>
    ''' Schneidet den Zylinder mit einer Gerade und gibt die Schnittpunkte zurück
    ''' </summary>
    ''' <param name="Line">Die Gerade für Intersect</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IntersectWithLine(ByVal Line As Line) As List(Of Point)
        ' Stays Nothing unless at least one point passes both filters, so a miss returns Nothing
        ' rather than an empty list.
        Dim xList As List(Of Point) = Nothing

        Try
            Dim xPoints As New List(Of Point)
            Dim xPointsinLength As New List(Of Point)
            Dim xPlane As New Plane(Me.Point, Me.Vektor)

            ' Projecting first turns the problem into a circle-line intersection in the
            ' cross-section plane.
            Dim xLineProject As Line = Line.ProjectToPlane(xPlane)

            Dim Circle As New Circle(Me.Point, Me.Diameter, Me.Vektor)
            ' Only a Segment3d result is used; any other result type adds no candidates.
            Dim xIntersectObject As Object = Circle.IntersectionWith(xLineProject.ToGeometRiLine3d)

            If xIntersectObject IsNot Nothing Then
                Dim xSegment As GeometRi.Segment3d
                xSegment = TryCast(xIntersectObject, GeometRi.Segment3d)
                If xSegment IsNot Nothing Then

                    If xSegment.P1 IsNot Nothing Then
                        Dim xPointP1 As New Point(xSegment.P1.ToVector.X, xSegment.P1.ToVector.Y, xSegment.P1.ToVector.Z)

                        ' An endpoint within 0.5 of the projected line's start or end is accepted
                        ' outright. Otherwise it must lie on the bounded projected line.
                        If xPointP1.IsPointStartOrEndPointOnBoundedLine(xLineProject, 0.5) Then
                            xPoints.Add(xPointP1)
                        Else
                            If xPointP1.IsPointLaysOnBoundedLine(xLineProject) Then
                                xPoints.Add(xPointP1)
                            End If
                        End If

                    End If

                    If xSegment.P2 IsNot Nothing Then
                        Dim xPointP2 As New Point(xSegment.P2.ToVector.X, xSegment.P2.ToVector.Y, xSegment.P2.ToVector.Z)

                        If xPointP2.IsPointStartOrEndPointOnBoundedLine(xLineProject, 0.5) Then
                            xPoints.Add(xPointP2)
                        Else
                            If xPointP2.IsPointLaysOnBoundedLine(xLineProject) Then
                                xPoints.Add(xPointP2)
                            End If
                        End If

                    End If


                End If
            End If

            ' Liegen die Punkt auch auf dem Zylinder?
            ' Weil der Zylinderlenght begrenzt ist
            For Each xPoint In xPoints
                ' A line through the cross-section hit along the axis meets the original line at
                ' the 3D point. A Nothing result from IntersectLineLine_New skips the hit.
                ' Example: axis (0,0,1), length 20: a hit lifted 5 above the cross-section is
                ' kept, and one lifted 12 is dropped.
                Dim xAxisLine As New Line(xPoint, Me.Vektor)
                Dim xNewPoint As Point = Math.SOLLETIX.Structures.Point3.IntersectLineLine_New(xAxisLine, Line)

                If xNewPoint IsNot Nothing Then
                    ' The lifted point must lie less than half the Length from its cross-section point.
                    If (xPoint - xNewPoint).Lenght < Me.Length / 2 Then

                        ' When Line.Length is NaN, the extent checks below are skipped and the
                        ' point is accepted.
                        If Double.IsNaN(Line.Length) Then
                            xPointsinLength.Add(xNewPoint)
                            Continue For
                        End If

                        ' Points within 1.0 of either end are accepted as a tolerance before the
                        ' general test that the distance from the start does not exceed
                        ' Line.Length. Example: length 20: a point 5 from the start is kept, one
                        ' 21 from the start is dropped, and one 20.8 from the start is kept by the
                        ' end tolerance.
                        Dim A = (xNewPoint - Line.Point).Lenght
                        If A < 1.0 Then
                            xPointsinLength.Add(xNewPoint)

                            Continue For
                        End If

                        A = (xNewPoint - Line.EndPoint).Lenght
                        If A < 1.0 Then
                            xPointsinLength.Add(xNewPoint)

                            Continue For
                        End If

                        Dim E = (xNewPoint - Line.EndPoint).Lenght
                        Dim D = (Line.Point - xNewPoint).ToNormalizedVector
                        Dim C = Line.Vector.IstGegenläufig(D, 0)

                        Dim B = (xNewPoint - Line.Point).Lenght
                        If B <= Line.Length Then
                            xPointsinLength.Add(xNewPoint)
                        End If

                    End If
                End If
            Next

            If xPointsinLength.Count > 0 Then
                xList = xPointsinLength
            End If

        Catch ex As Exception
            ' The error is shown and then rethrown, so callers get the exception and no list.
            Dim cProcName As String = String.Format(CultureInfo.CurrentCulture, "Class {0} - {1}()",
                                        "Cylinder",
                                        "IntersectWithLine")
            MessageBox.Show(ex.Message, cProcName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Throw
        End Try

        Return xList
    End Function

#End Region 'Public methods

End Class
End Namespace
