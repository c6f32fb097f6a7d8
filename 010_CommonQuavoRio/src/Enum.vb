''' <summary>
''' (uc_changelog.xaml.vb)
''' 
''' At this moment (14-FEB-2025), this enum is defined in lms_framework.vb
''' </summary>
Public Enum ENUM_MODULE_NUMBER
    ''' <summary>
    ''' Values are fixed module numbers, not a sequence, so member order says nothing about value
    ''' order.
    ''' </summary>
    CSV_CONVERTER = 127
    BMWMESS_CONVERTER = 72
    DMIS_CONVERTER = 139
End Enum

''' <summary>
''' (Lms_funcs.vb)
''' </summary>
Public Enum OptionType
    NONE = 0
    STANDALONE_OPTION = 1
    DCT = 2
    DCI = 3
    ONLINE_INTERFACE = 4
    LASER_PROBE = 5
    VISION_PROBE = 6
    ''' <summary>
    ''' NUM_TYPES counts NONE through VISION_PROBE (7 values), so it must stay last and equal that
    ''' count.
    ''' </summary>
    NUM_TYPES = 7
End Enum

''' <summary>
''' (Lms_funcs.vb)
''' </summary>
Public Enum Product
    NONE = 0
    PCDMIS = 1
    PLANNER = 2
    RESHAPER = 3
    BLADE = 4
    GEAR = 5
    EDM = 6
    STI = 7
    DATAPAGE_PLUS = 8
    NCGAGE = 9
    ''' <summary>
    ''' NUM_PRODUCTS counts NONE through NCGAGE (10 values) in the same way.
    ''' </summary>
    NUM_PRODUCTS = 10
End Enum

Public Enum ENUM_PREFERED_MODULE_READORDER
    CSV_CONVERTER = 1
    BMWMESS_CONVERTER = 0
End Enum

''' <summary>
''' Starts at 1, so an unset value (0) matches neither source.
''' </summary>
Public Enum ENUM_READ_LICENSE
    DONGLE = 1
    LMS = 2
End Enum
