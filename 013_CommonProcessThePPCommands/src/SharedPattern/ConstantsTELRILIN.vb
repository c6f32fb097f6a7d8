' Defines three public string constants, each equal to its own name without the CONST_ prefix.
Namespace SharedPattern
Public Class ConstantsTELRILIN

  Public Const CONST_WKS_ALIGNMENT_TELRILIN As String = "WKS_ALIGNMENT_TELRILIN"
    Public Const CONST_WKS_ALIGNMENT_S As String = "WKS_ALIGNMENT_S"
    Public Const CONST_WKS_ALIGNMENT_E As String = "WKS_ALIGNMENT_E"

End Class
End Namespace
