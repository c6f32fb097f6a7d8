' Computes three rotation angles, in degrees, for the relative rotation between the PCDLRN
' matrices held in Matrix1 and Matrix2. AnglesForward multiplies the inverse of Matrix2 by
' Matrix1, and AnglesReverse multiplies the inverse of Matrix1 by Matrix2. Both pass the product
' to GetAngles, which reads the product's axis components. Both matrices start as new DmisMatrix
' COM objects, can be replaced through the setters, and the angles are recomputed on every read.
Option Explicit On
Imports System.Math
Imports PCDLRN


Public Class AnglesBetweenMatricies_New
    Private m_matrix1 As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")
    Private m_matrix2 As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")

    Public ReadOnly Property AnglesForward() As PCDLRN.PointData
        Get
            Dim Mx As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")
            Mx = m_matrix2.Inverse.Multiply(m_matrix1)
            Return GetAngles(Mx)
        End Get
    End Property

    Public ReadOnly Property AnglesReverse() As PCDLRN.PointData
        Get
            Dim Mx As PCDLRN.DmisMatrix = CreateObject("PCDLRN.DmisMatrix")
            Mx = m_matrix1.Inverse.Multiply(m_matrix2)
            Return GetAngles(Mx)
        End Get
    End Property

    Public Property Matrix1() As PCDLRN.DmisMatrix
        Get
            Return m_matrix1
        End Get
        Set(ByVal value As PCDLRN.DmisMatrix)
            m_matrix1 = value
        End Set
    End Property


    Public Property Matrix2() As PCDLRN.DmisMatrix
        Get
            Return m_matrix2
        End Get
        Set(ByVal value As PCDLRN.DmisMatrix)
            m_matrix2 = value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes v from the X components of the primary and secondary axes, then u and w from the other
    ''' entries, each through Atan2, so every angle falls in -180..180 degrees. Identity matrix:
    ''' a=1, b=0 gives v=0, then u=0 and w=0.
    ''' </summary>
    Private Function GetAngles(ByRef i_mx As PCDLRN.DmisMatrix) As PCDLRN.PointData
        Dim v As Double
        Dim w As Double
        Dim u As Double

        Dim a As Double
        Dim b As Double

        a = i_mx.PrimaryAxis.X
        b = i_mx.SecondaryAxis.X
        Dim oPntData As New PCDLRN.PointDataClass

        ' a=0 und b=0 => w=+/-90
        If (System.Math.Abs(a) < 0.0000000001) And (System.Math.Abs(b) < 0.0000000001) Then
            w = PI / 2
            If i_mx.TertiaryAxis.X > 0 Then w = -w
            v = 0
            a = i_mx.SecondaryAxis.Y
            b = -i_mx.SecondaryAxis.Z
            u = System.Math.Atan2(b, a)

        Else

            v = System.Math.Atan2(b, a)

            a = i_mx.SecondaryAxis.Y * System.Math.Cos(v) - i_mx.PrimaryAxis.Y * System.Math.Sin(v)
            b = i_mx.PrimaryAxis.Z * System.Math.Sin(v) - i_mx.SecondaryAxis.Z * System.Math.Cos(v)
            u = System.Math.Atan2(b, a)

            ' u/v wurden bereits berechnet, jetzt berechnen wir w mit Hilfe der dritte Spalte 
            a = i_mx.TertiaryAxis.Y * System.Math.Sin(u) + i_mx.TertiaryAxis.Z * System.Math.Cos(u)
            b = -i_mx.TertiaryAxis.X
            w = System.Math.Atan2(b, a)

        End If

        ' Liefern u/v/w im Grad
        oPntData.X = u * 180.0# / PI
        oPntData.Y = w * 180.0# / PI
        oPntData.Z = v * 180.0# / PI

        Return oPntData
    End Function


End Class
