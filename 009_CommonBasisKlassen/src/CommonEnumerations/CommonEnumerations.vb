Namespace Global.Common.CommonEnumerations

    ''' <summary>
    ''' Auto-move kind of a feature. The feature's auto-move toggle minus one is cast to it;
    ''' the ESF names share values with the move names.
    ''' </summary>
    Public Enum ENUM_AUTOMOVE
        NONE = 0
        MoveBeforeMoveAfter = 1
        MoveBeforeHitSurface = 2
        MoveAfterHitSurface = 3
        OPTIMIZED = MoveBeforeMoveAfter
        FORWARD = MoveBeforeHitSurface
        BACKWARD = MoveAfterHitSurface
    End Enum

    ''' <summary>
    ''' Company whose naming scheme applies: 0 to 3 one scheme, 4 to 6 the other.
    ''' </summary>
    Public Enum ENUM_COMPANIES
        COMPANY_0 = 0
        COMPANY_1 = 1
        COMPANY_2 = 2
        COMPANY_3 = 3
        COMPANY_4 = 4
        COMPANY_5 = 5
        COMPANY_6 = 6
    End Enum

    ''' <summary>
    ''' Command types compared with a command's PCDLRN.OBTYPE.
    ''' </summary>
    Public NotInheritable Class CMDTYPE
        Public Const GRPBEGIN As PCDLRN.OBTYPE = PCDLRN.OBTYPE.ob_StartgroupCmd
        Public Const GRPEND As PCDLRN.OBTYPE = PCDLRN.OBTYPE.ob_EndgroupCmd
        Public Const LABEL As PCDLRN.OBTYPE = PCDLRN.OBTYPE.ob_Label
        Public Const WORKPLANE As PCDLRN.OBTYPE = PCDLRN.OBTYPE.ob_Workplane

        Private Sub New()
        End Sub
    End Class

End Namespace
