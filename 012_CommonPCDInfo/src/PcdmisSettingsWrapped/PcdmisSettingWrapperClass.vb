' Reads and writes settings for one installed version, storing them in the registry when the
' version year is below 2022 and in JSON files from 2022 on. The constructor must run first: it
' parses the year, saves and empties the base class's shared in-memory lists for JSON versions,
' and points the shared file names at the version's folders. GetValue and SetValue then branch on
' the year and on a category constant. On the JSON side they go through four lookup functions that
' each load one shared list from its file when the list is empty and match on a key made from
' section and entry, with the default list as fallback. Edits change those shared list items in
' place or go through the writer, then start an asynchronous save. Two plain data classes at the
' end hold search-path options and a pair of probe orientation values.
Imports System.Diagnostics
Imports System.IO
Imports System.Windows
Imports Newtonsoft.Json
Imports PcdmisSettings

Namespace PcdmisSettingsWrapped
    ''' <summary>
    ''' The ClsSettingsHandler class handles both the registry settings of PC-DMIS versions before 2022 and the JSON settings files of PC-DMIS 2022 and later
    ''' </summary>
    Public Class ClsSettingsHandler
        Inherits ClsPcdmisSettingsBase
        ''' <summary>
        ''' Prefix for the method names shown in trace output and message box captions.
        ''' </summary>
        Private Const ConstClassName As String = "ClsSettingsHandler"
        ''' <summary>
        ''' Year taken from the first four characters of the version string, so "2023.1" gives 2023.
        ''' It stays 0 if parsing fails in the constructor, and 0 sends every later GetValue and
        ''' SetValue call down the registry branch.
        ''' </summary>
        Public ReadOnly VersionYear As Integer
        ''' <summary>
        ''' Category codes passed to GetValue and SetValue. The registry branch handles only
        ''' CURRENT_USER and LOCAL_MACHINE and returns False for LICENSE, while the JSON branch
        ''' handles all three.
        ''' </summary>
        Public Const CURRENT_USER As Integer = 1
        Public Const LOCAL_MACHINE As Integer = 2
        Public Const LICENSE As Integer = 3
        ''' <summary>
        ''' Used only by SetValue, to add a setting that exists in the default list but not yet in
        ''' the requested category's list.
        ''' </summary>
        Private ReadOnly _writer As PcdmisSettings.PcdmisSettingsWriter
        ''' <summary>
        ''' Supplies the version string and the current-user and local-machine registry subkeys used
        ''' by the registry branch.
        ''' </summary>
        Private ReadOnly PCDInfo As ClsPCDInfo
        ''' <summary>
        ''' Built in the constructor from the same version string that gives VersionYear.
        ''' </summary>
        Public Property SettingsHandler As PcdmisSettings.SettingsHandler
        ''' <summary>
        ''' Private, so a handler can only be built through the public constructor with version
        ''' information.
        ''' </summary>
        Private Sub New()
            '// Do not allow this class to instantiated
        End Sub

        ''' <summary>
        ''' Order matters: the year is parsed before the JSON-only steps, and the file names are
        ''' assigned last so later lookups load this version's files. Any exception is shown in a
        ''' message box and ends the constructor early. Examples are a Nothing info object or a
        ''' version string shorter than four characters or not numeric. VersionYear is then left at
        ''' 0 and the file names as they were.
        ''' </summary>
        Public Sub New(_PcdInfo As ClsPCDInfo)
            Dim MethodName As String = $"{ConstClassName} - Sub New()"
            Try
                Trace.WriteLine(MethodName)

                Me.PCDInfo = _PcdInfo

                Trace.WriteLine($"{MethodName}")
                Me._writer = New PcdmisSettings.PcdmisSettingsWriter
                Trace.WriteLine($"{MethodName} : {Me._writer.ToString()}")

                Dim PCDVersion As String = Me.PCDInfo.PcdVersionString
                Trace.WriteLine($"{MethodName} : {PCDVersion}")

                SettingsHandler = New PcdmisSettings.SettingsHandler(_PcdInfo.PcdVersionString)
                Trace.WriteLine($"{MethodName} : {SettingsHandler.ToString()}")

                VersionYear = Integer.Parse(PCDVersion.Substring(0, 4))
                Trace.WriteLine($"{MethodName} : VersionYear = {VersionYear}")

                ' Pending edits are saved before the lists are emptied, and this runs before the
                ' file names are reassigned below. An emptied list, like a Nothing one, makes
                ' every lookup reload from file, because the loaders treat a Count of 0 the same
                ' as Nothing. The ?. operator skips lists that were never created.
                If (VersionYear >= 2022) Then
                    '// Save the updated settings files
                    ClsPcdmisSettingsBase.SaveUpdatedSettings()

                    '// Clear the settings lists so the newly saved settings files are reloaded
                    ClsPcdmisSettingsBase.userSettingsList?.Clear()
                    ClsPcdmisSettingsBase.systemSettingsList?.Clear()
                    ClsPcdmisSettingsBase.defaultSettingsList?.Clear()
                    ClsPcdmisSettingsBase.licenseSettingsList?.Clear()
                End If

                '// Before calling the Setting Lists, be sure to fill the File Name
                '// variables used to load and save the Setting Lists.  Otherwise the
                '// File Name variables will be set to empty strings
                PcdmisSettings.PcdmisSettingsManager.SystemSettingFileName = $"{System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)}\Garrolor\PC-DMIS\{PCDVersion}\SystemSettings.json"
                ' The user file lives under the per-user LocalApplicationData folder, while the
                ' system, default and license files are shared under CommonApplicationData. With
                ' version "2023.1" the system file is
                ' CommonApplicationData\Garrolor\PC-DMIS\2023.1\SystemSettings.json. These names
                ' are shared, so a later instance for another version repoints every instance.
                PcdmisSettings.PcdmisSettingsManager.UserSettingFileName = $"{System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)}\Garrolor\PC-DMIS\{PCDVersion}\UserSettings.json"
                PcdmisSettings.PcdmisSettingsManager.DefaultSettingFileName = $"{System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)}\Garrolor\PC-DMIS\{PCDVersion}\DefaultSettings.json"
                PcdmisSettings.PcdmisSettingsManager.LicenseFileName = $"{System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)}\Garrolor\PC-DMIS\{PCDVersion}\License.json"

                Trace.WriteLine($"{MethodName} : PcdmisSettingsManager.SystemSettingFileName  = {PcdmisSettings.PcdmisSettingsManager.SystemSettingFileName}")
                Trace.WriteLine($"{MethodName} : PcdmisSettingsManager.UserSettingFileName    = {PcdmisSettings.PcdmisSettingsManager.UserSettingFileName}")
                Trace.WriteLine($"{MethodName} : PcdmisSettingsManager.DefaultSettingFileName = {PcdmisSettings.PcdmisSettingsManager.DefaultSettingFileName}")
                Trace.WriteLine($"{MethodName} : PcdmisSettingsManager.LicenseFileName        = {PcdmisSettings.PcdmisSettingsManager.LicenseFileName}")
            Catch ex As Exception
                ' Errors are shown and swallowed, so the caller still gets an object even when
                ' setup stopped partway.
                MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Nothing is cached per instance. Each of these four properties reads the manager's name
        ''' at the moment it is called.
        ''' </summary>
        Public ReadOnly Property FileName_SystemSetting As String
            Get
                Return PcdmisSettings.PcdmisSettingsManager.SystemSettingFileName
            End Get
        End Property

        Public ReadOnly Property FileName_UserSetting As String
            Get
                Return PcdmisSettings.PcdmisSettingsManager.UserSettingFileName
            End Get
        End Property

        Public ReadOnly Property FileName_DefaultSetting As String
            Get
                Return PcdmisSettings.PcdmisSettingsManager.DefaultSettingFileName
            End Get
        End Property

        Public ReadOnly Property FileName_License As String
            Get
                Return PcdmisSettings.PcdmisSettingsManager.LicenseFileName
            End Get
        End Property

        ''' <summary>
        ''' Loads the four shared lists through SerializeFromFile in the order user, system,
        ''' license, default. A list that already holds entries is kept as it is, so only lists that
        ''' are Nothing or empty are filled from disk.
        ''' </summary>
        Public Function IntitializeAllSettingLists() As Boolean
            Dim bReturnValue As Boolean = False
            Dim MethodName As String = $"{ConstClassName} - {bReturnValue})"

            Try
                '// Deserialize the current settings files into memory
                ClsPcdmisSettingsBase.userSettingsList = SerializeFromFile(FileName_UserSetting, ClsPcdmisSettingsBase.userSettingsList)
                ClsPcdmisSettingsBase.systemSettingsList = SerializeFromFile(FileName_SystemSetting, ClsPcdmisSettingsBase.systemSettingsList)
                ClsPcdmisSettingsBase.licenseSettingsList = SerializeFromFile(FileName_License, ClsPcdmisSettingsBase.licenseSettingsList)
                ClsPcdmisSettingsBase.defaultSettingsList = SerializeFromFile(FileName_DefaultSetting, ClsPcdmisSettingsBase.defaultSettingsList)
            Catch ex As Exception
                MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try

            Return bReturnValue
        End Function

        ''' <summary>
        ''' Returns the passed list unchanged when it already has entries; otherwise it reads and
        ''' deserializes the file if it exists and has text. A missing or empty file returns the
        ''' list as passed, which is Nothing or an empty list. JSON text of null yields Nothing. A
        ''' read or parse error shows a message box and returns a new empty list.
        ''' </summary>
        Private Function SerializeFromFile(_FileName As String, _SettingsList As List(Of Setting)) As List(Of Setting)
            Dim aReturnValue As New List(Of Setting)
            Dim MethodName As String = $"{ConstClassName} - {aReturnValue})"

            Try
                If (_SettingsList Is Nothing OrElse _SettingsList.Count() = 0) Then
                    If (System.IO.File.Exists(_FileName)) Then
                        Dim jsonSettings As String = File.ReadAllText(_FileName)
                        If (jsonSettings.Length() > 0) Then
                            _SettingsList = JsonConvert.DeserializeObject(Of List(Of PcdmisSettings.Setting))(jsonSettings, PcdmisSettingsManager.GetSerializerSettings())
                        End If
                    End If
                End If
                If (_SettingsList Is Nothing) Then
                    Return Nothing
                Else
                    Return _SettingsList
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            ' Reached only after an exception, because every path inside the Try returns.
            Return aReturnValue
        End Function


        '// 2024_08_29 - Either PC-DMIS 2022 or PCD Admin manager cause defectively formed registry
        '// entries in the PCDLRN keys to exist that cause the PCDInfoProgram to crash on launch
        '// PCDMIS and PCD Admin Manager should only write to the pcdlrn key once at a time in
        '// order to avoid this situation.
        Public Function GetValue(settingCategory As Integer,
             section As String,
             entryName As String,
             ByRef outValue As String) As Boolean
            ' Returns True and sets outValue when a value is found. On False, outValue is left as
            ' the caller passed it. Any exception is caught and returns False. That includes
            ' opening a key without rights and reading index 0 of an empty DefaultValues array; in
            ' the array case the default list is not tried.
            Try
                ' Below 2022 the running version's subkey is opened read-only. A missing subkey,
                ' section or entry returns False. A value of any registry type is returned as its
                ' ToString text, so a DWORD of 5 comes back as "5".
                If (VersionYear < 2022) Then
                    '// Get the requested value from the Registry
                    Select Case settingCategory
                        Case ClsSettingsHandler.CURRENT_USER
                            Dim HKCURegistryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(PCDInfo.PCDRunningVersion_HKCURegistrySubkey, False)
                            If (HKCURegistryKey Is Nothing) Then Return False

                            Dim sectionRegistryKey As Microsoft.Win32.RegistryKey = HKCURegistryKey.OpenSubKey(section, False)
                            If (sectionRegistryKey Is Nothing) Then Return False

                            Dim value As Object = sectionRegistryKey.GetValue(entryName)
                            If (value Is Nothing) Then Return False

                            outValue = value.ToString()
                            Return True
                        Case ClsSettingsHandler.LOCAL_MACHINE
                            Dim HKLMRegistryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PCDInfo.PCDRunningVersion_HKLMRegistrySubkey, False)
                            If (HKLMRegistryKey Is Nothing) Then Return False

                            Dim sectionRegistryKey As Microsoft.Win32.RegistryKey = HKLMRegistryKey.OpenSubKey(section, False)
                            If (sectionRegistryKey Is Nothing) Then Return False

                            Dim value As Object = sectionRegistryKey.GetValue(entryName)
                            If (value Is Nothing) Then Return False

                            outValue = value.ToString()
                            Return True
                        ' LICENSE has no registry storage, so it lands here along with any unknown
                        ' code.
                        Case Else
                            Return False
                    End Select
                Else
                    '// Get the requested value from the settings file
                    Dim entrySearchKey As String = $"{section}{entryName}"
                    ' The search key is the section and the entry joined with no separator, so
                    ' section "Options" and entry "Units" give "OptionsUnits". The lookups match
                    ' it case-insensitively. A match in the category list returns the first
                    ' element of its DefaultValues.
                    Select Case settingCategory
                        Case ClsSettingsHandler.CURRENT_USER
                            '// Get the User setting corresponding to the Setting Category, Section, and Entry
                            Dim NewUserSetting As PcdmisSettings.Setting = Me.GetUserSettingObj(entrySearchKey)
                            If (NewUserSetting IsNot Nothing) Then
                                outValue = NewUserSetting.DefaultValues(0)
                                Return True
                            End If
                        Case ClsSettingsHandler.LOCAL_MACHINE
                            '// Get the System setting corresponding to the Setting Category, Section, and Entry
                            Dim NewSystemSetting As PcdmisSettings.Setting = Me.GetSystemSettingObj(entrySearchKey)
                            If (NewSystemSetting IsNot Nothing) Then
                                outValue = NewSystemSetting.DefaultValues(0)
                                Return True
                            End If
                        Case ClsSettingsHandler.LICENSE
                            '// Get the License setting corresponding to the Setting Category, Section, and Entry
                            Dim NewLicenseSetting As PcdmisSettings.Setting = Me.GetLicenseSettingObj(entrySearchKey)
                            If (NewLicenseSetting IsNot Nothing) Then
                                outValue = NewLicenseSetting.DefaultValues(0)
                                Return True
                            End If
                    End Select

                    '// If no setting was found above, Get the Default setting corresponding to the Setting Category, Section, and Entry
                    Dim NewDefaultSetting As PcdmisSettings.Setting = Me.GetDefaultSettingsObj(entrySearchKey)
                    ' Reached when the category list had no match or the category code is unknown,
                    ' such as 5. Here the default entry's OriginalValue is returned, not its
                    ' DefaultValues.
                    If (NewDefaultSetting IsNot Nothing) Then
                        outValue = NewDefaultSetting.OriginalValue
                        Return True
                    End If
                End If
            Catch
                Return False
            End Try

            '// If we reach this point, then we could not find the requested Setting Category, Section, or Entry
            Return False
        End Function

        ''' <summary>
        ''' Writes inValue to the registry below 2022, or to the in-memory JSON lists from 2022 on
        ''' followed by a save. It returns True only when a target entry was found. Unlike GetValue,
        ''' an unknown category returns False in both branches without trying the default list.
        ''' Exceptions are caught and return False.
        ''' </summary>
        Public Function SetValue(settingCategory As Integer,
                         section As String,
                         entryName As String,
                         inValue As String) As Boolean
            Try
                If (VersionYear < 2022) Then
                    Select Case settingCategory
                        Case ClsSettingsHandler.CURRENT_USER
                            ' Both keys are opened writable. A missing subkey or section is not
                            ' created, so the call returns False instead. Writing under
                            ' LocalMachine normally needs elevated rights, and the exception this
                            ' throws is caught as a False result.
                            Dim HKCURegistryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(PCDInfo.PCDRunningVersion_HKCURegistrySubkey, True)
                            If (HKCURegistryKey IsNot Nothing) Then
                                Dim sectionRegistryKey As Microsoft.Win32.RegistryKey = HKCURegistryKey.OpenSubKey(section, True)
                                If (sectionRegistryKey IsNot Nothing) Then
                                    '// Save the Registry value 
                                    sectionRegistryKey.SetValue(entryName, inValue)
                                    Return True
                                End If
                            End If
                            ' Leaves the Select so the Return False after it runs when either key
                            ' was missing.
                            Exit Select
                        Case ClsSettingsHandler.LOCAL_MACHINE
                            Dim HKLMRegistryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(PCDInfo.PCDRunningVersion_HKLMRegistrySubkey, True)
                            If (HKLMRegistryKey IsNot Nothing) Then
                                Dim sectionRegistryKey As Microsoft.Win32.RegistryKey = HKLMRegistryKey.OpenSubKey(section, True)
                                If (sectionRegistryKey IsNot Nothing) Then
                                    ' SetValue with a String argument stores a string value,
                                    ' whatever type the entry had before.
                                    sectionRegistryKey.SetValue(entryName, inValue)
                                    Return True
                                End If
                            End If
                    End Select
                    Return False
                Else
                    '// Save the provided value to the Setting Category, Section, and Entry.
                    '// Then save the settings files to disk.
                    Dim entrySearchKey As String = $"{section}{entryName}"
                    Select Case settingCategory
                        Case ClsSettingsHandler.CURRENT_USER
                            '// Get the User setting corresponding to the Setting Category, Section, and Entry
                            Dim NewUserSetting As PcdmisSettings.Setting = Me.GetUserSettingObj(entrySearchKey)
                            ' The found object is the shared user list's own item, so changing it
                            ' edits the list directly. The flag then records that the user list
                            ' has changed.
                            If (NewUserSetting IsNot Nothing) Then
                                '// Update the in-memory User Setting
                                For i = 0 To NewUserSetting.DefaultValues.Length - 1
                                    NewUserSetting.DefaultValues(i) = inValue
                                Next
                                ClsPcdmisSettingsBase.userSettingsUpdated = True
                            Else
                                '// Get the default setting corresponding to the Setting Category, Section, and Entry
                                NewUserSetting = Me.GetDefaultSettingsObj(entrySearchKey)
                                ' When the user list has no entry, one is built from the default
                                ' entry with the same key and handed to the writer. No updated
                                ' flag is set on this path.
                                If (NewUserSetting IsNot Nothing) Then
                                    Dim NewClsSetting As New ClsSettings
                                    NewClsSetting.Copy(NewUserSetting)
                                    '// Update the in-memory User Setting
                                    For i = 0 To NewClsSetting.DefaultValues.Length - 1
                                        NewClsSetting.DefaultValues(i) = inValue
                                    Next
                                    '// Save the updated User Setting
                                    Me._writer.UpdateUserSetting(NewClsSetting)
                                End If
                            End If
                            ' Non-Nothing here means one of the two paths found the key. If
                            ' neither list had it, the case falls through to Return False and
                            ' nothing is saved. The save call is not awaited, so SetValue returns
                            ' without waiting for it.
                            If (NewUserSetting IsNot Nothing) Then
                                '// Save the updated settings to disk asynchronously
                                ClsPcdmisSettingsBase.SaveUpdatedSettingsAsync()
                                Return True
                            End If
                        Case ClsSettingsHandler.LOCAL_MACHINE
                            '// Get the System setting corresponding to the Setting Category, Section, and Entry
                            Dim NewSystemSetting As PcdmisSettings.Setting = Me.GetSystemSettingObj(entrySearchKey)
                            ' Same two paths as the user case, using the system list, its updated
                            ' flag and the writer's system update.
                            If (NewSystemSetting IsNot Nothing) Then
                                '// Update the in-memory System Setting
                                For i = 0 To NewSystemSetting.DefaultValues.Length - 1
                                    NewSystemSetting.DefaultValues(i) = inValue
                                Next
                                ClsPcdmisSettingsBase.systemSettingsUpdated = True
                            Else
                                '// Get the default setting corresponding to the Setting Category, Section, and Entry
                                NewSystemSetting = Me.GetDefaultSettingsObj(entrySearchKey)
                                If (NewSystemSetting IsNot Nothing) Then
                                    Dim NewClsSetting As New ClsSettings
                                    NewClsSetting.Copy(NewSystemSetting)
                                    '// Update the in-memory System Setting
                                    For i = 0 To NewClsSetting.DefaultValues.Length - 1
                                        NewClsSetting.DefaultValues(i) = inValue
                                    Next
                                    '// Save the updated System Setting
                                    Me._writer.UpdateSystemSetting(NewClsSetting)
                                End If
                            End If
                            If (NewSystemSetting IsNot Nothing) Then
                                '// Save the updated settings to disk asynchronously
                                ClsPcdmisSettingsBase.SaveUpdatedSettingsAsync()
                                Return True
                            End If
                        Case ClsSettingsHandler.LICENSE
                            '// Get the License setting corresponding to the Setting Category, Section, and Entry
                            Dim NewLicenseSetting As PcdmisSettings.Setting = Me.GetLicenseSettingObj(entrySearchKey)
                            ' Same two paths as the user case, using the license list, its updated
                            ' flag and the writer's license update.
                            If (NewLicenseSetting IsNot Nothing) Then
                                '// Update the in-memory License Setting
                                For i = 0 To NewLicenseSetting.DefaultValues.Length - 1
                                    NewLicenseSetting.DefaultValues(i) = inValue
                                Next
                                ClsPcdmisSettingsBase.licenseSettingsUpdated = True
                            Else
                                '// Get the default setting corresponding to the Setting Category, Section, and Entry
                                NewLicenseSetting = Me.GetDefaultSettingsObj(entrySearchKey)
                                If (NewLicenseSetting IsNot Nothing) Then
                                    Dim NewClsSetting As New ClsSettings
                                    NewClsSetting.Copy(NewLicenseSetting)
                                    '// Update the in-memory License Setting
                                    For i = 0 To NewClsSetting.DefaultValues.Length - 1
                                        NewClsSetting.DefaultValues(i) = inValue
                                    Next
                                    '// Save the updated License Setting
                                    Me._writer.UpdateLicenseSetting(NewClsSetting)
                                End If
                            End If
                            If (NewLicenseSetting IsNot Nothing) Then
                                '// Save the updated settings to disk asynchronously
                                ClsPcdmisSettingsBase.SaveUpdatedSettingsAsync()
                                Return True
                            End If
                    End Select
                    ' Reached for an unknown category, or when neither the category list nor the
                    ' default list has the key.
                    Return False
                End If

            Catch
                Return False
            End Try

            '// If we reach this point, then we could not find the requested Setting Category, Section, or Entry
            Return False
        End Function

        ''' <summary>
        ''' Fills the shared system list from the system file when the list is Nothing or empty,
        ''' then returns the matching entry or Nothing. The returned object is the list's own item,
        ''' and SetValue relies on that to edit it in place. If the list was Nothing and the file is
        ''' missing or empty, the result is Nothing. Any read, parse or lookup error also returns
        ''' Nothing.
        ''' </summary>
        Private Function GetSystemSettingObj(searchKey As String) As PcdmisSettings.Setting
            Try
                Dim JsonFilestr As String = PcdmisSettings.PcdmisSettingsManager.SystemSettingFileName
                If (ClsPcdmisSettingsBase.systemSettingsList Is Nothing OrElse ClsPcdmisSettingsBase.systemSettingsList.Count() = 0) Then
                    If (System.IO.File.Exists(JsonFilestr)) Then
                        Dim jsonSettings As String = File.ReadAllText(JsonFilestr)
                        If (jsonSettings.Length() > 0) Then
                            ClsPcdmisSettingsBase.systemSettingsList = JsonConvert.DeserializeObject(Of List(Of PcdmisSettings.Setting))(jsonSettings, PcdmisSettingsManager.GetSerializerSettings())
                        End If
                    End If
                    If (ClsPcdmisSettingsBase.systemSettingsList Is Nothing) Then
                        Return Nothing
                    End If
                End If
                ' Find returns the first match, so with duplicate keys the later entries are never
                ' reached. An entry whose SearchKey is Nothing throws here, and the catch turns
                ' that into Nothing for the whole lookup.
                Dim aIndex As Setting = ClsPcdmisSettingsBase.systemSettingsList.Find(Function(x) x.SearchKey.Equals(searchKey, StringComparison.InvariantCultureIgnoreCase))
                If (aIndex IsNot Nothing) Then
                    Return aIndex
                Else
                    Return Nothing
                End If
            Catch
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Same loading and matching as the system lookup, against the default file and list.
        ''' GetValue and SetValue use it as the fallback when a category list lacks the key.
        ''' </summary>
        Private Function GetDefaultSettingsObj(searchKey As String) As PcdmisSettings.Setting
            Try
                Dim JsonFilestr As String = PcdmisSettings.PcdmisSettingsManager.DefaultSettingFileName
                If (ClsPcdmisSettingsBase.defaultSettingsList Is Nothing OrElse ClsPcdmisSettingsBase.defaultSettingsList.Count() = 0) Then
                    If (System.IO.File.Exists(JsonFilestr)) Then
                        Dim jsonSettings As String = File.ReadAllText(JsonFilestr)
                        If (jsonSettings.Length() > 0) Then
                            ClsPcdmisSettingsBase.defaultSettingsList = JsonConvert.DeserializeObject(Of List(Of PcdmisSettings.Setting))(jsonSettings, PcdmisSettingsManager.GetSerializerSettings())
                        End If
                    End If
                    If (ClsPcdmisSettingsBase.defaultSettingsList Is Nothing) Then
                        Return Nothing
                    End If
                End If
                Dim aIndex As Setting = ClsPcdmisSettingsBase.defaultSettingsList.Find(Function(x) x.SearchKey.Equals(searchKey, StringComparison.InvariantCultureIgnoreCase))
                If (aIndex IsNot Nothing) Then
                    Return aIndex
                Else
                    Return Nothing
                End If
            Catch
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Same loading and matching as the system lookup, against the user file and list.
        ''' </summary>
        Private Function GetUserSettingObj(searchKey As String) As PcdmisSettings.Setting
            Try
                Dim JsonFilestr As String = PcdmisSettings.PcdmisSettingsManager.UserSettingFileName
                If (ClsPcdmisSettingsBase.userSettingsList Is Nothing OrElse ClsPcdmisSettingsBase.userSettingsList.Count() = 0) Then
                    If (System.IO.File.Exists(JsonFilestr)) Then
                        Dim jsonSettings As String = File.ReadAllText(JsonFilestr)
                        If (jsonSettings.Length() > 0) Then
                            ClsPcdmisSettingsBase.userSettingsList = JsonConvert.DeserializeObject(Of List(Of PcdmisSettings.Setting))(jsonSettings, PcdmisSettingsManager.GetSerializerSettings())
                        End If
                    End If
                    If (ClsPcdmisSettingsBase.userSettingsList Is Nothing) Then
                        Return Nothing
                    End If
                End If
                Dim aIndex As Setting = ClsPcdmisSettingsBase.userSettingsList.Find(Function(x) x.SearchKey.Equals(searchKey, StringComparison.InvariantCultureIgnoreCase))
                If (aIndex IsNot Nothing) Then
                    Return aIndex
                Else
                    Return Nothing
                End If
            Catch
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Same loading and matching as the system lookup, against the license file and list.
        ''' </summary>
        Private Function GetLicenseSettingObj(searchKey As String) As PcdmisSettings.Setting
            Try
                Dim JsonFilestr As String = PcdmisSettings.PcdmisSettingsManager.LicenseFileName
                If (ClsPcdmisSettingsBase.licenseSettingsList Is Nothing OrElse ClsPcdmisSettingsBase.licenseSettingsList.Count() = 0) Then
                    If (System.IO.File.Exists(JsonFilestr)) Then
                        Dim jsonSettings As String = File.ReadAllText(JsonFilestr)
                        If (jsonSettings.Length() > 0) Then
                            ClsPcdmisSettingsBase.licenseSettingsList = JsonConvert.DeserializeObject(Of List(Of PcdmisSettings.Setting))(jsonSettings, PcdmisSettingsManager.GetSerializerSettings())
                        End If
                    End If
                    If (ClsPcdmisSettingsBase.licenseSettingsList Is Nothing) Then
                        Return Nothing
                    End If
                End If
                Dim aIndex As Setting = ClsPcdmisSettingsBase.licenseSettingsList.Find(Function(x) x.SearchKey.Equals(searchKey, StringComparison.InvariantCultureIgnoreCase))
                If (aIndex IsNot Nothing) Then
                    Return aIndex
                Else
                    Return Nothing
                End If
            Catch
                Return Nothing
            End Try
        End Function
    End Class
End Namespace

''' <summary>
''' Class representing Search Paths
''' </summary>
''' <remarks></remarks>
Public Class SearchOptions
    ''' <summary>
    ''' Property bag with no logic. For each of recall alignment, probe loading and subroutines it
    ''' holds three flags and a directory string; it also holds one default folder name.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Property DefaultPartProgram_Foldername As String
    Public Property RecallAlignment_SearchesInCurrentDirectory As Boolean
    Public Property RecallAlignment_SearchesInUserDirectory As Boolean
    Public Property RecallAlignment_SearchesInCurrentDirectoryFirst As Boolean
    Public Property RecallAlign_UserSearchDirectory As String

    Public Property LoadProbe_SearchesInCurrentDirectory As Boolean
    Public Property LoadProbe_SearchesInUserDirectory As Boolean
    Public Property LoadProbe_SearchesInCurrentDirectoryFirst As Boolean
    Public Property LoadProbe_UserSearchDirectory As String

    Public Property Subroutine_SearchesInCurrentDirectory As Boolean
    Public Property Subroutine_SearchesInUserDirectory As Boolean
    Public Property Subroutine_SearchesInCurrentDirectoryFirst As Boolean
    Public Property Subroutine_UserSearchDirectory As String
End Class


Public Class ProbeHeadOrientation
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigning Nothing to an enum field gives it the value 0, so both properties start at
    ''' whatever member has that value.
    ''' </summary>
    Private _M00 As PCDLRN.ENUM_AXIS_TYPE = Nothing
    Public Property M00() As PCDLRN.ENUM_AXIS_TYPE
        Get
            Return Me._M00
        End Get
        Set(ByVal value As PCDLRN.ENUM_AXIS_TYPE)
            Me._M00 = value
        End Set
    End Property

    Private _M90180 As PCDLRN.ENUM_AXIS_TYPE = Nothing
    Public Property M90180() As PCDLRN.ENUM_AXIS_TYPE
        Get
            Return Me._M90180
        End Get
        Set(ByVal value As PCDLRN.ENUM_AXIS_TYPE)
            Me._M90180 = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Enum ToString gives the member name, or the number when the value matches no member. The
        ' two results are joined by one space.
        Return $"{Me.M00.ToString} {Me.M90180.ToString}"
    End Function

End Class
