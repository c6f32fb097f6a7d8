' Measures the angle of a vector within a frame by building two PCDLRN matrices with
' DMISMatrixClass.Create_InternalDMISMatrix. One matrix comes from the reference vectors, and the
' other puts the examined vector in place of the rotate vector. The method then reads one
' component of AnglesBetweenMatricies.AnglesForward for that pair. Both methods share the M1, M2
' and Angles fields and return NaN after an exception.
Option Explicit On 

Imports System.Math
Imports System.Windows
Imports WMBC = Common.Math.SOLLETIX
Imports EVLADEX3 = Common.Math.SOLLETIX.Structures

Public Class Winkel


    ''' <summary>
    ''' These fields are created once for the type and overwritten by every call of either method,
    ''' so they hold only the last call's matrices and angles.
    ''' </summary>
    Shared M1 As PCDLRN.DmisMatrix = CType(CreateObject("PCDLRN.DmisMatrix"), PCDLRN.DmisMatrix)
    Shared M2 As PCDLRN.DmisMatrix = CType(CreateObject("PCDLRN.DmisMatrix"), PCDLRN.DmisMatrix)
    Shared Angles As PCDLRN.PointData = CType(CreateObject("PCDLRN.PointData"), PCDLRN.PointData)
    ''' <summary>
    ''' Get Angle to XAxis
    ''' </summary>
    ''' <remarks>DMIS Konvention</remarks>
    Public Shared Function GetWinkelToXAchse(ByVal LevelVector As SOLLETIX.Vektor3, ByVal VectorToExamine As SOLLETIX.Vektor3) As Double

        GetWinkelToXAchse = Double.NaN
        Try


            M1 = DMISMatrixClass.Create_InternalDMISMatrix(SOLLETIX.Structures.Vektor3.ZPlus, New SOLLETIX.Point(0, 0, 0), SOLLETIX.Structures.Vektor3.XPlus, PCDLRN.ENUM_AXIS_TYPE.ZPLUS, PCDLRN.ENUM_AXIS_TYPE.XPLUS)
            ' The examined vector becomes the X axis without being projected onto the XY plane, so
            ' any K component stays in that axis.
            M2 = DMISMatrixClass.Create_InternalDMISMatrix(SOLLETIX.Structures.Vektor3.ZPlus, New SOLLETIX.Point(0, 0, 0), VectorToExamine, PCDLRN.ENUM_AXIS_TYPE.ZPLUS, PCDLRN.ENUM_AXIS_TYPE.XPLUS)

            Angles = New AnglesBetweenMatricies With {.Matrix1 = M1, .Matrix2 = M2}.AnglesForward
            Dim P As New Common.Math.SOLLETIX.Point(Angles)

            Return Angles.Z

        Catch ex As Exception
            Dim strProcName As String
            strProcName = String.Format("Class {0} - {1}", "Winkel", "GetWinkelToXAchse")
            MessageBox.Show(ex.Message, strProcName, MessageBoxButton.OK, MessageBoxImage.Warning)


        End Try
    End Function

    Public Shared Function GetWinkelToVector(ByVal LevelVector As SOLLETIX.Vektor3, ByVal RotateVector As SOLLETIX.Vektor3, ByVal VectorToExamine As SOLLETIX.Vektor3) As Double

        GetWinkelToVector = Double.NaN
        Try
            ' Both axis types come from GetPCDLevelAxis; if both vectors map to the same axis,
            ' Create_InternalDMISMatrix leaves two axes at their created values, and the angles
            ' come from those matrices.
            Dim ltmpLevelAxis As PCDLRN.ENUM_AXIS_TYPE = SOLLETIX.Structures.Vektor3.GetPCDLevelAxis(LevelVector)
            Dim ltmpRotateAxis As PCDLRN.ENUM_AXIS_TYPE = SOLLETIX.Structures.Vektor3.GetPCDLevelAxis(RotateVector)

            M1 = DMISMatrixClass.Create_InternalDMISMatrix(LevelVector, New SOLLETIX.Point(0, 0, 0), RotateVector, ltmpLevelAxis, ltmpRotateAxis)
            M2 = DMISMatrixClass.Create_InternalDMISMatrix(LevelVector, New SOLLETIX.Point(0, 0, 0), VectorToExamine, ltmpLevelAxis, ltmpRotateAxis)

            Angles = New AnglesBetweenMatricies With {.Matrix1 = M1, .Matrix2 = M2}.AnglesForward
            Dim tpAngles As WMBC.Point = New Common.Math.SOLLETIX.Point(Angles)
            ' The component read matches the level axis: X for an X level vector, Y for a Y level
            ' vector, and Z otherwise.
            If ltmpLevelAxis = PCDLRN.ENUM_AXIS_TYPE.XPLUS OrElse ltmpLevelAxis = PCDLRN.ENUM_AXIS_TYPE.XMINUS Then
                GetWinkelToVector = tpAngles.X
            ElseIf ltmpLevelAxis = PCDLRN.ENUM_AXIS_TYPE.YPLUS OrElse ltmpLevelAxis = PCDLRN.ENUM_AXIS_TYPE.YMINUS Then
                GetWinkelToVector = tpAngles.Y
            Else
                GetWinkelToVector = Angles.Z
            End If

        Catch ex As Exception
            Dim strProcName As String
            strProcName = String.Format("Class {0} - {1}", "Winkel", "GetWinkelToVector")
            MessageBox.Show(ex.Message, strProcName, MessageBoxButton.OK, MessageBoxImage.Warning)

        End Try
    End Function

End Class
