' Stand-in for the measuring software's COM automation library (PCDLRN): its enumerations.
' Members are those the parts name; values are fixed only where the parts' code fixes them
' (shared values are aliases the code pairs). Enums the parts only name as types hold one member.
Namespace PCDLRN

    Public Enum OBTYPE
        START_ALIGN = 1
        OB_START_ALIGN = 1
        EndAlignment_CMD = 19
        ITERATALIGN_CMD = 8
        ob_SelectAlignment = 9
        OBTYPE_ALIGN = 12
        OBTYPE_LDPRB = 59
        obLoadProbe = 59
        CMDLOADPROBE = 59
        ob_Label = 65
        ob_Workplane = 66
        OB_ENDIF = 82
        OB_START_DO = 84
        OB_END_DO = 85
        ob_StartgroupCmd = 90
        ob_EndgroupCmd = 91
        ob_ExtPoint = 92
        ob_EndExtPoint = 93
        pcdMOVE_PT = 150
        OBTYPE_ASSGN = 195
        COMMAND_FEAT = 500
        COMMAND_FEATREC = 501
        CONST_POINT = 517
        CONST_CIRCLE = 525
        CONST_SPHERE = 534
        CONST_LINE = 545
        CONST_CONE = 555
        CONST_CYLINDER = 564
        CONST_PLANE = 574
        pcdHIPOINT = 619
        COMMAND_DIM = 1100
        TOOLKIT_ITEM_HEADER = 32000
    End Enum

    Public Enum ENUM_FIELD_TYPES
        END_LABEL = 2001
        FIELD_FEAT_COMMENT = 2002
        FIELD_FEAT_DIM_FEAT1 = 2003
        FIELD_FEAT_DIM_FEAT2 = 2004
        FIELD_FEAT_DIM_FEAT3 = 2005
        FIELD_FEAT_FILTER_AUTO_MOVE = 2006
        FIELD_FEAT_ID = 2007
        FLD_FEAT1 = 2008
        FT_AUTO_VERIFY = 2009
        LEV_FEAT = 2010
        ORIG_FEAT = 2011
        ROT_FEAT = 2012
        TEXT = 2013
        ft_Str_Bool = 2014
        ft_Str_ID = 2015
        pcdX_FIELD = 2016
        pcdY_FIELD = 2017
        pcdZ_FIELD = 2018
        pcdTYPE_FIELD = 2019
        pcdNUM_CONSECUTIVE = 2020
        pcdTAIL_FIELD = 2021
        pcdAUTO_GEN = 2022
        pcdINCLUDE_IN_LSE = 2023
        pcdUSES_ALIGNMENT = 2024
        pcdOUTLIER = 2025
        pcdTOLERANCED = 2026
        pcdDATUM_FIELD = 2027
        pcdPREHIT_TEXT = 2028
        pcdPOSTHIT_TEXT = 2029
        pcdTHRU_FIELD = 2030
        pcdDEPTH_FIELD = 2031
        pcdAUTOIGES = 2032
        pcdPTMEAS_BOXSTATUS = 2033
        pcdLSE_OUTLIER_FIELD = 2034
        FT_SHOW_DETAILS = 2035
        FT_AUTO_MOVE = 2036
        FT_AUTO_MOVE_L = 2037
        FT_AUTO_MOVE_L2 = 2038
        FT_AUTO_ONERROR = 461
        FT_BF_MATH_TYPE = 2039
        FT_EDGE_TYPE = 2040
        FT_FE_TYPE = 47
        FT_FE_TYPE2 = 2041
        FT_MEASURE_ORDER = 2042
        FT_VOID_DETECT = 512
        MEASURE_MODE = 2043
        tziFtmIsDisplayAdvancedParameter = 2044
        tziFtmIsDisplayProbeParameters = 2045
        tziFtmIsAutoWrist = 2046
        tziFtmIsCylinderMid = 2047
        tziFtmThickness = 2048
        tziFtmDepth = 2049
        tziFtmIndent = 2050
        tziFtmSpacer = 2051
        tziFtmHorClipping = 2052
        tziFtmVerticalClipping = 2053
        tziFtmOuterOffset = 2054
        tziFtmInnerOffset = 2055
        tziFtmIsRibbandAll = 2056
        tziFtmSound = 2057
        tziFtmisOutlierCA = 2058
        tziFtmnOuterMultiplier = 2059
        DISPLAY_PROBE_PARAMETERS = tziFtmIsDisplayAdvancedParameter
        PROBE_PARAMETERS = tziFtmIsDisplayProbeParameters
        AUTO_WRIST_RECOVER = tziFtmIsAutoWrist
        LRN_MEAS_THICK = tziFtmThickness
        LRN_MEAS_DEPTH = tziFtmDepth
        HOR_CLIPPING = tziFtmHorClipping
        VER_CLIPPING = tziFtmVerticalClipping
        OUTER_OFFSET = tziFtmOuterOffset
        INNER_OFFSET = tziFtmInnerOffset
        LRN_OUTLIER_REMOVAL = tziFtmisOutlierCA
        LRN_OUTLIER_MULTIPLIER = tziFtmnOuterMultiplier
        IF1_REF_FEAT1 = 2060
        IF1_POSITIVE_REPORTION_X = 2061
        IF2_POSITIVE_REPORTION_Y = 2062
        IF3_POSITIVE_REPORTION_Z = 2063
        IF10_FEATURE_SELECTION = 2064
    End Enum

    Public Enum ENUM_AXIS_TYPE
        AXIS_TYPE_Z_PLUS = 0
        AXIS_TYPE_X_PLUS = 1
        AXIS_TYPE_Y_PLUS = 2
        AXIS_TYPE_Z_MINUS = 3
        AXIS_TYPE_X_MINUS = 4
        AXIS_TYPE_Y_MINUS = 5
        ZPLUS = AXIS_TYPE_Z_PLUS
        XPLUS = AXIS_TYPE_X_PLUS
        YPLUS = AXIS_TYPE_Y_PLUS
        ZMINUS = AXIS_TYPE_Z_MINUS
        XMINUS = AXIS_TYPE_X_MINUS
        YMINUS = AXIS_TYPE_Y_MINUS
        Z_PLUS = AXIS_TYPE_Z_PLUS
        X_PLUS = AXIS_TYPE_X_PLUS
        Y_PLUS = AXIS_TYPE_Y_PLUS
        Z_MINUS = AXIS_TYPE_Z_MINUS
        X_MINUS = AXIS_TYPE_X_MINUS
        Y_MINUS = AXIS_TYPE_Y_MINUS
    End Enum

    Public Enum ENUM_ARM
        MASTER_ARM = 1
        SLAVE_ARM = 2
    End Enum

    Public Enum eArmNumber
        eArm1 = 1
        eArm2 = 2
    End Enum

    Public Enum VARIABLE_TYPE_TYPES
        VARIABLE_TYPE_UNKNOWN = 0
        VARIABLE_TYPE_LONG = 1
        VARIABLE_TYPE_DOUBLE = 2
        VARIABLE_TYPE_STRING = 3
        VARIABLE_TYPE_COMMAND = 4
        VARIABLE_TYPE_POINT = 5
    End Enum

    Public Enum FDATA_TYPES
        pcdAD_TYPE = 0
        FDATA_Center = pcdAD_TYPE
        FDATA_Vector = 1
        pcdVECTOR = 1
        pcdDEFAULT_VEC = 20
        pcdDEFAULT_AP = 21
    End Enum

    Public Enum FDATA_DATASET
        FDATA_MEASURED = 1
        FDATA_THEORETICAL = 2
        FDATA_TARG = 3
        pcdCOMMITTED_DATA = 4
        pcdLAST_MET = 5
    End Enum

    Public Enum FDATA_COORDSYS
        FDATA_PART = 0
        FDCOORDSYS_CAD = 1
        pcdWORKPIECE = 2
    End Enum

    Public Enum FPOINT_TYPES
        FPOINT_TYPES_Center = 0
    End Enum

    Public Enum FVECTOR_TYPES
        FVECTOR_TYPES_ApproachVector = 0
    End Enum

    Public Enum ENUM_PLANE_TYPE
        PLANE_NONE = 0
        MMT_EVAL_PLANE = 1
        pcdDNA = 2
    End Enum

    Public Enum ENUM_TRANSFORMATION_TYPES
        pcdFORWARD = 0
        TRANS_DCS2CAD = 1
        pcdLOCAL_2_PLANE = 1
    End Enum

    Public Enum ENUM_FEATURE_TYPES
        FEAT_LINE = 1
    End Enum

    Public Enum ENUM_CAD_GEOMETRY_FILTER_FLAGS
        CAD_GEOMETRY_CIRCLE = 1
    End Enum

    Public Enum ENUM_CAD_VECTOR_OPTION
        SURFACE_VECTOR = 0
    End Enum

    Public Enum ENUM_CAD_SURFACE_BOUNDARY_OPTION
        IGNORE_SURFACE_BOUNDARY = 0
        ADD_NORMAL_CLEARANCE = 1
    End Enum

    Public Enum ENUM_CAD_RESULT
        CAD_NOT_FOUND = 0
        CAD_FOUND_POINT = 1
    End Enum

    Public Enum EDGE_MEASURE_TYPES
        EDGE_MEASURE_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_ALIGN_WORKPLANE
        ENUM_ALIGN_WORKPLANE_NONE = 0
    End Enum

    Public Enum ENUM_BEST_FIT_MATH_TYPES
        ENUM_BEST_FIT_MATH_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_CAD_COLLECTIONS
        ENUM_CAD_COLLECTIONS_NONE = 0
    End Enum

    Public Enum ENUM_CAD_LINE_INTERSECT_FLAGS
        ENUM_CAD_LINE_INTERSECT_FLAGS_NONE = 0
    End Enum

    Public Enum ENUM_DIM_AXISTYPE
        ENUM_DIM_AXISTYPE_NONE = 0
    End Enum

    Public Enum ENUM_DIM_OUTPUTTYPE
        ENUM_DIM_OUTPUTTYPE_NONE = 0
    End Enum

    Public Enum ENUM_DIM_PERP_PARALLEL
        ENUM_DIM_PERP_PARALLEL_NONE = 0
    End Enum

    Public Enum ENUM_DIM_PROF_TYPE
        ENUM_DIM_PROF_TYPE_NONE = 0
    End Enum

    Public Enum ENUM_DIM_RADIUS_TYPE
        ENUM_DIM_RADIUS_TYPE_NONE = 0
    End Enum

    Public Enum ENUM_DIM_TP_MATERIAL_CONDITION
        ENUM_DIM_TP_MATERIAL_CONDITION_NONE = 0
    End Enum

    Public Enum ENUM_DIM_TP_MODIFIER
        ENUM_DIM_TP_MODIFIER_NONE = 0
    End Enum

    Public Enum ENUM_DIM_TP_USE_AXIS
        ENUM_DIM_TP_USE_AXIS_NONE = 0
    End Enum

    Public Enum ENUM_DMIS_OUTPUT_THEOS
        ENUM_DMIS_OUTPUT_THEOS_NONE = 0
    End Enum

    Public Enum ENUM_DMIS_OVERWRITE
        ENUM_DMIS_OVERWRITE_NONE = 0
    End Enum

    Public Enum ENUM_ERROR_MODES
        ENUM_ERROR_MODES_NONE = 0
    End Enum

    Public Enum ENUM_ERROR_TYPES
        ENUM_ERROR_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_FEATREF_TYPES
        ENUM_FEATREF_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_FILTER_TYPES
        ENUM_FILTER_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_GENERIC_ALIGN
        ENUM_GENERIC_ALIGN_NONE = 0
    End Enum

    Public Enum ENUM_GENERIC_DISPLAY
        ENUM_GENERIC_DISPLAY_NONE = 0
    End Enum

    Public Enum ENUM_GENERIC_TYPES
        ENUM_GENERIC_TYPES_NONE = 0
    End Enum

    Public Enum Enum_Language_Type
        ENUM_LANGUAGE_TYPE_NONE = 0
    End Enum

    Public Enum ENUM_MASTERSLAVEDIALOG_MEASUREARM
        ENUM_MASTERSLAVEDIALOG_MEASUREARM_NONE = 0
    End Enum

    Public Enum ENUM_MASTERSLAVEDIALOG_MEASUREDCC
        ENUM_MASTERSLAVEDIALOG_MEASUREDCC_NONE = 0
    End Enum

    Public Enum ENUM_PCD_COMMENT_TYPES
        ENUM_PCD_COMMENT_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_PCD_ON_OFF
        ENUM_PCD_ON_OFF_NONE = 0
    End Enum

    Public Enum ENUM_POINT_INFO_TYPES
        ENUM_POINT_INFO_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_RELEASE_TYPE
        ENUM_RELEASE_TYPE_NONE = 0
    End Enum

    Public Enum ENUM_REPORT_TEMPLATE_OBJECTS
        ENUM_REPORT_TEMPLATE_OBJECTS_NONE = 0
    End Enum

    Public Enum ENUM_TIPTYPES
        ENUM_TIPTYPES_NONE = 0
    End Enum

    Public Enum EVALUATION_TYPES
        EVALUATION_TYPES_NONE = 0
    End Enum

    Public Enum FHITDATA_TYPES
        FHITDATA_TYPES_NONE = 0
    End Enum

    Public Enum GDTTYPE
        GDTTYPE_NONE = 0
    End Enum

    Public Enum HIGH_POINT_SEARCH_MODES
        HIGH_POINT_SEARCH_MODES_NONE = 0
    End Enum

    Public Enum OpenRoutineStatus
        OPENROUTINESTATUS_NONE = 0
    End Enum

    Public Enum PAXISTYPE
        PAXISTYPE_NONE = 0
    End Enum

    Public Enum PCDFILEPRINTFORMAT
        PCDFILEPRINTFORMAT_NONE = 0
    End Enum

    Public Enum PCDPRINTFILEMODE
        PCDPRINTFILEMODE_NONE = 0
    End Enum

    Public Enum PCDPRINTLOC
        PCDPRINTLOC_NONE = 0
    End Enum

    Public Enum RPT_MIRROR_OPT
        RPT_MIRROR_OPT_NONE = 0
    End Enum

    Public Enum UNITTYPE
        UNITTYPE_NONE = 0
    End Enum

    Public Enum ENUM_VISION_TARGET_TYPE
        ENUM_VISION_TARGET_TYPE_NONE = 0
    End Enum

    Public Enum MOVEDIRECTION
        MOVEDIRECTION_NONE = 0
    End Enum

    Public Enum GUESSTYPE
        GUESSTYPE_NONE = 0
    End Enum

    Public Enum XMLImport_StatusCode
        XMLIMPORT_STATUSCODE_NONE = 0
    End Enum

    Public Enum ENUM_PCDMSG_TYPES
        ENUM_PCDMSG_TYPES_NONE = 0
    End Enum

    Public Enum ENUM_PCDMSG_RETVALS
        ENUM_PCDMSG_RETVALS_NONE = 0
    End Enum

End Namespace
