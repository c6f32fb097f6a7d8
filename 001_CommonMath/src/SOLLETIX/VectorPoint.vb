' Pairs a Point with a Vektor3 direction and an optional ID, and turns the pair into a Plane or
' Line, into local coordinates, or into new commands in a PCDLRN command list. Point and Vector
' start as new instances, so the six-value constructor can fill them in place, while the other
' constructors and the transforms assign instances that are supplied or newly created. Both writer
' methods insert after the given command and take Cmd ByRef, so Cmd ends up on the new command.
' They also leave the insertion point after that command and report exceptions in a warning box.
Imports System.Globalization
Imports PCDLRN

Namespace SOLLETIX
''' <summary>
''' Ein Punkt mit einem Vektor
''' </summary>
Public Class VectorPoint
    Implements ICloneable

    Private Const ConstClassName As String = "VectorPoint"

    Public Sub New()
    End Sub

    Public Sub New(P As Point, V As Vektor3)
        ' Stores the given instances as they are, without copying; the Point object passed in is
        ' shared with the caller.
        Me.Vector = V
        Me.Point = P
    End Sub

    Public Sub New(P As Point, V As Vektor3, _ID As String)
        Me.Vector = V
        Me.Point = P
        Me.ID = _ID
    End Sub

    Public Sub New(X As Double, Y As Double, Z As Double, I As Double, J As Double, K As Double)
        ' Fills the default-created Vector and Point in place through IJK and XYZ.
        Me.Vector.IJK(I, J, K)
        Me.Point.XYZ(X, Y, Z)
    End Sub

    Protected _ID As String
    ''' <summary>
    ''' Eine Identifikation des Vektorpunktes
    ''' </summary>
    Public Property ID As String
        Get
            Return _ID
        End Get

        Set(value As String)
            _ID = value
        End Set
    End Property

    Public Property Vector As New Vektor3
    Public Property Point As New Point

    Public Function Clone() As Object Implements ICloneable.Clone
        ' A shallow copy: the clone and the original refer to the same Point object, so changing
        ' that Point's coordinates shows in both.
        Return TryCast(MemberwiseClone(), VectorPoint)
    End Function

    Public Function ToPlane() As Plane
        Return New Plane(Me.Point, Me.Vector)
    End Function

    Public Function ToLine() As Line
        Return New Line(Me.Point, Me.Vector)
    End Function

    Public Function ProjectIntoToPlane(_Plane As Plane) As VectorPoint
        ' Projects the point along the plane normal and the vector into the plane. If the point
        ' projection throws, the new Point is Nothing.
        Dim NewVectorPoint As New VectorPoint(Me.Point.ProjectToPlane(_Plane), Me.Vector.ProjectIntoPlane(_Plane))
        Return NewVectorPoint
    End Function

    Public Function ToLocalCoordinates(ByVal Cmd As Command) As VectorPoint
        Dim NeuVectorPoint As New VectorPoint
        ' Point's overload uses the current alignment's CadToPartMatrix and moves the list's
        ' insertion point after Cmd.
        NeuVectorPoint.Point = Me.Point.ToLocalCoordinates(Cmd)
        NeuVectorPoint.Vector = Me.Vector.ToLocalCoordinates(Cmd)

        Return NeuVectorPoint

    End Function

    Public Function ToLocalCoordinates(ByVal KSDmisMatrix As DmisMatrix) As VectorPoint
        Dim NeuVectorPoint As New VectorPoint
        NeuVectorPoint.Point = Me.Point.ToLocalCoordinates(KSDmisMatrix)
        NeuVectorPoint.Vector = Me.Vector.ToLocalCoordinates(KSDmisMatrix)

        Return NeuVectorPoint

    End Function

    Public Overrides Function ToString() As String
        Return String.Format(" {0} {1}", Point, Vector)
    End Function

    Public Overloads Function GetDebugString(FormatCoord As String, FormatVector As String, Separator As String) As String
        Dim Ret As String = String.Empty

        ' Each format string must refer to argument 0, for example "{0:F3}". The values use the
        ' current culture, and no separator follows the last component.
        Ret += String.Format(FormatCoord, Point.X) & Separator
        Ret += String.Format(FormatCoord, Point.Y) & Separator
        Ret += String.Format(FormatCoord, Point.Z) & Separator
        Ret += String.Format(FormatVector, Vector.I) & Separator
        Ret += String.Format(FormatVector, Vector.J) & Separator
        Ret += String.Format(FormatVector, Vector.K)

        Return Ret

    End Function

    ''' <summary>
    ''' Einen Punkt auf einer Linie
    ''' Als Start wird der Vektorpunkt angenommen.
    ''' Das Ergebnis ist der gesuchte Punkt
    ''' </summary>
    ''' <param name="Distance">Der Abstand zum Startpunkt in Richtung Vektor3 der Linie</param>
    Public Function MoveAlongVektor(Distance As Double) As VectorPoint
        ' The result gets a moved Point but keeps this instance's Vector: Point (10, 0, 0), Vector
        ' (0, 1, 0) and Distance 5 give (10, 5, 0).
        MoveAlongVektor = New VectorPoint
        MoveAlongVektor.Point = Me.Point.MoveAlongVektor(Me.Vector, Distance)
        MoveAlongVektor.Vector = Me.Vector
    End Function

    ''' <summary>
    ''' Schreibt ein Vektorpunkt in PCDMIS definiert als ein Punktbefehl
    ''' </summary>
    Public Function SchreibeVektorpunkt(ByRef Cmd As Command, sID As String) As Command
        ' Creates a hit-point command with ID sID after Cmd. It writes the vector data and a fixed
        ' set of toggle and text fields, redraws, and then writes the position and type toggles
        ' before a second redraw.
        Dim ReturnValue As Command = Cmd
        Dim cMeName As String = String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} - {1}", ConstClassName, NameOf(SchreibeVektorpunkt))

        Try
            If Cmd Is Nothing Then
                Return Nothing
            End If

            Dim entities As Commands = Cmd.Parent
            entities.InsertionPointAfter(Cmd)

            Cmd = entities.Add(OBTYPE.pcdHIPOINT, True)
            Cmd.Marked = True
            Cmd.ID = sID
            ' All data below is written in workpiece coordinates of the alignment that is current
            ' when the command is added.
            Dim AlignID As String = entities.CurrentAlignment.ID

            Cmd.SetToggleString(3, ENUM_FIELD_TYPES.pcdTYPE_FIELD, 0) 'VECTOR: ON
            Cmd.PutText("0", ENUM_FIELD_TYPES.pcdNUM_CONSECUTIVE, Nothing) 'STET-HITS field

            Dim FeatureCmd As FeatCmd = Cmd.FeatureCommand

            With FeatureCmd
                ' The same Vector is written as pcdVECTOR, pcdDEFAULT_VEC and pcdDEFAULT_AP
                ' committed data.
                .PutData(Me.Vector.ToPCDPointData, FDATA_TYPES.pcdVECTOR, FDATA_DATASET.pcdCOMMITTED_DATA, FDATA_COORDSYS.pcdWORKPIECE, AlignID)
                .PutData(Me.Vector.ToPCDPointData, FDATA_TYPES.pcdDEFAULT_VEC, FDATA_DATASET.pcdCOMMITTED_DATA, FDATA_COORDSYS.pcdWORKPIECE, AlignID)
                .PutData(Me.Vector.ToPCDPointData, FDATA_TYPES.pcdDEFAULT_AP, FDATA_DATASET.pcdCOMMITTED_DATA, FDATA_COORDSYS.pcdWORKPIECE, AlignID)
            End With

            Cmd.SetToggleString(1, ENUM_FIELD_TYPES.pcdTAIL_FIELD, Nothing)
            Cmd.SetToggleString(3, ENUM_FIELD_TYPES.pcdAUTO_GEN, Nothing) 'ON if LSE or MultiHit
            Cmd.SetToggleString(1, ENUM_FIELD_TYPES.pcdINCLUDE_IN_LSE, Nothing) 'Include in LSE NO
            Cmd.PutText("NO", ENUM_FIELD_TYPES.pcdUSES_ALIGNMENT, Nothing) 'USES Alignment NO
            Cmd.SetToggleString(1, ENUM_FIELD_TYPES.pcdOUTLIER, Nothing) 'OUTLIER NO
            Cmd.SetToggleString(1, ENUM_FIELD_TYPES.pcdTOLERANCED, Nothing) 'TOLERANCE NO
            Cmd.SetToggleString(1, CType(288, ENUM_FIELD_TYPES), Nothing)
            Cmd.PutText("", ENUM_FIELD_TYPES.pcdDATUM_FIELD, Nothing)

            Cmd.PutText("0", ENUM_FIELD_TYPES.pcdPREHIT_TEXT, Nothing)
            Cmd.PutText("2", ENUM_FIELD_TYPES.pcdPOSTHIT_TEXT, Nothing)
            Cmd.SetToggleString(1, ENUM_FIELD_TYPES.pcdTHRU_FIELD, Nothing)
            Cmd.PutText("0", ENUM_FIELD_TYPES.pcdDEPTH_FIELD, Nothing)

            Cmd.PutText("NO", ENUM_FIELD_TYPES.pcdAUTOIGES, Nothing)
            Cmd.PutText("1", ENUM_FIELD_TYPES.pcdPTMEAS_BOXSTATUS, Nothing)
            Cmd.SetToggleString(1, ENUM_FIELD_TYPES.pcdLSE_OUTLIER_FIELD, Nothing)

            Cmd.ReDraw()

            With FeatureCmd
                ' The position goes into committed pcdAD_TYPE data, the same data type the Point
                ' constructor reads back as last measured.
                .PutData(Me.Point.ToPCDPointData, FDATA_TYPES.pcdAD_TYPE, FDATA_DATASET.pcdCOMMITTED_DATA, FDATA_COORDSYS.pcdWORKPIECE, AlignID)
            End With

            Cmd.SetToggleString(2, ENUM_FIELD_TYPES.pcdTYPE_FIELD, Nothing)
            Cmd.SetToggleString(3, ENUM_FIELD_TYPES.pcdTYPE_FIELD, Nothing)

            Cmd.ReDraw()

            entities.InsertionPointAfter(Cmd)
            ReturnValue = Cmd

        Catch ex As Exception
            Windows.MessageBox.Show(ex.Message, cMeName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Warning)
        End Try

        Return ReturnValue

    End Function



    ''' <summary>
    ''' Schreibt ein Vektorpunkt in PCDMIS definiert als ein Movepunkt
    ''' </summary>
    Public Function SchreibeVektorpunktAsMovePoint(ByRef Cmd As Command, _Distance As Double) As Command
        Dim ReturnValue As Command = Cmd
        ' Inserts a move point offset from Point along Vector: Point (0, 0, 0), Vector (0, 0, 1)
        ' and _Distance 20 give a move to (0, 0, 20). Unlike Point.WriteMoveCommand, the
        ' coordinates go through MoveCommand.XYZ as PointData instead of text fields, and the new
        ' command is returned.
        Dim cMeName As String = String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} - {1}", ConstClassName, NameOf(SchreibeVektorpunktAsMovePoint))

        Try
            If Cmd Is Nothing Then
                Return Nothing
            End If

            Dim entities As Commands = Cmd.Parent
            entities.InsertionPointAfter(Cmd)

            Dim np As Point = Me.Point + (Me.Vector * _Distance)

            Cmd = entities.Add(OBTYPE.pcdMOVE_PT, True)
            Cmd.Marked = True
            Cmd.MoveCommand.XYZ = np.ToPCDPointData

            entities.InsertionPointAfter(Cmd)
            ReturnValue = Cmd

        Catch ex As Exception
            Windows.MessageBox.Show(ex.Message, cMeName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Warning)
        End Try

        Return ReturnValue

    End Function

End Class
End Namespace
