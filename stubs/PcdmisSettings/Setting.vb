' Stand-in for the measuring software's settings-file library (JSON settings files, 2022 on):
' one entry of a settings file. SearchKey (section & entry) is the lookup key, DefaultValues(0)
' the value, OriginalValue the default.
Public Class Setting
    Public Sub New()
    End Sub

    Public Property Section As String
    Public Property Entry As String
    Public Property SearchKey As String
    Public Property GuidEntry As String
    Public Property Description As String
    Public Property DisplayValue As String
    Public Property DataType As String
    Public Property AccessLevel As String
    Public Property Group As String
    Public Property Units As String
    Public Property OriginalValue As String
    Public Property MinAllowedValue As String
    Public Property MaxAllowedValue As String
    Public Property IsEnabled As Boolean
    Public Property DefaultValues As String()
End Class
