' Wraps a PCDLRN.Application so it can be passed where that type or PCDLRN.IApplication is
' expected, and adds change notification and lazily built helper wrappers. Nearly every member
' casts the held object to PCDLRN.IApplication and passes its arguments and result through
' unchanged. The constructor stores the object first and then copies its lock object count into
' wLockObjectCount, which is the one property that raises PropertyChanged. The three wrapper
' properties build their helper on first read and return the cached instance afterwards. A handful
' of getters catch exceptions and return a fallback value, so callers of those must check for that
' fallback. Option Strict Off permits implicit narrowing conversions and late-bound calls
' throughout the file.
Option Strict Off
Imports System.ComponentModel
Imports System.Windows
#Region "Imports"
Imports System.Console

Imports Common.Math
#End Region 'Imports

''' <summary>
''' Each member below names an IApplication member in its Implements clause, so an instance can be
''' handed to code that expects the application interfaces.
''' </summary>
Public Class WrapperPCDApplication
    Implements INotifyPropertyChanged
    Implements PCDLRN.IApplication
    Implements PCDLRN.Application


#Region "Fields"
    ''' <summary>
    ''' Prefix for the title of the constructor's error dialog.
    ''' </summary>
    Private Const ConstClassName As String = "WrapperPCDApplication"
#End Region 'Fields


#Region "Properties"
    ''' <summary>
    ''' The object that every forwarding member goes through. After the parameterless constructor it
    ''' is Nothing, and members that dereference it throw NullReferenceException. PartPrograms and
    ''' the getters wrapped in Try are the exceptions: they return their fallback values.
    ''' </summary>
    Public ReadOnly Property Application() As PCDLRN.Application
        Get
            Return _Application
        End Get
    End Property
    ''' <summary>
    ''' Assigned only in the parameterized constructor and never replaced, so a wrapper stays bound
    ''' to one application object for its whole lifetime.
    ''' </summary>
    Private _Application As PCDLRN.Application
    ''' <summary>
    ''' Cache for PartProgramsWrapped. It stays Nothing until the first read.
    ''' </summary>
    Private _PartProgramsWrapped As ClsPPsWrapper = Nothing

    ''' <summary>
    ''' Cache for ApplicationSettingsWrapped. It stays Nothing until a first read succeeds.
    ''' </summary>
    Private _ApplicationSettingsWrapped As ClsApplicationSettingsWrapped = Nothing

    ''' <summary>
    ''' Cache for AutomationSettingsWrapped. It stays Nothing until a first read succeeds.
    ''' </summary>
    Private _AutomationSettingsWrapped As ClsAutomationSettingsWrapped = Nothing

    ''' <summary>
    ''' Backing store for wLockObjectCount. It holds the count read at construction, -1 if that read
    ''' failed, or 0 after the parameterless constructor, until a caller assigns a new value.
    ''' </summary>
    Private _wLockObjectCount As Integer
#End Region 'Properties
#Region "new"

    ''' <summary>
    ''' Builds an unbound wrapper. _Application stays Nothing and wLockObjectCount stays 0, and no
    ''' member in this class can bind an application later.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Binds the wrapper to the given application and records the application's current lock object
    ''' count.
    ''' </summary>
    Public Sub New(ByVal _Application As PCDLRN.Application)
        ' Dialog title used if anything below throws, for example "WrapperPCDApplication - Sub
        ' New()".
        Dim strFunctionName As String = String.Format("{0} - Sub New()", ConstClassName)
        Try
            ' The Me. prefix is required because the parameter shadows the field of the same name.
            ' Without it the assignment would target the parameter, and the field would stay
            ' Nothing.
            Me._Application = _Application
            ' This must run after the field is set. LockObjectCount reads through Application, and
            ' with an empty field its Catch would return -1. Assigning through the property setter
            ' raises PropertyChanged, but no handler can be attached yet during construction.
            wLockObjectCount = LockObjectCount
        Catch ex As Exception
            ' Reports the failure in a WPF message box instead of rethrowing. Construction still
            ' completes, and the caller gets a wrapper that may be only partly initialized.
            MessageBox.Show(ex.Message, strFunctionName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

    End Sub
#End Region 'new

#Region "Properties"
    ''' <summary>
    ''' CategoryAttribute groups the wrapper properties under one "Wrapped Objects" heading in a
    ''' property grid.
    ''' </summary>
    <CategoryAttribute("Wrapped Objects")>
    Public ReadOnly Property PartProgramsWrapped() As ClsPPsWrapper
        Get

            ' Built once, on first read, from the application object itself, and then reused. If
            ' ClsPPsWrapper's constructor throws, the cache stays Nothing and the next read tries
            ' again.
            If (_PartProgramsWrapped Is Nothing) Then
                _PartProgramsWrapped = New ClsPPsWrapper(Application)
            End If
            Return _PartProgramsWrapped
        End Get
    End Property

    <CategoryAttribute("Wrapped Objects")>
    Public ReadOnly Property ApplicationSettingsWrapped() As ClsApplicationSettingsWrapped
        Get
            If (_ApplicationSettingsWrapped Is Nothing) Then
                ' Passes the application's ApplicationSettings as read at first access. If
                ' Application is Nothing, the member access throws before the assignment, so the
                ' cache stays empty and the next read retries.
                _ApplicationSettingsWrapped = New ClsApplicationSettingsWrapped(DirectCast(Application, PCDLRN.IApplication).ApplicationSettings)
            End If
            Return _ApplicationSettingsWrapped
        End Get
    End Property


    <CategoryAttribute("Wrapped Objects")>
    Public ReadOnly Property AutomationSettingsWrapped() As ClsAutomationSettingsWrapped
        Get
            If (_AutomationSettingsWrapped Is Nothing) Then
                ' Same lazy pattern as ApplicationSettingsWrapped, built from the
                ' AutomationSettings object. A failed first read leaves the cache empty, so the
                ' wrapper is rebuilt on the next read that succeeds.
                _AutomationSettingsWrapped = New ClsAutomationSettingsWrapped(DirectCast(Application, PCDLRN.IApplication).AutomationSettings)
            End If
            Return _AutomationSettingsWrapped
        End Get
    End Property



    ''' <summary>
    ''' Writable copy of the lock object count. Nothing refreshes it from the application
    ''' automatically, so it shows the value from construction time until a caller assigns a new
    ''' one.
    ''' </summary>
    <CategoryAttribute("Wrapped Objects")>
    Public Property wLockObjectCount() As Integer
        Get
            Return _wLockObjectCount
        End Get
        Set(value As Integer)
            _wLockObjectCount = value
            ' Raises PropertyChanged on every assignment, even when the value is unchanged, so
            ' bound views refresh each time.
            OnPropertyChanged("wLockObjectCount")
        End Set
    End Property


#End Region 'Properties
    ''' <summary>
    ''' Returns the application's caption. String.Format turns a Nothing caption into an empty
    ''' string, but an unbound wrapper throws here because Caption dereferences the missing
    ''' application.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0}", Me.Caption)
    End Function
    Private _ActivePartProgram As PCDLRN.PartProgram = Nothing
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Overridable so a derived class can intercept notifications. RaiseEvent does nothing when no
    ''' handler is attached.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Public Sub Help(HelpFile As String, HelpContext As Integer, HelpString As String) Implements PCDLRN.IApplication.Help
        ' Each forwarding member uses DirectCast to PCDLRN.IApplication, which throws
        ' InvalidCastException if the held object lacks that interface. No arguments are checked
        ' or converted here, so behavior on bad input is whatever the application does.
        DirectCast(Application, PCDLRN.IApplication).Help(HelpFile, HelpContext, HelpString)
    End Sub
    Public Sub Restore() Implements PCDLRN.IApplication.Restore
        DirectCast(Application, PCDLRN.IApplication).Restore()
    End Sub
    Public Sub Minimize() Implements PCDLRN.IApplication.Minimize
        DirectCast(Application, PCDLRN.IApplication).Minimize()
    End Sub
    Public Sub Maximize() Implements PCDLRN.IApplication.Maximize
        DirectCast(Application, PCDLRN.IApplication).Maximize()
    End Sub
    Public Function SetActive() As Boolean Implements PCDLRN.IApplication.SetActive
        ' Returns the application's Boolean result unchanged. The wrapper keeps no record of which
        ' instance is active.
        Return DirectCast(Application, PCDLRN.IApplication).SetActive()
    End Function
    Public Function Post(Source As String, Destination As String) As Boolean Implements PCDLRN.IApplication.Post
        Return DirectCast(Application, PCDLRN.IApplication).Post(Source, Destination)
    End Function
    Public Sub Quit() Implements PCDLRN.IApplication.Quit
        ' Forwards Quit only. The field and the cached wrappers are not cleared, so later calls on
        ' this wrapper still go to the same object.
        DirectCast(Application, PCDLRN.IApplication).Quit()
    End Sub
    ''' <summary>
    ''' Returns the raw PCDLRN.Application that the application produces, not a new
    ''' WrapperPCDApplication. Pass it to the parameterized constructor if notification or the
    ''' wrapper properties are needed.
    ''' </summary>
    Public Function SpawnNewInstance() As PCDLRN.Application Implements PCDLRN.IApplication.SpawnNewInstance
        Return DirectCast(Application, PCDLRN.IApplication).SpawnNewInstance()
    End Function
    Public Function WaitUntilReady(TimeOutInSeconds As Integer) As Boolean Implements PCDLRN.IApplication.WaitUntilReady
        ' The timeout is passed through in seconds. No waiting, polling or retrying happens
        ' locally.
        Return DirectCast(Application, PCDLRN.IApplication).WaitUntilReady(TimeOutInSeconds)
    End Function
    ''' <summary>
    ''' In the registry write and read pairs below, each member forwards section, entry, and value
    ''' or default untouched. The Get variants hand the default to the application rather than
    ''' applying it locally, and the Write variants return the application's success flag.
    ''' </summary>
    Public Function WriteRegistryString(lpszSection As String, lpszEntry As String, lpszValue As String, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryString
        Return DirectCast(Application, PCDLRN.IApplication).WriteRegistryString(lpszSection, lpszEntry, lpszValue, bSetVariable)
    End Function
    Public Function GetRegistryString(lpszSection As String, lpszEntry As String, lpszDefault As String) As String Implements PCDLRN.IApplication.GetRegistryString
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistryString(lpszSection, lpszEntry, lpszDefault)
    End Function
    Public Function WriteRegistryDouble(lpszSection As String, lpszEntry As String, dValue As Double, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryDouble
        Return DirectCast(Application, PCDLRN.IApplication).WriteRegistryDouble(lpszSection, lpszEntry, dValue, bSetVariable)
    End Function
    Public Function GetRegistryDouble(lpszSection As String, lpszEntry As String, dDefault As Double) As Double Implements PCDLRN.IApplication.GetRegistryDouble
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistryDouble(lpszSection, lpszEntry, dDefault)
    End Function
    Public Function WriteRegistryInt(lpszSection As String, lpszEntry As String, nValue As Integer, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryInt
        Return DirectCast(Application, PCDLRN.IApplication).WriteRegistryInt(lpszSection, lpszEntry, nValue, bSetVariable)
    End Function
    Public Function GetRegistryInt(lpszSection As String, lpszEntry As String, nDefault As Integer) As Integer Implements PCDLRN.IApplication.GetRegistryInt
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistryInt(lpszSection, lpszEntry, nDefault)
    End Function
    Public Function WriteRegistryBool(lpszSection As String, lpszEntry As String, bValue As Boolean, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryBool
        Return DirectCast(Application, PCDLRN.IApplication).WriteRegistryBool(lpszSection, lpszEntry, bValue, bSetVariable)

    End Function
    Public Function GetRegistryBool(lpszSection As String, lpszEntry As String, bDefault As Boolean) As Boolean Implements PCDLRN.IApplication.GetRegistryBool
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistryBool(lpszSection, lpszEntry, bDefault)
    End Function
    Public Function WriteRegistryDWORD(lpszSection As String, lpszEntry As String, dwValue As Integer, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryDWORD
        Return DirectCast(Application, PCDLRN.IApplication).WriteRegistryDWORD(lpszSection, lpszEntry, dwValue, bSetVariable)
    End Function
    Public Function GetRegistryDWORD(lpszSection As String, lpszEntry As String, dwDefault As Integer) As Integer Implements PCDLRN.IApplication.GetRegistryDWORD
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistryDWORD(lpszSection, lpszEntry, dwDefault)
    End Function
    Public Function WriteRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double, bSetVariable As Boolean) As Boolean Implements PCDLRN.IApplication.WriteRegistryPoint
        Return DirectCast(Application, PCDLRN.IApplication).WriteRegistryPoint(lpszSection, lpszEntry, dX, dY, dZ, bSetVariable)
    End Function
    Public Function GetRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double) As PCDLRN.PointData Implements PCDLRN.IApplication.GetRegistryPoint
        ' The three coordinates are forwarded in X, Y, Z order, and the application's PointData
        ' object is returned directly.
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistryPoint(lpszSection, lpszEntry, dX, dY, dZ)
    End Function
    Public Function RegistryKeyExists(lpszSection As String) As Boolean Implements PCDLRN.IApplication.RegistryKeyExists
        Return DirectCast(Application, PCDLRN.IApplication).RegistryKeyExists(lpszSection)
    End Function
    Public Function RegistryValueExists(lpszSection As String, lpszEntry As String) As Boolean Implements PCDLRN.IApplication.RegistryValueExists
        Return DirectCast(Application, PCDLRN.IApplication).RegistryValueExists(lpszSection, lpszEntry)
    End Function
    Public Function DeleteRegistryValue(lpszSection As String, lpszEntry As String) As Boolean Implements PCDLRN.IApplication.DeleteRegistryValue
        Return DirectCast(Application, PCDLRN.IApplication).DeleteRegistryValue(lpszSection, lpszEntry)
    End Function
    Public Function DeleteRegistryKey(lpszSection As String) As Boolean Implements PCDLRN.IApplication.DeleteRegistryKey
        Return DirectCast(Application, PCDLRN.IApplication).DeleteRegistryKey(lpszSection)
    End Function
    Public Function GetRegistrySettings() As PCDLRN.RegistrySettings Implements PCDLRN.IApplication.GetRegistrySettings
        ' Returns the application's RegistrySettings object itself, not a wrapped copy.
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistrySettings()
    End Function
    Public Sub _AddRegistrySetting(szSection As String, szEntry As String, szDefault As String, nType As Integer, nFunction As Integer, bUserAdmin As Boolean, bAutoEnabled As Boolean, bSingleton As Boolean) Implements PCDLRN.IApplication._AddRegistrySetting
        ' The underscore name matches the interface member it implements. All eight arguments go
        ' through in the order received.
        DirectCast(Application, PCDLRN.IApplication)._AddRegistrySetting(szSection, szEntry, szDefault, nType, nFunction, bUserAdmin, bAutoEnabled, bSingleton)
    End Sub
    Public Function ExportRegistrySettings(FilePath As String) As Integer Implements PCDLRN.IApplication.ExportRegistrySettings
        ' The file path is not validated here. The Integer result comes straight from the
        ' application, as it does for ImportRegistrySettings below.
        Return DirectCast(Application, PCDLRN.IApplication).ExportRegistrySettings(FilePath)
    End Function
    Public Function ImportRegistrySettings(FilePath As String) As Integer Implements PCDLRN.IApplication.ImportRegistrySettings
        Return DirectCast(Application, PCDLRN.IApplication).ImportRegistrySettings(FilePath)
    End Function
    Public Function GetHelpMap(MenuId As Integer) As String Implements PCDLRN.IApplication.GetHelpMap
        Return DirectCast(Application, PCDLRN.IApplication).GetHelpMap(MenuId)
    End Function
    Public Sub WriteRegistrySettings() Implements PCDLRN.IApplication.WriteRegistrySettings
        DirectCast(Application, PCDLRN.IApplication).WriteRegistrySettings()
    End Sub
    Public Sub WinHelp(dwData As Integer, nCmd As Integer) Implements PCDLRN.IApplication.WinHelp
        DirectCast(Application, PCDLRN.IApplication).WinHelp(dwData, nCmd)
    End Sub
    Public Function ModuleEnabled([Module] As Integer) As Integer Implements PCDLRN.IApplication.ModuleEnabled
        ' Module is a Visual Basic keyword, so the parameter name needs brackets. The result is
        ' the application's Integer, not a Boolean.
        Return DirectCast(Application, PCDLRN.IApplication).ModuleEnabled([Module])
    End Function
    Public Function GetLabelEditorObjectCreationGuid(data1 As UInteger, data2 As UShort, data3 As UShort, data4 As ULong) As String Implements PCDLRN.IApplication.GetLabelEditorObjectCreationGuid
        ' The unsigned parameter types match the interface signature and are passed through
        ' without conversion.
        Return DirectCast(Application, PCDLRN.IApplication).GetLabelEditorObjectCreationGuid(data1, data2, data3, data4)
    End Function
    Public Function GetToolkitIPartProgramManagerInstanceGuid() As String Implements PCDLRN.IApplication.GetToolkitIPartProgramManagerInstanceGuid
        Return DirectCast(Application, PCDLRN.IApplication).GetToolkitIPartProgramManagerInstanceGuid()
    End Function
    Public Function SwitchLanguageFiles(fromLang As Integer, toLang As Integer) As Integer Implements PCDLRN.IApplication.SwitchLanguageFiles
        Return DirectCast(Application, PCDLRN.IApplication).SwitchLanguageFiles(fromLang, toLang)
    End Function
    Public Sub ChangeLanguage(NewLanguage As Integer) Implements PCDLRN.IApplication.ChangeLanguage
        ' Forwards the language number as given. No local state tracks the current language, so
        ' CurrentLanguage always asks the application.
        DirectCast(Application, PCDLRN.IApplication).ChangeLanguage(NewLanguage)
    End Sub
    Public Function PartProgramMirror(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PCDLRN.PAXISTYPE, ReporingMirrorOption As PCDLRN.RPT_MIRROR_OPT, MachineMirrorAxis As PCDLRN.PAXISTYPE) As Boolean Implements PCDLRN.IApplication.PartProgramMirror
        ' Three path names, two axis enumerations and a reporting option pass straight through.
        ' PartProgramMirror2 below differs only by the extra DoNotMirrorCAD flag.
        Return DirectCast(Application, PCDLRN.IApplication).PartProgramMirror(szPartProgramPathName, szTargetProgramPathName, szReferencePathName, PartMirrorAxix, ReporingMirrorOption, MachineMirrorAxis)
    End Function
    Public Function GetRegistryRoot() As String Implements PCDLRN.IApplication.GetRegistryRoot
        Return DirectCast(Application, PCDLRN.IApplication).GetRegistryRoot()
    End Function
    Public Function GetSystemHiddenFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetSystemHiddenFolder
        ' In this group of folder getters, bVersionSpecific is forwarded unchanged, and the path
        ' string comes back exactly as the application builds it.
        Return DirectCast(Application, PCDLRN.IApplication).GetSystemHiddenFolder(bVersionSpecific)
    End Function
    Public Function GetSystemDocuments(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetSystemDocuments
        Return DirectCast(Application, PCDLRN.IApplication).GetSystemDocuments(bVersionSpecific)
    End Function
    Public Function GetUserHiddenFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetUserHiddenFolder
        Return DirectCast(Application, PCDLRN.IApplication).GetUserHiddenFolder(bVersionSpecific)
    End Function
    Public Function GetUserVisibleFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetUserVisibleFolder
        Return DirectCast(Application, PCDLRN.IApplication).GetUserVisibleFolder(bVersionSpecific)
    End Function
    Public Function GetSystemReportingFolder(bVersionSpecific As Boolean) As String Implements PCDLRN.IApplication.GetSystemReportingFolder
        Return DirectCast(Application, PCDLRN.IApplication).GetSystemReportingFolder(bVersionSpecific)
    End Function
    Public Function PartProgramMirror2(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PCDLRN.PAXISTYPE, ReporingMirrorOption As PCDLRN.RPT_MIRROR_OPT, MachineMirrorAxis As PCDLRN.PAXISTYPE, DoNotMirrorCAD As Boolean) As Boolean Implements PCDLRN.IApplication.PartProgramMirror2
        Return DirectCast(Application, PCDLRN.IApplication).PartProgramMirror2(szPartProgramPathName, szTargetProgramPathName, szReferencePathName, PartMirrorAxix, ReporingMirrorOption, MachineMirrorAxis, DoNotMirrorCAD)
    End Function
    Public Function GetAvailableLanguages(getDescriptions As Boolean) As Object Implements PCDLRN.IApplication.GetAvailableLanguages
        ' Returns Object. With Option Strict Off, a caller may assign it to a typed variable
        ' without an explicit cast, and any mismatch then fails at run time.
        Return DirectCast(Application, PCDLRN.IApplication).GetAvailableLanguages(getDescriptions)
    End Function
    Public Function GetLanguageDescription(languageID As PCDLRN.Enum_Language_Type) As String Implements PCDLRN.IApplication.GetLanguageDescription
        Return DirectCast(Application, PCDLRN.IApplication).GetLanguageDescription(languageID)
    End Function
    Public Sub ReadSettings(FileName As String) Implements PCDLRN.IApplication.ReadSettings
        DirectCast(Application, PCDLRN.IApplication).ReadSettings(FileName)
    End Sub
    Public Function DoesProbeExist(FileName As String) As Boolean Implements PCDLRN.IApplication.DoesProbeExist
        Return DirectCast(Application, PCDLRN.IApplication).DoesProbeExist(FileName)
    End Function
    Public Function OpenRoutinePackage(packageFileName As String) As String Implements PCDLRN.IApplication.OpenRoutinePackage
        ' Returns the application's string for the opened package. The file name is not checked
        ' locally.
        Return DirectCast(Application, PCDLRN.IApplication).OpenRoutinePackage(packageFileName)
    End Function
    Public ReadOnly Property PartPrograms() As PCDLRN.PartPrograms Implements PCDLRN.IApplication.PartPrograms
        Get
            ' The only forwarding member that tests for a missing application. An unbound wrapper
            ' yields Nothing here instead of throwing.
            Return If(Application Is Nothing, Nothing, DirectCast(Application, PCDLRN.IApplication).PartPrograms)
        End Get
    End Property
    ''' <summary>
    ''' Read and written on the application each time, with no local copy, so a change made
    ''' elsewhere shows up on the next read.
    ''' </summary>
    Public Property ActivePartProgram() As PCDLRN.PartProgram Implements PCDLRN.IApplication.ActivePartProgram
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ActivePartProgram
        End Get
        Set(ByVal value As PCDLRN.PartProgram)
            DirectCast(Application, PCDLRN.IApplication).ActivePartProgram = value
        End Set
    End Property
    Public Property DefaultFilePath() As String Implements PCDLRN.IApplication.DefaultFilePath
        Get
            Return DirectCast(Application, PCDLRN.IApplication).DefaultFilePath
        End Get
        Set(ByVal value As String)
            DirectCast(Application, PCDLRN.IApplication).DefaultFilePath = value
        End Set
    End Property
    ''' <summary>
    ''' ToString also reads this property, so setting a new caption changes how the wrapper
    ''' displays.
    ''' </summary>
    Public Property Caption As String Implements PCDLRN.IApplication.Caption
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Caption
        End Get
        Set(ByVal value As String)
            DirectCast(Application, PCDLRN.IApplication).Caption = value
        End Set
    End Property
    Public ReadOnly Property FullName() As String Implements PCDLRN.IApplication.FullName
        Get
            Return DirectCast(Application, PCDLRN.IApplication).FullName
        End Get
    End Property
    Public ReadOnly Property Path() As String Implements PCDLRN.IApplication.Path
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Path
        End Get
    End Property
    Public ReadOnly Property Name() As String Implements PCDLRN.IApplication.Name
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Name
        End Get
    End Property
    ''' <summary>
    ''' Forwarded on every access. The wrapper caches none of the window state.
    ''' </summary>
    Public Property Visible() As Boolean Implements PCDLRN.IApplication.Visible
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Visible
        End Get
        Set(ByVal value As Boolean)
            DirectCast(Application, PCDLRN.IApplication).Visible = value
        End Set
    End Property
    Public Property StatusBar() As String Implements PCDLRN.IApplication.StatusBar
        Get
            Return DirectCast(Application, PCDLRN.IApplication).StatusBar
        End Get
        Set(ByVal value As String)
            DirectCast(Application, PCDLRN.IApplication).StatusBar = value
        End Set
    End Property
    ''' <summary>
    ''' Left, Width, Top and Height are forwarded one at a time, so moving and resizing takes a
    ''' separate call to the application for each value.
    ''' </summary>
    Public Property Left() As Integer Implements PCDLRN.IApplication.Left
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Left
        End Get
        Set(ByVal value As Integer)
            DirectCast(Application, PCDLRN.IApplication).Left = value
        End Set
    End Property
    Public Property Width() As Integer Implements PCDLRN.IApplication.Width
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Width
        End Get
        Set(ByVal value As Integer)
            DirectCast(Application, PCDLRN.IApplication).Width = value
        End Set
    End Property
    Public Property Top() As Integer Implements PCDLRN.IApplication.Top
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Top
        End Get
        Set(ByVal value As Integer)
            DirectCast(Application, PCDLRN.IApplication).Top = value
        End Set
    End Property
    Public Property Height() As Integer Implements PCDLRN.IApplication.Height
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Height
        End Get
        Set(ByVal value As Integer)
            DirectCast(Application, PCDLRN.IApplication).Height = value
        End Set
    End Property
    Public Property OperatorMode() As Boolean Implements PCDLRN.IApplication.OperatorMode
        Get
            Return DirectCast(Application, PCDLRN.IApplication).OperatorMode
        End Get
        Set(ByVal value As Boolean)
            DirectCast(Application, PCDLRN.IApplication).OperatorMode = value
        End Set
    End Property
    Public Property UserExit() As Boolean Implements PCDLRN.IApplication.UserExit
        Get
            Return DirectCast(Application, PCDLRN.IApplication).UserExit
        End Get
        Set(ByVal value As Boolean)
            DirectCast(Application, PCDLRN.IApplication).UserExit = value
        End Set
    End Property
    Public ReadOnly Property Machines() As PCDLRN.Machines Implements PCDLRN.IApplication.Machines
        Get
            Return DirectCast(Application, PCDLRN.IApplication).Machines
        End Get
    End Property
    Public ReadOnly Property DefaultMachineName() As String Implements PCDLRN.IApplication.DefaultMachineName
        Get
            Return DirectCast(Application, PCDLRN.IApplication).DefaultMachineName
        End Get
    End Property
    Public ReadOnly Property DefaultProbeFile() As String Implements PCDLRN.IApplication.DefaultProbeFile
        Get
            Return DirectCast(Application, PCDLRN.IApplication).DefaultProbeFile
        End Get
    End Property
    ''' <summary>
    ''' Settable as well as readable. The assigned events object is handed to the application, and
    ''' the wrapper keeps no copy.
    ''' </summary>
    Public Property ApplicationEvents() As PCDLRN.ApplicationObjectEvents Implements PCDLRN.IApplication.ApplicationEvents
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ApplicationEvents
        End Get
        Set(ByVal value As PCDLRN.ApplicationObjectEvents)
            DirectCast(Application, PCDLRN.IApplication).ApplicationEvents = value
        End Set
    End Property
    Public Property RemotePanelMode() As Boolean Implements PCDLRN.IApplication.RemotePanelMode
        Get
            Return DirectCast(Application, PCDLRN.IApplication).RemotePanelMode
        End Get
        Set(ByVal value As Boolean)
            DirectCast(Application, PCDLRN.IApplication).RemotePanelMode = value
        End Set
    End Property
    Public ReadOnly Property MajorVersion() As Integer Implements PCDLRN.IApplication.MajorVersion
        Get
            Return DirectCast(Application, PCDLRN.IApplication).MajorVersion
        End Get
    End Property
    Public ReadOnly Property MinorVersion() As Integer Implements PCDLRN.IApplication.MinorVersion
        Get
            Return DirectCast(Application, PCDLRN.IApplication).MinorVersion
        End Get
    End Property
    Public ReadOnly Property VersionString() As String Implements PCDLRN.IApplication.VersionString
        Get
            Return DirectCast(Application, PCDLRN.IApplication).VersionString
        End Get
    End Property
    ''' <summary>
    ''' Typed as Integer rather than Boolean, as is VerboseDialogs below. The value is passed
    ''' through without interpretation.
    ''' </summary>
    Public Property ErrorDialogEnabled() As Integer Implements PCDLRN.IApplication.ErrorDialogEnabled
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ErrorDialogEnabled
        End Get
        Set(ByVal value As Integer)
            DirectCast(Application, PCDLRN.IApplication).ErrorDialogEnabled = value
        End Set
    End Property
    Public ReadOnly Property ConnectedToSlave() As Boolean Implements PCDLRN.IApplication.ConnectedToSlave
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ConnectedToSlave
        End Get
    End Property
    Public ReadOnly Property ConnectedToMaster() As Boolean Implements PCDLRN.IApplication.ConnectedToMaster
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ConnectedToMaster
        End Get
    End Property
    Public ReadOnly Property AdminPrivileges() As Boolean Implements PCDLRN.IApplication.AdminPrivileges
        Get
            Return DirectCast(Application, PCDLRN.IApplication).AdminPrivileges
        End Get
    End Property
    Public Property VerboseDialogs() As Integer Implements PCDLRN.IApplication.VerboseDialogs
        Get
            Return DirectCast(Application, PCDLRN.IApplication).VerboseDialogs
        End Get
        Set(ByVal value As Integer)
            DirectCast(Application, PCDLRN.IApplication).VerboseDialogs = value
        End Set
    End Property
    Public ReadOnly Property CurrentUserDirectory() As String Implements PCDLRN.IApplication.CurrentUserDirectory
        Get
            Return DirectCast(Application, PCDLRN.IApplication).CurrentUserDirectory
        End Get
    End Property
    Public ReadOnly Property ConnectedInDriveMode() As Boolean Implements PCDLRN.IApplication.ConnectedInDriveMode
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ConnectedInDriveMode
        End Get
    End Property
    Public ReadOnly Property ConnectedInRelayMode() As Boolean Implements PCDLRN.IApplication.ConnectedInRelayMode
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ConnectedInRelayMode
        End Get
    End Property
    ''' <summary>
    ''' The raw settings object. ApplicationSettingsWrapped wraps whatever this returned the first
    ''' time it was read.
    ''' </summary>
    Public ReadOnly Property ApplicationSettings() As PCDLRN.ApplicationSettings Implements PCDLRN.IApplication.ApplicationSettings
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ApplicationSettings
        End Get
    End Property
    Public ReadOnly Property LocaleID() As Integer Implements PCDLRN.IApplication.LocaleID
        Get
            Return DirectCast(Application, PCDLRN.IApplication).LocaleID
        End Get
    End Property
    Public ReadOnly Property ReportTemplates() As PCDLRN.ReportTemplates Implements PCDLRN.IApplication.ReportTemplates
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ReportTemplates
        End Get
    End Property
    Public ReadOnly Property LabelTemplates() As PCDLRN.LabelTemplates Implements PCDLRN.IApplication.LabelTemplates
        Get
            Return DirectCast(Application, PCDLRN.IApplication).LabelTemplates
        End Get
    End Property
    ''' <summary>
    ''' Any exception from the application is swallowed and Nothing is returned, so callers cannot
    ''' tell a failure from a genuine Nothing result.
    ''' </summary>
    Public ReadOnly Property GetStringSetting() As String Implements PCDLRN.IApplication.GetStringSetting
        Get
            Try
                Return DirectCast(Application, PCDLRN.IApplication).GetStringSetting
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' A failure yields Double.NaN. Test for it with Double.IsNaN, because NaN = NaN evaluates to
    ''' False.
    ''' </summary>
    Public ReadOnly Property GetDoubleSetting() As Double Implements PCDLRN.IApplication.GetDoubleSetting
        Get
            Try
                Return DirectCast(Application, PCDLRN.IApplication).GetDoubleSetting
            Catch ex As Exception

            End Try
            Return Double.NaN
        End Get
    End Property
    ''' <summary>
    ''' A failure yields -1. A real setting can also be -1, so the value alone does not show that
    ''' the call failed.
    ''' </summary>
    Public ReadOnly Property GetIntSetting() As Integer Implements PCDLRN.IApplication.GetIntSetting
        Get
            Try
                Return DirectCast(Application, PCDLRN.IApplication).GetIntSetting
            Catch ex As Exception

            End Try
            Return -1
        End Get
    End Property
    ''' <summary>
    ''' A failure yields -1, whose bit pattern read as an unsigned DWORD is 4294967295
    ''' (&amp;HFFFFFFFF). That pattern is also a legitimate DWORD value.
    ''' </summary>
    Public ReadOnly Property GetDWORDSetting() As Integer Implements PCDLRN.IApplication.GetDWORDSetting
        Get
            Try
                Return DirectCast(Application, PCDLRN.IApplication).GetDWORDSetting
            Catch ex As Exception

            End Try
            Return -1
        End Get
    End Property
    ''' <summary>
    ''' A failure yields False, which cannot be told apart from a setting that is genuinely off.
    ''' </summary>
    Public ReadOnly Property GetBoolSetting() As Boolean Implements PCDLRN.IApplication.GetBoolSetting
        Get
            Try
                Return DirectCast(Application, PCDLRN.IApplication).GetBoolSetting
            Catch ex As Exception

            End Try
            Return False
        End Get
    End Property
    Public ReadOnly Property PortLock() As PCDLRN.PortLock Implements PCDLRN.IApplication.PortLock
        Get
            ' Returns the application's PortLock object directly, as LmsLicense below does with
            ' its license object.
            Return DirectCast(Application, PCDLRN.IApplication).PortLock
        End Get
    End Property
    Public ReadOnly Property ReleaseType() As PCDLRN.ENUM_RELEASE_TYPE Implements PCDLRN.IApplication.ReleaseType
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ReleaseType
        End Get
    End Property
    Public ReadOnly Property ReleaseTypeName() As String Implements PCDLRN.IApplication.ReleaseTypeName
        Get
            Return DirectCast(Application, PCDLRN.IApplication).ReleaseTypeName
        End Get
    End Property
    Public ReadOnly Property LmsLicense() As PCDLRN.LmsLicense Implements PCDLRN.IApplication.LmsLicense
        Get
            Return DirectCast(Application, PCDLRN.IApplication).LmsLicense
        End Get
    End Property
    Public ReadOnly Property CurrentLanguage() As PCDLRN.Enum_Language_Type Implements PCDLRN.IApplication.CurrentLanguage
        Get
            Return DirectCast(Application, PCDLRN.IApplication).CurrentLanguage
        End Get
    End Property
    Public Property MMSInspectConnected() As Boolean Implements PCDLRN.IApplication.MMSInspectConnected
        Get
            Return DirectCast(Application, PCDLRN.IApplication).MMSInspectConnected
        End Get
        Set(ByVal value As Boolean)
            DirectCast(Application, PCDLRN.IApplication).MMSInspectConnected = value
        End Set
    End Property
    Public ReadOnly Property BuildNumber() As Integer Implements PCDLRN.IApplication.BuildNumber
        Get
            ' BuildNumber, BuildPlatform and BuildType are read from the application on each
            ' access and are not cached.
            Return DirectCast(Application, PCDLRN.IApplication).BuildNumber
        End Get
    End Property
    Public ReadOnly Property BuildPlatform() As String Implements PCDLRN.IApplication.BuildPlatform
        Get
            Return DirectCast(Application, PCDLRN.IApplication).BuildPlatform
        End Get
    End Property
    Public ReadOnly Property BuildType() As String Implements PCDLRN.IApplication.BuildType
        Get
            Return DirectCast(Application, PCDLRN.IApplication).BuildType
        End Get
    End Property
    Public ReadOnly Property AutomationSettings() As PCDLRN.AutomationSettings Implements PCDLRN.IApplication.AutomationSettings
        Get
            Return DirectCast(Application, PCDLRN.IApplication).AutomationSettings
        End Get
    End Property
    Public Property CurrentFolder() As String Implements PCDLRN.IApplication.CurrentFolder
        Get
            ' CurrentFolder can be read and set. A value set here goes to the application
            ' unchanged, with no path checks.
            Return DirectCast(Application, PCDLRN.IApplication).CurrentFolder
        End Get
        Set(ByVal value As String)
            DirectCast(Application, PCDLRN.IApplication).CurrentFolder = value
        End Set
    End Property
    Public ReadOnly Property IsClosing() As Boolean Implements PCDLRN.IApplication.IsClosing
        Get
            ' Read from the application on each access, so a caller polling it sees the current
            ' state.
            Return DirectCast(Application, PCDLRN.IApplication).IsClosing
        End Get
    End Property
    Public ReadOnly Property LockObjectCount() As Integer Implements PCDLRN.IApplication.LockObjectCount
        Get
            Try
                ' On any exception this getter returns -1, which is the value wLockObjectCount
                ' receives if the constructor's read fails.
                Return DirectCast(Application, PCDLRN.IApplication).LockObjectCount
            Catch ex As Exception

            End Try
            Return -1
        End Get
    End Property
    Public ReadOnly Property IsCNCReloading() As Boolean Implements PCDLRN.IApplication.IsCNCReloading
        Get
            Try
                ' A failed read returns False, so a failure looks the same as "not reloading".
                Return DirectCast(Application, PCDLRN.IApplication).IsCNCReloading
            Catch ex As Exception

            End Try
            Return False
        End Get
    End Property
    Public ReadOnly Property HullLicense() As PCDLRN.HullLicense Implements PCDLRN.IApplication.HullLicense
        Get
            Try
                ' The Catch has an empty body, so any exception is discarded and Nothing is
                ' returned.
                Return DirectCast(Application, PCDLRN.IApplication).HullLicense
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' The underscore name comes from the interface. Both get and set forward directly to the
    ''' application.
    ''' </summary>
    Public Property _Name() As String Implements PCDLRN.IApplication._Name
        Get
            Return DirectCast(Application, PCDLRN.IApplication)._Name
        End Get
        Set(ByVal value As String)
            DirectCast(Application, PCDLRN.IApplication)._Name = value
        End Set
    End Property
End Class
