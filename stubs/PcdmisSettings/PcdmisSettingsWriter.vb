Imports System.IO
Imports Newtonsoft.Json

' Stand-in for the measuring software's settings-file library (JSON settings files, 2022 on):
' writes one setting into the user, system or license file.
Public Class PcdmisSettingsWriter
    Public Sub New()
    End Sub

    Public Sub UpdateUserSetting(setting As Setting)
        UpdateSetting(PcdmisSettingsManager.UserSettingFileName, setting)
    End Sub

    Public Sub UpdateSystemSetting(setting As Setting)
        UpdateSetting(PcdmisSettingsManager.SystemSettingFileName, setting)
    End Sub

    Public Sub UpdateLicenseSetting(setting As Setting)
        UpdateSetting(PcdmisSettingsManager.LicenseFileName, setting)
    End Sub

    ' Reads the file's list (empty when missing), replaces the entry with the same SearchKey or
    ' appends it, and writes the list back.
    Private Shared Sub UpdateSetting(fileName As String, setting As Setting)
        Dim settings As List(Of Setting) = Nothing
        If File.Exists(fileName) Then
            settings = JsonConvert.DeserializeObject(Of List(Of Setting))(File.ReadAllText(fileName), PcdmisSettingsManager.GetSerializerSettings())
        End If
        If settings Is Nothing Then settings = New List(Of Setting)

        Dim index As Integer = settings.FindIndex(Function(x) String.Equals(x.SearchKey, setting.SearchKey, StringComparison.InvariantCultureIgnoreCase))
        If index >= 0 Then
            settings(index) = setting
        Else
            settings.Add(setting)
        End If

        Directory.CreateDirectory(Path.GetDirectoryName(fileName))
        File.WriteAllText(fileName, JsonConvert.SerializeObject(settings, PcdmisSettingsManager.GetSerializerSettings()))
    End Sub
End Class
