' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of LoadProbeClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class LoadProbeClass

        Public Function GetTipsName() As String Implements ILoadProbe.GetTipsName
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
