' Represents a 3D plane by reusing Line, with Point as the anchor and Vector as the normal, while
' Length stays NaN unless it is set. A plane can be built from components or from three points,
' reversed, and offset along its normal. It can also be written as a feature command into the
' PCDLRN command list after a given command. Errors are caught and shown in a warning box rather
' than rethrown.
Imports Common.Math.SOLLETIX.Structures
Imports PCDLRN


Namespace SOLLETIX

    Public Class Plane
        Inherits Line

        Const ConstClassName As String = "Plane"

        ''' <summary>
        ''' Standardkonstruktor für eine 3D-Ebene
        ''' Punkt = Nullpunkt, Richtung = I-Komponente 
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Konstruktor mit Aufpunkt und Normalenvektor.
        ''' </summary>
        ''' <param name="Point"></param>
        ''' <param name="Vector"></param>
        ''' <remarks></remarks>
        Public Sub New(Point As Point, Vector As Vektor3)
            ' The parameterless base constructor runs first, so the components are written into
            ' the inherited field instances.
            X = Point.X
            Y = Point.Y
            Z = Point.Z
            I = Vector.I
            J = Vector.J
            K = Vector.K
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
            X = dX
            Y = dY
            Z = dZ
            I = dI
            J = dJ
            K = dK
        End Sub

        Public Sub New(A As Point, B As Point, C As Point)
            Dim strMethodenname As String = String.Format("{0} - {1}", ConstClassName, "Sub New(A As Point, B As Point, C As Point)")
            Try
                ' The normal is (B - A) × (C - A) and is not normalised. Example: A (0,0,0), B
                ' (1,0,0) and C (0,1,0) give normal (0,0,1) and anchor (0,1,0). Collinear points
                ' give a zero normal.
                Dim V1 As New Vektor3(B.X - A.X, B.Y - A.Y, B.Z - A.Z)
                Dim V2 As New Vektor3(C.X - A.X, C.Y - A.Y, C.Z - A.Z)
                Dim Vnorm As Vektor3 = Vektor3.Cross(V1, V2)
                ' C, not A, becomes the anchor; any of the three points lies in the plane.
                Me.Point = C
                Me.Vector = Vnorm

            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try
        End Sub


        Function Reverse() As Plane

            ' The anchor stays the same and the normal is negated, so the result is the same set
            ' of points facing the other way.
            Return New Plane(Me.Point, -Vector)

        End Function


        Function OffsetVerschiebung(Offset As Double) As Plane

            ' The shift is Offset times the normal's length, so it equals Offset only for a unit
            ' normal. For example, normal (0,0,2) with Offset 3 moves the anchor by 6.
            Dim Pnew As Point = Me.Point + Vector * Offset
            Return New Plane(Pnew, Vector)

        End Function


        ''' <summary>
        ''' cmd is ByRef, so on success the caller's variable refers to the newly inserted command
        ''' and further inserts can follow it. The result is True only if every step completed
        ''' without an exception.
        ''' </summary>
        Function InsMessprogrammSchreiben(ByRef cmd As PCDLRN.Command, PlaneID As String) As Boolean

            Dim strMethodenname As String = String.Format("{0} - {1}", ConstClassName, "InsMessprogrammSchreiben")

            InsMessprogrammSchreiben = False

            Try

                If (cmd Is Nothing) Then Return False
                Dim Cmds As PCDLRN.Commands = cmd.Parent
                Cmds.InsertionPointAfter(cmd)
                cmd = Cmds.Add(CType(597, PCDLRN.OBTYPE), True)

                cmd.Marked = True
                With cmd.FeatureCommand
                    .PutData(Point.ToPCDPointData, CType(0, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .PutData(Vector.ToPCDPointData, CType(1, PCDLRN.FDATA_TYPES), CType(100, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), "", CType(0, PCDLRN.ENUM_PLANE_TYPE))
                    .Evaluate(CType(3, PCDLRN.EVALUATION_TYPES))

                End With

                cmd.SetToggleString(2, CType(63, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(64, PCDLRN.ENUM_FIELD_TYPES), 0)
                cmd.SetToggleString(1, CType(39, PCDLRN.ENUM_FIELD_TYPES), 0)

                cmd.Compute()
                ' The ID is set on the command after Compute, whereas Line.WriteGenericPlane sets
                ' it on the feature command before Compute.
                cmd.ID = PlaneID
                cmd.ReDraw()
                InsMessprogrammSchreiben = True

            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, strMethodenname, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try

        End Function
    End Class

End Namespace
