' Adapts a PCDLRN IPoint so it can be passed where PointData is expected. Every coordinate and
' direction read or write is forwarded straight to the wrapped point, with no copies kept. Because
' nothing is cached, changes made through the wrapper show up in the underlying point and the
' other way round. Point must be set before any member is used.
Imports GeometRi
Imports PCDLRN

Public Class PointDataWrapper
    Implements PCDLRN.PointData

#Region "Constructors"

    Public Sub New(ByVal _Point As IPoint)
        Me.Point = _Point
    End Sub

#End Region

    Public Property Point As PCDLRN.IPoint

    Public Overrides Function ToString() As String
        ' Formats position with four decimals and direction with seven, each right-aligned in ten
        ' characters; for example, X = 1.5 appears as "    1.5000".
        Return String.Format("XYZ ({0,10:0.0000},{1,10:0.0000},{2,10:0.0000}) IJK ({3,10:0.0000000},{4,10:0.0000000},{5,10:0.0000000})", X, Y, Z, I, J, K)
    End Function

#Region "Interfacefunktions"

    ''' <summary>
    ''' Sets all three coordinates in one call on the wrapped point rather than through the three
    ''' separate setters.
    ''' </summary>
    Public Sub XYZ(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) Implements PCDLRN.IPoint.XYZ
        Me.Point.XYZ(X, Y, Z)
    End Sub

    Public Sub IJK(ByVal I As Double, ByVal J As Double, ByVal K As Double) Implements PCDLRN.IPoint.IJK
        Me.Point.IJK(I, J, K)
    End Sub

#End Region

#Region "Interfaceproperties"

    Public Property X As Double Implements PCDLRN.IPoint.X
        Get
            Return Me.Point.X
        End Get
        Set(ByVal value As Double)
            Me.Point.X = value
        End Set
    End Property

    Public Property Y As Double Implements PCDLRN.IPoint.Y
        Get
            Return Me.Point.Y
        End Get
        Set(ByVal value As Double)
            Me.Point.Y = value
        End Set
    End Property

    Public Property Z As Double Implements PCDLRN.IPoint.Z
        Get
            Return Me.Point.Z
        End Get
        Set(ByVal value As Double)
            Me.Point.Z = value
        End Set
    End Property

    Public Property I As Double Implements PCDLRN.IPoint.I
        Get
            Return Me.Point.I
        End Get
        Set(ByVal value As Double)
            Me.Point.I = value
        End Set
    End Property

    Public Property J As Double Implements PCDLRN.IPoint.J
        Get
            Return Me.Point.J
        End Get
        Set(ByVal value As Double)
            Me.Point.J = value
        End Set
    End Property

    Public Property K As Double Implements PCDLRN.IPoint.K
        Get
            Return Me.Point.K
        End Get
        Set(ByVal value As Double)
            Me.Point.K = value
        End Set
    End Property

#End Region

End Class
