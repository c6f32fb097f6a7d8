''' <summary>
''' Computes three rotation angles, in degrees, between two PCDLRN DmisMatrix objects. The caller
''' sets Matrix1 and Matrix2, then reads AnglesForward or AnglesReverse. Each of these builds a
''' relative matrix by multiplying one matrix's inverse by the other and hands it to GetAngles,
''' which extracts the angles into a PointData. Exceptions caught in AnglesReverse or GetAngles are
''' shown in a warning message box, and the result is then Nothing.
''' </summary>
Public Class AnglesBetweenMatricies

    ''' <summary>
    ''' Both fields start as new matrix objects, so the angle properties can be read before either
    ''' setter is called.
    ''' </summary>
    Dim m_matrix1 As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")
    Dim m_matrix2 As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")

    ''' <summary>
    ''' Angles to rotate from matrix1 to matrix2.
    ''' </summary>
    Public ReadOnly Property AnglesForward As PCDLRN.PointData
        Get
            Dim mx As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")
            ' The relative matrix is Matrix2's inverse times Matrix1, and it replaces the object
            ' created on the line above.
            mx = m_matrix2.Inverse.Multiply(m_matrix1)
            Return GetAngles(mx)
        End Get
    End Property

    ''' <summary>
    ''' Angles to rotate from matrix2 to matrix1.
    ''' </summary>
    Public ReadOnly Property AnglesReverse As PCDLRN.PointData
        Get
            Dim ReturnValue As PCDLRN.PointData = Nothing
            Try
                Dim mx As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")
                ' The operands are swapped compared with AnglesForward.
                mx = m_matrix1.Inverse.Multiply(m_matrix2)
                ReturnValue = GetAngles(mx)
            Catch ex As System.Exception
                System.Windows.MessageBox.Show(ex.Message, "AnglesBetweenMatricies - AnglesReverse()", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try
            Return ReturnValue
        End Get
    End Property

    Public Property Matrix1 As PCDLRN.DmisMatrix
        Get
            Return m_matrix1
        End Get
        Set(value As PCDLRN.DmisMatrix)
            m_matrix1 = value
        End Set
    End Property

    Public Property Matrix2 As PCDLRN.DmisMatrix
        Get
            Return m_matrix2
        End Get
        Set(value As PCDLRN.DmisMatrix)
            m_matrix2 = value
        End Set
    End Property

    Private Function GetAngles(ByRef i_mx As PCDLRN.DmisMatrix) As PCDLRN.PointData
        Dim ReturnValue As PCDLRN.PointData = Nothing
        Dim tempY As Double
        Dim tempX As Double
        Dim alpha As Double
        Dim beta As Double
        Dim gamma As Double

        Try
            tempY = i_mx.PrimaryAxis.X
            tempX = i_mx.SecondaryAxis.X

            Dim Angles As PCDLRN.PointData = CreateObject("PCDLRN.PointData")

            ' When both X components are below 1e-10, atan2 cannot fix gamma. So beta is set to 90
            ' degrees, gamma to 0, and alpha is taken from the secondary axis alone.
            If System.Math.Abs(tempY) < (1.0E-10) And System.Math.Abs(tempX) < (1.0E-10) Then
                beta = System.Math.PI / 2.0
                gamma = 0

                tempY = i_mx.SecondaryAxis.Y
                tempX = -i_mx.SecondaryAxis.Z

                alpha = System.Math.Atan2(tempX, tempY)
            Else
                ' For example, PrimaryAxis.X = 1 and SecondaryAxis.X = 0 give gamma = 0, so the
                ' next lines reduce alpha to atan2(-SecondaryAxis.Z, SecondaryAxis.Y).
                gamma = System.Math.Atan2(tempX, tempY)
                tempY = i_mx.SecondaryAxis.Y * System.Math.Cos(gamma) - i_mx.PrimaryAxis.Y * System.Math.Sin(gamma)
                tempX = i_mx.PrimaryAxis.Z * System.Math.Sin(gamma) - i_mx.SecondaryAxis.Z * System.Math.Cos(gamma)
                alpha = System.Math.Atan2(tempX, tempY)

                ' Beta depends on alpha, so it is computed last.
                tempY = i_mx.TertiaryAxis.Y * System.Math.Sin(alpha) + i_mx.TertiaryAxis.Z * System.Math.Cos(alpha)
                tempX = -i_mx.TertiaryAxis.X
                beta = System.Math.Atan2(tempX, tempY)
            End If

            ' X holds alpha, Y holds beta and Z holds gamma.
            Angles.X = alpha * 180 / System.Math.PI
            Angles.Y = beta * 180 / System.Math.PI
            Angles.Z = gamma * 180 / System.Math.PI

            ReturnValue = Angles
        Catch ex As System.Exception
            System.Windows.MessageBox.Show(ex.Message, "AnglesBetweenMatricies - GetAngles()", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try

        Return ReturnValue
    End Function


End Class
