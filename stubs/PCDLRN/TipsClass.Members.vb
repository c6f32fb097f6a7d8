' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of TipsClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class TipsClass

        Public Property NewEnum As Object Implements ITips.NewEnum

    End Class

End Namespace
