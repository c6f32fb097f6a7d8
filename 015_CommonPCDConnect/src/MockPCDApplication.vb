Option Strict On
Option Explicit On
Imports System
Imports PCDLRN

''' <summary>
''' Mock implementation of PCDLRN.IApplication for standalone testing.
''' Does not connect to real PC-DMIS - simulates the PC-DMIS application interface.
''' </summary>
Public Class MockPCDApplication
    Implements PCDLRN.IApplication, IPCDApplication


#Region "Fields"

    ' Version information
    Private _versionString As String = "2023.2.0.0"
    ''' <summary>
    ''' These are seeded to match the default version string. SetVersion is the only code that
    ''' updates the string and the numbers together.
    ''' </summary>
    Private _majorVersion As Integer = 2023
    Private _minorVersion As Integer = 2
    Private _buildNumber As Integer = 0

    ' Part program management
    Private _activePartProgram As PCDLRN.PartProgram = Nothing
    Private _partPrograms As MockPartPrograms = Nothing
    Private _partProgramsWrapper As MockPartProgramsWrapper = Nothing

    ' Window properties
    Private _visible As Boolean = True
    Private _caption As String = "Mock PC-DMIS"
    Private _fullName As String = "C:\Program Files\Garrolor\PC-DMIS\PCDLRN.exe"
    Private _defaultFilePath As String = "C:\ProgramData\Garrolor\PC-DMIS"

    ' State
    Private _userExit As Boolean = False

    ' Window size and position
    Private _width As Integer = 800
    Private _height As Integer = 600

#End Region


#Region "Constructor"

    Public Sub New()
        ' Initialize with empty part program collection
        _partPrograms = New MockPartPrograms()
        ' The wrapper is built once over the collection created above. PartPrograms and
        ' MockPartProgramsCollection therefore return the same instances for the life of the mock.
        _partProgramsWrapper = New MockPartProgramsWrapper(_partPrograms, Me)
    End Sub

#End Region


#Region "Version Properties Implementation"

    Public ReadOnly Property VersionString As String Implements PCDLRN.IApplication.VersionString, IPCDApplication.Version
        Get
            Return _versionString
        End Get
    End Property

    Public ReadOnly Property MajorVersion As Integer Implements PCDLRN.IApplication.MajorVersion
        Get
            Return _majorVersion
        End Get
    End Property

    Public ReadOnly Property MinorVersion As Integer Implements PCDLRN.IApplication.MinorVersion
        Get
            Return _minorVersion
        End Get
    End Property

    Public ReadOnly Property BuildNumber As Integer Implements PCDLRN.IApplication.BuildNumber
        Get
            Return _buildNumber
        End Get
    End Property

#End Region


#Region "Part Program Management Implementation"

    ''' <summary>
    ''' This property and SetActivePartProgram write the same field. Neither checks that the program
    ''' belongs to PartPrograms, and Nothing is accepted.
    ''' </summary>
    Public Property ActivePartProgram As PartProgram Implements PCDLRN.IApplication.ActivePartProgram
        Get
            Return _activePartProgram
        End Get
        Set(value As PartProgram)
            _activePartProgram = value
        End Set
    End Property

    Public ReadOnly Property PartPrograms As PartPrograms Implements PCDLRN.IApplication.PartPrograms
        Get
            Return _partProgramsWrapper
        End Get
    End Property

    ''' <summary>
    ''' Gets the mock part programs collection for testing purposes.
    ''' </summary>
    Public ReadOnly Property MockPartProgramsCollection As MockPartPrograms
        Get
            Return _partPrograms
        End Get
    End Property

#End Region


#Region "Window Properties Implementation"

    ''' <summary>
    ''' Setting this to False also makes IsRunning report False.
    ''' </summary>
    Public Property Visible As Boolean Implements PCDLRN.IApplication.Visible
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            _visible = value
        End Set
    End Property

    Public Property Caption As String Implements PCDLRN.IApplication.Caption
        Get
            Return _caption
        End Get
        Set(value As String)
            _caption = value
        End Set
    End Property

    ''' <summary>
    ''' With the defaults, Path followed by Name gives exactly this value: "C:\Program
    ''' Files\Garrolor\PC-DMIS\" plus "PCDLRN.exe". All three are fixed, so they always agree.
    ''' </summary>
    Public ReadOnly Property FullName As String Implements PCDLRN.IApplication.FullName
        Get
            Return _fullName
        End Get
    End Property

    ''' <summary>
    ''' Changing this does not affect GetSystemHiddenFolder, which keeps returning the original
    ''' folder.
    ''' </summary>
    Public Property DefaultFilePath As String Implements PCDLRN.IApplication.DefaultFilePath
        Get
            Return _defaultFilePath
        End Get
        Set(value As String)
            _defaultFilePath = value
        End Set
    End Property

    Public Property UserExit As Boolean Implements PCDLRN.IApplication.UserExit
        Get
            Return _userExit
        End Get
        Set(value As Boolean)
            _userExit = value
        End Set
    End Property


    Public ReadOnly Property Path As String Implements PCDLRN.IApplication.Path
        Get
            Return "C:\Program Files\Garrolor\PC-DMIS\"
        End Get
    End Property

    Public ReadOnly Property Name As String Implements PCDLRN.IApplication.Name
        Get
            Return "PCDLRN.exe"
        End Get
    End Property

    ''' <summary>
    ''' Auto-properties such as this start at Nothing, 0 or False until a test sets them.
    ''' </summary>
    Public Property StatusBar As String Implements PCDLRN.IApplication.StatusBar

    ''' <summary>
    ''' Left and Top start at 0, while Width and Height start at 800 and 600.
    ''' </summary>
    Public Property Left As Integer Implements PCDLRN.IApplication.Left


    Public Property Width As Integer Implements PCDLRN.IApplication.Width
        Get
            Return _width
        End Get
        Set(value As Integer)
            _width = value
        End Set
    End Property

    Public Property Top As Integer Implements PCDLRN.IApplication.Top

    Public Property Height As Integer Implements PCDLRN.IApplication.Height
        Get
            Return _height
        End Get
        Set(value As Integer)
            _height = value
        End Set
    End Property

    Public Property OperatorMode As Boolean Implements PCDLRN.IApplication.OperatorMode


    ''' <summary>
    ''' Code under test that reads members of the result will throw NullReferenceException. The same
    ''' holds for every member here that returns Nothing.
    ''' </summary>
    Public ReadOnly Property Machines As Machines Implements PCDLRN.IApplication.Machines
        Get
            ' Machines collection is not critical for mock - return Nothing
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property DefaultMachineName As String Implements PCDLRN.IApplication.DefaultMachineName
        Get
            Return "MockMachine"
        End Get
    End Property

    Public ReadOnly Property DefaultProbeFile As String Implements PCDLRN.IApplication.DefaultProbeFile
        Get
            Return "default.prb"
        End Get
    End Property

    Public Property ApplicationEvents As ApplicationObjectEvents Implements PCDLRN.IApplication.ApplicationEvents

    Public Property RemotePanelMode As Boolean Implements PCDLRN.IApplication.RemotePanelMode

    Public Property ErrorDialogEnabled As Integer Implements PCDLRN.IApplication.ErrorDialogEnabled


    Public ReadOnly Property ConnectedToSlave As Boolean Implements PCDLRN.IApplication.ConnectedToSlave
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ConnectedToMaster As Boolean Implements PCDLRN.IApplication.ConnectedToMaster
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' This is fixed at True, so any path that requires missing privileges cannot be reached
    ''' through this mock.
    ''' </summary>
    Public ReadOnly Property AdminPrivileges As Boolean Implements PCDLRN.IApplication.AdminPrivileges
        Get
            Return True
        End Get
    End Property

    Public Property VerboseDialogs As Integer Implements PCDLRN.IApplication.VerboseDialogs


    ''' <summary>
    ''' This is the same path that GetUserHiddenFolder returns.
    ''' </summary>
    Public ReadOnly Property CurrentUserDirectory As String Implements PCDLRN.IApplication.CurrentUserDirectory
        Get
            Return "C:\Users\Mock\AppData\Local\Garrolor\PC-DMIS"
        End Get
    End Property

    Public ReadOnly Property ConnectedInDriveMode As Boolean Implements PCDLRN.IApplication.ConnectedInDriveMode
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ConnectedInRelayMode As Boolean Implements PCDLRN.IApplication.ConnectedInRelayMode
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ApplicationSettings As ApplicationSettings Implements PCDLRN.IApplication.ApplicationSettings
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property LocaleID As Integer Implements PCDLRN.IApplication.LocaleID
        Get
            ' English (US) locale ID
            Return &H409
        End Get
    End Property

    Public ReadOnly Property ReportTemplates As ReportTemplates Implements PCDLRN.IApplication.ReportTemplates
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property LabelTemplates As LabelTemplates Implements PCDLRN.IApplication.LabelTemplates
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The Get*Setting properties return fixed zero, empty or False values that no call can change.
    ''' </summary>
    Public ReadOnly Property GetStringSetting As String Implements PCDLRN.IApplication.GetStringSetting
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property GetDoubleSetting As Double Implements PCDLRN.IApplication.GetDoubleSetting
        Get
            Return 0.0
        End Get
    End Property

    Public ReadOnly Property GetIntSetting As Integer Implements PCDLRN.IApplication.GetIntSetting
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property GetDWORDSetting As Integer Implements PCDLRN.IApplication.GetDWORDSetting
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property GetBoolSetting As Boolean Implements PCDLRN.IApplication.GetBoolSetting
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property PortLock As PortLock Implements PCDLRN.IApplication.PortLock
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The value is a cast of 0 whether or not the enum defines that member. ReleaseTypeName is a
    ''' fixed string and is not derived from it.
    ''' </summary>
    Public ReadOnly Property ReleaseType As ENUM_RELEASE_TYPE Implements PCDLRN.IApplication.ReleaseType
        Get
            Return CType(0, PCDLRN.ENUM_RELEASE_TYPE)
        End Get
    End Property

    Public ReadOnly Property ReleaseTypeName As String Implements PCDLRN.IApplication.ReleaseTypeName
        Get
            Return "Production"
        End Get
    End Property

    Public ReadOnly Property LmsLicense As LmsLicense Implements PCDLRN.IApplication.LmsLicense
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property CurrentLanguage As Enum_Language_Type Implements PCDLRN.IApplication.CurrentLanguage
        Get
            Return CType(0, PCDLRN.Enum_Language_Type)
        End Get
    End Property

    Public Property MMSInspectConnected As Boolean Implements PCDLRN.IApplication.MMSInspectConnected

    Public ReadOnly Property BuildPlatform As String Implements PCDLRN.IApplication.BuildPlatform
        Get
            Return "x64"
        End Get
    End Property

    Public ReadOnly Property BuildType As String Implements PCDLRN.IApplication.BuildType
        Get
            Return "Release"
        End Get
    End Property

    Public ReadOnly Property AutomationSettings As AutomationSettings Implements PCDLRN.IApplication.AutomationSettings
        Get
            Return Nothing
        End Get
    End Property

    Public Property CurrentFolder As String Implements PCDLRN.IApplication.CurrentFolder

    ''' <summary>
    ''' This stays False even after Quit or SimulateApplicationClosing.
    ''' </summary>
    Public ReadOnly Property IsClosing As Boolean Implements PCDLRN.IApplication.IsClosing
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property LockObjectCount As Integer Implements PCDLRN.IApplication.LockObjectCount
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property IsCNCReloading As Boolean Implements PCDLRN.IApplication.IsCNCReloading
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property HullLicense As HullLicense Implements PCDLRN.IApplication.HullLicense
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' This is stored separately from Name, which always stays "PCDLRN.exe".
    ''' </summary>
    Public Property [_Name] As String Implements PCDLRN.IApplication.[_Name]

#End Region


#Region "Window Methods Implementation"

    Public Sub Help(HelpFile As String, HelpContext As Integer, HelpString As String) Implements PCDLRN.IApplication.Help
        ' No-op for mock
    End Sub

    Public Sub Restore() Implements PCDLRN.IApplication.Restore
        ' No-op for mock
    End Sub

    Public Sub Minimize() Implements PCDLRN.IApplication.Minimize
        ' No-op for mock
    End Sub

    Public Sub Maximize() Implements PCDLRN.IApplication.Maximize
        ' No-op for mock
    End Sub

    ''' <summary>
    ''' No window is involved, so this cannot fail.
    ''' </summary>
    Public Function SetActive() As Boolean Implements PCDLRN.IApplication.SetActive
        ' Always return success for mock
        Return True
    End Function

    ''' <summary>
    ''' Neither path is checked or used.
    ''' </summary>
    Public Function Post(Source As String, Destination As String) As Boolean Implements PCDLRN.IApplication.Post
        ' Return success for mock
        Return True
    End Function

    ''' <summary>
    ''' Only UserExit changes. Visible, IsRunning and IsClosing stay as they were, and no closing
    ''' event is raised, so tests must call SimulateApplicationClosing to reach closing handlers.
    ''' </summary>
    Public Sub Quit() Implements PCDLRN.IApplication.Quit
        ' Mark as user exit
        _userExit = True
    End Sub

    Public Function SpawnNewInstance() As PCDLRN.Application Implements PCDLRN.IApplication.SpawnNewInstance
        ' Cannot spawn new instance of mock
        Return Nothing
    End Function

    ''' <summary>
    ''' This returns at once without waiting, for any timeout including zero or negative values.
    ''' </summary>
    Public Function WaitUntilReady(TimeOutInSeconds As Integer) As Boolean Implements PCDLRN.IApplication.WaitUntilReady
        ' Mock is always ready immediately
        Return True
    End Function

#End Region


#Region "Registry Methods Implementation (Stubs)"

    ''' <summary>
    ''' Nothing is stored, so a later Get call returns the caller's default and not the value
    ''' written here. RegistryKeyExists and RegistryValueExists stay False after any write.
    ''' </summary>
    Public Function WriteRegistryString(lpszSection As String, lpszEntry As String, lpszValue As String, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryString
        ' No-op for mock - registry operations not needed for testing
        Return True
    End Function

    ''' <summary>
    ''' Every Get method returns its default argument unchanged, so tests control the result through
    ''' the default they pass.
    ''' </summary>
    Public Function GetRegistryString(lpszSection As String, lpszEntry As String, lpszDefault As String) As String Implements PCDLRN.IApplication.GetRegistryString
        ' No-op for mock - return default value
        Return lpszDefault
    End Function

    Public Function WriteRegistryDouble(lpszSection As String, lpszEntry As String, dValue As Double, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryDouble
        ' No-op for mock
        Return True
    End Function

    Public Function GetRegistryDouble(lpszSection As String, lpszEntry As String, dDefault As Double) As Double Implements PCDLRN.IApplication.GetRegistryDouble
        ' No-op for mock - return default value
        Return dDefault
    End Function

    Public Function WriteRegistryInt(lpszSection As String, lpszEntry As String, nValue As Integer, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryInt
        ' No-op for mock
        Return True
    End Function

    Public Function GetRegistryInt(lpszSection As String, lpszEntry As String, nDefault As Integer) As Integer Implements PCDLRN.IApplication.GetRegistryInt
        ' No-op for mock - return default value
        Return nDefault
    End Function

    Public Function WriteRegistryBool(lpszSection As String, lpszEntry As String, bValue As Boolean, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryBool
        ' No-op for mock
        Return True
    End Function

    Public Function GetRegistryBool(lpszSection As String, lpszEntry As String, bDefault As Boolean) As Boolean Implements PCDLRN.IApplication.GetRegistryBool
        ' No-op for mock - return default value
        Return bDefault
    End Function

    Public Function WriteRegistryDWORD(lpszSection As String, lpszEntry As String, dwValue As Integer, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryDWORD
        ' No-op for mock
        Return True
    End Function

    Public Function GetRegistryDWORD(lpszSection As String, lpszEntry As String, dwDefault As Integer) As Integer Implements PCDLRN.IApplication.GetRegistryDWORD
        ' No-op for mock - return default value
        Return dwDefault
    End Function

    Public Function WriteRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryPoint
        ' No-op for mock
        Return True
    End Function

    ''' <summary>
    ''' The coordinates are ignored and Nothing is returned, so a caller that reads the point will
    ''' throw NullReferenceException.
    ''' </summary>
    Public Function GetRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double) As PointData Implements PCDLRN.IApplication.GetRegistryPoint
        ' No-op for mock - return nothing
        Return Nothing
    End Function

    Public Function RegistryKeyExists(lpszSection As String) As Boolean Implements PCDLRN.IApplication.RegistryKeyExists
        ' No-op for mock - registry keys don't exist in mock
        Return False
    End Function

    Public Function RegistryValueExists(lpszSection As String, lpszEntry As String) As Boolean Implements PCDLRN.IApplication.RegistryValueExists
        ' No-op for mock - registry values don't exist in mock
        Return False
    End Function

    Public Function DeleteRegistryValue(lpszSection As String, lpszEntry As String) As Boolean Implements PCDLRN.IApplication.DeleteRegistryValue
        ' No-op for mock
        Return True
    End Function

    Public Function DeleteRegistryKey(lpszSection As String) As Boolean Implements PCDLRN.IApplication.DeleteRegistryKey
        ' No-op for mock
        Return True
    End Function

    Public Function GetRegistrySettings() As RegistrySettings Implements PCDLRN.IApplication.GetRegistrySettings
        ' No-op for mock - return nothing
        Return Nothing
    End Function

    Public Sub _AddRegistrySetting(szSection As String, szEntry As String, szDefault As String, nType As Integer, nFunction As Integer, bUserAdmin As Boolean, bAutoEnabled As Boolean, bSingleton As Boolean) Implements PCDLRN.IApplication._AddRegistrySetting
        ' No-op for mock
    End Sub

    Public Function ExportRegistrySettings(FilePath As String) As Integer Implements PCDLRN.IApplication.ExportRegistrySettings
        ' No-op for mock
        Return 0
    End Function

    Public Function ImportRegistrySettings(FilePath As String) As Integer Implements PCDLRN.IApplication.ImportRegistrySettings
        ' No-op for mock
        Return 0
    End Function

    Public Function GetHelpMap(MenuId As Integer) As String Implements PCDLRN.IApplication.GetHelpMap
        ' No-op for mock - return empty string
        Return String.Empty
    End Function

    Public Sub WriteRegistrySettings() Implements PCDLRN.IApplication.WriteRegistrySettings
        ' No-op for mock
    End Sub

#End Region


#Region "Additional Interface Methods Implementation (Stubs)"

    Public Sub WinHelp(dwData As Integer, nCmd As Integer) Implements PCDLRN.IApplication.WinHelp
        ' No-op for mock
    End Sub

    ''' <summary>
    ''' The same value is returned for every module number.
    ''' </summary>
    Public Function ModuleEnabled([Module] As Integer) As Integer Implements PCDLRN.IApplication.ModuleEnabled
        ' No-op for mock - return enabled
        Return 1 ' SS_YES
    End Function

    Public Function GetLabelEditorObjectCreationGuid(data1 As UInteger, data2 As UShort, data3 As UShort, data4 As ULong) As String Implements PCDLRN.IApplication.GetLabelEditorObjectCreationGuid
        ' No-op for mock - return empty string
        Return String.Empty
    End Function

    Public Function GetToolkitIPartProgramManagerInstanceGuid() As String Implements PCDLRN.IApplication.GetToolkitIPartProgramManagerInstanceGuid
        ' No-op for mock - return empty string
        Return String.Empty
    End Function

    Public Function SwitchLanguageFiles(fromLang As Integer, toLang As Integer) As Integer Implements PCDLRN.IApplication.SwitchLanguageFiles
        ' No-op for mock - return success
        Return 0
    End Function

    Public Sub ChangeLanguage(NewLanguage As Integer) Implements PCDLRN.IApplication.ChangeLanguage
        ' No-op for mock
    End Sub

    ''' <summary>
    ''' No file is read or written, even though success is reported.
    ''' </summary>
    Public Function PartProgramMirror(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PCDLRN.PAXISTYPE, ReporingMirrorOption As PCDLRN.RPT_MIRROR_OPT, MachineMirrorAxis As PCDLRN.PAXISTYPE) As Boolean Implements PCDLRN.IApplication.PartProgramMirror
        ' No-op for mock - return success
        Return True
    End Function

    Public Function GetRegistryRoot() As String Implements PCDLRN.IApplication.GetRegistryRoot
        ' Return a mock registry root
        Return "HKEY_LOCAL_MACHINE\SOFTWARE\Garrolor\PC-DMIS"
    End Function

    Public Function GetSystemHiddenFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetSystemHiddenFolder
        ' Return a mock system hidden folder
        Return "C:\ProgramData\Garrolor\PC-DMIS"
    End Function

    Public Function GetSystemDocuments(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetSystemDocuments
        ' Return a mock system documents folder
        Return "C:\Users\Public\Documents\Garrolor\PC-DMIS"
    End Function

    Public Function GetUserHiddenFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetUserHiddenFolder
        ' Return a mock user hidden folder
        Return "C:\Users\Mock\AppData\Local\Garrolor\PC-DMIS"
    End Function

    Public Function GetUserVisibleFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetUserVisibleFolder
        ' Return a mock user visible folder
        Return "C:\Users\Mock\Documents\Garrolor\PC-DMIS"
    End Function

    Public Function GetSystemReportingFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetSystemReportingFolder
        ' Return a mock system reporting folder
        Return "C:\ProgramData\Garrolor\PC-DMIS\Reporting"
    End Function

    Public Function PartProgramMirror2(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PCDLRN.PAXISTYPE, ReporingMirrorOption As PCDLRN.RPT_MIRROR_OPT, MachineMirrorAxis As PCDLRN.PAXISTYPE, DoNotMirrorCAD As Boolean) As Boolean Implements PCDLRN.IApplication.PartProgramMirror2
        ' No-op for mock - return success
        Return True
    End Function

    ''' <summary>
    ''' A new three-element array is built on each call, and getDescriptions has no effect.
    ''' </summary>
    Public Function GetAvailableLanguages(getDescriptions As Boolean) As Object Implements PCDLRN.IApplication.GetAvailableLanguages
        ' Return mock languages array
        Return New String() {"English", "Deutsch", "Français"}
    End Function

    ''' <summary>
    ''' The same text is returned for any language id, including ids not in GetAvailableLanguages.
    ''' </summary>
    Public Function GetLanguageDescription(languageID As PCDLRN.Enum_Language_Type) As String Implements PCDLRN.IApplication.GetLanguageDescription
        ' Return mock language description
        Return "English"
    End Function

    Public Sub ReadSettings(FileName As String) Implements PCDLRN.IApplication.ReadSettings
        ' No-op for mock - settings file reading not needed for testing
    End Sub

    ''' <summary>
    ''' Every probe file is reported missing, including DefaultProbeFile.
    ''' </summary>
    Public Function DoesProbeExist(FileName As String) As Boolean Implements PCDLRN.IApplication.DoesProbeExist
        ' No-op for mock - always return False (no probes in mock)
        Return False
    End Function

    Public Function OpenRoutinePackage(packageFileName As String) As String Implements PCDLRN.IApplication.OpenRoutinePackage
        ' No-op for mock - return empty string
        Return String.Empty
    End Function

#End Region


#Region "Additional Methods for Testing"

    ''' <summary>
    ''' Sets the version information for testing.
    ''' </summary>
    ''' <param name="versionString">Version string (e.g., "2023.2.0.0")</param>
    Public Sub SetVersion(versionString As String)
        ' Part 0 becomes MajorVersion, part 1 MinorVersion and part 3 BuildNumber; part 2 is never
        ' read. For example "2024.1.5.317" gives 2024, 1 and 317, and the 5 is dropped. A null
        ' argument throws on Split before any field changes, but an empty string is stored and
        ' makes IsRunning False.
        _versionString = versionString

        ' Parse version components
        Dim parts As String() = versionString.Split("."c)
        ' A part that is missing leaves the earlier value in place, so SetVersion("2024") keeps
        ' minor 2 and build 0. A part that is present but not numeric is set to 0, because
        ' Integer.TryParse writes 0 when it fails.
        If parts.Length >= 1 Then Integer.TryParse(parts(0), _majorVersion)
        If parts.Length >= 2 Then Integer.TryParse(parts(1), _minorVersion)
        If parts.Length >= 4 Then Integer.TryParse(parts(3), _buildNumber)
    End Sub

    ''' <summary>
    ''' Manually sets the active part program (for testing).
    ''' </summary>
    ''' <param name="partProgram">Part program to set as active</param>
    Public Sub SetActivePartProgram(partProgram As PCDLRN.PartProgram)
        _activePartProgram = partProgram
    End Sub

#End Region


#Region "Application State Implementation"

    ''' <summary>
    ''' This is False after Disconnect, after Visible is set to False, or after SetVersion with an
    ''' empty string. Only Connect or the Visible setter brings it back once the version string is
    ''' non-empty.
    ''' </summary>
    Public ReadOnly Property IsRunning As Boolean Implements IPCDApplication.IsRunning
        Get
            ' Application is considered currently running if visible AND version string is set
            Return _visible AndAlso Not String.IsNullOrEmpty(_versionString)
        End Get
    End Property

    ''' <summary>
    ''' Only visibility changes here. Connect returns True even when IsRunning stays False because
    ''' the version string is empty.
    ''' </summary>
    Public Function Connect() As Boolean Implements IPCDApplication.Connect
        ' Fake connection - mark as visible and ready
        _visible = True
        ' Version string should already be set by SetVersion before calling Connect
        Return True
    End Function

    ''' <summary>
    ''' Only the visibility flag and the active program are reset. The part program collection and
    ''' UserExit keep their contents.
    ''' </summary>
    Public Sub Disconnect() Implements IPCDApplication.Disconnect
        ' Fake disconnection - mark as not visible
        _visible = False
        ' Clear active part program
        _activePartProgram = Nothing
    End Sub

    Private ReadOnly Property IPCDApplication_ActivePartProgram As IPartProgram Implements IPCDApplication.ActivePartProgram
        Get
            Return _partPrograms.Active
        End Get
    End Property

    ''' <summary>
    ''' Opens (or re-activates) the program in MockPartProgramsCollection and raises
    ''' PartProgramOpenedCustom.
    ''' </summary>
    Public Function OpenPartProgram(filePath As String) As IPartProgram Implements IPCDApplication.OpenPartProgram
        Dim pp As MockPartProgram = _partPrograms.Open(filePath)
        RaiseEvent PartProgramOpenedCustom(Me, pp)
        Return pp
    End Function

    ''' <summary>
    ''' Closes the active program, if any, and raises PartProgramClosedCustom.
    ''' </summary>
    Public Sub ClosePartProgram() Implements IPCDApplication.ClosePartProgram
        Dim pp As MockPartProgram = _partPrograms.Active
        If pp Is Nothing Then Return
        _partPrograms.Close(pp)
        RaiseEvent PartProgramClosedCustom(Me, pp)
    End Sub

#End Region


#Region "Event Implementation"

    ''' <summary>
    ''' Raised when a status message is received from PC-DMIS.
    ''' </summary>
    Public Event StatusMessageReceived As EventHandler(Of String) Implements IPCDApplication.StatusMessageReceived

    ''' <summary>
    ''' Raised when a part program is opened in PC-DMIS.
    ''' </summary>
    Public Event PartProgramOpenedCustom As EventHandler(Of IPartProgram) Implements IPCDApplication.PartProgramOpened

    ''' <summary>
    ''' Raised when a part program is closed in PC-DMIS.
    ''' </summary>
    Public Event PartProgramClosedCustom As EventHandler(Of IPartProgram) Implements IPCDApplication.PartProgramClosed

    ''' <summary>
    ''' Raised when the PC-DMIS application is closing.
    ''' </summary>
    Public Event ApplicationClosingCustom As EventHandler(Of ApplicationClosingEventArgs) Implements IPCDApplication.ApplicationClosing

    ''' <summary>
    ''' Simulates a status message being received (for testing).
    ''' </summary>
    ''' <param name="message">Status message</param>
    Public Sub SimulateStatusMessage(message As String)
        ' Handlers run on the calling thread before this returns. A null message is passed through
        ' unchanged.
        RaiseEvent StatusMessageReceived(Me, message)
    End Sub

    ''' <summary>
    ''' Simulates application closing (for testing).
    ''' </summary>
    ''' <param name="userExit">Whether the exit was user-initiated</param>
    ''' <param name="lockCount">Lock object count</param>
    Public Sub SimulateApplicationClosing(userExit As Boolean, lockCount As Integer)
        ' The arguments go only to handlers and are not written to UserExit or LockObjectCount,
        ' which still report their own values. If no handler is attached, RaiseEvent does nothing.
        RaiseEvent ApplicationClosingCustom(Me, New ApplicationClosingEventArgs(userExit, lockCount))
    End Sub

#End Region

End Class
