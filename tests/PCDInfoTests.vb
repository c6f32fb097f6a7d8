Imports System.IO
Imports Common.PCDInfo
Imports Common.PCDInfo.PcdmisSettingsWrapped
Imports Newtonsoft.Json
Imports PcdmisSettings
Imports Xunit

''' <summary>
''' Each test sets the settings manager's shared file names and lists before it saves, and these
''' names are reset by every run.
''' </summary>
Public Class PCDInfoTests
    ' Sets the shared lists and Updated flags the way SetValue does.
    Private Class Lists
        Inherits ClsPcdmisSettingsBase
        ''' <summary>
        ''' Writes straight into the base class's shared lists and flags. The user and system flags
        ''' are set to True and the license flag to False, so a save is expected to write two files
        ''' and leave the license file alone.
        ''' </summary>
        Public Shared Sub Fill(user As List(Of Setting), system As List(Of Setting), license As List(Of Setting))
            userSettingsList = user : userSettingsUpdated = True
            systemSettingsList = system : systemSettingsUpdated = True
            licenseSettingsList = license : licenseSettingsUpdated = False
        End Sub
    End Class

    Private Shared Function NewSetting(key As String, value As String) As Setting
        ' SearchKey is Section joined to Entry, so key "SearchOrder" gives "OptionSearchOrder",
        ' which the user file check reads back.
        Return New Setting With {.Section = "Option", .Entry = key, .SearchKey = "Option" & key, .DefaultValues = {value}}
    End Function

    Private Shared Function ReadBack(fileName As String) As List(Of Setting)
        ' Reads with the manager's own serializer settings, so a file is parsed the same way it
        ' was written.
        Return JsonConvert.DeserializeObject(Of List(Of Setting))(File.ReadAllText(fileName), PcdmisSettingsManager.GetSerializerSettings())
    End Function

    <Fact>
    Public Sub Dec2Bin_GivesBinaryDigits_AndNothingForZero()
        ' 146 is 128 + 16 + 2, which gives "10010010". Zero returns Nothing rather than "0".
        Assert.Equal("10010010", TypeConversion.Dec2Bin(146))
        Assert.Equal("110", TypeConversion.Dec2Bin(6))
        Assert.Null(TypeConversion.Dec2Bin(0))
    End Sub

    <Fact>
    Public Sub SaveUpdatedSettings_WritesOnlyChangedLists_Once()
        ' Uses a fresh GUID folder, so files left by an earlier run cannot make the File.Exists
        ' checks pass.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "PCDInfoTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        PcdmisSettingsManager.UserSettingFileName = Path.Combine(dir, "UserSettings.json")
        PcdmisSettingsManager.SystemSettingFileName = Path.Combine(dir, "SystemSettings.json")
        PcdmisSettingsManager.LicenseFileName = Path.Combine(dir, "License.json")
        Dim user As New List(Of Setting) From {NewSetting("SearchOrder", "146")}
        Lists.Fill(user, New List(Of Setting) From {NewSetting("Units", "MM")}, New List(Of Setting) From {NewSetting("X", "1")})

        ClsPcdmisSettingsBase.SaveUpdatedSettings()

        ' The user file begins with the UTF-8 byte order mark.
        Assert.Equal({&HEF, &HBB, &HBF}, File.ReadAllBytes(PcdmisSettingsManager.UserSettingFileName).Take(3).Select(Function(b) CInt(b)))
        Dim userBack As Setting = ReadBack(PcdmisSettingsManager.UserSettingFileName).Single()
        Assert.Equal("OptionSearchOrder", userBack.SearchKey)
        Assert.Equal("146", userBack.DefaultValues(0))
        ' The system file is written without that mark, so the two lists are saved with different
        ' encodings.
        Assert.NotEqual(&HEF, CInt(File.ReadAllBytes(PcdmisSettingsManager.SystemSettingFileName)(0)))
        Assert.Equal("MM", ReadBack(PcdmisSettingsManager.SystemSettingFileName).Single().DefaultValues(0))
        Assert.False(File.Exists(PcdmisSettingsManager.LicenseFileName))

        ' The flags are cleared by the save: a second save writes nothing.
        File.Delete(PcdmisSettingsManager.UserSettingFileName)
        ' Changing a setting after the save sets no flag, so the next save still skips the list.
        user(0).DefaultValues(0) = "0"
        ClsPcdmisSettingsBase.SaveUpdatedSettings()
        Assert.False(File.Exists(PcdmisSettingsManager.UserSettingFileName))
        Directory.Delete(dir, True)
    End Sub
End Class
