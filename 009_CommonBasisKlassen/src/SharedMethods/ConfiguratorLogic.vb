' Reads licensing settings from a Licensing subkey under a caller-given path in the 32-bit view of
' the local machine registry. One function turns the UseLMSLicensing value into a Boolean, and the
' other returns LmsLicenseServers as text. Both fall back to False or an empty string when
' anything fails.
Imports Microsoft.Win32

Namespace SharedMethods
    Public Class ConfiguratorLogic

        '// LicenceServer Licensing
        Shared Function GetUseLMS(regKey As String) As Boolean
            Dim RetVal As Boolean = False
            Try

                Dim useLMS As String
                Dim KeyString2 As String

                KeyString2 = regKey
                KeyString2 &= "\\Licensing"
                ' Opens the key read-only, and uses the 32-bit registry view even in a 64-bit
                ' process.
                Dim key2 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32).OpenSubKey(KeyString2, False)
                Trace.WriteLine(String.Format("{0} - {1}", "GetUseLMS", "Key : " & key2.Name))

                If key2 IsNot Nothing Then
                    useLMS = key2.GetValue("UseLMSLicensing").ToString
                    Trace.WriteLine(String.Format("{0} - {1}", "GetUseLMS", "UseLMSLicensing : " & useLMS))
                    Dim int_licensing As Integer = 0
                    ' Any nonzero integer gives True and 0 gives False, so "1" returns True, while
                    ' text such as "abc" leaves False.
                    If Integer.TryParse(useLMS, int_licensing) Then
                        RetVal = Convert.ToBoolean(int_licensing)
                        Trace.WriteLine(String.Format("{0} - {1}", "GetUseLMS", "Returns : " & RetVal))
                    End If
                End If

            Catch
                RetVal = False
            End Try
            Return RetVal
        End Function

        Shared Function GetLicenseServer(regKey As String) As String
            Dim RetVal As String = String.Empty
            Dim KeyString2 As String = regKey.ToString & "\\Licensing"
            Dim key2 As RegistryKey

            Try
                key2 = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32).OpenSubKey(KeyString2, False)

                If key2 IsNot Nothing Then
                    ' If the value is absent, ToString on Nothing throws, and the Catch then
                    ' returns an empty string.
                    RetVal = key2.GetValue("LmsLicenseServers").ToString
                End If
            Catch
                RetVal = String.Empty
            End Try

            Return RetVal
        End Function

    End Class

End Namespace
