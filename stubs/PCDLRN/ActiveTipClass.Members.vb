' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of ActiveTipClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class ActiveTipClass

        Public Property Radius As Double Implements IActiveTip.Radius
        Public Property Angle As Double Implements IActiveTip.Angle
        ''' <summary>The tip's shank vector, set on the stand-in.</summary>
        Public Property ShankVector As PointData = New PointDataClass()
        Public Function GetShankVector(ByRef I As Double, ByRef J As Double, ByRef K As Double) As Boolean Implements IActiveTip.GetShankVector
            I = ShankVector.I : J = ShankVector.J : K = ShankVector.K
            Return True
        End Function

    End Class

End Namespace
