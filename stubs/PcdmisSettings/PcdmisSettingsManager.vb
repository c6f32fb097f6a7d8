Imports Newtonsoft.Json

' Stand-in for the measuring software's settings-file library (JSON settings files, 2022 on):
' the names of the settings files and the serializer settings used to read and write them.
Public Class PcdmisSettingsManager
    Public Shared Property SystemSettingFileName As String
    Public Shared Property UserSettingFileName As String
    Public Shared Property DefaultSettingFileName As String
    Public Shared Property LicenseFileName As String

    Public Shared Function GetSerializerSettings() As JsonSerializerSettings
        Return New JsonSerializerSettings With {.Formatting = Formatting.Indented}
    End Function
End Class
