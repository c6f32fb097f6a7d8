' Derives coordinate-wise and projected distances between two points, and separately offsets a
' feature's point through the part thickness. The constructor takes the difference P1 - P2, stores
' its absolute components and full length, and measures the points' separation after projecting
' both onto the three coordinate planes. The results sit in fields behind read/write properties,
' and nothing recomputes them. The shared function TargetCoordinatesForFromFeatureCommand reads a
' point and a vector from a PCDLRN feature command and shifts the point along the vector by the
' command's thickness, depending on a toggle read from its parent.
Imports System.Windows

Namespace SOLLETIX
Public Class Compute

#Region "Membervariablen"
    ''' <summary>
    ''' Holds the absolute X difference of the two points; _Y and _Z hold the Y and Z counterparts.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _X As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _Y As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _Z As Double
    ''' <summary>
    ''' _XY, _YZ and _ZX hold the separation after projecting onto the XY, YZ and ZX planes, that
    ''' is, with the Z, X or Y difference dropped.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _XY As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _YZ As Double
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _ZX As Double
    ''' <summary>
    ''' Straight-line distance between the two points.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _Direct As Double

#End Region 'Membervariablen

#Region "Constructor"

    ''' <summary>
    ''' Berechnet die X-Y-Z-Koordinaten des Vektors und seine Lenght
    ''' </summary>
    ''' <param name="P1"></param>
    ''' <param name="P2"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal P1 As Point, ByVal P2 As Point)
        ' Any exception is shown in a message box and swallowed, so fields not yet set keep their
        ' default of 0. Example: P1=(3,4,12), P2=(0,0,0) gives X=3, Y=4, Z=12, Direct=13, XY=5,
        ' YZ=√160≈12.65, ZX=√153≈12.37.
        Try
            Dim DistanceVector As Point
            DistanceVector = P1 - P2
            _X = System.Math.Abs(DistanceVector.X)
            _Y = System.Math.Abs(DistanceVector.Y)
            _Z = System.Math.Abs(DistanceVector.Z)
            _Direct = DistanceVector.Lenght

            Dim PointDaten As Point
            ' Coordinaten direkt in Literale eingeben
            Dim PerpendicularXY As New Plane(0, 0, 0, 0, 0, 1)
            Dim PerpendicularYZ As New Plane(0, 0, 0, 1, 0, 0)
            Dim PerpendicularZX As New Plane(0, 0, 0, 0, 1, 0)
            PointDaten = Structures.Point3.ProjectPointToPlane(P1, PerpendicularXY)
            Dim PointDaten2 As Point = Structures.Point3.ProjectPointToPlane(P2, PerpendicularXY)
            _XY = (PointDaten - PointDaten2).Lenght

            PointDaten = Structures.Point3.ProjectPointToPlane(P1, PerpendicularYZ)
            PointDaten2 = Structures.Point3.ProjectPointToPlane(P2, PerpendicularYZ)
            _YZ = (PointDaten - PointDaten2).Lenght

            PointDaten = Structures.Point3.ProjectPointToPlane(P1, PerpendicularZX)
            PointDaten2 = Structures.Point3.ProjectPointToPlane(P2, PerpendicularZX)
            _ZX = (PointDaten - PointDaten2).Lenght

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Distance - Sub New()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

#End Region 'Constructor

    ''' <summary>
    ''' Gibt die Distance in x-Richtung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property X() As Double
        Get
            Return _X
        End Get
        Set(ByVal Value As Double)
            ' Setting this or any other distance property overwrites only that stored value; the
            ' other distances are not adjusted.
            _X = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die Distance in y-Richtung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Y() As Double
        Get
            Return _Y
        End Get
        Set(ByVal Value As Double)
            _Y = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die Distance in z-Richtung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Z() As Double
        Get
            Return _Z
        End Get
        Set(ByVal Value As Double)
            _Z = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die Distance in x-y-Richtung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property XY() As Double
        Get
            Return _XY
        End Get
        Set(ByVal Value As Double)
            _XY = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die Distance in y-z-Richtung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property YZ() As Double
        Get
            Return _YZ
        End Get
        Set(ByVal Value As Double)
            _YZ = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die Distance in z-x-Richtung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ZX() As Double
        Get
            Return _ZX
        End Get
        Set(ByVal Value As Double)
            _ZX = Value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die Distance in xyz-Richtung
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Direct() As Double
        Get
            Return _Direct
        End Get
        Set(ByVal Value As Double)
            _Direct = Value
        End Set
    End Property

#Region "Public methods"

    ''' <summary>
    ''' Returns Nothing when the command is Nothing, when the toggle value is outside 1 to 3, or
    ''' when an exception occurs before a result is assigned. Errors are shown together with the
    ''' command ID and are not rethrown.
    ''' </summary>
    Public Shared Function TargetCoordinatesForFromFeatureCommand(ByVal FeatCmd As PCDLRN.FeatCmd) As PCDLRN.PointData
        Dim PointDaten As PCDLRN.PointData = Nothing

        Try
            If FeatCmd Is Nothing Then Return Nothing

            Dim WerkzeugRichtung As Integer
            ' The toggle is read from the parent command, not from FeatCmd itself, and selects the
            ' branch below.
            WerkzeugRichtung = FeatCmd.Parent.GetToggleValue(CType(41, PCDLRN.ENUM_FIELD_TYPES), 0)

            ' Plattendicke holen
            Dim zPlattenDicke As Double
            zPlattenDicke = FeatCmd.Thickness   ' Die Ergebnis sind bereits in mm werte

            ' die Werte für den Einstechpukt aus dem Projekt lesen
            Dim VektorDaten_WZR As PCDLRN.PointData = TryCast(CreateObject("PCDLRN.PointData"), PCDLRN.PointData)
            ' Both reads use the same dataset (2) and coordinate system (13); type argument 1
            ' fills the direction vector and 0 fills the point.
            FeatCmd.GetData _
                (VektorDaten_WZR, CType(1, PCDLRN.FDATA_TYPES), CType(2, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
            Dim PointDaten_WZR As PCDLRN.PointData = TryCast(CreateObject("PCDLRN.PointData"), PCDLRN.PointData)
            FeatCmd.GetData _
                (PointDaten_WZR, CType(0, PCDLRN.FDATA_TYPES), CType(2, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))

            Dim Winkelvektor3 As New Vektor3(VektorDaten_WZR)
            Dim bohrPunkt As New Point(PointDaten_WZR)

            ' Cases 2 and 3 compute the same shifted point. The offset is the vector scaled by
            ' Thickness, so it equals Thickness only for a unit vector. Example: point (10,0,0),
            ' vector (0,0,-1), thickness 2 gives (10,0,-2); case 1 returns (10,0,0).
            Select Case WerkzeugRichtung
                Case 1
                    ' Top
                    PointDaten = bohrPunkt.ToPCDPointData
                Case 2
                    ' Bottom
                    PointDaten = (bohrPunkt + Winkelvektor3 * FeatCmd.Thickness).ToPCDPointData
                Case 3
                    ' beide Flächen
                    PointDaten = (bohrPunkt + Winkelvektor3 * FeatCmd.Thickness).ToPCDPointData
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message _
                & vbCrLf _
                & vbCrLf _
                & FeatCmd.ID, _
                "Compute - TargetCoordinatesForFromFeatureCommand()", _
                MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return PointDaten
    End Function

#End Region 'Public methods

End Class
End Namespace
