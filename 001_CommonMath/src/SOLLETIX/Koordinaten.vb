' Models a 3-D point with value-style arithmetic and converts it to and from PCDLRN PointData,
' GeometRi points and Vektor3 vectors. The operators always return new Point instances. The
' geometric tests (distance to a Line, on-line and bounded-line checks) therefore combine
' subtraction with Lenght without changing the receiver. Methods that take a Command work on its
' Parent command list and that list's CurrentAlignment, and WriteMoveCommand moves the list's
' insertion point so that new commands land after the given one. Transform maps direction vectors
' between coordinate systems of the current alignment, and does so only when the supplied command
' is the list's CurrentCommand.
Imports System.Globalization
Imports GeometRi
Imports MathNet.Numerics
Imports PCDLRN
Namespace SOLLETIX
''' <summary>
''' Ein Punkt im Raum
''' </summary>
<Serializable> Public Class Point
    Implements ICloneable

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reads the feature's last measured pcdAD_TYPE data in workpiece coordinates of the command's
    ''' current alignment. A null command, a command without a FeatureCommand, or a PointData that
    ''' could not be created leaves the point at (0, 0, 0).
    ''' </summary>
    Public Sub New(cmd As Command)
        If cmd IsNot Nothing AndAlso cmd.FeatureCommand IsNot Nothing Then
            Dim PointData As PointData = CreateObject("PCDLRN.PointData")
            If Not PointData Is Nothing Then
                cmd.FeatureCommand.GetData(PointData, FDATA_TYPES.pcdAD_TYPE, FDATA_DATASET.pcdLAST_MET, FDATA_COORDSYS.pcdWORKPIECE, cmd.Parent.CurrentAlignment.ID, Nothing)
                Me.X = PointData.X
                Me.Y = PointData.Y
                Me.Z = PointData.Z
            End If
        End If
    End Sub

    Public Sub New(X As Double, Y As Double, Z As Double)
        Me.X = X
        Me.Y = Y
        Me.Z = Z
    End Sub

    ''' <summary>
    ''' Copies the three coordinates rather than keeping the reference, so later changes to P do not
    ''' affect this point; P must not be Nothing.
    ''' </summary>
    Public Sub New(P As Point)
        X = P.X
        Y = P.Y
        Z = P.Z
    End Sub

    Public Sub New(PointData As PCDLRN.PointData)
        X = PointData.X
        Y = PointData.Y
        Z = PointData.Z
    End Sub

    ''' <summary>
    ''' Addition von zwei Punkten
    ''' </summary>
    Public Shared Operator +(P1 As Point, P2 As Point) As Point
        Return New Point(P1.X + P2.X, P1.Y + P2.Y, P1.Z + P2.Z)
    End Operator

    ''' <summary>
    ''' Translates by a vector, taking I, J, K as X, Y, Z offsets; for example (1, 2, 3) + (0, 0, 5)
    ''' gives (1, 2, 8).
    ''' </summary>
    Public Shared Operator +(P As Point, V As Vektor3) As Point
        Return New Point(P.X + V.I, P.Y + V.J, P.Z + V.K)
    End Operator

    ''' <summary>
    ''' Subtraktion von zwei Punkten
    ''' </summary>
    Public Shared Operator -(P1 As Point, P2 As Point) As Point
        Return New Point(P1.X - P2.X, P1.Y - P2.Y, P1.Z - P2.Z)
    End Operator

    Public Shared Operator -(P As Point, V As Vektor3) As Point
        Return New Point(P.X - V.I, P.Y - V.J, P.Z - V.K)
    End Operator

    ''' <summary>
    ''' Multiplikation mit einer Zahl
    ''' </summary>
    Public Shared Operator *(D As Double, P As Point) As Point
        ' Both operand orders scale every component, so 2 * P and P * 2 give the same new point.
        Return New Point(D * P.X, D * P.Y, D * P.Z)
    End Operator

    ''' <summary>
    ''' Multiplikation mit einer Zahl
    ''' </summary>
    Public Shared Operator *(P As Point, D As Double) As Point
        Return New Point(D * P.X, D * P.Y, D * P.Z)
    End Operator

    ''' <summary>
    ''' Division durch eine Zahl
    ''' </summary>
    Public Shared Operator /(P As Point, D As Double) As Point
        ' Division by zero follows Double rules and yields infinities or NaN instead of throwing.
        Return New Point(P.X / D, P.Y / D, P.Z / D)
    End Operator

    ''' <summary>
    ''' Negation
    ''' </summary>
    Public Shared Operator -(P As Point) As Point
        Return New Point(-P.X, -P.Y, -P.Z)
    End Operator

    ''' <summary>
    ''' X
    ''' </summary>
    Public Property X As Double

    ''' <summary>
    ''' Y
    ''' </summary>
    Public Property Y As Double

    ''' <summary>
    ''' Z
    ''' </summary>
    Public Property Z As Double

    ''' <summary>
    ''' Equality is tolerance based: the points match when their Euclidean distance is below 1e-9,
    ''' so (0, 0, 0) equals (0, 0, 5e-10). Any non-Point argument gives False.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Dim P2 = TryCast(obj, Point)
        If P2 Is Nothing Then
            Return False
        End If

        Return (Me - P2).Lenght < 0.000000001
    End Function

    ''' <summary>
    ''' Abstand zu einer Geraden
    ''' </summary>
    Public Function DistanceToLine(_Line As Line) As Double
        ' Projects a clone onto the line and measures back to this point. ProjectToLine yields
        ' Nothing when the projection throws, and the subtraction then raises a
        ' NullReferenceException.
        Return (CType(Clone(), Point).ProjectToLine(_Line) - Me).Lenght
    End Function

    ''' <summary>
    ''' Liegt der Punkt auf der Geraden
    ''' </summary>
    Public Function IsPointOnLine(_Line As Line) As Boolean
        ' Uses a 1e-5 tolerance, which is much looser than the 1e-9 that Equals uses.
        Return DistanceToLine(_Line) < 0.00001
    End Function

    ''' <summary>
    ''' Liegt der Punkt auf der Geraden und liegt zwischen Startpunkt und Endpunkt
    ''' </summary>
    Public Function IsPointBetweenStartPointAndEndPoint(_Line As Line) As Boolean
        If IsPointOnLine(_Line) Then

            ' The offset runs from the line's start point to this point. Its normalized direction
            ' must match the line's Vector within 1e-5, which accepts only the side the line
            ' points to. Example: start (0, 0, 0), Vector (1, 0, 0), Length 10. The point (4, 0,
            ' 0) gives difference 0 and 4 <= 10, so True; the point (-4, 0, 0) gives a difference
            ' of length 2, so False.
            Dim newVector As Point = -_Line.Point + Me
            Dim newVektor3 As Vektor3 = newVector.ToNormalizedVector

            'Bedingung für die Seite
            Dim PlusVector As Vektor3 = _Line.Vector + newVektor3 'kleiner eigentlich 0 
            Dim MinusVector As Vektor3 = _Line.Vector - newVektor3 'größer eigentlich 0 

            Dim A As Boolean = False

            If MinusVector.Lenght < 0.00001 Then
                A = True
            End If

            ' A direction match still returns False when Length is zero or negative.
            If A AndAlso _Line.Length > 0 Then
                Return newVector.Lenght <= _Line.Length
            End If

        End If

        Return False
    End Function

    ''' <summary>
    ''' Creates a new PCDLRN.PointData through COM and copies X, Y, Z into it; the result equals
    ''' that of ToPCDPointData.
    ''' </summary>
    Public Function CreatePointData() As PointData
        Dim PD As PointData = CreateObject("PCDLRN.PointData")
        PD.X = Me.X
        PD.Y = Me.Y
        PD.Z = Me.Z
        Return PD
    End Function

    ''' <summary>
    ''' Inserts a move-point command after Cmd and writes this point's coordinates as text fields.
    ''' Cmd is ByRef and afterwards refers to the new command, but the return value is the command
    ''' that was passed in. Exceptions are shown in a warning box and not rethrown.
    ''' </summary>
    Public Function WriteMoveCommand(ByRef Cmd As Command) As Command
        Dim RetVal As Command = Cmd
        Dim cMeName As String = String.Format("{0} - {1}", NameOf(Point), NameOf(WriteMoveCommand))

        Try
            If Cmd Is Nothing Then
                Return Nothing
            End If

            Dim entities As Commands = Cmd.Parent

            ' Positions the list so that Add places the new command directly after Cmd.
            entities.InsertionPointAfter(Cmd)
            Cmd = entities.Add(OBTYPE.pcdMOVE_PT, True)
            Cmd.Marked = True

            ' Invariant culture keeps a decimal point in the text, so 3.5 becomes "3.5" even where
            ' the current culture would write "3,5".
            Cmd.PutText(Me.X.ToString(CultureInfo.InvariantCulture), ENUM_FIELD_TYPES.pcdX_FIELD, 0)
            Cmd.PutText(Me.Y.ToString(CultureInfo.InvariantCulture), ENUM_FIELD_TYPES.pcdY_FIELD, 0)
            Cmd.PutText(Me.Z.ToString(CultureInfo.InvariantCulture), ENUM_FIELD_TYPES.pcdZ_FIELD, 0)

            Cmd.ReDraw()

            ' Leaves the insertion point after the new command, so a following write chains after
            ' it.
            entities.InsertionPointAfter(Cmd)

        Catch ex As Exception
            Windows.MessageBox.Show(ex.Message, cMeName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Warning)
        End Try

        Return RetVal

    End Function

    ''' <summary>
    ''' Diese Methode transformiert den Punkt in die Teilekoordinaten und gibt den Punkt in dem neuen Koordinatensystem. OHNE
    ''' die Werkstück-Korrekturen aus.
    ''' </summary>
    Public Function ToLocalCoordinates(ByVal Cmd As Command) As Point
        ' Forward-transforms a PointData copy through the current alignment's CadToPartMatrix and
        ' converts the result with Point3.ConvertPointData. As a side effect the insertion point
        ' moves after Cmd; a null Cmd gives Nothing.
        If Cmd Is Nothing Then
            Return Nothing
        End If

        Dim entities As Commands = Cmd.Parent

        entities.InsertionPointAfter(Cmd)

        Dim AliCommand As AlignCmnd = entities.CurrentAlignment.AlignmentCommand

        Dim P = CreatePointData()
        AliCommand.CadToPartMatrix.TransformDataForward(P, ENUM_TRANSFORMATION_TYPES.pcdFORWARD, ENUM_PLANE_TYPE.pcdDNA)

        Return Common.Math.SOLLETIX.Structures.Point3.ConvertPointData(P)
    End Function

    ''' <summary>
    ''' Diese Methode transformiert den Punkt in die Teilekoordinaten und gibt den Punkt in dem neuen Koordinatensystem. OHNE
    ''' die Werkstück-Korrekturen aus.
    ''' </summary>
    Public Function ToLocalCoordinates(ByVal KSDmisMatrix As DmisMatrix) As Point
        ' Applies the same forward transform with a caller-supplied matrix, so no command list is
        ' touched.
        If KSDmisMatrix Is Nothing Then
            Return Nothing
        End If

        Dim P = CreatePointData()
        KSDmisMatrix.TransformDataForward(P, ENUM_TRANSFORMATION_TYPES.pcdFORWARD, ENUM_PLANE_TYPE.pcdDNA)

        Return Common.Math.SOLLETIX.Structures.Point3.ConvertPointData(P)
    End Function

    Public Sub XYZ(X As Double, Y As Double, Z As Double)
        ' Sets the coordinates in place, unlike the operators, which create new points;
        ' VectorPoint's six-value constructor fills its default Point this way.
        Me.X = X
        Me.Y = Y
        Me.Z = Z
    End Sub

    Public Function ToPCDPointData() As PCDLRN.PointData
        Dim PD As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
        PD.X = Me.X
        PD.Y = Me.Y
        PD.Z = Me.Z
        Return PD
    End Function

    Public Function ToGeometRiPoint3d() As GeometRi.Point3d
        Return New GeometRi.Point3d(Me.X, Me.Y, Me.Z)
    End Function

    ''' <summary>
    ''' Umwandlung des Punktes in einen Vektor
    ''' </summary>
    Public Function ToVector() As Vektor3
        Return New Vektor3 With {
            .I = X,
            .J = Y,
            .K = Z
        }
    End Function

    ''' <summary>
    ''' Umwandlung des Punktes in einen normierten Vektor.
    ''' </summary>
    Public Function ToNormalizedVector() As Vektor3
        Dim V As New Vektor3 With {
            .I = X,
            .J = Y,
            .K = Z
        }
        V.Normalize()

        Return V
    End Function

    ''' <summary>Gibt die Länge des Punktes als 3-d Vektor zurück</summary>
    Public ReadOnly Property Lenght As Double
        Get
            ' Gives the distance from the origin, for example 5 for (3, 4, 0). Equals and the
            ' distance tests call it on the difference of two points.
            Return System.Math.Sqrt(X * X + Y * Y + Z * Z)
        End Get
    End Property

    ''' <summary>
    ''' Liegt der Punkt auf einer begrenzte Linie am Start- oder Endpunkt
    ''' </summary>
    ''' <param name="L">Linie</param>
    ''' <param name="Treshold">Abstand Endpunkt der Linie in mm als Schwellwert</param>
    Public Function IsPointStartOrEndPointOnBoundedLine(L As Line, Optional Treshold As Double = 0.5) As Boolean
        ' Assigning to the function name makes False the result whenever neither threshold test
        ' returns. A NaN Length also yields False.
        IsPointStartOrEndPointOnBoundedLine = False

        If Double.IsNaN(L.Length) Then
            Return False
        End If

        ' Uses strict comparisons. With the default 0.5 and start (0, 0, 0), the point (0.3, 0.4,
        ' 0) is exactly 0.5 away and is rejected, while (0.3, 0, 0) is accepted.
        Dim STreshold = (L.Point - Me).Lenght
        Dim ETreshold = (L.EndPoint - Me).Lenght

        If STreshold < Treshold Then
            Return True
        End If

        If ETreshold < Treshold Then
            Return True
        End If

    End Function

    ' liegt in Draufsicht auf der Geraden
    Public Function IsPointLaysOnBoundedLine(L As Line) As Boolean
        ' The result starts as False and becomes True only when the offset from the start point is
        ' not opposite to the line's Vector (IstGegenläufig with tolerance 0) and is no longer
        ' than Length. A NaN Length gives False.
        IsPointLaysOnBoundedLine = False
        If Double.IsNaN(L.Length) Then
            Return False
        End If

        Dim P = Me - L.Point

        Dim V = P.ToNormalizedVector()
        V.IstGegenläufig(L.Vector, 0)

        ' liegt auf der Geraden
        If V.IstGegenläufig(L.Vector, 0) Then
            Return False
        End If

        If P.Lenght <= L.Length Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Projects along the plane normal by intersecting the line through this point in direction
    ''' E.Vector with E. Any exception is swallowed and Nothing is returned.
    ''' </summary>
    Public Function ProjectToPlane(E As Plane) As Point
        Dim ReturnValue As Point = Nothing
        Try
            ReturnValue = Common.Math.SOLLETIX.Structures.Point3.IntersectLinePlane(New SOLLETIX.Line(Me, E.Vector), E)

        Catch ex As Exception

        End Try

        Return ReturnValue

    End Function

    Public Function MoveAlongVektor(V As Vektor3, Distance As Double) As Point
        ' Works on a clone, so the receiver is unchanged. V is scaled by Distance and added: (0,
        ' 0, 0) with V (0, 0, 1) and Distance 2 gives (0, 0, 2). If that throws, the unmoved clone
        ' is returned.
        MoveAlongVektor = CType(Clone(), Point)

        Try
            MoveAlongVektor += V * Distance

        Catch ex As Exception

        End Try

    End Function

    Public Function ProjectToLine(L As Line) As Point
        Dim ReturnValue As Point = Nothing
        Try
            ' Delegates to Point3.ProjectPointToLine; any exception gives Nothing.
            ReturnValue = Common.Math.SOLLETIX.Structures.Point3.ProjectPointToLine(Me, L)

        Catch ex As Exception

        End Try

        Return ReturnValue
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        ' A shallow copy is enough because the only state is the three Double properties.
        Return Me.MemberwiseClone
    End Function

    Public Overrides Function ToString() As String
        ' Pads the label to 8 characters, left-aligned, and right-aligns each coordinate in 12
        ' characters with four decimals in the current culture, so 1.5 appears as "      1.5000".
        Return String.Format("{0,-8}[{1,12:F4}, {2,12:F4}, {3,12:F4}]", "XYZ = ", X, Y, Z)
    End Function

End Class


''' <summary>
''' Every method packs the vector into the IJK of a new PointData and checks that Cmd is the list's
''' CurrentCommand. It then transforms the data in place with the LOCAL_2_PLANE type and unpacks the
''' result into a new Vektor3.
''' </summary>
Public Class Transform


    ''' <summary>
    ''' Applies the inverse (TransformDataBack) of CadToPartMatrix, so CADtoPART followed by
    ''' PARTtoCAD maps a vector back to itself.
    ''' </summary>
    Public Shared Function PARTtoCAD(ByVal Cmd As Command, ByVal VectorToTransform As Vektor3) As Vektor3

        Dim vConv As PointData
        vConv = CreateObject("PCDLRN.PointData")
        vConv.IJK(VectorToTransform.I, VectorToTransform.J, VectorToTransform.K)

        Dim entities As Commands = Cmd.Parent
        Dim KopfID As Integer, KörperID As Integer
        entities.CurrentCommand.GetUniqueID(KopfID, KörperID)
        Dim cmdKopfID As Integer, cmdKörperID As Integer
        Cmd.GetUniqueID(cmdKopfID, cmdKörperID)

        ' Both parts of the unique ID must match; otherwise an information box appears and Nothing
        ' is returned before any transform runs.
        If cmdKopfID <> KopfID OrElse cmdKörperID <> KörperID Then
            MsgBox("Cmd is not the CurrentCommand", vbInformation, "Vektor3")
            Return Nothing
        End If

        entities.CurrentAlignment.AlignmentCommand.CadToPartMatrix.TransformDataBack(vConv, ENUM_TRANSFORMATION_TYPES.pcdLOCAL_2_PLANE, ENUM_PLANE_TYPE.pcdDNA)

        Return New Vektor3(vConv.I, vConv.J, vConv.K)
    End Function

    ''' <summary>
    ''' Applies the forward direction of CadToPartMatrix.
    ''' </summary>
    Public Shared Function CADtoPART(ByVal Cmd As Command, ByVal VectorToTransform As Vektor3) As Vektor3

        Dim vConv As PointData
        vConv = CreateObject("PCDLRN.PointData")
        vConv.IJK(VectorToTransform.I, VectorToTransform.J, VectorToTransform.K)

        Dim entities As Commands = Cmd.Parent
        Dim KopfID As Integer, KörperID As Integer
        entities.CurrentCommand.GetUniqueID(KopfID, KörperID)
        Dim cmdKopfID As Integer, cmdKörperID As Integer
        Cmd.GetUniqueID(cmdKopfID, cmdKörperID)

        If cmdKopfID <> KopfID OrElse cmdKörperID <> KörperID Then
            MsgBox("Cmd is not the CurrentCommand", vbInformation, "Vektor3")
            Return Nothing
        End If

        entities.CurrentAlignment.AlignmentCommand.CadToPartMatrix.TransformDataForward(vConv, ENUM_TRANSFORMATION_TYPES.pcdLOCAL_2_PLANE, ENUM_PLANE_TYPE.pcdDNA)

        Return New Vektor3(vConv.I, vConv.J, vConv.K)
    End Function

    ''' <summary>
    ''' Applies the inverse of MachineToPartMatrix, with the same CurrentCommand check.
    ''' </summary>
    Public Shared Function PARTtoMACHINE(ByVal Cmd As Command, ByVal VectorToTransform As Vektor3) As Vektor3

        Dim vConv As PointData
        vConv = CreateObject("PCDLRN.PointData")
        vConv.IJK(VectorToTransform.I, VectorToTransform.J, VectorToTransform.K)

        Dim entities As Commands = Cmd.Parent
        Dim KopfID As Integer, KörperID As Integer
        entities.CurrentCommand.GetUniqueID(KopfID, KörperID)
        Dim cmdKopfID As Integer, cmdKörperID As Integer
        Cmd.GetUniqueID(cmdKopfID, cmdKörperID)

        If cmdKopfID <> KopfID OrElse cmdKörperID <> KörperID Then
            MsgBox("Cmd is not the CurrentCommand", vbInformation, "Vektor3")
            Return Nothing
        End If

        entities.CurrentAlignment.AlignmentCommand.MachineToPartMatrix.TransformDataBack(vConv, ENUM_TRANSFORMATION_TYPES.pcdLOCAL_2_PLANE, ENUM_PLANE_TYPE.pcdDNA)

        Return New Vektor3(vConv.I, vConv.J, vConv.K)
    End Function

    ''' <summary>
    ''' Applies the forward direction of MachineToPartMatrix, the counterpart of PARTtoMACHINE.
    ''' </summary>
    Public Shared Function MACHINEtoPART(ByVal Cmd As Command, ByVal VectorToTransform As Vektor3) As Vektor3

        Dim vConv As PointData
        vConv = CreateObject("PCDLRN.PointData")

        vConv.IJK(VectorToTransform.I, VectorToTransform.J, VectorToTransform.K)

        Dim entities As Commands = Cmd.Parent
        Dim KopfID As Integer, KörperID As Integer
        entities.CurrentCommand.GetUniqueID(KopfID, KörperID)
        Dim cmdKopfID As Integer, cmdKörperID As Integer
        Cmd.GetUniqueID(cmdKopfID, cmdKörperID)

        If cmdKopfID <> KopfID OrElse cmdKörperID <> KörperID Then
            MsgBox("Cmd is not the CurrentCommand", vbInformation, "Vektor3")
            Return Nothing
        End If

        entities.CurrentAlignment.AlignmentCommand.MachineToPartMatrix.TransformDataForward(vConv, ENUM_TRANSFORMATION_TYPES.pcdLOCAL_2_PLANE, ENUM_PLANE_TYPE.pcdDNA)

        Return New Vektor3(vConv.I, vConv.J, vConv.K)
    End Function

End Class
End Namespace
