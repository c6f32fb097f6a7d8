''' <summary>
''' Reads the licensing settings through a ClsPCDInfo and wraps two DLL paths under its install
''' folder, then traces the results. Any exception shows a warning box, and every property not yet
''' assigned keeps its default.
''' </summary>
Public Class ClsLizensing

#Region " Properties "

    Public Property IsMTALicensePresentOnDongle As Boolean? = Nothing
    Public Property IsMTALicensePresentOnLMS As Boolean? = Nothing
    Public Property UseLMSLicensing As Boolean
    Public Property UseHullLicensing As Boolean
    Public Property LmsLicenseServers As String

    Public Property UseLmsLicenseValue As String

    Public Property FileInfoMyHaspDLL As ClsFileInfo
    Public Property FileInfoSolletixLicensingDLL As ClsFileInfo

#End Region

#Region " Constructor "

    Public Sub New()
    End Sub

    Public Sub New(ByVal pcdInfo As Common.PCDInfo.ClsPCDInfo)
        Const cS_ProcName As String = "ClsLizensing"
        Dim sMethodName As String = String.Format("{0} - Sub New()", cS_ProcName)
        Try
            UseLmsLicenseValue = pcdInfo.GetLicenseSetting("Licensing", "UseLMSLicensing")
            ' If the setting is absent, both flags keep their default of False.
            If UseLmsLicenseValue IsNot Nothing Then
                ' The string value is compared numerically. "1" sets UseLMSLicensing, and "-1"
                ' sets UseHullLicensing. Any other number leaves both False, and a non-numeric
                ' value throws and lands in the Catch.
                UseLMSLicensing = IIf(UseLmsLicenseValue = 1, True, False)
                UseHullLicensing = IIf(UseLmsLicenseValue = -1, True, False)
            End If

            LmsLicenseServers = pcdInfo.GetLicenseSetting("Licensing", "LmsLicenseServers")
            ' The paths are joined with a literal backslash, so a trailing backslash on
            ' PcdInstallFolder gives a doubled separator.
            FileInfoMyHaspDLL = New ClsFileInfo(pcdInfo.PcdInstallFolder & "\Myhasp.dll")
            FileInfoSolletixLicensingDLL = New ClsFileInfo(pcdInfo.PcdInstallFolder & "\SolletixLicensing.dll")

            Trace.WriteLine(String.Format("{0} {1}={2}", sMethodName, "UseLMSLicensing", UseLMSLicensing))
            Trace.WriteLine(String.Format("{0} {1}={2}", sMethodName, "LmsLicenseServers", LmsLicenseServers))
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, sMethodName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try
    End Sub

#End Region

End Class
