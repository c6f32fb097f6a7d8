' Implements IPoint by forwarding each coordinate and direction member to an inner IPoint. That
' inner point is either a new PC-DMIS PointData or one supplied by the caller.
Imports PCDLRN

Public Class ClsPointWrapper
    Implements PCDLRN.IPoint

    Sub New()
        ' Creates the COM object by its ProgID at run time, so this constructor needs the
        ' PCDLRN.PointData class registered for COM.
        Point = CreateObject("PCDLRN.PointData")
    End Sub

    Sub New(_Point As IPoint)
        ' The given point is used, not copied, so changes made through this wrapper show in the
        ' caller's object and the reverse.
        Point = _Point
    End Sub

    Public Property Point As IPoint

    ''' <summary>
    ''' Calls the inner point's own XYZ rather than setting X, Y and Z one by one.
    ''' </summary>
    Public Sub XYZ(X As Double, Y As Double, Z As Double) Implements IPoint.XYZ
        Point.XYZ(X, Y, Z)
    End Sub

    Public Sub IJK(I As Double, J As Double, K As Double) Implements IPoint.IJK
        Point.IJK(I, J, K)
    End Sub

    Public Property X As Double Implements IPoint.X
        Get
            Return Point.X
        End Get
        Set(value As Double)
            Point.X = value
        End Set
    End Property

    Public Property Y As Double Implements IPoint.Y
        Get
            Return Point.Y
        End Get
        Set(value As Double)
            Point.Y = value
        End Set
    End Property

    Public Property Z As Double Implements IPoint.Z
        Get
            Return Point.Z
        End Get
        Set(value As Double)
            Point.Z = value
        End Set
    End Property

    Public Property I As Double Implements IPoint.I
        Get
            Return Point.I
        End Get
        Set(value As Double)
            Point.I = value
        End Set
    End Property

    Public Property J As Double Implements IPoint.J
        Get
            Return Point.J
        End Get
        Set(value As Double)
            Point.J = value
        End Set
    End Property

    Public Property K As Double Implements IPoint.K
        Get
            Return Point.K
        End Get
        Set(value As Double)
            Point.K = value
        End Set
    End Property
End Class
