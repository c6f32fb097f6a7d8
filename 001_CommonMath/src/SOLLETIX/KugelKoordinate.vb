' Holds one spherical coordinate as radius, azimuth angle and polar angle. The class does no
' conversion and fixes no unit, so callers must agree whether the angles are degrees or radians.
' All values start at 0.
Namespace SOLLETIX
Public Class KugelKoordinate

    Protected _Radius As Double
    Protected _Azimutwinkel As Double
    Protected _Polarwinkel As Double

    Public Sub New()
    End Sub

    Public Property Radius() As Double
        Get
            Return _Radius
        End Get
        Set(ByVal Value As Double)
            _Radius = Value
        End Set
    End Property

    Public Property Azimutwinkel() As Double
        Get
            Return _Azimutwinkel
        End Get
        Set(ByVal Value As Double)
            _Azimutwinkel = Value
        End Set
    End Property

    Public Property Polarwinkel() As Double
        Get
            Return _Polarwinkel
        End Get
        Set(ByVal Value As Double)
            _Polarwinkel = Value
        End Set
    End Property

End Class
End Namespace
