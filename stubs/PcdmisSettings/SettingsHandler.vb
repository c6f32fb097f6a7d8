' Stand-in for the measuring software's settings-file library (JSON settings files, 2022 on):
' the library's handler for one version; the parts only create and keep it.
Public Class SettingsHandler
    Public Sub New(versionString As String)
    End Sub
End Class
