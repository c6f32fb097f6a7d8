' Holds three rotation angles about the positive Z, Y and X axes. The class applies no rotation,
' enforces no unit and implies no order in which the rotations apply. All values start at 0.
Namespace SOLLETIX
Public Class RotateAngles

    Protected _AboutZPlus As Double
    Protected _AboutYPlus As Double
    Protected _AboutXPlus As Double

    Public Sub New()
    End Sub

    Public Property AboutZPlus() As Double
        Get
            Return _AboutZPlus
        End Get
        Set(ByVal Value As Double)
            _AboutZPlus = Value
        End Set
    End Property

    Public Property AboutYPlus() As Double
        Get
            Return _AboutYPlus
        End Get
        Set(ByVal Value As Double)
            _AboutYPlus = Value
        End Set
    End Property

    Public Property AboutXPlus() As Double
        Get
            Return _AboutXPlus
        End Get
        Set(ByVal Value As Double)
            _AboutXPlus = Value
        End Set
    End Property

End Class
End Namespace
