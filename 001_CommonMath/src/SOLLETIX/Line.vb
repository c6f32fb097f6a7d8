' Models a 3D line as an anchor point plus a direction vector with an optional length, where a NaN
' length means the line has no length. The constructors write the components through the X to K
' properties into the point and vector instances created by the field initialisers. The two-point
' constructor also normalises the direction and derives the length. The geometric operations
' (plane-plane and line-plane intersection, projection, and conversion to local coordinates or to
' a GeometRi Line3d) delegate to Point3 and Vektor3 routines. The Write methods insert a new
' feature command into the PCDLRN command list right after a given command. Each of them catches
' its own exceptions, shows a warning box and returns Nothing.
Imports Common.Math.SOLLETIX.Structures
Imports GeometRi
Imports PCDLRN


Namespace SOLLETIX

    ''' <summary>
    ''' Plane derives from this class and reuses Point as its anchor and Vector as its normal, which
    ''' is why the storage fields are Protected.
    ''' </summary>
    Public Class Line
        Private _ID As String
        Protected _Point As New Point
        Protected _Vector As New Vektor3
        Protected _I As Double
        ''' <summary>
        ''' NaN marks a line without length. EndPoint, MidPoint and WriteGenericLine test for it
        ''' with Double.IsNaN, because NaN never compares equal to itself.
        ''' </summary>
        Private _Length As Double = Double.NaN

        ''' <summary>
        ''' Standardkonstruktor für eine 3D-Gerade.
        ''' Punkt = Nullpunkt, Richtung = I-Komponente 
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Konstruktor mit Aufpunkt, Richtungsvektor, Länge und ID.
        ''' </summary>
        ''' <param name="Point"></param>
        ''' <param name="Vector"></param>
        ''' <remarks></remarks>
        Public Sub New(Point As Point, Vector As Vektor3, Optional LineLength As Double = Double.NaN, Optional sID As String = "")
            ' Components are assigned through the properties into the _Point and _Vector instances
            ' created at field initialisation, rather than replacing those instances; the other
            ' constructors follow the same pattern.
            X = Point.X
            Y = Point.Y
            Z = Point.Z
            I = Vector.I
            J = Vector.J
            K = Vector.K
            ' If LineLength is left at its NaN default, the line keeps no length.
            Length = LineLength
            _ID = sID
        End Sub

        ''' <summary>
        ''' Length stays NaN here, so EndPoint and MidPoint both return the anchor point.
        ''' </summary>
        Public Sub New(Point As Point, Vector As Vektor3)
            X = Point.X
            Y = Point.Y
            Z = Point.Z
            I = Vector.I
            J = Vector.J
            K = Vector.K
        End Sub

        Public Sub New(Point1 As Point, Point2 As Point)
            X = Point1.X
            Y = Point1.Y
            Z = Point1.Z
            ' The direction points from Point1 towards Point2 and is normalised, so Point + Vector
            ' * Length lands on Point2. Example: (0,0,0) and (3,4,0) give vector (0.6,0.8,0),
            ' Length 5, EndPoint (3,4,0) and MidPoint (1.5,2,0).
            Dim vecTemp As Vektor3 = (Point2 - Point1).ToVector.Normalize()
            I = vecTemp.I
            J = vecTemp.J
            K = vecTemp.K
            Length = (Point1 - Point2).Lenght
        End Sub

        ''' <summary>
        ''' Konstruktor der die Punktkoordinaten als Einzelvariablen erfordert.
        ''' </summary>
        ''' <param name="dX"></param>
        ''' <param name="dY"></param>
        ''' <param name="dZ"></param>
        ''' <param name="dI"></param>
        ''' <param name="dJ"></param>
        ''' <param name="dK"></param>
        ''' <remarks></remarks>
        Public Sub New(dX As Double, dY As Double, dZ As Double, dI As Double, dJ As Double, dK As Double)
            ' Length stays NaN, and the direction is taken as given, without normalising.
            X = dX
            Y = dY
            Z = dZ
            I = dI
            J = dJ
            K = dK
        End Sub


        Public Sub New(E1 As Plane, E2 As Plane)
        End Sub

        ''' <summary>
        ''' Schnittlinie zweier Ebenen
        ''' 
        ''' Punkt: Vektor aus der Hilfsebene
        ''' Vektor: Kreuzprodukt 
        ''' </summary>
        ''' <param name="E1"></param>
        ''' <param name="E2"></param>
        ''' <returns></returns>
        Shared Function IntersetctPlanePlane(E1 As Plane, E2 As Plane) As Line
            Dim L As Line = Nothing
            Try
                ' The cross product of the two normals is perpendicular to both, so it runs along
                ' the intersection line. It is not normalised, and for parallel planes it is the
                ' zero vector.
                Dim V3 As Vektor3 = Vektor3.Cross(E1.Vector, E2.Vector)

                ' L1 lies in E1, because its direction is perpendicular to E1's normal, and it
                ' meets the intersection line at a right angle. L2 does the same in E2, so the
                ' point where L1 and L2 meet lies on both planes.
                Dim L1 As New Line(E1.Point, Vektor3.Cross(E1.Vector, V3))
                Dim L2 As New Line(E2.Point, Vektor3.Cross(E2.Vector, V3))

                Dim S1 As Point = Point3.IntersectLineLine(L1, L2)

                ' If the line-line intersection gives Nothing, L stays Nothing. A result built
                ' here has NaN length and an empty ID.
                If (S1 IsNot Nothing) Then
                    L = New Line(S1, V3)
                End If
            Catch ex As Exception
                ' Exceptions are shown in a warning box instead of being rethrown, so callers see
                ' only a Nothing result.
                System.Windows.MessageBox.Show(ex.Message, "Class Line - IntersectPlanePlane()", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

            Return L
        End Function

        Public Overrides Function ToString() As String
            ' Length is right-aligned in ten characters with two decimals; a line without length
            ' prints NaN there.
            Return String.Format("ID={0} {1} {2}  Lenght={3,10:F2}", ID, Point, Vector, Length)
        End Function

        Public Function Intersect(E As Plane) As Point
            ' When E is Nothing, a freshly constructed Point is returned rather than Nothing.
            Intersect = New Point

            If (E Is Nothing = False) Then
                Intersect = Point3.IntersectLinePlane(Me, E)
            End If

        End Function

        Public Function IntersectLine(L As Line) As Point
            IntersectLine = New Point

            If (L Is Nothing = False) Then
                ' This uses IntersectLineLine_New, whereas IntersetctPlanePlane uses
                ' IntersectLineLine.
                IntersectLine = Point3.IntersectLineLine_New(Me, L)
            End If
        End Function

        Public Function IntersectAsVectorPoint(E As Plane) As VectorPoint
            ' The point is the line-plane intersection, and the vector is the plane's normal, not
            ' the line's direction.
            IntersectAsVectorPoint = New VectorPoint
            IntersectAsVectorPoint.Point = Intersect(E)
            IntersectAsVectorPoint.Vector = E.Vector
        End Function


        ''' <summary>
        '''  Konvertierung nach GeometRi Line3d
        ''' </summary>
        ''' <returns></returns>
        Public Function ToGeometRiLine3d() As Line3d
            ' Only the anchor and the direction are passed on; Length and ID do not reach the
            ' Line3d.
            Dim geoLine As New Line3d(Point.ToGeometRiPoint3d, Vector.ToGeometRiVector3d)
            Return geoLine
        End Function

        Function ProjectToPlane(E As Plane) As Line

            Dim Pnew As Point
            Dim Vnew As Vektor3

            Dim L As Line = Nothing

            Try

                ' The anchor is projected onto E, and the direction is projected orthogonally onto
                ' the plane with normal E.Vector. Length is carried over unchanged, while ID is
                ' not passed and ends up empty.
                Pnew = Point3.ProjectPointToPlane(Point, E)
                Vnew = Vektor3.GetOrthoganalProjectedVectorToPlane(Vector, E.Vector, True)
                L = New Line(Pnew, Vnew, Length)

            Catch ex As Exception
                Dim strMethodenname As String = String.Format("Class {0} - {1}()", "Line", "ProjectToPlane")
                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

            Return L
        End Function

        Function ToPlane() As Plane
            Dim p As Plane = Nothing

            Try
                ' The line's direction becomes the plane's normal and the anchor stays the same.
                ' Length and ID are not carried into the Plane.
                p = New Plane(Point, Vector)
            Catch ex As Exception
                Dim strMethodenname As String = String.Format("Class {0} - {1}()", "Line", "ToPlane")
                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

            Return p
        End Function


        ''' <summary>
        ''' Konvertiert ein Objekt vom Typ Line in ein relatives Koordinatensystem.
        ''' </summary>
        ''' <param name="cmd">Cmd vom aktuellen Koordinatensystem aus dem ein lokales KOSY erzeugt werden soll</param>
        ''' <returns>Linie im lokalen Koordinatensystem</returns>
        ''' <remarks>
        ''' Der Rückgabewert ist Nothing wenn ein Fehler auftritt.
        ''' </remarks>
        Public Function ToLocalCoordinates(cmd As PCDLRN.Command) As Line
            Dim strMethodenname As String = String.Format("Class {0} - {1}()", "Line", "ToLocalCoordinates")

            Dim l As Line = Nothing
            Try
                ' Point and vector are converted separately against the coordinate system of cmd.
                ' Length is kept, but ID is not passed, so the result has an empty ID.
                l = New Line(Point.ToLocalCoordinates(cmd), Vector.ToLocalCoordinates(cmd), Length)
            Catch ex As Exception

                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

            Return l
        End Function

        ''' <summary>
        ''' Schreibt eine Ebene
        ''' </summary>
        ''' <param name="cmd">Kommando nach dem die Ebene eingefügt wird</param>
        ''' <param name="sID">ID mit der die Ebene benannt wird</param>
        ''' <returns></returns>
        Public Function WriteGenericPlane(cmd As PCDLRN.Command, sID As String) As PCDLRN.Command
            Dim strMethodenname As String = String.Format("Class {0} - {1}()", "Line", "WriteGenericPlane")
            Dim RetCmd As PCDLRN.Command = Nothing
            Try
                ' This early Return inside Try skips insertion entirely, so no command is added
                ' for a Nothing cmd.
                If (cmd Is Nothing) Then Return Nothing
                Dim Cmds As PCDLRN.Commands = cmd.Parent

                ' New commands are added at the insertion point, so the point is moved right after
                ' cmd before Add. After Add, cmd refers to the new command; the caller's variable
                ' is unaffected because cmd is passed ByVal.
                Cmds.InsertionPointAfter(cmd)
                cmd = Cmds.Add(CType(597, PCDLRN.OBTYPE), True)
                cmd.Marked = True

                ' Kommando mit Parametern versorgen
                With cmd.FeatureCommand
                    ' The anchor goes in as data type 0 and the vector as data type 1, so the
                    ' plane is written with this line's direction as its normal.
                    .PutData(Point.ToPCDPointData, CType(0, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .PutData(Vector.ToPCDPointData, CType(1, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .Evaluate(CType(3, PCDLRN.EVALUATION_TYPES))
                    .ID = sID

                End With

                ' The toggle fields are set after the feature data here, whereas WriteGenericLine
                ' sets them before.
                cmd.SetToggleString(2, CType(63, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(64, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(39, PCDLRN.ENUM_FIELD_TYPES), 0)

                ' Compute and ReDraw run only after all data and the ID are set, so the inserted
                ' feature reflects them.
                cmd.Compute()
                cmd.ReDraw()

                RetCmd = cmd

                'Einfügezeiger wieder in Ausgangszustand bringen
                Cmds.InsertionPointAfter(cmd)

            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

            Return RetCmd
        End Function

        ''' <summary>
        ''' Schreibt eine Linie
        ''' </summary>
        ''' <param name="cmd">Kommando nach dem die Linie eingefügt wird</param>
        ''' <param name="sID">ID mit der die Linie benannt wird</param>
        ''' <returns></returns>
        Public Function WriteGenericLine(cmd As PCDLRN.Command, sID As String) As PCDLRN.Command
            Dim strMethodenname As String = String.Format("{0} - {1}()", "Line", "WriteGenericLine")
            Dim RetCmd As PCDLRN.Command = Nothing
            Try


                If (cmd Is Nothing) Then Return Nothing
                ' A line without length is not written: Nothing is returned and no command is
                ' added.
                If Double.IsNaN(Length) Then Return Nothing


                Dim Cmds As PCDLRN.Commands = cmd.Parent

                ' Einfügezeiger auf die Position bringen
                Cmds.InsertionPointAfter(cmd)
                cmd = Cmds.Add(CType(597, PCDLRN.OBTYPE), True)
                cmd.Marked = True

                ' Kommando mit Parametern versorgen
                cmd.SetToggleString(3, CType(63, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(64, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(39, PCDLRN.ENUM_FIELD_TYPES), 0)

                ' The length goes in as the X component of a point passed with data type 14.
                ' Example: anchor (0,0,0), vector (1,0,0) and Length 10 give MidPoint (5,0,0) and
                ' Delta (10,0,0).
                Dim Delta As New Point(Length, 0.0, 0.0)

                With cmd.FeatureCommand
                    ' The middle of the line, not its anchor, is written as the location.
                    .PutData(MidPoint.ToPCDPointData, CType(0, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .PutData(Vector.ToPCDPointData, CType(1, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .PutData(Delta.ToPCDPointData, CType(14, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .Evaluate(CType(3, PCDLRN.EVALUATION_TYPES))
                    .ID = sID
                End With

                cmd.Compute()
                cmd.ReDraw()

                RetCmd = cmd

                'Einfügezeiger wieder in Ausgangszustand bringen
                Cmds.InsertionPointAfter(cmd)

            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

            Return RetCmd
        End Function


        ''' <summary>
        ''' Unlike WriteGenericLine, this method does not check Length; with a NaN length, MidPoint
        ''' falls back to the anchor point, and that point is what gets written.
        ''' </summary>
        Public Function WriteEdgePointInCenterOfLine(cmd As PCDLRN.Command, sID As String, _SurfaceVektor As Vektor3) As PCDLRN.Command

            Dim strMethodenname As String = String.Format("{0} - {1}()", "Line", "WriteEdgePointInCenterOfLine")
            Dim RetCmd As PCDLRN.Command = Nothing
            Try


                If (cmd Is Nothing) Then Return Nothing


                Dim Cmds As PCDLRN.Commands = cmd.Parent

                ' Einfügezeiger auf die Position bringen
                Cmds.InsertionPointAfter(cmd)
                cmd = Cmds.Add(CType(604, PCDLRN.OBTYPE), True)
                cmd.Marked = True

                ' Kommando mit Parametern versorgen
                cmd.SetToggleString(3, CType(63, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(64, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(39, PCDLRN.ENUM_FIELD_TYPES), 0)

                Dim Delta As New Point(Length, 0.0, 0.0)

                With cmd.FeatureCommand
                    .PutData(MidPoint.ToPCDPointData, CType(0, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .PutData(Vector.ToPCDPointData, CType(1, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    ' The surface vector is written as data type 19, in addition to the line's
                    ' midpoint and direction.
                    .PutData(_SurfaceVektor.ToPCDPointData, CType(19, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .Evaluate(CType(3, PCDLRN.EVALUATION_TYPES))
                    .ID = sID
                End With

                cmd.Compute()
                cmd.ReDraw()

                RetCmd = cmd

                'Einfügezeiger wieder in Ausgangszustand bringen
                Cmds.InsertionPointAfter(cmd)

            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

            Return RetCmd
        End Function


        Public Property ID As String
            Get
                Return _ID
            End Get
            Set(value As String)
                _ID = value
            End Set
        End Property


        ''' <summary>
        ''' Aufpunkt
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Point As Point
            Get
                Return _Point
            End Get
            Set(value As Point)
                _Point = value
            End Set
        End Property

        ''' <summary>
        ''' Vector is scaled by Length, so the result lies Length away from the anchor only when
        ''' Vector has unit length. With a NaN length, the anchor itself is returned.
        ''' </summary>
        Public ReadOnly Property EndPoint As Point
            Get
                EndPoint = Me.Point
                If (Double.IsNaN(Length) = False) Then
                    EndPoint = Me.Point + Me.Vector * Length
                    Return EndPoint
                End If
            End Get
        End Property

        ''' <summary>
        ''' Works like EndPoint at half the length; with a NaN length, the anchor is returned.
        ''' </summary>
        Public ReadOnly Property MidPoint As Point
            Get
                MidPoint = Me.Point
                If (Double.IsNaN(Length) = False) Then
                    MidPoint = Me.Point + Me.Vector * (Length / 2)
                    Return MidPoint
                End If
            End Get
        End Property


        ''' <summary>
        ''' Richtungsvector dieser Geraden
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Vector As Vektor3
            Get
                Return _Vector
            End Get
            Set(value As Vektor3)
                _Vector = value
            End Set
        End Property

        ''' <summary>
        ''' X, Y and Z read and write the current Point object, so after the Point setter replaces
        ''' it they act on the new instance.
        ''' </summary>
        Public Property X As Double
            Get
                Return Point.X
            End Get
            Set(value As Double)
                Point.X = value
            End Set
        End Property

        Public Property Y As Double
            Get
                Return Point.Y
            End Get
            Set(value As Double)
                Point.Y = value
            End Set
        End Property

        Public Property Z As Double
            Get
                Return Point.Z
            End Get
            Set(value As Double)
                Point.Z = value
            End Set
        End Property


        ''' <summary>
        ''' I, J and K read and write the components of the current Vector object in the same way.
        ''' </summary>
        Public Property I As Double
            Get
                Return Vector.I
            End Get
            Set(value As Double)
                Vector.I = value
            End Set
        End Property

        Public Property J As Double
            Get
                Return Vector.J
            End Get
            Set(value As Double)
                Vector.J = value
            End Set
        End Property

        Public Property K As Double
            Get
                Return Vector.K
            End Get
            Set(value As Double)
                Vector.K = value
            End Set
        End Property

        Public Property Length As Double
            Get
                Return _Length
            End Get
            Set(value As Double)
                _Length = value
            End Set
        End Property

    End Class
End Namespace
