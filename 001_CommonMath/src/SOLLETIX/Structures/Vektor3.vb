' Holds the shared vector arithmetic used by the rest of the structure: angles, normalization,
' basic products and lengths, fixed axis vectors, projections and rotation about an axis. Nearly
' every function builds and returns a new vector or number from its arguments. The angle functions
' swallow errors and fall back to 0 or NaN rather than throwing. One function reads a feature's
' target vector through PCDLRN and puts back the editor insertion point it had to move.
Imports System.Windows
Imports Common.Math.SOLLETIX
Imports Common.Math.SOLLETIX.Matrix
Namespace SOLLETIX.Structures
Partial Public Structure Vektor3
    ''' <summary>
    ''' A Structure must declare at least one instance member; none of the functions shown here
    ''' reads this field.
    ''' </summary>
    Public V As Math.SOLLETIX.Vektor3

#Region "Vektor bestimmen (ProbeF(A))(1.3)"
    ''' <summary>
    ''' Both vectors are converted to GeometRi vectors and AngleToDeg gives the angle between them
    ''' in degrees. On an exception the message is shown and NaN is returned.
    ''' </summary>
    Public Shared Function WinkelZwischen360(V1 As Math.SOLLETIX.Vektor3, V2 As Math.SOLLETIX.Vektor3) As Double
        Dim WZ As Double = Double.NaN
        Try
            Dim geoVector3d1 As GeometRi.Vector3d = V1.ToGeometRiVector3d()
            Dim geoVector3d2 As GeometRi.Vector3d = V2.ToGeometRiVector3d()
            WZ = geoVector3d1.AngleToDeg(geoVector3d2)
        Catch ex As Exception
            Dim Method As String = String.Format("Structure {0} - {1}", "Vektor3", "WinkelZwischen360")
            MessageBox.Show(ex.Message)
        End Try
        Return WZ
    End Function
    Public Shared Function WinkelZwischen(V1 As Math.SOLLETIX.Vektor3, V2 As Math.SOLLETIX.Vektor3) As Double
        ScalarProdukt(V1, V2)
        Dim WZ As Double = Double.NaN
        Try
            ' Cosine of the angle is the dot product divided by the product of the lengths.
            ' Example: (1,0,0) and (0,1,0) give 0, so 90 degrees; (1,0,0) and (-2,0,0) give -2/2 =
            ' -1, so 180. Results lie between 0 and 180.
            Dim q As Double = System.Math.Max(-1.0, System.Math.Min(1.0, ScalarProdukt(V1, V2) / (Betrag(V1) * Betrag(V2))))
            WZ = System.Math.Acos(q) * 180 / System.Math.PI

            ' A zero-length input makes the quotient NaN. Rounding can also push it just outside
            ' -1..1, so it is clamped to that range first. A NaN result returns 0.
            If Double.IsNaN(WZ) Then
                WZ = 0
            End If

        Catch ex As Exception
            Trace.WriteLine("WinkelZwischen")
        End Try
        Return WZ
    End Function
    Public Shared Function WinkelInPolarKoordinaten_PlusMinus180(V1 As Math.SOLLETIX.Vektor3) As Double
        Dim WZ As Double = 0.0
        Try
            Dim pt As Point = V1.ToPoint
            ' Polar angle of the vector's X and Y in degrees, from -180 to 180, using Atan with a
            ' quadrant correction when X is negative. Examples: (1,1) gives 45; (-1,-1) gives 45 -
            ' 180 = -135; (-1,0) gives 180; (0,-2) gives -90. The origin gives 0 because Sign(0)
            ' is 0.
            If pt.X > 0.0 Then WZ = System.Math.Atan(pt.Y / pt.X) * 180 / System.Math.PI
            If pt.X = 0.0 Then WZ = System.Math.Sign(pt.Y) * System.Math.PI / 2 * 180 / System.Math.PI
            If pt.X < 0.0 Then
                If pt.Y >= 0.0 Then WZ = (System.Math.Atan(pt.Y / pt.X) + System.Math.PI) * 180 / System.Math.PI
                If pt.Y < 0.0 Then WZ = (System.Math.Atan(pt.Y / pt.X) - System.Math.PI) * 180 / System.Math.PI
            End If
            If Double.IsNaN(WZ) Then
                WZ = 0
            End If

        Catch ex As Exception
            Trace.WriteLine("WinkelInPolarKoorinatnen_PlusMinus180")
        End Try
        Return WZ
    End Function
#End Region
    Public Shared Function GetVektorInCADCoordinates(Cmd As PCDLRN.Command) As Math.SOLLETIX.Vektor3
        Dim retVektor As New Math.SOLLETIX.Vektor3
        Try
            ' The command that was current is remembered by its unique ID before the insertion
            ' point moves to Cmd to select its alignment. Afterwards that command is found again
            ' and reselected, so the editor ends where it started. On an exception this restore is
            ' skipped, a message box is shown and a new default vector is returned.
            Dim cmds As PCDLRN.Commands = Cmd.Parent
            Dim curCommand As PCDLRN.Command = cmds.CurrentCommand
            Dim d1, d2 As Integer
            cmds.InsertionPointAfter(curCommand)
            curCommand.GetUniqueID(d1, d2)


            cmds.InsertionPointAfter(Cmd) 'Vor Vektornennung Base Alignment im Editor anwählen
            Dim featCmd As PCDLRN.FeatCmd = Cmd.FeatureCommand

            Dim cadPoint As PCDLRN.PointData = New Math.SOLLETIX.Vektor3(0, 0, 0).ToPCDPointData
            ' GetData fills the PointData in place with the target vector in CAD coordinates. The
            ' zero vector only supplies the object to write into.
            featCmd.GetData(cadPoint, PCDLRN.FDATA_TYPES.FDATA_VECTOR, PCDLRN.FDATA_DATASET.FDATA_TARG, PCDLRN.FDATA_COORDSYS.FDCOORDSYS_CAD, "", PCDLRN.ENUM_PLANE_TYPE.PLANE_NONE)
            curCommand = cmds.FindByUniqueID(d1, d2)
            cmds.InsertionPointAfter(curCommand)
            retVektor = New Math.SOLLETIX.Vektor3(cadPoint)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VectorBackward", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retVektor
    End Function
    Public Shared Function Normalize(source As Math.SOLLETIX.Vektor3) As Math.SOLLETIX.Vektor3
        Dim ret As Math.SOLLETIX.Vektor3 = source
        ' Each component is divided by the length, and a zero-length vector comes back as given.
        ' Example: (3,0,4) has length 5 and becomes (0.6,0,0.8).
        Dim d As Double = System.Math.Sqrt(source.I * source.I + source.J * source.J + source.K * source.K)
        If (d > 0) Then
            ret.I = source.I / d
            ret.J = source.J / d
            ret.K = source.K / d
            Return ret
        End If
        Return ret
    End Function
    Public Shared Function Normalize(source As Point) As Math.SOLLETIX.Vektor3
        Dim ret As New Math.SOLLETIX.Vektor3(source.X, source.Y, source.Z)
        ' Same rule for a point taken as a vector from the origin; zero length returns the point's
        ' coordinates unchanged.
        Dim d As Double = System.Math.Sqrt(source.X * source.X + source.Y * source.Y + source.Z * source.Z)
        If (d > 0) Then
            ret.I = source.X / d
            ret.J = source.Y / d
            ret.K = source.Z / d
            Return ret
        End If
        Return ret
    End Function
    Public Shared Function Add(V1 As Math.SOLLETIX.Vektor3, V2 As Math.SOLLETIX.Vektor3) As Math.SOLLETIX.Vektor3
        Dim Vektor As New Math.SOLLETIX.Vektor3 With {
            .I = V1.I + V2.I,
            .J = V1.J + V2.J,
            .K = V1.K + V2.K
        }
        Return Vektor
    End Function
    Public Shared Function Scale(s As Double, V2 As Math.SOLLETIX.Vektor3) As Math.SOLLETIX.Vektor3
        Dim Vektor As New Math.SOLLETIX.Vektor3
        Vektor.IJK(s * V2.I, s * V2.J, s * V2.K)
        Return Vektor
    End Function
    Public Shared Function Cross(A As Math.SOLLETIX.Vektor3, B As Math.SOLLETIX.Vektor3) As Math.SOLLETIX.Vektor3
        ' Right-handed cross product: (1,0,0) and (0,1,0) give (0,0,1).
        Dim Vektor As New Math.SOLLETIX.Vektor3 With {
            .I = (A.J * B.K - A.K * B.J),
            .J = (A.K * B.I - A.I * B.K),
            .K = (A.I * B.J - A.J * B.I)
        }
        Vektor.Normalize()
        Return Vektor
    End Function
    Public Shared ReadOnly Property Empty As Math.SOLLETIX.Vektor3
        Get
            ' Each access creates a new default vector, as do the six axis properties below, so
            ' changing a returned vector cannot affect later calls.
            Return New Math.SOLLETIX.Vektor3
        End Get
    End Property
    Public Shared Function ScalarProdukt(V1 As Math.SOLLETIX.Vektor3, V2 As Math.SOLLETIX.Vektor3) As Double
        Dim Ret As Double = (V1.I * V2.I + V1.J * V2.J + V1.K * V2.K)
        Return Ret
    End Function
    Public Shared Function Betrag(V As Math.SOLLETIX.Vektor3) As Double
        Dim Ret As Double = System.Math.Sqrt(V.I * V.I + V.J * V.J + V.K * V.K)
        Return Ret
    End Function
    Public Shared Function Length(V As Math.SOLLETIX.Vektor3) As Double
        Dim Ret As Double = Betrag(V)
        Return Ret
    End Function
    Public Shared ReadOnly Property ZPlus As Math.SOLLETIX.Vektor3
        Get
            Return New Math.SOLLETIX.Vektor3(0, 0, 1)
        End Get
    End Property
    Public Shared ReadOnly Property ZMinus As Math.SOLLETIX.Vektor3
        Get
            Return New Math.SOLLETIX.Vektor3(0, 0, (-1))
        End Get
    End Property
    Public Shared ReadOnly Property YPlus As Math.SOLLETIX.Vektor3
        Get
            Return New Math.SOLLETIX.Vektor3(0, 1, 0)
        End Get
    End Property
    Public Shared ReadOnly Property YMinus As Math.SOLLETIX.Vektor3
        Get
            Return New Math.SOLLETIX.Vektor3(0, (-1), 0)
        End Get
    End Property
    Public Shared ReadOnly Property XPlus As Math.SOLLETIX.Vektor3
        Get
            Return New Math.SOLLETIX.Vektor3(1, 0, 0)
        End Get
    End Property
    Public Shared ReadOnly Property XMinus As Math.SOLLETIX.Vektor3
        Get
            Return New Math.SOLLETIX.Vektor3((-1), 0, 0)
        End Get
    End Property
    Public Shared Function GetOrthoganalProjectedVector(W As Math.SOLLETIX.Vektor3, A As Math.SOLLETIX.Vektor3) As Math.SOLLETIX.Vektor3
        ' Projects W onto A as (W·A / |A|²)·A and then normalizes, so only the direction remains.
        ' That is A's direction when W·A is positive and the opposite one when it is negative.
        ' Example: W=(1,1,0), A=(2,0,0) gives 2/4 times A = (1,0,0).
        Dim ProjWinkel As Math.SOLLETIX.Vektor3 = (ScalarProdukt(W, A) / System.Math.Pow(Betrag(A), 2) * A).Normalize
        Return ProjWinkel
    End Function
    Public Shared Function RotateVectorAboutVector(W As Math.SOLLETIX.Vektor3, U As Math.SOLLETIX.Vektor3, Winkel As Double) As Math.SOLLETIX.Vektor3
        Dim Vektor As New Math.SOLLETIX.Vektor3
        ' Rotates W right-handedly about axis U by Winkel degrees (Rodrigues form). The m terms
        ' are stored transposed, which is why m21 and m31 multiply W.J and W.K in the first
        ' component. The formula is a pure rotation only for a unit-length U, and U is used as
        ' given. Example: W=(1,0,0), U=(0,0,1), 90 degrees gives (0,1,0).
        Dim Beta As Double = Winkel * System.Math.PI / 180
        Dim Ux As Double = U.I
        Dim Uy As Double = U.J
        Dim Uz As Double = U.K
        Dim m11 As Double = System.Math.Cos(Beta) + Ux * Ux * (1 - System.Math.Cos(Beta))
        Dim m12 As Double = Uy * Ux * (1 - System.Math.Cos(Beta)) + Uz * System.Math.Sin(Beta)
        Dim m13 As Double = Uz * Ux * (1 - System.Math.Cos(Beta)) - Uy * System.Math.Sin(Beta)
        Dim m21 As Double = Ux * Uy * (1 - System.Math.Cos(Beta)) - Uz * System.Math.Sin(Beta)
        Dim m22 As Double = System.Math.Cos(Beta) + Uy * Uy * (1 - System.Math.Cos(Beta))
        Dim m23 As Double = Uz * Uy * (1 - System.Math.Cos(Beta)) + Ux * System.Math.Sin(Beta)
        Dim m31 As Double = Ux * Uz * (1 - System.Math.Cos(Beta)) + Uy * System.Math.Sin(Beta)
        Dim m32 As Double = Uy * Uz * (1 - System.Math.Cos(Beta)) - Ux * System.Math.Sin(Beta)
        Dim m33 As Double = System.Math.Cos(Beta) + Uz * Uz * (1 - System.Math.Cos(Beta))
        Vektor.I = m11 * W.I + m21 * W.J + m31 * W.K
        Vektor.J = m12 * W.I + m22 * W.J + m32 * W.K
        Vektor.K = m13 * W.I + m23 * W.J + m33 * W.K
        Return Vektor
    End Function
    Public Shared Function GetOrthoganalProjectedVectorToPlane(W As Math.SOLLETIX.Vektor3, NV As Math.SOLLETIX.Vektor3, Optional _NormalizeVector As Boolean = True) As Math.SOLLETIX.Vektor3
        ' A line through W along the normal meets the plane through the origin with that normal at
        ' W's orthogonal projection. Example: W=(1,2,3), NV=(0,0,1) meets z=0 at (1,2,0). That is
        ' returned as (1,2,0)/√5 unless _NormalizeVector is False.
        Dim vLine As New Line(W.ToPoint, NV)
        Dim pl As New Plane(New Point(0, 0, 0), NV)
        Dim P As Point = Point3.IntersectLinePlane(vLine, pl)
        If (Not _NormalizeVector) Then
            Return P.ToVector
        Else
            Return P.ToVector.Normalize
        End If
    End Function

End Structure
End Namespace
