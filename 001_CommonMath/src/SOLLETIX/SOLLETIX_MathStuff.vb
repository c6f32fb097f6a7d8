Imports PCDLRN
Imports GeometRi
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.Distributions
Imports System.Math
Imports MathNet.Numerics
Imports Common.Math.SOLLETIX.Structures
Imports System.Runtime.InteropServices
Imports MessageBox = System.Windows.MessageBox
Imports MessageBoxButton = System.Windows.MessageBoxButton
Imports MessageBoxImage = System.Windows.MessageBoxImage

Namespace SOLLETIX
    <Serializable()>
    Public Class Vektor3
        Implements ICloneable

        ''' <summary>
        ''' I-Richtungskomponente des Vektors.
        ''' </summary>
        Public Property I As Double
        ''' <summary>
        ''' J-Richtungskomponente des Vektors.
        ''' </summary>
        Public Property J As Double
        ''' <summary>
        ''' K-Richtungskomponente des Vektors.
        ''' </summary>
        Public Property K As Double

        ''' <summary>
        ''' Konstruktoren
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(I As Double, J As Double, K As Double)
            Me.I = I
            Me.J = J
            Me.K = K
        End Sub
        Public Sub New(_Vector As Vektor3)
            Me.I = _Vector.I
            Me.J = _Vector.J
            Me.K = _Vector.K
        End Sub
        Public Sub New(PointData As PointData)
            Me.I = PointData.I
            Me.J = PointData.J
            Me.K = PointData.K
        End Sub

        Public Function ProjectedToVector(VectorToProjectTo As Vektor3) As Vektor3
            Dim ReturnVal As Vektor3 = Structures.Vektor3.GetOrthoganalProjectedVector(Me, VectorToProjectTo)
            Return ReturnVal
        End Function


        Public Function CreatePointData() As PCDLRN.PointData
            Dim data As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
            data.X = Me.I
            data.Y = Me.J
            data.Z = Me.K
            Return data
        End Function
        ''' <summary>
        ''' Transforms this vector with the CadToPartMatrix of the alignment active after Cmd. A
        ''' Nothing command returns Nothing.
        ''' </summary>
        Function ToLocalCoordinates(Cmd As Command) As Vektor3
            If Cmd Is Nothing Then Return Nothing

            Dim Cmnds As Commands = Cmd.Parent
            ' CurrentAlignment is read only after the insertion point has moved behind Cmd. The
            ' insertion point stays there after the call returns.
            Cmnds.InsertionPointAfter(Cmd)
            Dim AlignCmd As AlignCmnd = (Cmnds.CurrentAlignment.AlignmentCommand)

            Dim aPointData As PointData = CreatePointData()
            AlignCmd.CadToPartMatrix.TransformDataForward(aPointData, 1, 3)

            Dim MyVector As Vektor3 = Structures.Vektor3.ConvertPointData(aPointData)
            Return MyVector
        End Function
        Public Function ToLocalCoordinates(KSDmisMatrix As DmisMatrix) As Vektor3
            If KSDmisMatrix Is Nothing Then Return Nothing

            Dim aPointData As PointData = CreatePointData()

            KSDmisMatrix.TransformDataForward(aPointData, 1, 0)
            Dim MyVector As Vektor3 = Structures.Vektor3.ConvertPointData(aPointData)
            Return MyVector
        End Function
        ''' <summary>
        ''' Projects the origin and the vector tip onto E and normalizes their difference, which
        ''' gives the in-plane direction of this vector. A vector along the plane normal leaves a
        ''' zero difference. Errors are shown in a message box and Nothing is returned.
        ''' </summary>
        Public Function ProjectIntoPlane(E As Plane) As Vektor3
            Dim MethodName As String = String.Format(Globalization.CultureInfo.CurrentCulture, "{0} - {1}", "Vektor3", "ProjectIntoPlane")
            Dim Result As Vektor3 = Nothing
            Try
                Dim ZeroPoint As New Point(0, 0, 0)
                Dim PlanePoint As Point = Me.ToPoint

                Dim RevVector As Point = ZeroPoint.ProjectToPlane(E)
                Dim PROJPt As Point = PlanePoint.ProjectToPlane(E)

                Result = (PROJPt - RevVector).ToNormalizedVector
            Catch ex As Exception
                MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return Result
        End Function

        Sub IJK(I As Double, J As Double, K As Double)
            Me.I = I
            Me.J = J
            Me.K = K
        End Sub
        Public Function ToPoint() As Point
            Dim P As New Point()
            P.X = Me.I
            P.Y = Me.J
            P.Z = Me.K

            Return P
        End Function
        Function ToPCDPointData() As PointData
            Dim P As PointData = CreateObject("PCDLRN.PointData")
            P.X = Me.I
            P.Y = Me.J
            P.Z = Me.K
            Return P
        End Function
        Function ToGeometRiVector3d() As Vector3d
            Return New Vector3d(Me.I, Me.J, Me.K)
        End Function
        ''' <summary>
        ''' True when the dot product is negative, that is, when the angle exceeds 90°.
        ''' Perpendicular or zero vectors give False.
        ''' </summary>
        Function IstGegenläufig(_Vector As Vektor3, Optional Treshold As Double = 0.0) As Boolean
            Dim _scalarprodukt As Double = Me.DotProduct(_Vector)
            Dim Ergebnis As Boolean = _scalarprodukt < 0
            Return Ergebnis
        End Function
        ''' <summary>
        ''' Works in place: this instance is scaled to length 1 and returned, and no copy is made. A
        ''' zero vector is returned unchanged. Example: (3, 0, 4) becomes (0.6, 0, 0.8).
        ''' </summary>
        Function Normalize() As Vektor3
            Dim NormalizedVector As Vektor3 = Me
            Dim d As Double = Sqrt(Me.I * Me.I + Me.J * Me.J + Me.K * Me.K)
            If (d > 0) Then
                NormalizedVector.I = Me.I / d
                NormalizedVector.J = Me.J / d
                NormalizedVector.K = Me.K / d
            End If
            Return NormalizedVector
        End Function
        ''' <summary>
        ''' Returns a new negated instance and leaves this vector unchanged.
        ''' </summary>
        Function Reverse() As Vektor3
            Dim ReverseVector As New Vektor3()
            ReverseVector = -Me
            Return ReverseVector
        End Function
        ReadOnly Property Lenght() As Double
            Get
                Dim Len As Double = Sqrt(Me.I * Me.I + Me.J * Me.J + Me.K * Me.K)
                Return Len
            End Get
        End Property
#Region "operators - Summe , DifferenzDotProduct , Multiplikation "
        ''' <summary>
        ''' MemberwiseClone copies I, J and K, so the clone does not share state with this instance.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone
        End Function
        ''' <summary>
        ''' An 8-character left-aligned label is followed by each component right-aligned in 12
        ''' characters with 7 decimals.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return $"{"IJK = ",-8}[{I,12:F7}, {J,12:F7}, {K,12:F7}]"
        End Function
        Public Function DotProduct(ByVal _Vector As Vektor3) As Double
            Return Me.I * _Vector.I + Me.J * _Vector.J + Me.K * _Vector.K
        End Function
        ''' <summary>
        ''' Plain cross product A x B in a new object, not normalized (Structures.Vektor3.Cross
        ''' normalizes). Its length is |A|·|B|·sin of the angle between them.
        ''' </summary>
        Public Shared Function Cross(A As Vektor3, B As Vektor3) As Vektor3
            Return New Vektor3(A.J * B.K - A.K * B.J, A.K * B.I - A.I * B.K, A.I * B.J - A.J * B.I)
        End Function
        Public Shared Function GetOrthoganalProjectedVectorToPlane(W As Vektor3, NV As Vektor3, Optional _NormalizeVector As Boolean = True) As Vektor3
            Return Structures.Vektor3.GetOrthoganalProjectedVectorToPlane(W, NV, _NormalizeVector)
        End Function
        ''' <summary>Skalarmultiplikation einer Einheitlosen Zahl mit einem Vektor</summary>
        Public Shared Operator *(ByVal D As Double, ByVal V As Vektor3) As Vektor3
            ' All operators return new instances and leave their operands unchanged.
            Return New Vektor3(D * V.I, D * V.J, D * V.K)
        End Operator
        Public Shared Operator *(ByVal V As Vektor3, ByVal D As Double) As Vektor3
            Return New Vektor3(D * V.I, D * V.J, D * V.K)
        End Operator
        ''' <summary>Vektoraddition</summary>
        Public Shared Operator +(ByVal V1 As Vektor3, ByVal V2 As Vektor3) _
               As Vektor3
            Return New Vektor3(V1.I + V2.I, V1.J + V2.J, V1.K + V2.K)
        End Operator
        ''' <summary>Vektordifferenz</summary>
        Public Shared Operator -(ByVal V1 As Vektor3, ByVal V2 As Vektor3) _
               As Vektor3
            Return New Vektor3(V1.I - V2.I, V1.J - V2.J, V1.K - V2.K)
        End Operator
        ''' <summary>Self Negative Operator</summary>
        Public Shared Operator -(ByVal V As Vektor3) As Vektor3
            Return New Vektor3(-V.I, -V.J, -V.K)
        End Operator
        ''' <summary>Self Positiv Operator</summary>
        Public Shared Operator +(ByVal V As Vektor3) As Vektor3
            Return New Vektor3(V.I, V.J, V.K)
        End Operator
#End Region
    End Class
End Namespace
Namespace SOLLETIX.Structures
    Public Structure Point3
        Public _OffPoint As Point
        ''' <summary>
        ''' Betrachter auf Raumkoordinatensystem
        ''' </summary>
        Public Property OffPoint As Point
            Get
                Return _OffPoint
            End Get
            Set(value As Point)
                _OffPoint = value
            End Set
        End Property
        ''' <summary>Gibt einen Point3 zurück, der den Ursprung (x, y, z) (0, 0, 0) darstellt. Nur lesbar. Die Read-only-Eigenschaft Point3.Origin gibt einen Point3 zurück, der den Ursprung (x -, y - , z-) (0, 0, 0) darstellt.</summary>
        ''' <returns> Ein Point3, der den Ursprung (x, y, z) (0, 0, 0) darstellt.</returns>
        Public Shared ReadOnly Property Origin As Point
            Get
                ' A new Point is built on every access.
                Origin = New Point(0, 0, 0)
            End Get
        End Property
        ''' <summary>Get Halbierender Schwerpunkt Punktelist</summary>
        Public Shared ReadOnly Property MidPoint(_Points() As Point) As Point
            Get
                ' Arithmetic mean of the points. Nothing or an empty array returns Nothing.
                ' Example: (0, 0, 0) and (2, 4, 6) give (1, 2, 3).
                If _Points Is Nothing OrElse _Points.Count = 0 Then Return Nothing

                Dim Sum As Point
                Sum = New Point(0, 0, 0)

                Dim Points As List(Of Point) = _Points.ToList
                For Each P As Point In Points
                    Sum = Sum + P
                Next
                Sum = Sum / _Points.Count
                Return Sum
            End Get
        End Property
        Public Shared Function Scale(ByVal s As Double, ByVal V2 As SOLLETIX.Vektor3) As Point
            Dim result As New Point()
            result.XYZ(s * V2.I, s * V2.J, s * V2.K)
            Return result
        End Function
        ''' <summary>
        ''' Umwandelt die Einheit von z.B. Strecke "mm" in Winkel "Grad" der Kugelkoordinaten 
        ''' </summary>
        ''' <param name="Source"></param>
        ''' <returns></returns>
        Public Shared Function ToSphereCoordinates(Source As Point) As KugelKoordinate
            ' Radius is the length of Source. Azimuth is measured in the XY plane from +X toward
            ' +Y in the range 0° to 360°. Polar angle is measured from +Z. Example: (0, -1, 0)
            ' gives radius 1, azimuth 360 - 90 = 270° and polar 90°. Exceptions are swallowed.
            Dim Dest As KugelKoordinate = Nothing
            Try
                Dest = New KugelKoordinate
                'Half Pi = 90° = 1.57079632679
                'Pi = 180° = 3.14159265359
                'Dblpi = 2 Pi = 360° = 6.28318530718
                With Source
                    Dim Radius As Double = Pow(.X * .X + .Y * .Y + .Z * .Z, 0.5)

                    Dim Azw As Double = 0.0
                    Dim Polw As Double = 0.0
                    ' X = Y = 0 is handled separately because the formulas below divide by sqrt(X²
                    ' + Y²).
                    If (Pow(.X, 2) + Pow(.Y, 2)) = 0 Then
                        Azw = 0.0
                        Polw = If(.Z > 0, 0.0, PI)
                    Else
                        ' Acos only returns 0° to 180°, so for negative Y the angle is mirrored
                        ' into 180° to 360°.
                        If .Y >= 0 Then
                            Azw = Acos(.X / (Pow(Pow(.X, 2) + Pow(.Y, 2), 0.5)))
                        Else
                            Azw = 2 * PI - Acos(.X / (Pow(Pow(.X, 2) + Pow(.Y, 2), 0.5)))
                        End If
                        ' Polar angle is 90° minus the elevation above the XY plane, so it runs
                        ' from 0° at +Z to 180° at -Z.
                        Polw = PI / 2 - Atan(.Z / (Pow(Pow(.X, 2) + Pow(.Y, 2), 0.5)))
                    End If
                    Azw *= 180 / PI
                    Polw *= 180 / PI

                    Dest.Radius = Radius
                    Dest.Azimutwinkel = Azw
                    Dest.Polarwinkel = Polw
                End With

            Catch ex As Exception

            End Try
            Return Dest
        End Function
#Region "Operators"
        Public Shared ReadOnly Property Empty() As Point
            Get
                Return New Point()
            End Get
        End Property

        ''' <summary>Punktprodukt</summary>
        Public Shared Function ScalarProdukt(ByVal V1 As SOLLETIX.Vektor3, ByVal V2 As SOLLETIX.Vektor3) As Double
            Return V1.I * V2.I + V1.J * V2.J + V1.K * V2.K
        End Function
        Public Shared Function ScalarProdukt(ByVal P1 As Point, ByVal V2 As SOLLETIX.Vektor3) As Double
            Return P1.X * V2.I + P1.Y * V2.J + P1.Z * V2.K
        End Function
        Public Shared Function Add(P1 As Point, P2 As Point) As Point
            Dim N As New Point()
            N.X = P1.X + P2.X
            N.Y = P1.Y + P2.Y
            N.Z = P1.Z + P2.Z
            Return N
        End Function
        Public Shared Function Subtract(P As Point, V As Point) As Point
            Dim N As New Point()
            N.X = P.X - V.X
            N.Y = P.Y - V.Y
            N.Z = P.Z - V.Z
            Return N
        End Function
        Public Shared Function Subtract(P As Point, V As SOLLETIX.Vektor3) As Point
            Dim N As New Point()
            N.X = P.X - V.I
            N.Y = P.Y - V.J
            N.Z = P.Z - V.K
            Return N
        End Function
        Public Shared Function ToVector(P As Point) As SOLLETIX.Vektor3
            Dim _Vector As New SOLLETIX.Vektor3()
            _Vector.I = P.X
            _Vector.J = P.Y
            _Vector.K = P.Z
            Return _Vector
        End Function
        Public Shared Function Betrag(ByVal V As SOLLETIX.Vektor3) As Double
            Return Sqrt(V.I * V.I + V.J * V.J + V.K * V.K)
        End Function
        Public Shared Function Length(ByVal V As SOLLETIX.Vektor3) As Double
            Length = Betrag(V)
        End Function
        ''' <summary>Orthogonale Projektion des Vektors W auf den Vektor A</summary>
        Public Shared Function GetOrthoganalProjectedVector(W As SOLLETIX.Vektor3, A As SOLLETIX.Vektor3) As SOLLETIX.Vektor3
            ' Returns (W·A)/|A|² * A, so A need not have unit length. Example: W = (3, 4, 0) and A
            ' = (0, 2, 0) give 8 / 4 * A = (0, 4, 0). A zero A divides 0 by 0 and yields NaN
            ' components.
            Dim Projected As SOLLETIX.Vektor3 = ScalarProdukt(W, A) / Pow(Betrag(A), 2) * A
            Return Projected
        End Function
#End Region
#Region "Berechnung Schnittpunkt und Projection "
        ''s. 95 Analytische Geometrie'
        ''Berechne das Skalarprodukt(Normalenvektor x Orthogonales Vektorprodukt)
        ''Nach der Hesse´schen Normalenform
        '    'g sei Punkte-Menge einer Geraden und P0 sei der Sützpunkt einer Ebene mit dem Normalenvektor n, n0 Punkt auf der Ebene
        '    'e sei der Einheitsvektor des abstandes einer Geraden zum selbigen Bezugspunkt (sützpunkt oder Nullpunkt des Koordinatensystems)
        'p sei Punkt-Menge einer Plane
        ' p=g + t*D 
        '    'D sei der Richtungsvektor einer Geraden
        '    'e0 sei der Aufpunkt einer Geraden
        '    '
        'Zugehörigkeit eines beliebigen Punktes Px
        'p ist der Punkt eines beliebigen Vektors p0v1 der beiden Punkte Px und Pa der Plane3g auf der Plane
        '    'Ebenengleichung der Hesse´schen Normalenform 
        'HNF: 0 = d * p - (d*p0)
        'Abstand von Punkte zur Ebene lässt sich ohne Normierung als Abstand berechnen
        '    'e = d * p - (d*p0)
        'Wenn Einheitsvektor + und - ist vom Punkt P liegt der Punkt auf der Ebene E
        'NEin Punkt liegt auf einer Geraden und einer Ebene
        '     g     = e0 +       t*D             = p0  + v1*t
        'd * g     = e0 +       t*D             = d * p0
        'd = Einheitsvektor
        'e0 = Stützvektor der Gerade
        'D = Richtungsvektor der Gerade
        'p0 = Stützvektor der Ebene
        't = Laufparameter der Gerade
        'Beweis für die Intersekt von Gerade und Ebene
        '0 = e0 * (d  - d * p0)   
        '0 = (e0+t*D) * (d - d * p0) 
        'n =  d - d * p0 
        '0 = (e0+t*D)*n
        '0 = e0*n+t*n*D
        'e0*n+t*n*D=0
        't*n*D=-e0*n
        't=-e0*n/(n*D)
        ''' <summary>
        ''' Schnitt Gerade und Ebene
        ''' </summary>
        ''' <param name="G"></param>
        ''' <param name="E"></param>
        ''' <returns>Schnittpunkt Gerade Ebene</returns>
        ''' <remarks>0 = (e0+t*D) * (d - d * p0) 
        ''' 0 = (e0 * d - e0 * d * p0) + (t * D * d - t * D * d * p0)
        ''' 0 = (e0 * d - e0 * d * p0) + t * (D * d - D * d * p0)
        ''' t = - (e0 * d - e0 * d * p0) / (D * d - D * d * p0)
        ''' t = - e0 * d - e0 * (d * p0)) / (D * d - D * d * p0)
        ''' t = -e0 * d - e0 * d * p0 / D * d - D * d * p0
        ''' t = (e0 * d - e0 * d * p0) / (D * d - D * d * p0)
        ''' </remarks>
        Public Shared Function IntersectLinePlane(ByVal G As Line, ByVal E As Plane) As Point
            ' Solves n·(G0 + t*D) = n·P0 for t, with n = E.Vector, P0 = E.Point, G0 the line point
            ' and D the line direction. Neither vector needs unit length. Example: plane through
            ' (0, 0, 5) with normal (0, 0, 1) and line from (1, 2, 0) along (0, 0, 2) give t = 5 /
            ' 2 = 2.5 and the point (1, 2, 5).
            Dim Schnittpunkt As Point = Nothing
            Try
                'Nach der Hesse´schen Normalenform
                'G = k*x + t*a 
                Dim SP As New Point

                Dim dp0 As Double = Point3.ScalarProdukt(E.Point, E.Vector)
                Dim Divisor As Double = (G.I * E.I + G.J * E.J + G.K * E.K)
                ' A zero divisor means the line runs parallel to the plane, or the direction or
                ' normal is zero, and Nothing is returned. Only an exact zero is caught here.
                If Divisor = 0 Then
                    Return Nothing
                Else
                    Dim t As Double = (dp0 - G.X * E.I - G.Y * E.J - G.Z * E.K) / Divisor

                    SP.X = G.X + t * G.I
                    SP.Y = G.Y + t * G.J
                    SP.Z = G.Z + t * G.K

                    Schnittpunkt = SP
                End If
            Catch ex As Exception

            End Try
            Return Schnittpunkt
        End Function
        'Prüfen ob Die Gerade Von Punkt zu Vektor der Ebene die Ebene schneidet
        'bzw ob eine Gerade via Stichbewegung durch eine Ebene geht.
        ''' <summary>
        ''' Projektion Punkt auf Ebene
        ''' </summary>
        ''' <param name="P"></param>
        ''' <param name="E"></param>
        ''' <returns></returns>
        Public Shared Function ProjectPointToPlane(P As Point, E As Plane) As Point
            ' Foot of the perpendicular: the line through P along the plane normal is cut with the
            ' plane. A zero normal returns Nothing.
            Dim Projection As Point = Nothing
            Try
                Dim PEG As New Line(P, E.Vector)
                Projection = IntersectLinePlane(PEG, E)
            Catch ex As Exception
            End Try
            Return Projection
        End Function
        ''' <summary>
        ''' Intersect/Kreuzungspunkt :: Schnittpunkt zweier Strecken.
        ''' Die Funktion befindet sich etwas im Experimentierstadium, und ihre Eigenschaften werden in oberen folgenden Versionen ergänzt.
        ''' Quelle: https://www.mathcha.io/editor
        ''' </summary>
        Public Shared Function IntersectLineLine_MathlibNet(L1 As Line, L2 As Line) As Point
            Dim Schnittpunkt As Point = Nothing
            Try
                ' if the angle between two lines is zero degree and
                ' they are on the same z-plane, the function gives the wrong answer.
                Dim epsylon As Double = 0.001
                Dim p As Point = L1.Point
                Dim d As Point = L2.Point - p
                Dim A As SOLLETIX.Vektor3 = L1.Vector
                Dim B As SOLLETIX.Vektor3 = L2.Vector
                Dim denom As Double = Matrix(Of Double).Build.DenseOfArray(New Double(,) {{d.X, d.Y, d.Z}, {A.I, A.J, A.K}, {B.I, B.J, B.K}}).Determinant

                If Not (denom > epsylon) Then
                    Dim x1 As Double = L1.Vector.I
                    Dim y1 As Double = L1.Vector.J
                    Dim z1 As Double = L1.Vector.K
                    Dim x2 As Double = L2.Vector.I
                    Dim y2 As Double = L2.Vector.J
                    Dim z2 As Double = L2.Vector.K
                    Dim x3 As Double = L1.Point.X
                    Dim y3 As Double = L1.Point.Y
                    Dim z3 As Double = L1.Point.Z
                    Dim x4 As Double = L2.Point.X
                    Dim y4 As Double = L2.Point.Y
                    Dim z4 As Double = L2.Point.Z

                    Dim s As Double = (x1 * (y3 - y4) + y1 * (x4 - x3)) / (x1 * y2 - y1 * x2)
                    If (Double.IsNaN(s) Or Double.IsInfinity(s)) Then
                        s = (x1 * (z3 - z4) + z1 * (x4 - x3)) / (x1 * z2 - z1 * x2)
                        If (Not (Double.IsNaN(s))) Then
                            Dim t As Double = (x4 - x3 + s * x2) / x1
                            If (Not Double.IsNaN(t)) Then
                                Double.IsInfinity(t)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Dim Caption As String = String.Format("{0} - {1}()", "Point3", "IntersectLineLine_MathlibNet")
                MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return Schnittpunkt
        End Function
        ''' <summary>
        ''' Same solution as IntersectLineLine, but lines that are not nearly coplanar are rejected
        ''' first. Skew lines therefore return Nothing instead of a midpoint.
        ''' </summary>
        Public Shared Function IntersectLineLine_New(L1 As Line, L2 As Line) As Point
            Dim Schnittpunkt As Point = Nothing
            Try
                'Kleinster Abstand = |a[0,1]| -> ~0.001 == ausreichend parallel
                ' if the angle between two lines is zero degree and
                ' they are on the same z-plane, Fkt gibt falsches Erg zurück
                ' I, J betraglich gleich
                ' K und Linien sind parallel.
                Dim TresHold As Double = 0.001
                Dim p As Point = L1.Point
                ' Ortsvektoren der Geraden
                Dim d As Point = L2.Point - p

                Dim V1 As SOLLETIX.Vektor3 = L1.Vector
                Dim V2 As SOLLETIX.Vektor3 = L2.Vector
                'Prüfe auf Parallelität.
                'Fehler verhindern wenn DivionsByZero((g1*b)² - (g1²*b²))
                Dim Det As Double = Matrix(Of Double).Build.DenseOfArray(New Double(,) {{d.X, d.Y, d.Z},
                                                                            {V1.I, V1.J, V1.K},
                                                                            {V2.I, V2.J, V2.K}}).Determinant
                ' The determinant equals d · (V1 x V2). It is zero when both lines lie in one
                ' plane. Its size grows with the distance between the base points and with the
                ' vector lengths, so the 0.001 limit is neither a fixed angle nor a fixed
                ' distance.
                If Abs(Det) > TresHold Then Return Nothing 'Return Nothing weil Div by null verhindern. 

                Dim a As Double = V1.I * V1.I + V1.J * V1.J + V1.K * V1.K '((g1 * b)² - (g1² * b²))
                Dim b As Double = -(V1.I * V2.I + V1.J * V2.J + V1.K * V2.K)
                Dim c As Double = V2.I * V2.I + V2.J * V2.J + V2.K * V2.K '(b²-b²)
                Dim d1 As Double = L1.Point.X * V1.I + L1.Point.Y * V1.J + L1.Point.Z * V1.K
                Dim e As Double = L1.Point.X * V2.I + L1.Point.Y * V2.J + L1.Point.Z * V2.K
                Dim f As Double = L2.Point.X * V1.I + L2.Point.Y * V1.J + L2.Point.Z * V1.K
                Dim g As Double = L2.Point.X * V2.I + L2.Point.Y * V2.J + L2.Point.Z * V2.K
                Dim h As Double = f - d1
                Dim k As Double = e - g

                Dim denom As Double = a * c - b * b
                ' Parallel lines, including coplanar ones, are rejected here with the same 0.001
                ' limit.
                If Abs(denom) < TresHold Then Return Nothing

                ' Faltor der Geradengleichung
                Dim s As Double = (h * c - b * k) / denom
                Dim t As Double = (a * k - h * b) / denom

                Schnittpunkt = New Point

                Schnittpunkt.X = (L1.Point.X + s * L1.Vector.I + L2.Point.X + t * L2.Vector.I) / 2
                Schnittpunkt.Y = (L1.Point.Y + s * L1.Vector.J + L2.Point.Y + t * L2.Vector.J) / 2
                Schnittpunkt.Z = (L1.Point.Z + s * L1.Vector.K + L2.Point.Z + t * L2.Vector.K) / 2
            Catch ex As Exception
                Dim T As String = "IntersectLineLine_New"
                MessageBox.Show(ex.Message, T, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return Schnittpunkt
        End Function
        ''' <summary>Schnittpunkt zwier Geraden</summary>
        Public Shared Function IntersectLineLine(L1 As Line, L2 As Line) As Point
            ' Returns the midpoint of the two closest points of the lines. This is the
            ' intersection when the lines meet, and a point halfway across the gap when they are
            ' skew. Nothing is returned for (nearly) parallel directions or on any exception.
            Dim Schnittpunkt As Point = Nothing
            Try
                'Kleinster Abstand = |a[0,1]| -> ~0.001 == ausreichend parallel
                ' if the angle between two lines is zero degree and
                ' they are on the same z-plane, Fkt gibt falsches Erg zurück
                ' I, J betraglich gleich
                ' K und Linien sind parallel.
                Dim TresHold As Double = 1E-05

                ' a, b, c, h and k form the normal equations for minimising |L1.Point + s*V1 -
                ' L2.Point - t*V2|². They read s*a + t*b = h and s*b + t*c = k.
                Dim a As Double = L1.Vector.I * L1.Vector.I + L1.Vector.J * L1.Vector.J + L1.Vector.K * L1.Vector.K '((g1 * b)² - (g1² * b²))
                Dim b As Double = -(L1.Vector.I * L2.Vector.I + L1.Vector.J * L2.Vector.J + L1.Vector.K * L2.Vector.K)
                Dim c As Double = L2.Vector.I * L2.Vector.I + L2.Vector.J * L2.Vector.J + L2.Vector.K * L2.Vector.K '(b²-b²)
                Dim d As Double = L1.Point.X * L1.Vector.I + L1.Point.Y * L1.Vector.J + L1.Point.Z * L1.Vector.K
                Dim e As Double = L1.Point.X * L2.Vector.I + L1.Point.Y * L2.Vector.J + L1.Point.Z * L2.Vector.K
                Dim f As Double = L2.Point.X * L1.Vector.I + L2.Point.Y * L1.Vector.J + L2.Point.Z * L1.Vector.K
                Dim g As Double = L2.Point.X * L2.Vector.I + L2.Point.Y * L2.Vector.J + L2.Point.Z * L2.Vector.K
                Dim h As Double = f - d
                Dim k As Double = e - g

                ' denom = |V1|²|V2|² - (V1·V2)², the squared length of V1 x V2, so it is zero for
                ' parallel directions. For unit vectors 1e-05 corresponds to an angle of about
                ' 0.18°. denom grows with the fourth power of the vector length, so with longer
                ' vectors smaller angles still pass.
                Dim denom As Double = a * c - b * b
                If Abs(denom) < TresHold Then Return Nothing

                ' Faltor der Geradengleichung
                Dim s As Double = (h * c - b * k) / denom
                Dim t As Double = (a * k - h * b) / denom

                Dim _Schnittpunkt As New Point

                ' Example: L1 through (0, 0, 0) along (1, 0, 0) and L2 through (0, 1, 1) along (0,
                ' 1, 0) give s = 0 and t = -1. The closest points are (0, 0, 0) and (0, 0, 1), so
                ' the result is (0, 0, 0.5).
                _Schnittpunkt.X = (L1.Point.X + s * L1.Vector.I + L2.Point.X + t * L2.Vector.I) / 2
                _Schnittpunkt.Y = (L1.Point.Y + s * L1.Vector.J + L2.Point.Y + t * L2.Vector.J) / 2
                _Schnittpunkt.Z = (L1.Point.Z + s * L1.Vector.K + L2.Point.Z + t * L2.Vector.K) / 2
                Schnittpunkt = _Schnittpunkt
            Catch ex As Exception
                MessageBox.Show(ex.Message, "IntersectLineLine", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return Schnittpunkt
        End Function
        ''' <summary>
        ''' Intersection Plane-Line-Plane
        ''' </summary>
        ''' <param name="Plane1"></param>
        ''' <param name="Plane2"></param>
        ''' <returns></returns>
        Public Shared Function FromPlanePlaneLineIntersection(Plane1 As Plane, Plane2 As Plane) As Point
            ' The auxiliary plane runs through Plane1.Point and takes Vektor3.Cross of both
            ' normals as its normal. The result is where the line from Line.IntersetctPlanePlane
            ' meets that plane, or Nothing when no point is found.
            Dim Schnittpunkt As Point = Nothing
            Try
                Dim DirectionVector As SOLLETIX.Vektor3 = Vektor3.Cross(Plane1.Vector, Plane2.Vector)
                Dim IntersektingPlane As New Plane(Plane1.Point, DirectionVector)
                Dim LineF As New Line
                LineF = Line.IntersetctPlanePlane(Plane1, Plane2)
                Dim SchnittpunktOnTheLine As Point = IntersectLinePlane(LineF, IntersektingPlane)
                If SchnittpunktOnTheLine IsNot Nothing Then
                    Schnittpunkt = SchnittpunktOnTheLine
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "FromPlanePlaneLineIntersection", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return Schnittpunkt
        End Function
        ''' <summary>
        ''' Signed distance from P to plane E. It is positive when P lies on the side the normal
        ''' points to, negative on the other side and zero on the plane. Example: plane z = 0 with
        ''' normal (0, 0, 1) and P = (3, 4, -2) gives projection (3, 4, 0) and distance -2. Any
        ''' exception is swallowed and 0 is returned.
        ''' </summary>
        Public Shared Function DistancePointPlane(ByVal P As Point, ByVal E As Plane) As Double
            Dim Dist As Double = 0.0

            Try
                Dim TheShold As Double = 0.00001
                ' The sign test below compares a unit vector with E.Vector component by component,
                ' so the normal must have unit length at that point.
                E.Vector = E.Vector.Normalize 'Theoretisch nicht nötig!
                Dim PunktAufGerade As New Line(P, E.Vector)
                Dim PROJPt As Point = ProjectPointToPlane(P, E)
                Dim RevVector As SOLLETIX.Vektor3 = (PROJPt - P).ToVector
                RevVector = (P - PROJPt).ToVector
                ' Normalize changes the instance it is called on, so the clone keeps RevVector at
                ' full length. Normalizing RevVector itself would turn every distance into 1 or
                ' -1.
                Dim NormalizedVector As SOLLETIX.Vektor3 = RevVector.Clone
                NormalizedVector.Normalize()
                ' Each component must match within 1e-5. An opposite direction, or the zero vector
                ' of a point on the plane, takes the negative branch.
                If (Abs(NormalizedVector.I - E.Vector.I) < TheShold _
                    AndAlso Abs(NormalizedVector.J - E.Vector.J) < TheShold _
                    AndAlso Abs(NormalizedVector.K - E.Vector.K) < TheShold) Then

                    Dist = RevVector.Lenght
                Else
                    Dist = -RevVector.Lenght
                End If
            Catch ex As Exception
            End Try
            Return Dist
        End Function
        ''' <summary> Projektion Punkt auf Gerade </summary>
        Public Shared Function ProjectPointToLine(P As Point, L As Line) As Point
            ' Computes L.Point + proj(P) - proj(L.Point). By linearity this equals L.Point plus
            ' the projection of (P - L.Point) onto L.Vector. Example: L through (1, 1, 0) along
            ' (2, 0, 0) and P = (4, 5, 6): (3, 4, 6) projects to (3, 0, 0), so the result is (4,
            ' 1, 0).
            Dim Projection As Point = Nothing
            Try
                'Punkt nach m(x): Projektion Ortsvektor Punkt -> Vector der Geraden
                Dim SecondTerm As Point = Point3.GetOrthoganalProjectedVector(P.ToVector(), L.Vector).ToPoint
                ' Projektion Ortsvektor Punkt -> Vector der Geraden
                Dim F As Point = Point3.GetOrthoganalProjectedVector(L.Point.ToVector(), L.Vector).ToPoint
                Dim FirstTerm As Point = SecondTerm - F
                ' Projektion Ortsvektor Punkt -> Vector von Punkt fer Geraden bis P ist mit
                'zusätzlige Addition wieder der Gerade
                Dim C As Point = L.Point + FirstTerm
                Projection = C
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Structure Point3 - ProjectPointToLine", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return Projection
        End Function
#End Region
        Public Shared Function CreatePointData(ByVal P As Point) As PCDLRN.PointData
            Dim data As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
            data.X = P.X
            data.Y = P.Y
            data.Z = P.Z
            Return data
        End Function
        Public Shared Function ConvertPointData(ByVal PointData As PCDLRN.PointData) As Point
            Return New Point With {.X = PointData.X, .Y = PointData.Y, .Z = PointData.Z}
        End Function
        ''' <summary>
        ''' Counterpart of ToLocalCoordinates: the same matrix and level plane go to
        ''' TransformDataBack instead of TransformDataForward. Keep both argument lists alike.
        ''' </summary>
        Public Shared Function ToPCDCADCoordinates(ByVal P As Point, DMISMatrix As PCDLRN.DmisMatrix, PCDLevelPlane As PCDLRN.ENUM_AXIS_TYPE) As Point
            Dim PointData As PointData = CreatePointData(P)
            DMISMatrix.TransformDataBack(PointData, 0, PCDLevelPlane)
            P = ConvertPointData(PointData)
            ToPCDCADCoordinates = P
        End Function
        Public Shared Function ToLocalCoordinates(ByVal P As Point, DMISMatrix As PCDLRN.DmisMatrix, PCDLevelPlane As PCDLRN.ENUM_AXIS_TYPE) As Point
            Dim PointData As PointData = CreatePointData(P)
            DMISMatrix.TransformDataForward(PointData, 0, PCDLevelPlane)
            P = ConvertPointData(PointData)
            ToLocalCoordinates = P
        End Function
        Public Shared Function ToLocalCoordinates(ByVal P As Point, ByRef Cmd As Command) As Point
            If Cmd Is Nothing Then Return Nothing

            Dim Cmnds As Commands = Cmd.Parent
            ' As in Vektor3.ToLocalCoordinates, the insertion point is moved behind Cmd before
            ' reading the alignment and is left there.
            Cmnds.InsertionPointAfter(Cmd)
            Dim AlignCmd As AlignCmnd = Cmnds.CurrentAlignment.AlignmentCommand

            Dim PointData As PointData = CreatePointData(P)
            AlignCmd.CadToPartMatrix.TransformDataForward(PointData, 0, 0)
            P = ConvertPointData(PointData)
            ToLocalCoordinates = P
        End Function
        ''' <summary>
        ''' Returns Nothing when the command is Nothing or GetData reports failure. The data is
        ''' requested for the alignment current in the command's parent.
        ''' </summary>
        Public Shared Function GetCenterFromPCDFeature(_cmd As PCDLRN.Command, _TheoMeas As FDATA_DATASET) As Point
            If _cmd Is Nothing Then Return Nothing

            Dim AlignName As String = _cmd.Parent.CurrentAlignment.ID
            Dim Rtn As New Point

            Dim Nominal_Cmd As PCDLRN.FeatCmd = _cmd.FeatureCommand
            Dim MyData As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
            If Nominal_Cmd.GetData(MyData, 0, _TheoMeas, 13, AlignName, 0) = True Then
                Rtn = New Point(MyData)
                Return Rtn
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Höchster Punkt auf einer Geraden, die von O (0 0 0 0) ausgeht.
        ''' </summary>
        ''' <param name="Punkte">Koordinaten Punktwolke</param>
        ''' <param name="Richtung">Richtung der Suche</param>
        Public Shared Function HoechsterPunkt(ByVal Punkte() As Point, ByVal Richtung As SOLLETIX.Vektor3) As Point
            ' Returns the point whose projection onto the line through the origin along Richtung
            ' lies furthest in the direction of Richtung. Projections behind the origin count as
            ' negative. Ties keep the earlier point, and an empty array returns Nothing. Example:
            ' Richtung (0, 0, 1) with (0, 0, 5) and (1, 1, -8) gives 5 and -8, so (0, 0, 5) is
            ' returned.
            Dim Ergebnis As Point = Nothing

            Dim G As New Line(New Point(0, 0, 0), Richtung)
            If Punkte.Count = 0 Then
                Return Nothing
            End If

            ' Starting at Double.MinValue lets any real distance of the first point beat it.
            Dim Max As Double = Double.MinValue
            For Each _Point As Point In Punkte
                'Projektion auf Gerade
                Dim PROJPt As Point = ProjectPointToLine(_Point, G)
                Dim RevVector As SOLLETIX.Vektor3 = PROJPt.ToVector.Normalize
                Dim Dist As Double
                Dist = PROJPt.Lenght

                ' A projection at the origin normalizes to a zero vector, whose dot product is 0,
                ' so it counts as +0.
                If (RevVector.IstGegenläufig(Richtung)) Then
                    Dist *= -1
                End If
                If Dist > Max Then
                    Ergebnis = _Point
                    Max = Dist
                End If
            Next
            Return Ergebnis
        End Function
    End Structure
    Public Structure RotateAnglesForKS
        Public RotateAngle As RotateAngles
        ''' <summary>
        ''' Transforms the unit X and Y axes with ZielKS and reads the rotation angles from their
        ''' spherical coordinates. AboutZPlus is the azimuth of the new X axis and AboutYPlus is
        ''' (polar - 90) of the new X axis. AboutXPlus comes from the polar angle of the new Y axis.
        ''' Unchanged axes (1, 0, 0) and (0, 1, 0) give 0 for all three. An X axis tilted 30° up
        ''' toward +Z has polar 60° and gives AboutYPlus = -30. The result is also stored in
        ''' RotateAngle of this instance.
        ''' </summary>
        Public Function GetRotateAngles(ZielKS As DmisMatrix) As RotateAngles
            Dim RotateAngle As New RotateAngles

            ' Z Axis Rotation
            Dim Y_UnitVector As New SOLLETIX.Vektor3(0, 1, 0)
            ' X Axis Rotation
            Dim X_UnitVector As New SOLLETIX.Vektor3(1, 0, 0)
            Dim i_ThePCDKSPointData As PointData = X_UnitVector.ToPCDPointData
            Dim j_ThePCDCadKSPointData As PointData = Y_UnitVector.ToPCDPointData

            ZielKS.TransformDataForward(i_ThePCDKSPointData, 1, 0)
            ZielKS.TransformDataForward(j_ThePCDCadKSPointData, 1, 0)

            X_UnitVector.IJK(i_ThePCDKSPointData.I, i_ThePCDKSPointData.J, i_ThePCDKSPointData.K)
            Y_UnitVector.IJK(j_ThePCDCadKSPointData.I, j_ThePCDCadKSPointData.J, j_ThePCDCadKSPointData.K)

            Dim KugelX As New KugelKoordinate
            Dim KugelY As New KugelKoordinate

            KugelX = Point3.ToSphereCoordinates(X_UnitVector.ToPoint)
            KugelY = Point3.ToSphereCoordinates(Y_UnitVector.ToPoint)

            RotateAngle.AboutZPlus = KugelX.Azimutwinkel
            RotateAngle.AboutYPlus = -((90 - KugelX.Polarwinkel))

            ' The sign of J decides on which side of 90° the polar angle of the new Y axis is
            ' counted.
            If Y_UnitVector.J >= 0 Then
                RotateAngle.AboutXPlus = 90 - KugelY.Polarwinkel
            Else
                RotateAngle.AboutXPlus = 90 + KugelY.Polarwinkel
            End If

            Me.RotateAngle = RotateAngle
            Return RotateAngle
        End Function

    End Structure
End Namespace
Namespace SOLLETIX.Structures
    Public Structure VectorPoint3
        Public VP As VectorPoint
        Public Shared Function ToPCDCADCoordinates(ByVal VP As VectorPoint, DMISMatrix As PCDLRN.DmisMatrix, PCDLevelPlane As PCDLRN.ENUM_AXIS_TYPE) As VectorPoint
            Dim PCD_VP As VectorPoint = New VectorPoint With {
            .Point = Structures.Point3.ToPCDCADCoordinates(VP.Point, DMISMatrix, PCDLevelPlane),
            .Vector = Structures.Vektor3.VectorToPCDCADCoordinates(VP.Vector, DMISMatrix)}
            Return PCD_VP
        End Function
        Public Shared Function ToLocalCoordinates(ByVal VP As VectorPoint, DMISMatrix As PCDLRN.DmisMatrix, PCDLevelPlane As PCDLRN.ENUM_AXIS_TYPE) As VectorPoint
            Dim lcVP As VectorPoint = New VectorPoint With {
            .Point = Structures.Point3.ToLocalCoordinates(VP.Point, DMISMatrix, PCDLevelPlane),
            .Vector = Structures.Vektor3.ToLocalCoordinates(VP.Vector, DMISMatrix, PCDLevelPlane)}

            Return lcVP
        End Function

    End Structure
End Namespace
