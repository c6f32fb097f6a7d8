' Builds a PCDLRN DMIS matrix from a level vector, a rotate vector, the machine axes each stands
' for and a centre point. Both vectors are normalized, and either one is reversed when its axis
' type is a MINUS axis. Each is then placed in the slot its axis type names. The remaining axis is
' their cross product, taken in the order that keeps X, Y, Z right-handed. The offset is the
' centre as given, and exceptions are shown in a warning message box and not rethrown.
Option Explicit On 
Option Strict On
Imports System.Windows
Imports SOLLETIX = Common.Math.SOLLETIX

Public Class DMISMatrixClass
    ''' <summary>
    ''' Creates PCDLRN.DMISMATRIX to SOLLETIX.Vektor3s
    ''' </summary>
    ''' <param name="LevelVector">Vector to Level</param>
    ''' <param name="Center">Coordinate System Center</param>
    ''' <param name="RotateVector">Vctor to rotate</param>
    ''' <param name="LevelAxis">Axis of the level vector</param>
    ''' <param name="RotateAxis">Both have to use different axis</param>
    ''' <returns>PCDLRN.DMISMATRIX</returns>
    ''' <remarks>DMIS Konvention</remarks>
    Public Shared Function Create_InternalDMISMatrix(ByVal LevelVector As SOLLETIX.Vektor3, ByVal Center As SOLLETIX.Point, ByVal RotateVector As SOLLETIX.Vektor3, ByVal LevelAxis As PCDLRN.ENUM_AXIS_TYPE, ByVal RotateAxis As PCDLRN.ENUM_AXIS_TYPE) As PCDLRN.DmisMatrix

        ' This object is created before the Try, so a CreateObject failure here reaches the
        ' caller; later failures return this object with whatever axes were already set.
        Create_InternalDMISMatrix = CType(CreateObject("PCDLRN.DmisMatrix"), PCDLRN.DmisMatrix)
        Try


            Dim _pNewX As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)
            Dim _pNewY As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)
            Dim _pNewZ As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)
            Dim _pOffset As PCDLRN.PointData = CType(CreateObject("PCDLRN.POINTDATA"), PCDLRN.PointData)


            _pOffset.XYZ(Center.X, Center.Y, Center.Z)

            ' The normalized results are assigned back to the ByVal parameters, so the caller's
            ' variables are not changed.
            LevelVector = LevelVector.Normalize
            RotateVector = RotateVector.Normalize

            Dim _vLvlCrossIt As New SOLLETIX.Vektor3
            Select Case LevelAxis
                ' A vector named for a MINUS axis points along the negative axis, so it is
                ' reversed to give the positive one; for example, level (0, 0, -2) with ZMINUS
                ' becomes (0, 0, -1) and then (0, 0, 1).
                Case PCDLRN.ENUM_AXIS_TYPE.ZMINUS, PCDLRN.ENUM_AXIS_TYPE.XMINUS, PCDLRN.ENUM_AXIS_TYPE.YMINUS
                    LevelVector = LevelVector.Reverse
            End Select
            Select Case RotateAxis
                Case PCDLRN.ENUM_AXIS_TYPE.ZMINUS, PCDLRN.ENUM_AXIS_TYPE.XMINUS, PCDLRN.ENUM_AXIS_TYPE.YMINUS
                    RotateVector = RotateVector.Reverse
            End Select
            ' The rotate vector is used as given and is not made perpendicular to the level
            ' vector, so the crossed axis has the length of the sine of the angle between them,
            ' about 0.866 at 60 degrees.
            Select Case LevelAxis
                Case PCDLRN.ENUM_AXIS_TYPE.XPLUS, PCDLRN.ENUM_AXIS_TYPE.XMINUS
                    _pNewX.IJK(LevelVector.I, LevelVector.J, LevelVector.K)
                    ' If RotateAxis names the same axis as LevelAxis, no inner Case matches, and
                    ' two of the axes keep the values they had when created.
                    Select Case RotateAxis
                        Case PCDLRN.ENUM_AXIS_TYPE.YPLUS, PCDLRN.ENUM_AXIS_TYPE.YMINUS
                            _pNewY.IJK(RotateVector.I, RotateVector.J, RotateVector.K)
                            _vLvlCrossIt = SOLLETIX.Structures.Vektor3.Cross(LevelVector, RotateVector)
                            _pNewZ.IJK(_vLvlCrossIt.I, _vLvlCrossIt.J, _vLvlCrossIt.K)
                        Case PCDLRN.ENUM_AXIS_TYPE.ZPLUS, PCDLRN.ENUM_AXIS_TYPE.ZMINUS
                            _pNewZ.IJK(RotateVector.I, RotateVector.J, RotateVector.K)
                            ' Y = Z × X here, so the rotate vector comes first; every branch picks
                            ' its operand order this way to keep the cyclic X, Y, Z order.
                            _vLvlCrossIt = SOLLETIX.Structures.Vektor3.Cross(RotateVector, LevelVector)
                            _pNewY.IJK(_vLvlCrossIt.I, _vLvlCrossIt.J, _vLvlCrossIt.K)
                    End Select
                Case PCDLRN.ENUM_AXIS_TYPE.YPLUS, PCDLRN.ENUM_AXIS_TYPE.YMINUS
                    _pNewY.IJK(LevelVector.I, LevelVector.J, LevelVector.K)
                    Select Case RotateAxis
                        Case PCDLRN.ENUM_AXIS_TYPE.XPLUS, PCDLRN.ENUM_AXIS_TYPE.XMINUS
                            _pNewX.IJK(RotateVector.I, RotateVector.J, RotateVector.K)
                            _vLvlCrossIt = SOLLETIX.Structures.Vektor3.Cross(RotateVector, LevelVector)
                            _pNewZ.IJK(_vLvlCrossIt.I, _vLvlCrossIt.J, _vLvlCrossIt.K)
                        Case PCDLRN.ENUM_AXIS_TYPE.ZPLUS, PCDLRN.ENUM_AXIS_TYPE.ZMINUS
                            _pNewZ.IJK(RotateVector.I, RotateVector.J, RotateVector.K)
                            _vLvlCrossIt = SOLLETIX.Structures.Vektor3.Cross(LevelVector, RotateVector)
                            _pNewX.IJK(_vLvlCrossIt.I, _vLvlCrossIt.J, _vLvlCrossIt.K)
                    End Select
                Case PCDLRN.ENUM_AXIS_TYPE.ZPLUS, PCDLRN.ENUM_AXIS_TYPE.ZMINUS
                    _pNewZ.IJK(LevelVector.I, LevelVector.J, LevelVector.K)
                    Select Case RotateAxis
                        Case PCDLRN.ENUM_AXIS_TYPE.XPLUS, PCDLRN.ENUM_AXIS_TYPE.XMINUS
                            _pNewX.IJK(RotateVector.I, RotateVector.J, RotateVector.K)
                            _vLvlCrossIt = SOLLETIX.Structures.Vektor3.Cross(LevelVector, RotateVector)
                            _pNewY.IJK(_vLvlCrossIt.I, _vLvlCrossIt.J, _vLvlCrossIt.K)
                        Case PCDLRN.ENUM_AXIS_TYPE.YPLUS, PCDLRN.ENUM_AXIS_TYPE.YMINUS
                            _pNewY.IJK(RotateVector.I, RotateVector.J, RotateVector.K)
                            _vLvlCrossIt = SOLLETIX.Structures.Vektor3.Cross(RotateVector, LevelVector)
                            _pNewX.IJK(_vLvlCrossIt.I, _vLvlCrossIt.J, _vLvlCrossIt.K)
                    End Select
            End Select


            ' The slots always take X, Y and Z in that order, whichever axis the level vector
            ' named.
            Create_InternalDMISMatrix.PrimaryAxis = _pNewX
            Create_InternalDMISMatrix.SecondaryAxis = _pNewY
            Create_InternalDMISMatrix.TertiaryAxis = _pNewZ
            Create_InternalDMISMatrix.Offset = _pOffset


        Catch ex As Exception
            Dim strProcName As String
            strProcName = String.Format("Class {0} - {1}", "DMISMatrixClass", "Create_InternalDMISMatrix")
            MessageBox.Show(ex.Message, strProcName, MessageBoxButton.OK, MessageBoxImage.Warning)

        End Try
    End Function

End Class
