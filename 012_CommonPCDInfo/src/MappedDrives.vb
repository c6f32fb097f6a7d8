' Converts a path on a mapped network drive into its network provider path by asking WMI for the
' machine's network logical disks. A path on no mapped drive, or any error, returns the input
' unchanged.
Imports System.Windows

Public NotInheritable Class MappedDrives
    Private Sub New()
    End Sub
    ' - see: http://www.codeproject.com/Articles/17917/Net-Accessing-Network-Drive
    Public Shared Function Get_NetworkPathName(MappedPathName As Object) As String
        Get_NetworkPathName = MappedPathName
        Try
            Dim root As String
            Dim wmi As Object

            root = "."
            ' Late-bound WMI access to the local machine's cimv2 namespace; the dot selects the
            ' local computer.
            wmi = GetObject("winmgmts:\\" & root & "\root\cimv2")

            ' DriveType 4 limits the query to network drives.
            For Each Disk In wmi.ExecQuery("Select * From Win32_LogicalDisk Where DriveType = 4")
                Dim strDriveName As String = TryCast(Disk.DeviceID, String)
                Dim strPathName As String = TryCast(Disk.ProviderName, String)
                ' The prefix check is case-sensitive and the first matching drive wins, so a
                ' lower-case drive letter is left as it is.
                If MappedPathName.StartsWith(strDriveName) Then
                    ' The drive part, such as "Z:", is replaced by the share path from
                    ' ProviderName, and the rest of the path is kept.
                    Return CType(MappedPathName.Replace(strDriveName, strPathName), String)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "MappedDrives - Get_NetworkPathName()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return Get_NetworkPathName
    End Function
End Class
