' Saves three shared settings lists (user, system and license) to their JSON files, and copies one
' Setting into a ClsSettings instance. Derived classes share the lists and their updated flags
' through protected shared fields. A save writes a list only when its flag is set and the list
' exists, then clears the flag. Each list has its own reader-writer lock, held in write mode for
' the whole check, serialize and write step, so saves of different lists can overlap while two
' saves of the same list cannot. Serializer options and file paths come from
' PcdmisSettingsManager.
Imports Newtonsoft.Json
Imports PcdmisSettings
Imports System.IO
Imports System.Text
Imports System.Threading

Namespace PcdmisSettingsWrapped
    Public Class ClsPcdmisSettingsBase

        Private Const ConstClassName As String = "ClsPcdmisSettingsBase"

        ''' <summary>
        ''' These lists are shared by every instance and derived class and start as Nothing; the
        ''' save methods skip any list that is still Nothing.
        ''' </summary>
        Protected Shared userSettingsList As List(Of Setting)
        Protected Shared systemSettingsList As List(Of Setting)
        Protected Shared defaultSettingsList As List(Of Setting)
        Protected Shared licenseSettingsList As List(Of Setting)
        ''' <summary>
        ''' Dirty flags: a save writes its list only when the matching flag is True, and resets the
        ''' flag to False before writing.
        ''' </summary>
        Protected Shared userSettingsUpdated As Boolean = False
        Protected Shared systemSettingsUpdated As Boolean = False
        Protected Shared licenseSettingsUpdated As Boolean = False

        ''' <summary>
        ''' There is one lock per list, so the three files can be saved in parallel, but two writers
        ''' never touch the same list and flag at once.
        ''' </summary>
        Private Shared userSettingslock_ As New ReaderWriterLockSlim
        Private Shared systemSettingslock_ As New ReaderWriterLockSlim
        Private Shared licenseSettingslock_ As New ReaderWriterLockSlim

        ''' <summary>
        ''' The constructor is Protected, so only derived types create instances; it only traces its
        ''' start and completion.
        ''' </summary>
        Protected Sub New()
            Dim currentMethod As String = String.Format("{0} - {1}", ConstClassName, "Sub New()")
            Trace.WriteLine(currentMethod)

            Trace.WriteLine(String.Format("{0} : Completed", currentMethod))
        End Sub

#Region " Methods - Settings save "
        ''' <summary>
        ''' Save only changed settings
        ''' </summary>
        Public Shared Sub SaveUpdatedSettingsAsync()
            ' Starts three independent tasks and returns at once without waiting for them, so the
            ' caller gets no completion signal. Any exception inside a save is traced by that save
            ' and does not surface here.
            Task.Factory.StartNew(AddressOf SaveUserSettingsFile)
            Task.Factory.StartNew(AddressOf SaveSystemSettingsFile)
            Task.Factory.StartNew(AddressOf SaveLicenseFile)
        End Sub

        ''' <summary>
        ''' Save only changed settings
        ''' </summary>
        Public Shared Sub SaveUpdatedSettings()
            Dim currentMethod As String = String.Format("{0} - {1}", ConstClassName, "SaveUpdatedSettings")
            Trace.WriteLine(String.Format("{0}", currentMethod))
            ' Runs the three saves one after another on the calling thread; each one blocks until
            ' it gets its own write lock.
            SaveUserSettingsFile()
            SaveSystemSettingsFile()
            SaveLicenseFile()
        End Sub

        ''' <summary>
        ''' Save only changed user settings
        ''' </summary>
        Protected Shared Sub SaveUserSettingsFile()
            Try
                Dim currentMethod As String = String.Format("{0} - {1}", ConstClassName, "SaveUserSettingsFile")
                Trace.WriteLine(String.Format("{0}", currentMethod))

                ' The write lock covers the flag test, the reset and the file write. A concurrent
                ' save of the same list therefore waits, then finds the flag already False and
                ' does nothing.
                userSettingslock_.EnterWriteLock()
                Try
                    If userSettingsUpdated AndAlso
                       (userSettingsList IsNot Nothing) Then

                        ' The flag is cleared before serializing. If serialization or the write
                        ' then throws, the flag stays False, and this change is not written again
                        ' until something sets the flag again.
                        userSettingsUpdated = False

                        Dim settingsSerializerSettings As JsonSerializerSettings = PcdmisSettingsManager.GetSerializerSettings()
                        Dim settingsSerialized As String = JsonConvert.SerializeObject(userSettingsList, settingsSerializerSettings)

                        ' Encoding.UTF8 writes a byte-order mark; the system and license files use
                        ' the WriteAllText default, which is UTF-8 without one.
                        File.WriteAllText(PcdmisSettingsManager.UserSettingFileName, settingsSerialized, Encoding.UTF8)
                    End If
                Catch ex As Exception
                    Trace.WriteLine(String.Format("{0} : {1}", currentMethod, ex.Message))
                Finally
                    ' The lock is released in Finally, so an exception from serialization or the
                    ' file write cannot leave it held.
                    userSettingslock_.ExitWriteLock()
                    Trace.WriteLine(String.Format("{0} : Completed", currentMethod))
                End Try
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Save only changed system settings
        ''' </summary>
        Protected Shared Sub SaveSystemSettingsFile()
            Dim currentMethod As String = String.Format("{0} - {1}", ConstClassName, "SaveSystemSettingsFile")
            Trace.WriteLine(String.Format("{0}", currentMethod))
            Try
                systemSettingslock_.EnterWriteLock()
                Try
                    If systemSettingsUpdated AndAlso
                       (systemSettingsList IsNot Nothing) Then

                        systemSettingsUpdated = False

                        Dim settingsSerializerSettings As JsonSerializerSettings = PcdmisSettingsManager.GetSerializerSettings()
                        Dim settingsSerialized As String = JsonConvert.SerializeObject(systemSettingsList, settingsSerializerSettings)

                        File.WriteAllText(PcdmisSettingsManager.SystemSettingFileName, settingsSerialized)
                    End If
                Catch ex As Exception
                    ' Failures are only traced, and the outer Catch swallows anything else, so
                    ' callers never learn that a save failed.
                    Trace.WriteLine(String.Format("{0} : {1}", currentMethod, ex.Message))
                Finally
                    systemSettingslock_.ExitWriteLock()
                    Trace.WriteLine(String.Format("{0} : Completed", currentMethod))
                End Try
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Save only changed license settings
        ''' </summary>
        Protected Shared Sub SaveLicenseFile()
            Dim currentMethod As String = String.Format("{0} - {1}", ConstClassName, "SaveLicenseFile")
            Trace.WriteLine(String.Format("{0}", currentMethod))
            Try
                licenseSettingslock_.EnterWriteLock()
                Try
                    If licenseSettingsUpdated AndAlso
                       (licenseSettingsList IsNot Nothing) Then

                        licenseSettingsUpdated = False

                        Dim settingsSerializerSettings As JsonSerializerSettings = PcdmisSettingsManager.GetSerializerSettings()
                        Dim settingsSerialized As String = JsonConvert.SerializeObject(licenseSettingsList, settingsSerializerSettings)

                        File.WriteAllText(PcdmisSettingsManager.LicenseFileName, settingsSerialized)
                    End If
                Catch ex As Exception
                    Trace.WriteLine(String.Format("{0} : {1}", currentMethod, ex.Message))
                Finally
                    licenseSettingslock_.ExitWriteLock()
                    Trace.WriteLine(String.Format("{0} : Completed", currentMethod))
                End Try
            Catch ex As Exception
            End Try
        End Sub
#End Region

    End Class


    ''' <summary>
    ''' A Setting that can be filled property by property from another Setting through Copy.
    ''' </summary>
    Public Class ClsSettings
        Inherits Setting

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copies each listed property from inputSetting and gives this instance its own new
        ''' DefaultValues array instead of reusing the source's array object.
        ''' </summary>
        Friend Sub Copy(ByVal inputSetting As Setting)
            Me.Section = inputSetting.Section
            Me.Entry = inputSetting.Entry
            Me.SearchKey = inputSetting.SearchKey
            Me.GuidEntry = inputSetting.GuidEntry
            Me.Description = inputSetting.Description
            Me.DisplayValue = inputSetting.DisplayValue
            Me.DataType = inputSetting.DataType
            Me.AccessLevel = inputSetting.AccessLevel
            Me.Group = inputSetting.Group
            Me.IsEnabled = inputSetting.IsEnabled
            Me.Units = inputSetting.Units
            Me.OriginalValue = inputSetting.OriginalValue
            Me.MaxAllowedValue = inputSetting.MaxAllowedValue
            Me.MinAllowedValue = inputSetting.MinAllowedValue
            ' The array always has five slots, indices 0 to 4, whatever the length of the source
            ' array.
            ReDim DefaultValues(0 To 4)
            'Applied Same value for all options
            For index = 0 To DefaultValues.Length - 1
                ' When the source has defaults, it must hold at least five of them, or reading
                ' index 4 throws. When it has none, every slot gets OriginalValue, so a source
                ' with an OriginalValue of 10 and no defaults ends with 10 in all five slots.
                If inputSetting.DefaultValues IsNot Nothing Then
                    DefaultValues(index) = inputSetting.DefaultValues(index)
                Else
                    DefaultValues(index) = inputSetting.OriginalValue
                End If
            Next

        End Sub
    End Class
End Namespace
