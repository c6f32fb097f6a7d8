' Measures the separation of two points in several ways and, given a plane normal, their offsets
' relative to that plane. The constructor stores the absolute coordinate differences, the full
' distance, the distances after dropping one coordinate, and dA, the distance of P2 from the plane
' through P1 with normal V1. All of these sit behind read/write properties that nothing
' recomputes. The two ComputeDb overloads return an in-plane distance on demand but do not write
' it into dB, which holds only what a caller assigns.
Imports System.Windows

Namespace SOLLETIX
Public Class Distance

#Region "Variablen"

    Private Const ConstClassName = "Distance"

#End Region 'Variablen

#Region "Membervariablen"
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _X As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _Y As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _Z As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _XY As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _YZ As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _ZX As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _Direct As Double
    ''' <summary>
    ''' dA is filled by the constructor; dB is set only through its property.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _dA As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _dB As Double

#End Region 'Membervariablen

#Region "Constructor"

    ''' <summary>
    ''' Berechnet die Distanzen zwischen P1 und P2 sowie den Abstand von P2 zur Ebene durch P1 mit der Normalen V1
    ''' </summary>
    ''' <param name="P1"></param>
    ''' <param name="P2"></param>
    ''' <param name="V1"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal P1 As Point, ByVal P2 As Point, ByVal V1 As Vektor3)
        Dim cProcName As String = "Distance.New()"
        ' Example: P1=(0,0,0), P2=(3,4,12), V1=(0,0,1) gives X=3, Y=4, Z=12, Direct=13, XY=5,
        ' YZ≈12.65, ZX≈12.37 and dA=12.
        Try
            Dim DistanceVector As Point
            DistanceVector = P1 - P2
            _X = System.Math.Abs(DistanceVector.X)
            _Y = System.Math.Abs(DistanceVector.Y)
            _Z = System.Math.Abs(DistanceVector.Z)
            _Direct = DistanceVector.Lenght

            Dim PointDaten As Point
            ' Coordinaten direkt in Literale eingeben

            ' Berechne die projizierten Distanzen in xy, yz und zx
            Dim PerpendicularXY As New Plane(0, 0, 0, 0, 0, 1)
            Dim PerpendicularYZ As New Plane(0, 0, 0, 1, 0, 0)
            Dim PerpendicularZX As New Plane(0, 0, 0, 0, 1, 0)

            ' Ebene über P1 mit Vektor V1 bilden
            Dim Ebene As New Plane(P1, V1)

            PointDaten = Structures.Point3.ProjectPointToPlane(P1, PerpendicularXY)
            Dim PointDaten2 As Point = Structures.Point3.ProjectPointToPlane(P2, PerpendicularXY)
            _XY = (PointDaten - PointDaten2).Lenght

            PointDaten = Structures.Point3.ProjectPointToPlane(P1, PerpendicularYZ)
            PointDaten2 = Structures.Point3.ProjectPointToPlane(P2, PerpendicularYZ)
            _YZ = (PointDaten - PointDaten2).Lenght

            PointDaten = Structures.Point3.ProjectPointToPlane(P1, PerpendicularZX)
            PointDaten2 = Structures.Point3.ProjectPointToPlane(P2, PerpendicularZX)
            _ZX = (PointDaten - PointDaten2).Lenght

            ' dA abstand zwischen Ebene E und Punkt P2
            PointDaten2 = Structures.Point3.ProjectPointToPlane(P2, Ebene)
            ' P2 is measured to its foot on the plane, so dA is the unsigned normal distance,
            ' whichever side of the plane P2 lies on.
            _dA = (P2 - PointDaten2).Lenght

        Catch ex As Exception
            ' On failure, the error is shown and passed on to the caller.
            MessageBox.Show(ex.Message, cProcName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Throw
        End Try
    End Sub

#End Region 'Constructor

    Public Property X() As Double
        Get
            Return _X
        End Get
        Set(ByVal Value As Double)
            _X = Value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return _Y
        End Get
        Set(ByVal Value As Double)
            _Y = Value
        End Set
    End Property

    Public Property Z() As Double
        Get
            Return _Z
        End Get
        Set(ByVal Value As Double)
            _Z = Value
        End Set
    End Property

    Public Property XY() As Double
        Get
            Return _XY
        End Get
        Set(ByVal Value As Double)
            _XY = Value
        End Set
    End Property

    Public Property YZ() As Double
        Get
            Return _YZ
        End Get
        Set(ByVal Value As Double)
            _YZ = Value
        End Set
    End Property

    Public Property ZX() As Double
        Get
            Return _ZX
        End Get
        Set(ByVal Value As Double)
            _ZX = Value
        End Set
    End Property

    Public Property Direct() As Double
        Get
            Return _Direct
        End Get
        Set(ByVal Value As Double)
            _Direct = Value
        End Set
    End Property

    Public Property dA() As Double
        Get
            Return _dA
        End Get
        Set(ByVal Value As Double)
            _dA = Value
        End Set
    End Property

    Public Property dB() As Double
        Get
            Return _dB
        End Get
        Set(ByVal Value As Double)
            _dB = Value
        End Set
    End Property

#Region "Public methods"
    ''' <summary>
    ''' Measures P2's distance from P1 along one in-plane direction. dbVector is projected into the
    ''' plane through P1, P2 is dropped into that plane and then onto the line through P1 along that
    ''' direction, and the foot's distance to P1 is returned. Example: normal (0,0,1), dbVector
    ''' (1,0,1), P2 (3,4,12) gives the foot (3,0,0) and 3. The result is unsigned; on error it is
    ''' shown and NaN is returned.
    ''' </summary>
    Public Function ComputeDb(ByVal P1 As Point, _
                              ByVal V1Normal As Vektor3, _
                              ByVal P2 As Point, _
                              ByVal dbVector As Vektor3) As Double

        Dim db As Double = Double.NaN
        Dim cProcName As String = String.Format("{0} - {1}", ConstClassName, "ComputeDb")
        Try
            ' Projiziere den dbVector auf die Ebene(P1, V1Normal)
            ' G = Bilden der Geraden(P1, projizierter Vektor)
            ' berechnet die dB-Distance über den Lotpunkt von P2 auf G
            Dim E As Plane
            Dim G As Line

            E = New Plane(P1, V1Normal)
            Dim V2 As Vektor3
            V2 = dbVector.ProjectIntoPlane(E)

            G = New Line(P1, V2)
            Dim PSideLineDbDistance As Point = P2.ProjectToPlane(E).ProjectToLine(G)
            db = (P1 - PSideLineDbDistance).Lenght

        Catch ex As Exception
            MessageBox.Show(ex.Message, cProcName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return db
    End Function

    ''' <summary>
    ''' Returns the full in-plane distance from P1 to P2's projection, with no restriction to a
    ''' direction; normal (0,0,1) and P2 (3,4,12) give 5. On error it is shown and NaN is returned.
    ''' </summary>
    Public Function ComputeDb(ByVal P1 As Point, _
                              ByVal V1Normal As Vektor3, _
                              ByVal P2 As Point) As Double

        Dim db As Double = Double.NaN
        Dim cProcName As String = String.Format("{0} - {1}", ConstClassName, "ComputeDb")
        Try
            ' Ebene(P1, V1Normal) bilden
            Dim E As Plane
            E = New Plane(P1, V1Normal)

            ' NUR bei einem Draht ist es kein problem. Ein Punkt nach unten projizieren
            Dim PSideLineDbDistance As Point = P2.ProjectToPlane(E)
            db = (P1 - PSideLineDbDistance).Lenght

        Catch ex As Exception
            MessageBox.Show(ex.Message, cProcName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return db
    End Function

#End Region 'Public methods

End Class
End Namespace
