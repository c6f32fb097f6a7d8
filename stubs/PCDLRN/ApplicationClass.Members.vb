' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of ApplicationClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class ApplicationClass

        Public Property DefaultFilePath As String Implements IApplication.DefaultFilePath
        ''' <summary>
        ''' Caption and StatusBar only keep the text written to them, where the real application
        ''' shows it in its title bar and status bar.
        ''' </summary>
        Public Property Caption As String Implements IApplication.Caption
        Public Property StatusBar As String Implements IApplication.StatusBar
        Public Property CurrentFolder As String Implements IApplication.CurrentFolder
        Public Property _Name As String Implements IApplication._Name
        ''' <summary>The stand-in assembly's own location (where the real one names its program file).</summary>
        Public ReadOnly Property FullName As String Implements IApplication.FullName
            Get
                ' Path.GetDirectoryName of this value therefore gives this assembly's folder, not
                ' the measuring software's installation folder.
                Return GetType(ApplicationClass).Assembly.Location
            End Get
        End Property
        ''' <summary>
        ''' Path, and each other member below whose body throws NotImplementedException, fails with
        ''' that exception on first use, where the real library returns a value or carries out the
        ''' action.
        ''' </summary>
        Public ReadOnly Property Path As String Implements IApplication.Path
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property Name As String Implements IApplication.Name
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property DefaultMachineName As String Implements IApplication.DefaultMachineName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property DefaultProbeFile As String Implements IApplication.DefaultProbeFile
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CurrentUserDirectory As String Implements IApplication.CurrentUserDirectory
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetStringSetting As String Implements IApplication.GetStringSetting
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ReleaseTypeName As String Implements IApplication.ReleaseTypeName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property BuildPlatform As String Implements IApplication.BuildPlatform
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property BuildType As String Implements IApplication.BuildType
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property OperatorMode As Boolean Implements IApplication.OperatorMode
        Public Property RemotePanelMode As Boolean Implements IApplication.RemotePanelMode
        Public Property MMSInspectConnected As Boolean Implements IApplication.MMSInspectConnected
        ''' <summary>
        ''' Left, Width, Top and Height are only stored here, while setting them on the real
        ''' application moves or resizes its main window.
        ''' </summary>
        Public Property Left As Integer Implements IApplication.Left
        Public Property Width As Integer Implements IApplication.Width
        Public Property Top As Integer Implements IApplication.Top
        Public Property Height As Integer Implements IApplication.Height
        Public Property ErrorDialogEnabled As Integer Implements IApplication.ErrorDialogEnabled
        Public Property VerboseDialogs As Integer Implements IApplication.VerboseDialogs
        Public ReadOnly Property Machines As Machines Implements IApplication.Machines
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MajorVersion As Integer Implements IApplication.MajorVersion
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MinorVersion As Integer Implements IApplication.MinorVersion
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property LocaleID As Integer Implements IApplication.LocaleID
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetIntSetting As Integer Implements IApplication.GetIntSetting
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetDWORDSetting As Integer Implements IApplication.GetDWORDSetting
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property BuildNumber As Integer Implements IApplication.BuildNumber
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectedToSlave As Boolean Implements IApplication.ConnectedToSlave
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectedToMaster As Boolean Implements IApplication.ConnectedToMaster
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property AdminPrivileges As Boolean Implements IApplication.AdminPrivileges
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectedInDriveMode As Boolean Implements IApplication.ConnectedInDriveMode
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectedInRelayMode As Boolean Implements IApplication.ConnectedInRelayMode
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetBoolSetting As Boolean Implements IApplication.GetBoolSetting
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property IsClosing As Boolean Implements IApplication.IsClosing
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property IsCNCReloading As Boolean Implements IApplication.IsCNCReloading
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>
        ''' Because this field is Shared, every ApplicationClass in the process hands back this one
        ''' settings object, and a change made through one is seen through all.
        ''' </summary>
        Private Shared ReadOnly _applicationSettings As New ApplicationSettingsClass()
        Public ReadOnly Property ApplicationSettings As ApplicationSettings Implements IApplication.ApplicationSettings
            Get
                Return _applicationSettings
            End Get
        End Property
        Public ReadOnly Property ReportTemplates As ReportTemplates Implements IApplication.ReportTemplates
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property LabelTemplates As LabelTemplates Implements IApplication.LabelTemplates
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property GetDoubleSetting As Double Implements IApplication.GetDoubleSetting
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property PortLock As PortLock Implements IApplication.PortLock
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ReleaseType As ENUM_RELEASE_TYPE Implements IApplication.ReleaseType
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>
        ''' LmsLicense returns whatever this shared field holds, which is Nothing until something
        ''' assigns it, whereas the real library returns the application's license object.
        ''' </summary>
        Private Shared _lmsLicense As LmsLicenseClass
        Public ReadOnly Property LmsLicense As LmsLicense Implements IApplication.LmsLicense
            Get
                Return _lmsLicense
            End Get
        End Property
        Public ReadOnly Property CurrentLanguage As Enum_Language_Type Implements IApplication.CurrentLanguage
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Private Shared ReadOnly _automationSettings As New AutomationSettingsClass()
        Public ReadOnly Property AutomationSettings As AutomationSettings Implements IApplication.AutomationSettings
            Get
                Return _automationSettings
            End Get
        End Property
        ''' <summary>
        ''' As with LmsLicense, HullLicense gives Nothing until this shared field is assigned,
        ''' unlike the real library.
        ''' </summary>
        Private Shared _hullLicense As HullLicenseClass
        Public ReadOnly Property HullLicense As HullLicense Implements IApplication.HullLicense
            Get
                Return _hullLicense
            End Get
        End Property
        Public Sub Help(HelpFile As String, HelpContext As Integer, HelpString As String) Implements IApplication.Help
            Throw New NotImplementedException()
        End Sub
        Public Sub Restore() Implements IApplication.Restore
            Throw New NotImplementedException()
        End Sub
        Public Sub Minimize() Implements IApplication.Minimize
            Throw New NotImplementedException()
        End Sub
        Public Sub Maximize() Implements IApplication.Maximize
            Throw New NotImplementedException()
        End Sub
        Public Function SetActive() As Boolean Implements IApplication.SetActive
            Throw New NotImplementedException()
        End Function
        Public Function Post(Source As String, Destination As String) As Boolean Implements IApplication.Post
            Throw New NotImplementedException()
        End Function
        ''' <summary>
        ''' SpawnNewInstance throws here instead of starting another copy of the measuring software
        ''' as the real call does.
        ''' </summary>
        Public Function SpawnNewInstance() As Application Implements IApplication.SpawnNewInstance
            Throw New NotImplementedException()
        End Function
        Public Function WaitUntilReady(TimeOutInSeconds As Integer) As Boolean Implements IApplication.WaitUntilReady
            Throw New NotImplementedException()
        End Function
        ''' <summary>
        ''' The registry calls below throw rather than read or write settings, so lpszDefault,
        ''' dDefault and the other default arguments are never handed back, as the real Get calls
        ''' would do for a missing entry.
        ''' </summary>
        Public Function WriteRegistryString(lpszSection As String, lpszEntry As String, lpszValue As String, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryString
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistryString(lpszSection As String, lpszEntry As String, lpszDefault As String) As String Implements IApplication.GetRegistryString
            Throw New NotImplementedException()
        End Function
        Public Function WriteRegistryDouble(lpszSection As String, lpszEntry As String, dValue As Double, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryDouble
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistryDouble(lpszSection As String, lpszEntry As String, dDefault As Double) As Double Implements IApplication.GetRegistryDouble
            Throw New NotImplementedException()
        End Function
        Public Function WriteRegistryInt(lpszSection As String, lpszEntry As String, nValue As Integer, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryInt
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistryInt(lpszSection As String, lpszEntry As String, nDefault As Integer) As Integer Implements IApplication.GetRegistryInt
            Throw New NotImplementedException()
        End Function
        Public Function WriteRegistryBool(lpszSection As String, lpszEntry As String, bValue As Boolean, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryBool
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistryBool(lpszSection As String, lpszEntry As String, bDefault As Boolean) As Boolean Implements IApplication.GetRegistryBool
            Throw New NotImplementedException()
        End Function
        Public Function WriteRegistryDWORD(lpszSection As String, lpszEntry As String, dwValue As Integer, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryDWORD
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistryDWORD(lpszSection As String, lpszEntry As String, dwDefault As Integer) As Integer Implements IApplication.GetRegistryDWORD
            Throw New NotImplementedException()
        End Function
        Public Function WriteRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryPoint
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double) As PointData Implements IApplication.GetRegistryPoint
            Throw New NotImplementedException()
        End Function
        Public Function RegistryKeyExists(lpszSection As String) As Boolean Implements IApplication.RegistryKeyExists
            Throw New NotImplementedException()
        End Function
        Public Function RegistryValueExists(lpszSection As String, lpszEntry As String) As Boolean Implements IApplication.RegistryValueExists
            Throw New NotImplementedException()
        End Function
        Public Function DeleteRegistryValue(lpszSection As String, lpszEntry As String) As Boolean Implements IApplication.DeleteRegistryValue
            Throw New NotImplementedException()
        End Function
        Public Function DeleteRegistryKey(lpszSection As String) As Boolean Implements IApplication.DeleteRegistryKey
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistrySettings() As RegistrySettings Implements IApplication.GetRegistrySettings
            Throw New NotImplementedException()
        End Function
        Public Sub _AddRegistrySetting(szSection As String, szEntry As String, szDefault As String, nType As Integer, nFunction As Integer, bUserAdmin As Boolean, bAutoEnabled As Boolean, bSingleton As Boolean) Implements IApplication._AddRegistrySetting
            Throw New NotImplementedException()
        End Sub
        Public Function ExportRegistrySettings(FilePath As String) As Integer Implements IApplication.ExportRegistrySettings
            Throw New NotImplementedException()
        End Function
        Public Function ImportRegistrySettings(FilePath As String) As Integer Implements IApplication.ImportRegistrySettings
            Throw New NotImplementedException()
        End Function
        Public Function GetHelpMap(MenuId As Integer) As String Implements IApplication.GetHelpMap
            Throw New NotImplementedException()
        End Function
        Public Sub WriteRegistrySettings() Implements IApplication.WriteRegistrySettings
            Throw New NotImplementedException()
        End Sub
        Public Sub WinHelp(dwData As Integer, nCmd As Integer) Implements IApplication.WinHelp
            Throw New NotImplementedException()
        End Sub
        Public Function ModuleEnabled([Module] As Integer) As Integer Implements IApplication.ModuleEnabled
            Throw New NotImplementedException()
        End Function
        Public Function GetLabelEditorObjectCreationGuid(data1 As UInteger, data2 As UShort, data3 As UShort, data4 As ULong) As String Implements IApplication.GetLabelEditorObjectCreationGuid
            Throw New NotImplementedException()
        End Function
        Public Function GetToolkitIPartProgramManagerInstanceGuid() As String Implements IApplication.GetToolkitIPartProgramManagerInstanceGuid
            Throw New NotImplementedException()
        End Function
        Public Function SwitchLanguageFiles(fromLang As Integer, toLang As Integer) As Integer Implements IApplication.SwitchLanguageFiles
            Throw New NotImplementedException()
        End Function
        Public Sub ChangeLanguage(NewLanguage As Integer) Implements IApplication.ChangeLanguage
            Throw New NotImplementedException()
        End Sub
        Public Function PartProgramMirror(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PAXISTYPE, ReporingMirrorOption As RPT_MIRROR_OPT, MachineMirrorAxis As PAXISTYPE) As Boolean Implements IApplication.PartProgramMirror
            Throw New NotImplementedException()
        End Function
        Public Function GetRegistryRoot() As String Implements IApplication.GetRegistryRoot
            Throw New NotImplementedException()
        End Function
        Public Function GetSystemHiddenFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetSystemHiddenFolder
            Throw New NotImplementedException()
        End Function
        Public Function GetSystemDocuments(bVersionSpecific As Boolean) As String Implements IApplication.GetSystemDocuments
            Throw New NotImplementedException()
        End Function
        Public Function GetUserHiddenFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetUserHiddenFolder
            Throw New NotImplementedException()
        End Function
        Public Function GetUserVisibleFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetUserVisibleFolder
            Throw New NotImplementedException()
        End Function
        Public Function GetSystemReportingFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetSystemReportingFolder
            Throw New NotImplementedException()
        End Function
        Public Function PartProgramMirror2(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PAXISTYPE, ReporingMirrorOption As RPT_MIRROR_OPT, MachineMirrorAxis As PAXISTYPE, DoNotMirrorCAD As Boolean) As Boolean Implements IApplication.PartProgramMirror2
            Throw New NotImplementedException()
        End Function
        Public Function GetAvailableLanguages(getDescriptions As Boolean) As Object Implements IApplication.GetAvailableLanguages
            Throw New NotImplementedException()
        End Function
        Public Function GetLanguageDescription(languageID As Enum_Language_Type) As String Implements IApplication.GetLanguageDescription
            Throw New NotImplementedException()
        End Function
        Public Sub ReadSettings(FileName As String) Implements IApplication.ReadSettings
            Throw New NotImplementedException()
        End Sub
        Public Function DoesProbeExist(FileName As String) As Boolean Implements IApplication.DoesProbeExist
            Throw New NotImplementedException()
        End Function
        Public Function OpenRoutinePackage(packageFileName As String) As String Implements IApplication.OpenRoutinePackage
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
