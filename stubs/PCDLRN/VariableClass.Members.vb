' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of VariableClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class VariableClass

        Public Function GetArrayUpperBound() As Integer Implements IVariable.GetArrayUpperBound
            Throw New NotImplementedException()
        End Function
        Public Function GetArrayLowerBound() As Integer Implements IVariable.GetArrayLowerBound
            Throw New NotImplementedException()
        End Function
        Public Function GetArrayIndexValue(index As Integer) As Variable Implements IVariable.GetArrayIndexValue
            Throw New NotImplementedException()
        End Function
        Public Function SetArrayIndexValue(index As Integer, Variable As Variable) As Boolean Implements IVariable.SetArrayIndexValue
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
