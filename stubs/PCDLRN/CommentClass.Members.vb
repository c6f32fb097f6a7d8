' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of CommentClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class CommentClass

        Public Property Input As String Implements IComment.Input
        Public Property CommentType As ENUM_PCD_COMMENT_TYPES Implements IComment.CommentType

    End Class

End Namespace
