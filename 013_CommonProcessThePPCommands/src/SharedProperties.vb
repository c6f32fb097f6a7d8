''' <summary>
''' Shared comparison thresholds per value kind and composite format strings: coordinates
''' right-aligned to width 9 with three decimals, vectors to width 10 with six, FORMAT_1
''' left-aligned to 15.
''' </summary>
Public Class SharedProperties

    Public Shared Property TRESH_NENNWERT_ABSTAND As Double = 0.02

    Public Shared Property TRESH_COORD As Double = 0.001

    Public Shared Property TRESH_VECTOR As Double = 0.00001

    Public Shared Property TRESH_TOLERANZEN As Double = 0.001

    Public Shared Property TRESH_OTHERS As Double = 0.001

    Public Shared Property FORMAT_COORD As String = "{0,9:0.000}"

    Public Shared Property FORMAT_VECTOR As String = "{0,10:0.000000}"

    Public Shared Property FORMAT_1 As String = "{0,-15}"

End Class
