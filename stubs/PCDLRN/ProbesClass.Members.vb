' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of ProbesClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class ProbesClass

        Public Property NewEnum As Object Implements IProbes.NewEnum

    End Class

End Namespace
