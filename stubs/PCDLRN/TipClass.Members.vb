' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of TipClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class TipClass

        Public Property ID As String Implements ITip.ID
        Public Property TipNum As Integer Implements ITip.TipNum
        Public Property TipType As ENUM_TIPTYPES Implements ITip.TipType
        Public Property a As Double Implements ITip.a
        Public Property b As Double Implements ITip.b
        Public Property C As Double Implements ITip.C
        Public Property StandardDeviation As Double Implements ITip.StandardDeviation
        Public Property Thickness As Double Implements ITip.Thickness
        Public Property MeasThickness As Double Implements ITip.MeasThickness
        Public Property MeasDiamFast As Double Implements ITip.MeasDiamFast
        Public Property diam As Double Implements ITip.diam
        Public Property MeasDiam As Double Implements ITip.MeasDiam
        Public Property PrbRdv As Double Implements ITip.PrbRdv
        Public Property Rotation As Double Implements ITip.Rotation
        Public Property ScnRdv As Double Implements ITip.ScnRdv
        Public Property [Date] As String Implements ITip.[Date]
        Public Property Time As String Implements ITip.Time
        Public Property Nickname As String Implements ITip.Nickname
        Public Property DMISLabel As String Implements ITip.DMISLabel
        Public Property IJK As PointData = New PointDataClass() Implements ITip.IJK
        Public Property MeasXYZ As PointData = New PointDataClass() Implements ITip.MeasXYZ
        Public Property WristOffset As PointData = New PointDataClass() Implements ITip.WristOffset
        Public Property XYZ As PointData = New PointDataClass() Implements ITip.XYZ
        Public Property MeasXYZFast As PointData = New PointDataClass() Implements ITip.MeasXYZFast
        Public Property WristTipIJK As PointData = New PointDataClass() Implements ITip.WristTipIJK
        Public Property Selected As Boolean Implements ITip.Selected
        ''' <summary>
        ''' ResetMeasToTheo and the three general-parameter methods throw NotImplementedException in
        ''' this stub, while the PCDLRN library carries them out on the tip.
        ''' </summary>
        Public Sub ResetMeasToTheo() Implements ITip.ResetMeasToTheo
            Throw New NotImplementedException()
        End Sub
        Public Function GetGeneralParameters(I As Integer) As Double Implements ITip.GetGeneralParameters
            Throw New NotImplementedException()
        End Function
        Public Sub SetGeneralParameters(I As Integer, v As Double) Implements ITip.SetGeneralParameters
            Throw New NotImplementedException()
        End Sub
        Public Function GetGeneralParametersCount() As Integer Implements ITip.GetGeneralParametersCount
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
