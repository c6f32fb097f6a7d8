Imports Common.QuavoRio
Imports Microsoft.Win32
Imports Xunit

Public Class QuavoRioTests
    ''' <summary>
    ''' The helper reads these members by name at run time, so any object exposing the same property
    ''' names works.
    ''' </summary>
    Private Class FakeOption
        Public Property isLicensed As Boolean = True
        Public Property OptionName As String = "MTA Converter"
        Public Property OptionTypeName As String = "Standalone"
    End Class

    Private Shared Sub SetLicensing(regKey As String, name As String, value As String)
        ' Called before any HKLM access, because the folder is fixed once per process.
        TestRegistry.UseTestRegistry()
        ' Values go under the given key's "Licensing" subkey.
        Using key = Registry.LocalMachine.CreateSubKey(regKey & "\Licensing")
            key.SetValue(name, value)
        End Using
    End Sub

    <Fact>
    Public Sub GetUseLMS_ReadsAnyNonZeroIntegerAsTrue()
        ' Mono keeps a key's values once read, so every value gets a key of its own.
        For Each c In {("1", True), ("-1", True), ("0", False), ("yes", False)}
            Dim regKey = "SOFTWARE\TestsQuavoRio\UseLMS" & c.Item1
            SetLicensing(regKey, "UseLMSLicensing", c.Item1)
            ' "-1" counts as True, while "yes", which is not an integer, gives False.
            Assert.Equal(c.Item2, ConfiguratorLogic.GetUseLMS(regKey))
        Next
        ' A key that was never written gives False.
        Assert.False(ConfiguratorLogic.GetUseLMS("SOFTWARE\TestsQuavoRio\Missing"))
    End Sub

    <Fact>
    Public Sub GetLicenseServer_ReturnsStoredTextOrEmpty()
        Const regKey = "SOFTWARE\TestsQuavoRio\Server"
        SetLicensing(regKey, "LmsLicenseServers", "srv1; srv2")
        ' The stored text comes back unchanged, separators included.
        Assert.Equal("srv1; srv2", ConfiguratorLogic.GetLicenseServer(regKey))
        Assert.Equal("", ConfiguratorLogic.GetLicenseServer("SOFTWARE\TestsQuavoRio\Missing"))
    End Sub

    <Fact>
    Public Sub LicenseOptionHelper_ReadsTheOptionLateBound()
        Dim helper As New LicenseOptionHelper(New FakeOption())
        Assert.True(helper.isLicensed)
        Assert.Equal("MTA Converter (Standalone)", helper.ToString())
        ' With Nothing, the helper gives False and a null name, and its text is just " ()".
        Dim empty As New LicenseOptionHelper(Nothing)
        Assert.False(empty.isLicensed)
        Assert.Null(empty.OptionName)
        Assert.Equal(" ()", empty.ToString())
    End Sub

    <Fact>
    Public Sub HullChecks_RefuseThroughTheLicenceLibrary()
        ' In the test environment no licence is granted, so both checks return False.
        Assert.False(HullLicenseHelper.CheckHullLicense(HullLicenseHelper.HullBaseProductFeature, "HXGN-1002-000001"))
        Assert.False(HullLicenseHelper.CheckAutoMessLicense())
        ' SecurityCheck returns a non-zero code here.
        Assert.NotEqual(0, CInt(HullLicenseHelper.SecurityCheck()))
        Assert.Equal("CryptError", HullLicenseHelper.GetErrorCodeString(HullLicenseHelper.ErrorCode.CryptError))
        ' A code outside the enum gives Nothing instead of a name.
        Assert.Null(HullLicenseHelper.GetErrorCodeString(CType(99, HullLicenseHelper.ErrorCode)))
    End Sub

    <Fact>
    Public Sub QuavoRioClass_LicensePresentOnLMSOrDongle()
        Dim q As New QuavoRioClass() With {.ModuleNumber = 72}
        ' Module 72 has a fixed name, and an unmapped number such as 1 gives an empty string.
        Assert.Equal("(ROY-NORDAUTO-MESS)", q.ModuleName)
        Assert.False(q.IsLicensePresent)
        q.IsPresentOnHull = True
        ' Presence on the Hull source alone does not make the licence present. The dongle flag
        ' does.
        Assert.False(q.IsLicensePresent)
        q.IsPresentOnDongle = True
        Assert.True(q.IsLicensePresent)
        q.ModuleNumber = 1
        Assert.Equal("", q.ModuleName)
    End Sub
End Class
