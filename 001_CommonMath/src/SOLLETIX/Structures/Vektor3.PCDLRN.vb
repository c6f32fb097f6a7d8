' Bridges the vector structure and the PCDLRN automation library. It converts vectors to and from
' PointData objects and sorts a direction into one of six signed axis codes by its largest
' component; the workplane, rotate, feature and origin helpers all build on that code. It also
' pushes vectors through the alignment matrix in effect at a given command. Methods that take a
' command move the editor insertion point just after it before reading CurrentAlignment, and they
' leave it there. Several methods catch exceptions, show a message box and return a default value
' instead of throwing.
Imports System.Windows
Imports GeometRi
Imports Common.Math.SOLLETIX
Imports Common.Math.SOLLETIX.Matrix
Namespace SOLLETIX.Structures
Partial Public Structure Vektor3

    ''' <summary>
    ''' Creates the PointData COM object by its ProgID through late binding, so the automation
    ''' library must be registered on the machine. The vector's I, J and K are written into the
    ''' point's X, Y and Z.
    ''' </summary>
    Public Shared Function CreatePointData(V As Math.SOLLETIX.Vektor3) As PCDLRN.PointData
        Dim p As PCDLRN.PointData = CType(CreateObject("PCDLRN.PointData"), PCDLRN.PointData)
        p.X = V.I
        p.Y = V.J
        p.Z = V.K
        Return p
    End Function
    ''' <summary>
    ''' Builds a new vector from the point's I, J and K properties; the point object itself is not
    ''' changed.
    ''' </summary>
    Public Shared Function ConvertPointData(PointData As PCDLRN.PointData) As Math.SOLLETIX.Vektor3
        Return New Math.SOLLETIX.Vektor3 With {.I = PointData.I, .J = PointData.J, .K = PointData.K}
    End Function
    ''' <summary>
    ''' The workplane code is the level-axis code plus one, so it runs from 1 to 6. Example: (0,0,1)
    ''' has level code 0 and gives workplane 1; (0,-1,0) has level code 5 and gives workplane 6.
    ''' </summary>
    Public Shared Function GetPCDWorkplane(V As Math.SOLLETIX.Vektor3, Optional IsFlipped As Boolean = False) As Integer
        Return GetPCDLevelAxisForVW(V, IsFlipped) + 1
    End Function

    ''' <summary>
    ''' This is the unflipped level-axis code with exceptions caught. On a failure a message box is
    ''' shown and the enum's default value, zero, is returned.
    ''' </summary>
    Public Shared Function GetPCDLevelAxis(V As Math.SOLLETIX.Vektor3) As PCDLRN.ENUM_AXIS_TYPE
        Dim retvar As PCDLRN.ENUM_AXIS_TYPE
        Try
            retvar = GetPCDLevelAxisForVW(V, False)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetPCDLevelAxis", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retvar
    End Function

    ''' <summary>
    ''' Picks the axis of the component with the largest absolute value and returns a code for that
    ''' axis and its sign: +X 1, -X 4, +Y 2, -Y 5, +Z 0, -Z 3. IsFlipped swaps the plus and minus
    ''' code of the chosen axis. Because the tests use &gt;=, ties go to X before Y before Z, so
    ''' (0.7,0.7,0) gives 1. Example: (0.6,-0.8,0) gives 5, or 2 when flipped. A zero vector matches
    ''' no branch and returns 0, the same code as +Z.
    ''' </summary>
    Public Shared Function GetPCDLevelAxisForVW(V As Math.SOLLETIX.Vektor3, Optional IsFlipped As Boolean = False) As Integer

        Dim retvar As Integer = 0
        ' Without the nonzero guard, an all-zero vector would tie with itself and be sent down the
        ' X branch.
        If System.Math.Abs(V.I) >= System.Math.Abs(V.J) AndAlso System.Math.Abs(V.I) >= System.Math.Abs(V.K) AndAlso Not V.I = 0 Then
            'X Achse
            If V.I > 0 Then
                If Not IsFlipped Then
                    retvar = 1
                Else
                    retvar = 4
                End If

            Else
                If Not IsFlipped Then
                    retvar = 4
                Else
                    retvar = 1
                End If
            End If
            Return retvar
        ElseIf System.Math.Abs(V.J) >= System.Math.Abs(V.I) AndAlso System.Math.Abs(V.J) >= System.Math.Abs(V.K) AndAlso Not V.J = 0 Then
            'Y Achse
            If V.J > 0 Then
                If Not IsFlipped Then
                    retvar = 2
                Else
                    retvar = 5
                End If
            Else
                If Not IsFlipped Then
                    retvar = 5
                Else
                    retvar = 2
                End If
            End If
            Return retvar
        ElseIf System.Math.Abs(V.K) >= System.Math.Abs(V.J) AndAlso System.Math.Abs(V.K) >= System.Math.Abs(V.I) AndAlso Not V.K = 0 Then
            'Z Achse
            If V.K > 0 Then
                If Not IsFlipped Then
                    retvar = 0
                Else
                    retvar = 3
                End If
            Else
                If Not IsFlipped Then
                    retvar = 3
                Else
                    retvar = 0
                End If
            End If
            Return retvar
        End If
        Return retvar
    End Function
    '''' <param name="_FeatureOrientVector">OIDA Workplane Achse</param>
    '''' <param name="_PCDLevelAxis">nur zum vergleich ob Level in Pcd Netz Umschaltbar ist auf Rotate Ebene</param>
    Public Shared Function GetPCDRotateAxisForVW(_FeatureOrientVector As Math.SOLLETIX.Vektor3, Optional _PCDLevelAxis As PCDLRN.ENUM_AXIS_TYPE? = Nothing) As Integer
        ' Without _PCDLevelAxis, the result is just the level-axis code of the feature vector. If
        ' it is given and names the same axis as that vector, with either sign, the vector is
        ' projected into the plane normal to that axis. The dominant axis of the projection is
        ' then returned instead. Any exception shows a message box and returns 0, because retvar
        ' is only set at the end.
        Dim retvar As Integer = 0
        Dim Method As String = String.Format("{0} - {1}", "Vektor3", "GetPCDRotateAxisForVW")
        Try
            'primären Wp ermitteln
            Dim PcdLevelAxis As PCDLRN.ENUM_AXIS_TYPE = GetPCDLevelAxisForVW(_FeatureOrientVector)
            If Not _PCDLevelAxis Is Nothing Then
                'Compatibility check von PCD Level mit Oida Workplane
                Dim ComparedOK As Boolean = False
                ' Only the axis is compared, not its sign, so a feature vector along -X passes for
                ' a level of X_PLUS.
                Select Case _PCDLevelAxis
                    Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_PLUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_MINUS
                        If PcdLevelAxis = PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_PLUS OrElse PcdLevelAxis = PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_MINUS Then
                            ComparedOK = True
                        End If
                    Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_PLUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_MINUS
                        If PcdLevelAxis = PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_PLUS OrElse PcdLevelAxis = PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_MINUS Then
                            ComparedOK = True
                        End If
                    Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_MINUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_PLUS
                        If PcdLevelAxis = PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_MINUS OrElse PcdLevelAxis = PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_PLUS Then
                            ComparedOK = True
                        End If
                End Select

                If ComparedOK Then
                    Dim projectedVector As Math.SOLLETIX.Vektor3 = Nothing
                    ' Zeroing the level axis component projects the vector into the level plane.
                    ' Example: feature (0.9,0.3,0.1) with level X_PLUS becomes (0,0.3,0.1), about
                    ' (0,0.95,0.32) after normalizing. Its dominant axis is +Y, code 2.
                    Select Case _PCDLevelAxis
                        Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_PLUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_MINUS
                            projectedVector = New Math.SOLLETIX.Vektor3(0, _FeatureOrientVector.J, _FeatureOrientVector.K).Normalize
                        Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_PLUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_MINUS
                            projectedVector = New Math.SOLLETIX.Vektor3(_FeatureOrientVector.I, 0, _FeatureOrientVector.K).Normalize
                        Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_MINUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_PLUS
                            projectedVector = New Math.SOLLETIX.Vektor3(_FeatureOrientVector.I, _FeatureOrientVector.J, 0).Normalize
                    End Select
                    If Not projectedVector Is Nothing Then
                        ' The recursive call passes no level axis, so it goes only one level deep
                        ' and returns the plain level code of the projected vector.
                        PcdLevelAxis = GetPCDRotateAxisForVW(projectedVector)

                    End If

                End If

            End If
            retvar = CInt(PcdLevelAxis)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return retvar

    End Function
    ''' <summary>
    ''' Gives exactly the unflipped level-axis code; there is no separate rule for feature vectors.
    ''' </summary>
    Public Shared Function GetPCDFeatureVectorAxisForVW(V As Math.SOLLETIX.Vektor3) As Integer

        Dim retvar As Integer
        retvar = GetPCDLevelAxisForVW(V)
        Return retvar

    End Function
    ''' <summary>
    ''' Reduces the signed level code to the axis alone, dropping the sign: X gives 1, Y gives 2, Z
    ''' gives 0. The initial -1 remains only if the level code matches none of the listed enum
    ''' members.
    ''' </summary>
    Public Shared Function GetPCDOriginAxisForVW(V As Math.SOLLETIX.Vektor3) As Integer

        Dim retvar As Integer = (-1)
        Select Case GetPCDLevelAxisForVW(V)
            Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_PLUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_MINUS
                'X Achse
                'oida Z
                'pcd X
                retvar = 1
            Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_PLUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_MINUS
                'Y Achse
                'pcd Y
                'oida X
                retvar = 2
            Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_PLUS, PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_MINUS
                'Z Achse
                'pcd Z
                'oida Y
                retvar = 0
        End Select

        Return retvar

    End Function
    ''' <summary>
    ''' Maps each of the six axis enum members to its unit vector, the reverse of the level-axis
    ''' sorting for exact axes. Any other value leaves the result Nothing.
    ''' </summary>
    Public Shared Function GetVectorFromAxisType(_axisType As PCDLRN.ENUM_AXIS_TYPE) As Math.SOLLETIX.Vektor3
        Dim retvar As Math.SOLLETIX.Vektor3 = Nothing
        Try

            Select Case _axisType
                Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_MINUS
                    retvar = New Math.SOLLETIX.Vektor3(-1, 0, 0)
                Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_X_PLUS
                    retvar = New Math.SOLLETIX.Vektor3(1, 0, 0)
                Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_MINUS
                    retvar = New Math.SOLLETIX.Vektor3(0, -1, 0)
                Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Y_PLUS
                    retvar = New Math.SOLLETIX.Vektor3(0, 1, 0)
                Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_MINUS
                    retvar = New Math.SOLLETIX.Vektor3(0, 0, -1)
                Case PCDLRN.ENUM_AXIS_TYPE.AXIS_TYPE_Z_PLUS
                    retvar = New Math.SOLLETIX.Vektor3(0, 0, 1)
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetVectorFromAxisType()", MessageBoxButton.OK, MessageBoxImage.Exclamation)

        End Try
        Return retvar
    End Function
    Public Shared Function VectorToPCDCADCoordinates(V As Math.SOLLETIX.Vektor3, DMISMatrix As PCDLRN.DmisMatrix) As Math.SOLLETIX.Vektor3
        Dim retvar As Math.SOLLETIX.Vektor3
        Dim cadPoint As PCDLRN.PointData = CreatePointData(V)
        ' TransformDataForward changes the PointData in place, so the transformed vector is read
        ' back from the same object after the call.
        DMISMatrix.TransformDataForward(cadPoint, PCDLRN.ENUM_TRANSFORMATION_TYPES.TRANS_DCS2CAD, PCDLRN.ENUM_PLANE_TYPE.PLANE_NONE)
        retvar = ConvertPointData(cadPoint)
        Return retvar
    End Function
    ''' <summary>
    ''' Same transformation as VectorToPCDCADCoordinates, except that the caller's level axis is
    ''' passed as the plane argument instead of PLANE_NONE.
    ''' </summary>
    Public Shared Function ToLocalCoordinates(V As Math.SOLLETIX.Vektor3, DMISMatrix As PCDLRN.DmisMatrix, PCDLevelPlane As PCDLRN.ENUM_AXIS_TYPE) As Math.SOLLETIX.Vektor3
        Dim retvar As Math.SOLLETIX.Vektor3
        Dim localPoint As PCDLRN.PointData = CreatePointData(V)
        DMISMatrix.TransformDataForward(localPoint, PCDLRN.ENUM_TRANSFORMATION_TYPES.TRANS_DCS2CAD, PCDLevelPlane)
        retvar = ConvertPointData(localPoint)
        Return retvar
    End Function
    Public Shared Function ToLocalCoordinates(V As Math.SOLLETIX.Vektor3, Cmd As PCDLRN.Command) As Math.SOLLETIX.Vektor3
        ' Uses the CAD-to-part matrix of the alignment in effect at Cmd; a missing command gives
        ' Nothing.
        If Cmd Is Nothing Then Return Nothing

        Dim cmds As PCDLRN.Commands = Cmd.Parent

        ' The insertion point is moved just after Cmd so that CurrentAlignment is the one
        ' governing Cmd. It is not moved back afterwards, unlike in GetVektorInCADCoordinates.
        cmds.InsertionPointAfter(Cmd)
        Dim alignCmd As PCDLRN.AlignCmnd = cmds.CurrentAlignment.AlignmentCommand

        Dim localPoint As PCDLRN.PointData = CreatePointData(V)
        alignCmd.CadToPartMatrix.TransformDataForward(localPoint, PCDLRN.ENUM_TRANSFORMATION_TYPES.TRANS_DCS2CAD, PCDLRN.ENUM_PLANE_TYPE.PLANE_NONE)
        V = ConvertPointData(localPoint)
        Return V
    End Function

#Region "Vektoren identisch"
    '''' <summary>
    '''' Absolut identische Prüfung von zwei Vektoren
    '''' </summary>
    Public Shared Function SindVektorenIdentisch(_P As Math.SOLLETIX.Vektor3, _E As Math.SOLLETIX.Vektor3) As Boolean
        Dim retvar As Boolean = False
        Try

            ' This is an exact test with no tolerance: only a difference of length exactly 0
            ' counts. So (1,0,0) and (1,0,1e-12) are not identical. Errors show a message box and
            ' give False.
            retvar = ((_P - _E).Lenght = 0)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SindVektorenIdentisch", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return retvar
    End Function
    '''' <summary>
    '''' Prüft ob Vektoren Parallel zueinander sind.
    '''' </summary>
    Public Shared Function SindVektorenParallel(_P As Math.SOLLETIX.Vektor3, _E As Math.SOLLETIX.Vektor3) As Boolean
        Dim retvar As Boolean = False
        Try
            ' Tolerance applied to each component of the two normalized vectors.
            Dim vgl = 0.000001

            Dim vn1 As New Math.SOLLETIX.Vektor3
            ' Works on clones, so the arguments themselves are not normalized. Only the same
            ' direction counts and length does not matter. Example: (2,0,0) and (5,0,0) both
            ' become (1,0,0) and give True, while (1,0,0) and (-1,0,0) give False.
            vn1 = CType(_P.Clone(), Math.SOLLETIX.Vektor3).Normalize
            Dim vn2 As New Math.SOLLETIX.Vektor3
            vn2 = CType(_E.Clone(), Math.SOLLETIX.Vektor3).Normalize
            Dim dx = vn1.I - vn2.I
            Dim dy = vn1.J - vn2.J
            Dim dz = vn1.K - vn2.K

            If System.Math.Abs(dx) < vgl AndAlso
           System.Math.Abs(dy) < vgl AndAlso
           System.Math.Abs(dz) < vgl Then
                retvar = True
            Else
                retvar = False
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message, "SindVektorenParallel", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return retvar

    End Function
    '''' <summary>
    '''' Prüft ob Vektoren Antiparallel zueinander sind.=+-X
    '''' </summary>
    '''' <param name="_P">Erster Vektor</param>
    '''' <param name="_E">Zweiter Vektor</param>
    Public Shared Function SindVektorenAntiParallel(_P As Math.SOLLETIX.Vektor3, _E As Math.SOLLETIX.Vektor3) As Boolean
        Dim retvar As Boolean = False
        Try
            Dim vgl = 0.000001

            Dim vn1 As New Math.SOLLETIX.Vektor3
            vn1 = CType(_P.Clone(), Math.SOLLETIX.Vektor3).Normalize
            Dim vn2 As New Math.SOLLETIX.Vektor3
            vn2 = CType(_E.Clone(), Math.SOLLETIX.Vektor3).Normalize
            ' Negating the first normalized vector turns the antiparallel test into an equality
            ' check. Example: (0,0,3) and (0,0,-1) give -(0,0,1) minus (0,0,-1), which is 0 in
            ' each component, so True.
            Dim dx = (-vn1.I - vn2.I)
            Dim dy = (-vn1.J - vn2.J)
            Dim dz = (-vn1.K - vn2.K)

            If (System.Math.Abs(dx) < vgl) AndAlso
           (System.Math.Abs(dy) < vgl) AndAlso
           (System.Math.Abs(dz) < vgl) Then
                retvar = True
            Else
                retvar = False
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message, "SindVektorenAntiParallel", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return retvar

    End Function
#End Region
    ''' <summary>
    ''' A missing command gives Nothing. Otherwise the requested vector type is read from the chosen
    ''' theoretical or measured data set into a new vector. It is returned normalized, or as Nothing
    ''' when GetVector reports failure.
    ''' </summary>
    Public Shared Function GetVectorFromPCDFeature(_cmd As PCDLRN.Command, _VectorType As PCDLRN.FVECTOR_TYPES, _TheoMeas As PCDLRN.FDATA_DATASET) As Math.SOLLETIX.Vektor3
        Dim retvar As Math.SOLLETIX.Vektor3 = Nothing
        If _cmd Is Nothing Then
            retvar = Nothing
            Exit Function
        End If
        Dim ResVector As New Math.SOLLETIX.Vektor3
        Dim Command As PCDLRN.FeatCmd = _cmd.FeatureCommand
        Dim pointData = CType(CreateObject("PCDLRN.PointData"), PCDLRN.PointData)
        Dim sucessful As Boolean = Command.GetVector(_VectorType, _TheoMeas, ResVector.I, ResVector.J, ResVector.K)
        If sucessful Then retvar = ResVector.Normalize
        Return retvar
    End Function


#Region "Verwaltet den Transformation Vorgang von allem in AutoPartMeasurement Programmierung"
    ''' <summary>
    ''' Both functions move the editor insertion point just after Cmd and push the vector through
    ''' the CAD-to-part matrix of the alignment in effect there, using TRANS_DCS2CAD. The only
    ''' difference is that VectorBackward normalizes the input first. The insertion point stays
    ''' after Cmd.
    ''' </summary>
    Public Class TransformCadToPart
        ''' <summary>
        ''' TransformData in Partkoordinaten in 2 Schritten erst vom AlignCmd zur Kommandoebene und dann in Martixebene zu deren
        ''' Messebene. Z.B Kreisebene. XY Ebene Profilebene also vom Base Part Alignment ins Kommando zurück der Cad Wert (in Pcd bedingt immer Partebene)
        ''' </summary>
        Public Shared Function VectorForward(Cmd As PCDLRN.Command, ByRef curVector As Math.SOLLETIX.Vektor3) As Math.SOLLETIX.Vektor3
            ' If any step fails, a message box is shown and this freshly created vector is
            ' returned without having been filled.
            Dim tmpVector As New Math.SOLLETIX.Vektor3
            Try
                Dim cmds As PCDLRN.Commands = Cmd.Parent
                cmds.InsertionPointAfter(Cmd) 'Vor Vektornennung Base Alignment im Editor anwählen
                Dim mx As PCDLRN.DmisMatrix = cmds.CurrentAlignment.AlignmentCommand.CadToPartMatrix
                Dim cadPoint As PCDLRN.PointData = curVector.ToPCDPointData
                mx.TransformDataForward(cadPoint, PCDLRN.ENUM_TRANSFORMATION_TYPES.TRANS_DCS2CAD, PCDLRN.ENUM_PLANE_TYPE.PLANE_NONE)
                tmpVector.IJK(cadPoint.I, cadPoint.J, cadPoint.K)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "TransformCADToPart - VectorForward", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try
            Return tmpVector
        End Function

        ''' <summary>
        ''' TransformData zur Partkoordinaten in 2 Schritten erst vom AlignCmd zur Kommandoebene und dann in Martixebene zu deren
        ''' Messebene. Z.B Kreisebene. XY Ebene Profilebene
        ''' </summary>
        Public Shared Function VectorBackward(Cmd As PCDLRN.Command, ByRef curVector As Math.SOLLETIX.Vektor3) As Math.SOLLETIX.Vektor3
            Dim tmpVector As New Math.SOLLETIX.Vektor3
            Try

                Dim cmds As PCDLRN.Commands = Cmd.Parent
                cmds.InsertionPointAfter(Cmd) 'Vor Vektornennung Base Alignment im Editor anwählen

                Dim mx As PCDLRN.DmisMatrix = cmds.CurrentAlignment.AlignmentCommand.CadToPartMatrix

                ' Normalizing before the transform is the single step that differs from
                ' VectorForward.
                Dim cadPoint As PCDLRN.PointData = curVector.Normalize.ToPCDPointData
                mx.TransformDataForward(cadPoint, PCDLRN.ENUM_TRANSFORMATION_TYPES.TRANS_DCS2CAD, PCDLRN.ENUM_PLANE_TYPE.PLANE_NONE)
                tmpVector.IJK(cadPoint.I, cadPoint.J, cadPoint.K)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "VectorBackward", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try
            Return tmpVector
        End Function
    End Class
#End Region


End Structure

End Namespace
