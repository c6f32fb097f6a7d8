Option Explicit On
Option Strict On
Option Infer Off
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.Windows

''' <summary>
''' Describes one PC-DMIS installation: executable, version info, registry subkeys and data folders.
''' The same instance also scans the uninstall entries and adds one clone per installation to a
''' shared collection, overwriting its own per-version properties while doing so.
''' </summary>
Public Class ClsPCDInfo
    Implements ICloneable

#Region "Shell32.dll"
    Public Declare Ansi Function SHGetSpecialFolderPath Lib "shell32.dll" Alias "SHGetSpecialFolderPathA" (
       ByVal hwndowner As IntPtr,
       ByRef lpszPath As String,
       ByVal nFolder As Long,
       ByVal fCreate As Long) _
        As Long

    ' Folder: CSIDL_LOCAL_APPDATA in Win7 C:\Users\Public\AppData\local in WinXP C:\Documents...
    Const CSIDL_LOCAL_APPDATA As Integer = 28
    Const CSIDL_COMMON_APPDATA As Integer = 35
    Const CSIDL_COMMON_DOCUMENTS As Integer = 46

    ''' <summary>
    ''' Returns Nothing after a message box when the lookup throws. The private instance variant
    ''' returns String.Empty instead.
    ''' </summary>
    Public Shared Function GetSpecialFolder(CLSID As Integer) As String
        Dim sDefaultDataPath As String = Nothing
        Try
            sDefaultDataPath = ClsSpecialFolder.GetSpecialFolderLocation(CLSID)
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "GetSpecialFolder", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return sDefaultDataPath
    End Function

#End Region 'Shell32.dll


#Region "Variables"

    Private Const ConstClassName As String = NameOf(ClsPCDInfo)

    Private _Licensing As ClsLizensing
    Private _WSettingsHandler As ClsSettingsHandlerWrapped

    Private _PcdSetupFilesFolder As String
    Private _PcdUserFilesFolder As String
    Private _PcdDocumentFilesFolder As String
    Private _PcdInstallFolder As String
    Private _PcdExecutable As String
    Private _PcdDisplayName As String
    Private _PcdDisplayVersion As String
    Private _PcdVersionString As String
    Private _PcdRegistryVersionSubkey As String
    Private _PcdFileVersionInfo As System.Diagnostics.FileVersionInfo
    Private _PcdRunsOn64BitOS As Boolean
    Private _PcdSearchOptions As SearchOptions


    ' Folders
    Public Folder_COMMON_APPDATA As String
    Public Folder_LOCAL_APPDATA As String
    Public Folder_COMMON_DOCUMENTS As String
    Private ReadOnly _AllInstalledValidPcdVersionsWithTKSupport As New List(Of String)
    ''' <summary>
    ''' Not ReadOnly because the ByRef overload assigns it. Every list returned by the
    ''' AllInstalledValidPcdVersions overloads is this object.
    ''' </summary>
    Private _AllInstalledValidPCDVersions As New List(Of String)
    Private ReadOnly i_PCDVersions As New ObservableCollection(Of ClsPCDInfo)

#End Region 'Variables

#Region "Constructors"


    ''' <summary>
    ''' Initializes a new instance of the <see cref="ClsPCDInfo"/> class.
    ''' </summary>
    ''' <remarks>
    ''' Beim Erzeugen der Klasse muss der Installationspfad der PCDLRN.exe gesucht werden.
    ''' </remarks>
    Public Sub New()
        Dim sMethodName As String = $"{ConstClassName} - Sub New()"
        Try

            ' Search PCDLRN.exe from running process.
            _PcdExecutable = GetPCDExecutableFromProcess()

            ' The running process is tried first so that the instance describes the PC-DMIS in
            ' use. The registry supplies the registered COM server only when no single process is
            ' found.
            If _PcdExecutable Is Nothing Then
                ' Search PCDLRN.exe from registry.
                _PcdExecutable = GetPCDExecutableFromRegistry()
            End If
            Trace.WriteLine($"{sMethodName} {NameOf(PcdExecutable)}: {PcdExecutable}")

            ' Without an executable no version info is loaded, so every property that reads
            ' PcdFileVersionInfo throws.
            If Not String.IsNullOrEmpty(PcdExecutable) Then
                GetAllInfoAboutThisPcdVersion(PcdExecutable)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ClsPCDInfo"/> class.
    ''' </summary>
    ''' <param name="sExecutable">The s executable.</param>
    Public Sub New(ByVal sExecutable As String)
        Dim sMethodName As String = $"{NameOf(ClsPCDInfo)} - Sub New(1)"
        Try
            ' Nimm die übergebene PCDLRN.exe.
            _PcdExecutable = sExecutable
            ' No lookup of its own: the given path is checked by GetAllInfoAboutThisPcdVersion,
            ' which reports problems in a message box instead of throwing.
            GetAllInfoAboutThisPcdVersion(PcdExecutable)

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ClsPCDInfo"/> class.
    ''' </summary>
    ''' <param name="PCDVersions"></param>
    Public Sub New(ByRef PCDVersions As ObservableCollection(Of ClsPCDInfo))
        Dim sMethodName As String = $"{NameOf(ClsPCDInfo)} - Sub New(2)"
        Try
            ' The collection is kept by reference, so versions added by a later scan appear in the
            ' caller's collection. This constructor looks up no executable, so PcdFileVersionInfo
            ' stays Nothing, and every property that reads it throws until it is set.
            i_PCDVersions = PCDVersions
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    '''  Holt die installierte Version und den Firmen-Namen aus der ExecutableDatei
    ''' </summary>
    ''' <value>
    ''' Unterschlüssel der PcdVersion.
    ''' </value>
    Public Property PcdRegistryVersionSubkey As String
        Get
            Return _PcdRegistryVersionSubkey
        End Get
        Set(value As String)
            _PcdRegistryVersionSubkey = value
        End Set
    End Property

    ''' <summary>
    ''' Der lokale Maschine Registry Unterschlüssel, gilt nur für 64-Bit Betriebssysteme.
    ''' </summary>
    ''' <value>
    ''' Unterschlüssel der PcdVersion.
    ''' </value>
    Public ReadOnly Property LocalMachineRegistrySubkey_64 As String
        Get
            ' The trailing backslash is required because the version subkey is appended directly.
            ' Major 2015 gives "SOFTWARE\Wow6432Node\SOLLETIX\PC-DMIS\", and 2016 or later gives
            ' "SOFTWARE\Wow6432Node\Garrolor\PC-DMIS\". Throws while PcdFileVersionInfo is Nothing.
            Dim sSubkey As String = "SOFTWARE\" & "Wow6432Node\" &
                                   "SOLLETIX\" &
                                   "PC-DMIS\"
            If PcdFileVersionInfo.FileMajorPart >= 2016 Then
                sSubkey = "SOFTWARE\" & "Wow6432Node\" &
                          "Garrolor\" &
                          "PC-DMIS\"
            End If
            Return sSubkey
        End Get
    End Property

    ''' <summary>
    ''' Der lokale Maschine Registry Unterschlüssel.
    ''' </summary>
    ''' <value>
    ''' Unterschlüssel der PcdVersion.
    ''' </value>
    Public ReadOnly Property LocalMachineRegistrySubkey As String
        Get
            ' Same switch at 2016 as the _64 variant, without Wow6432Node. Throws while
            ' PcdFileVersionInfo is Nothing.
            Dim sSubkey As String = "SOFTWARE\" &
                                   "SOLLETIX\" &
                                   "PC-DMIS\"
            If PcdFileVersionInfo.FileMajorPart >= 2016 Then
                sSubkey = "SOFTWARE\" &
                          "Garrolor\" &
                          "PC-DMIS\"
            End If
            Return sSubkey
        End Get
    End Property

    ''' <summary>
    ''' The PCD option hkcu registry subkey
    ''' </summary>
    ''' <value>
    ''' The PCD Option registry subkey
    ''' </value>
    Public ReadOnly Property PCDOptionHKCURegistrySubkey As String
        Get
            ' Example: "HKEY_CURRENT_USER\SOFTWARE\Garrolor\PC-DMIS\<version subkey>\Option". The
            ' Replace collapses the doubled backslash that appears when the version subkey already
            ' ends with one.
            Dim sSubkey As String = Me.PCDHKCURegistrySubkey & "\" &
                                "Option"
            Return sSubkey.Replace("\\", "\")
        End Get
    End Property

    ''' <summary>
    ''' The PCD hkcu registry subkey
    ''' </summary>
    ''' <value>
    ''' The PCD registry subkey
    ''' </value>
    Public ReadOnly Property PCDHKCURegistrySubkey As String
        Get
            'HKEY_CURRENT_USER\SOFTWARE\SOLLETIX\PC-DMIS\ Versions\PCDMIS 2010 R2
            Dim sSubkey As String = "HKEY_CURRENT_USER\" & LocalMachineRegistrySubkey & PcdRegistryVersionSubkey
            Return sSubkey
        End Get
    End Property

    ''' <summary>
    ''' Der Unterschlüssel abhängig von der Version und der Firma (z.B. SOLLETIX).
    ''' </summary>
    ''' <value>
    ''' Unterschlüssel des PcdRunningVersions.
    ''' </value>
    Public ReadOnly Property PCDRunningVersion_HKLMRegistrySubkey As String
        Get
            Dim sSubkey As String
            ' Branches on the bitness of the operating system, not of this process. The company
            ' part comes from PcdRegistryCompanynameSubkey, which is set by GetTheFolderName.
            If Environment.Is64BitOperatingSystem Then
                sSubkey = "SOFTWARE\" & "Wow6432Node\"
            Else
                sSubkey = "SOFTWARE\"
            End If
            sSubkey &= PcdRegistryCompanynameSubkey & "\" & "PC-DMIS\" & PcdRegistryVersionSubkey
            Return sSubkey
        End Get
    End Property
    Public ReadOnly Property PCDRunningVersion_HKCURegistrySubkey As String
        Get
            Dim sSubkey As String
            ' A relative path without a hive name, so it cannot be passed to Registry.GetValue as
            ' it is.
            sSubkey = "SOFTWARE\" & PcdRegistryCompanynameSubkey & "\" & "PC-DMIS\" & PcdRegistryVersionSubkey
            Return sSubkey
        End Get
    End Property
    ''' <summary>
    ''' Holt den Name der Firma aus der Executable-Datei
    ''' </summary>
    ''' <value>
    ''' Firmen-Name.
    ''' </value>
    Public Property PcdRegistryCompanynameSubkey As String

    ''' <summary>
    ''' Zugriff auf die PC-DMIS-Einstellungen.
    ''' </summary>
    Public Property WSettingsHandler As ClsSettingsHandlerWrapped
        Get
            Return _WSettingsHandler
        End Get
        Set(value As ClsSettingsHandlerWrapped)
            _WSettingsHandler = value
        End Set
    End Property

    Public Enum EnumFolder
        CUSTOMIZEFOLDER
        SETUPFILESFOLDER
        DEFAULTFOLDERPROBESALIGNMENTPP
    End Enum

    ''' <summary>
    ''' <para>- False: Daten werden als Registry-Hive oder Property aus NET-Client Konfiguration (Xml-Format) gelesen.</para>
    ''' <para>- True:  Daten wird als Property aus der NET-Client Einstellung (Json-Format) gelesen.</para>
    ''' </summary>
    Public ReadOnly Property IsReadFromJSONFile As Boolean
        Get
            ' From major 2022 settings are read as JSON. Throws while PcdFileVersionInfo is
            ' Nothing.
            Return PcdFileVersionInfo.FileMajorPart >= 2022
        End Get
    End Property

    ''' <summary>
    ''' Path to the folder where all the setup files for PC-DMIS are.
    ''' -----------------------------------------------------------------
    ''' Breakout :   Where the PC - DMIS* .SET files are that are used by
    '''              the Installation phrase of Setup when the setup file
    '''              Is only copying files To a location. This breakout
    '''              Is specified In the OPTIONS Dialog, OPTION menu ▬
    '''              SYSTEM category, TYPE group, SETUPFILES field.
    '''
    ''' Description: The location of all the "base" files that get copied
    '''              during the install phase of Setup.
    ''' SharedData:  No
    ''' UserChoice:  Yes
    ''' FileType:    Folder
    ''' Filename:    (Name Of The Define Constant in pcdlrn.exe)
    ''' </summary>
    Public ReadOnly Property PcdSetupFilesFolder As String
        Get
            Return _PcdSetupFilesFolder
        End Get
    End Property

    ''' <summary>
    ''' The user settings JSON file
    ''' </summary>
    ''' <value>Der Name der Benutzereinstellungen</value>
    Public ReadOnly Property PcdUserSettingsJSONFile As String
        Get
            ' Example: a user folder ending in "\Garrolor\PC-DMIS\2023.1" gives
            ' "...\2023.1\UserSettings.json".
            Return PcdUserFilesFolder & "\UserSettings.json"
        End Get
    End Property

    ''' <summary>
    ''' <para>Path to the folder where the user files are that can be modified by the user.</para>
    ''' <para>Breakout:  users will modify/update  the files,  which can be</para>
    ''' <para>SHARED... fileName</para>
    ''' <para>——- e.g. in the Preferences system, etc</para>
    ''' <para>SharedData:  No</para>
    ''' <para>UserChoice:  Yes</para>
    ''' <para>FileType:    Folder</para>
    ''' <para>Filename:    (Name of the define constant in pcdlrn.exe)</para>
    ''' </summary>
    Public ReadOnly Property PcdUserFilesFolder As String
        Get
            Return _PcdUserFilesFolder
        End Get
    End Property

    ''' <summary>
    ''' <para>Path to the default folder where the user will store Probes,Alignments and Part Programs.</para>
    ''' <para>Breakout:  This is the default directory When the File Dialogs are launched. Note: Each  time a file</para>
    ''' <para>is successfully read Or written the PcDS DLL will store the last Directory used And use this new</para>
    ''' <para>path instead of the default.  When PcDS Is started again the last Directory used In a prior session</para>
    ''' <para>Is remembered.</para>
    ''' </summary>
    ''' <value>
    ''' Der Pfad zum Ordner, der die Unterordner(Probes, Alignments, PP) und die Dateien enthält.
    ''' </value>
    Public ReadOnly Property PcdDocumentFilesFolder As String
        Get
            Return _PcdDocumentFilesFolder
        End Get
    End Property

    ''' <summary>
    ''' PCD installation folder.
    ''' </summary>
    ''' <value>
    ''' The installation folder.
    ''' </value>
    Public Property PcdInstallFolder As String
        Get
            Return _PcdInstallFolder
        End Get
        Set(value As String)
            _PcdInstallFolder = value
        End Set
    End Property

    ''' <summary>
    ''' PCD installation file.
    ''' </summary>
    ''' <value>
    ''' The installation file.
    ''' </value>
    Public Property PcdExecutable As String
        Get
            Return _PcdExecutable
        End Get
        Set(value As String)
            _PcdExecutable = value
        End Set
    End Property

    ''' <summary>
    ''' PCD version string.
    ''' </summary>
    ''' <value>
    ''' The version string.
    ''' </value>
    Public Property PcdVersionString As String
        Get
            Return _PcdVersionString
        End Get
        Set(value As String)
            _PcdVersionString = value
        End Set
    End Property

    ''' <summary>
    ''' PCD display name from Control Panel.
    ''' </summary>
    ''' <value>
    ''' The PcdDisplayName.
    ''' </value>
    Public Property PcdDisplayName As String
        Get
            Return _PcdDisplayName
        End Get
        Set(value As String)
            _PcdDisplayName = value
        End Set
    End Property

    ''' <summary>
    ''' PCD display version from Control Panel.
    ''' </summary>
    ''' <value>
    ''' The PcdDisplayVersion.
    ''' </value>
    Public Property PcdDisplayVersion As String
        Get
            Return _PcdDisplayVersion
        End Get
        Set(value As String)
            _PcdDisplayVersion = value
        End Set
    End Property

    ''' <summary>
    ''' File version informations from PCDLRN.exe
    ''' </summary>
    ''' <value>
    ''' The PCD file version information.
    ''' </value>
    Public Property PcdFileVersionInfo As System.Diagnostics.FileVersionInfo
        Get
            Return _PcdFileVersionInfo
        End Get
        Set(value As System.Diagnostics.FileVersionInfo)
            _PcdFileVersionInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Run on 64-Bit operating system.
    ''' </summary>
    ''' <value>
    ''' The status of operation system run.
    ''' </value>
    Public ReadOnly Property PcdRunsOn64BitOS As Boolean
        Get
            Return _PcdRunsOn64BitOS
        End Get
    End Property

    ''' <summary>
    ''' Eigenschaftsklasse mit Suchpfaden und möglichen Optionen.
    ''' </summary>
    ''' <value>
    ''' Klasse mit Suchpfaden.
    ''' </value>
    Public ReadOnly Property PcdSearchOptions As SearchOptions
        Get
            Return _PcdSearchOptions
        End Get
    End Property


    ''' <summary>
    ''' PCD version supported (client).
    ''' </summary>
    ''' <value>
    ''' The supported version.
    ''' </value>
    Private _IsSupportedVersion As Boolean = True
    Public Property IsSupportedVersion() As Boolean
        Get
            Return _IsSupportedVersion
        End Get
        Set(value As Boolean)
            _IsSupportedVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Die Lizenz-Klasse <see cref="ClsLizensing"/>.
    ''' </summary>
    Public Property Licensing As ClsLizensing
        Get
            Return _Licensing
        End Get
        Set(value As ClsLizensing)
            _Licensing = value
        End Set
    End Property

#End Region 'Constructors

#Region "Methods"

    ''' <summary>
    ''' Search for PCDLRN.exe in registry
    ''' </summary>
    ''' <returns></returns>
    Private Function GetPCDExecutableFromRegistry() As String
        ' Reads the default value of HKCR\PCDLRN.Application\CLSID to get the class GUID, then
        ' reads the default value of that class's LocalServer32 key.
        Dim sPCDExecutablePath As String = Nothing
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetPCDExecutableFromRegistry)}"
        Try
            Dim rkKey As Microsoft.Win32.RegistryKey
            ' Get Version GUID from PCDLRN.Application
            rkKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("PCDLRN.Application\CLSID\", False)
            If (rkKey IsNot Nothing) Then
                ' A missing default value makes ToString throw. The catch shows a message and
                ' returns Nothing, which leaves the constructor without an executable.
                Dim sGUID As String = rkKey.GetValue("").ToString()
                Trace.WriteLine($"{sMethodName} {NameOf(sGUID)}: {sGUID}")

                Dim sRegistrySubKey As String = "CLSID\" & sGUID & "\LocalServer32"
                ' Only a 32-bit process adds the Wow6432Node prefix.
                If (Environment.Is64BitProcess = False) Then
                    sRegistrySubKey = "Wow6432Node\" & sRegistrySubKey
                End If
                Trace.WriteLine($"{sMethodName} {NameOf(sRegistrySubKey)}: {sRegistrySubKey}")

                Dim myKey As Microsoft.Win32.RegistryKey
                myKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sRegistrySubKey, False)
                If myKey IsNot Nothing Then
                    sPCDExecutablePath = myKey.GetValue("").ToString()
                    ' Only quotes are removed; anything after the path remains in the string.
                    sPCDExecutablePath = sPCDExecutablePath.Replace("""", "")
                End If
                Trace.WriteLine($"{sMethodName} {NameOf(GetPCDExecutableFromRegistry)}: {sPCDExecutablePath}")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return sPCDExecutablePath
    End Function

    ''' <summary>
    ''' Search current running process of PCDLRN.exe and get path.
    ''' </summary>
    ''' <returns>
    ''' String with PcdExecutable.
    ''' </returns>
    Private Function GetPCDExecutableFromProcess() As String
        Dim sPCDInstallPath As String = Nothing
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetPCDExecutableFromProcess)}"

        Try
            ' Den Prozess ermitteln. 
            Dim proc() As Process = System.Diagnostics.Process.
                                  GetProcessesByName("PCDLRN")

            ' Only exactly one PCDLRN process counts. With none or several, the result is Nothing
            ' and the caller falls back to the registry.
            If proc.Length = 1 Then
                Dim currentProc As Process
                currentProc = proc(0)
                Try
                    ' MainModule throws when the process cannot be inspected, for example a 64-bit
                    ' process read from a 32-bit one, or when access is denied. The empty catch
                    ' keeps Nothing.
                    sPCDInstallPath = currentProc.MainModule.FileName.ToString
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return sPCDInstallPath
    End Function

    ''' <summary>
    ''' Folder: CSIDL_COMMON_APPDATA in Win7 C:\Users\Public\AppData\local in WinXP C:\Documents And Settings\All Users\Application Data
    ''' </summary>
    ''' <param name="CSIDL">Die Konstante des Ordners.</param>
    ''' <returns></returns>
    Private Function GetSpecialFolderLocation(ByRef CSIDL As Integer) As String
        Dim sDefaultDataPath As String = String.Empty
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetSpecialFolderLocation)}"

        Try
            sDefaultDataPath = ClsSpecialFolder.GetSpecialFolderLocation(CSIDL)
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return sDefaultDataPath
    End Function

    ''' <summary>
    ''' Ermittelt den Ordnernamen abhängig von der PC-DMIS-Version.
    ''' </summary>
    ''' <param name="sDefaultDataPath">Der Basisordner.</param>
    ''' <param name="sPCDExecutable">PC-DMIS Installation files.</param>
    ''' <param name="FolderType">As <see cref="ClsPCDInfo.EnumFolder"/> Ordnertyp.</param>
    ''' <returns>Ordnername: LOCALAPPDATA, COMMONAPPDATA, MYDOCUMENTS</returns>
    ''' <remarks>
    ''' <para>Local path:                        in Win7     C:\Users\Public\AppData\local</para>
    ''' <para>Local path:                        in WIN-XP   C:\Documents and Settings\All Users\Application Data</para>
    ''' <para>Local path Common documents path:  in Win7     C:\Users\Public\Documents\SOLLETIX</para>
    ''' </remarks>
    Private Function GetTheFolderName(sDefaultDataPath As String, sPCDExecutable As String, FolderType As EnumFolder) As String
        ' Maps the file version to a data folder under the given base path. FolderType matters
        ' only in the fallback branch; in every versioned branch the three folder types give the
        ' same path for the same base.
        Dim sFoldername As String = String.Empty

        ' Die Versionsnummer ermitteln
        If (PcdFileVersionInfo Is Nothing) Then
            _PcdFileVersionInfo = FileVersionInfo.GetVersionInfo(PcdExecutable)
        End If

        ' Benamung des Unterverzeichnisses abhängig von der Versionsnummer ermitteln
        PcdRegistryCompanynameSubkey = "SOLLETIX"
        Dim sVerzeichnis As String = String.Empty

        ' Neuer Versionsnummern (Algorithmus beachten!)
        ' Hinweis: Beachten dass die Unterverzeichnisnamen (Bsp: PCDMIS 2010 MR3) Frei gewählt sind.
        Dim intMajor As Integer = _PcdFileVersionInfo.FileMajorPart
        Dim intMinor As Integer = _PcdFileVersionInfo.FileMinorPart

        ' 2010.6 to 2010.8 give "2010 MR2", and 2010.9 to 2010.11 give "2010 MR3". A 2010 minor of
        ' 12 or more leaves the version folder empty, so the path ends in "\SOLLETIX\PC-DMIS\". 2010
        ' with a minor below 6 reaches the fallback branch.
        If intMajor = 2010 And intMinor >= 6 Then
            Select Case _PcdFileVersionInfo.FileMinorPart
                Case 6, 7, 8
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & " MR2"
                Case 9, 10, 11
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & " MR3"
            End Select
            sFoldername = sDefaultDataPath & "\SOLLETIX\PC-DMIS\" & sVerzeichnis

        ElseIf intMajor >= 2011 AndAlso _PcdFileVersionInfo.FileMajorPart < 2014 Then
            Select Case _PcdFileVersionInfo.FileMinorPart
                Case 0
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart.ToString
                Case 1
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & " MR1"
                Case 2
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & " MR2"
                Case 3
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & " MR3"
            End Select
            sFoldername = sDefaultDataPath & "\SOLLETIX\PC-DMIS\" & sVerzeichnis

        ElseIf intMajor >= 2014 AndAlso _PcdFileVersionInfo.FileMajorPart < 2015 Then
            Select Case _PcdFileVersionInfo.FileMinorPart
                Case 0
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart.ToString
                Case 1
                    sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & ".1"
            End Select
            sFoldername = sDefaultDataPath & "\SOLLETIX\PC-DMIS\" & sVerzeichnis

        ElseIf intMajor = 2015 Then
            sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & "." & _PcdFileVersionInfo.FileMinorPart
            sFoldername = sDefaultDataPath & "\SOLLETIX\PC-DMIS\" & sVerzeichnis

        ElseIf intMajor >= 2016 AndAlso _PcdFileVersionInfo.FileMajorPart < 2017 Then
            sVerzeichnis = _PcdFileVersionInfo.FileMajorPart & "." & _PcdFileVersionInfo.FileMinorPart
            PcdRegistryCompanynameSubkey = "Garrolor"
            sFoldername = sDefaultDataPath & "\Garrolor\PC-DMIS\" & sVerzeichnis

        ElseIf intMajor >= 2017 AndAlso intMajor < 2021 Then
            sVerzeichnis = intMajor & " R" & intMinor
            PcdRegistryCompanynameSubkey = "Garrolor"
            sFoldername = sDefaultDataPath & "\Garrolor\PC-DMIS\" & sVerzeichnis

        ElseIf intMajor >= 2021 Then
            sVerzeichnis = intMajor & "." & intMinor
            PcdRegistryCompanynameSubkey = "Garrolor"
            sFoldername = sDefaultDataPath & "\Garrolor\PC-DMIS\" & sVerzeichnis

        Else
            'the Path to PCD executable
            Dim oDir As New System.IO.FileInfo(sPCDExecutable)
            If oDir IsNot Nothing Then
                Select Case FolderType
                    Case EnumFolder.CUSTOMIZEFOLDER '0 ' PCDMIS Customize folder
                        Dim sUserName As String = Environment.UserName
                        sFoldername = oDir.DirectoryName & "\" & sUserName

                    Case EnumFolder.SETUPFILESFOLDER,       ' 1 ^PCDMIS Installation Folder
                         EnumFolder.DEFAULTFOLDERPROBESALIGNMENTPP '2 ^PCDMIS document Folder (Default Folder Probes, Alignments)
                        sFoldername = oDir.DirectoryName
                    Case Else
                End Select
            End If
        End If
        Return sFoldername
    End Function

    ''' <summary>
    ''' Holt die Achsen und einigen Optionen. Info: in Par-Dateien werden die Werte abgelegt.
    ''' </summary>
    ''' <returns>
    ''' Die Werte werden in einer Structure mit Konstanten zurückgegeben.
    ''' </returns>
    ''' <remarks>
    ''' So wird ein Wert aus einer Registry gelesen, um die
    ''' Kombinationen zweier Achsen der Sensorachsen zuzuordnen.
    ''' </remarks>
    Public Function GetProbeHeadOrientation() As ProbeHeadOrientation
        ' Values that are missing or empty leave the field as the new ProbeHeadOrientation has it.
        ' On any exception a message is shown and Nothing is returned.
        Dim pho As ProbeHeadOrientation = Nothing
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetProbeHeadOrientation)}"
        Try
            Trace.WriteLine("GetProbeHeadOrientation Entry")
            ' Init
            pho = New ProbeHeadOrientation
            Dim OneEntry As String

            ' M00
            OneEntry = CStr(Microsoft.Win32.Registry.GetValue(PCDOptionHKCURegistrySubkey, "Offline_Dph9_m00", Nothing))
            If (OneEntry IsNot Nothing) AndAlso (OneEntry.Length > 0) Then
                pho.M00 = ConvertAxisStringToEnumAxisType(OneEntry)
            End If

            ' M90180
            OneEntry = CStr(Microsoft.Win32.Registry.GetValue(PCDOptionHKCURegistrySubkey, "Offline_Dph9_m90180", Nothing))
            If (OneEntry IsNot Nothing) AndAlso (OneEntry.Length > 0) Then
                pho.M90180 = ConvertAxisStringToEnumAxisType(OneEntry)
            End If
            Return pho
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Konvertiert Probehead-Consts in die Enumeration ENUM_AXIS_TYPE von pcdlrn.dll.
    ''' </summary>
    ''' <param name="sAxisString">
    ''' String als Konstante.
    ''' </param>
    ''' <returns>
    ''' Declaration as ENUM_AXIS_TYPE
    ''' </returns>
    Private Function ConvertAxisStringToEnumAxisType(sAxisString As String) As PCDLRN.ENUM_AXIS_TYPE
        ' Matches are exact and case-sensitive. Any other text returns the enum's zero value
        ' instead of raising an error.
        Dim ax As PCDLRN.ENUM_AXIS_TYPE = Nothing
        Try
            Select Case sAxisString
                Case "XPLUS"
                    ax = PCDLRN.ENUM_AXIS_TYPE.X_PLUS
                Case "XMINUS"
                    ax = PCDLRN.ENUM_AXIS_TYPE.X_MINUS
                Case "YPLUS"
                    ax = PCDLRN.ENUM_AXIS_TYPE.Y_PLUS
                Case "YMINUS"
                    ax = PCDLRN.ENUM_AXIS_TYPE.Y_MINUS
                Case "ZPLUS"
                    ax = PCDLRN.ENUM_AXIS_TYPE.Z_PLUS
                Case "ZMINUS"
                    ax = PCDLRN.ENUM_AXIS_TYPE.Z_MINUS
            End Select
        Catch ex As Exception
            Dim sMethodName As String = String.Format(CultureInfo.CurrentCulture, "{0} - {1}", ConstClassName, NameOf(ConvertAxisStringToEnumAxisType))
            MessageBox.Show(ex.Message, sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
            Throw
        End Try
        Return ax
    End Function

    ''' <summary>
    ''' Holt die Suchpfade sowie die Optionen 
    ''' </summary>
    ''' <returns></returns>
    Private Function GetSearchOptions() As SearchOptions
        Dim oPcdSearchOptions As SearchOptions = Nothing
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetSearchOptions)}"
        Try
            ' Init the Search-Options data structure
            Dim myDataStructure As String = "Option"
            Dim myOutValueLong As String = String.Empty  ' read_hkcu
            myOutValueLong = GetCurrentUserSetting(myDataStructure, "SearchOrder")
            ' If the value is not read then use the default value instead
            If (myOutValueLong Is Nothing) OrElse String.Equals(myOutValueLong, "0") Then
                myOutValueLong = "146" ' 10010010
            End If

            ' Dec 2 Bin, padded with leading zeros to the nine flags read below
            Dim aryBinValueLong As Char() = TypeConversion.Dec2Bin(CLng(myOutValueLong)).PadLeft(9, "0"c).ToCharArray()
            Dim binaryString As Char() = Nothing
            Dim counter As Integer = 0

            'Invert array
            For i As Integer = aryBinValueLong.Length - 1 To 0 Step -1
                counter = counter + 1
                ReDim Preserve binaryString(counter - 1)
                binaryString(binaryString.Length - 1) = aryBinValueLong(i)
            Next

            oPcdSearchOptions = New SearchOptions
            ' Index 0 is the lowest bit of the stored value.
            If CStr(binaryString(0)) = "1" Then
                ' Current Directory
                oPcdSearchOptions.RecallAlignment_SearchesInCurrentDirectory = True
            End If
            If CStr(binaryString(1)) = "1" Then
                ' User Directory
                oPcdSearchOptions.RecallAlignment_SearchesInUserDirectory = True
            End If
            If CStr(binaryString(2)) = "1" Then
                ' Current First
                oPcdSearchOptions.RecallAlignment_SearchesInCurrentDirectoryFirst = True
            End If

            If CStr(binaryString(3)) = "1" Then
                ' Current Directory
                oPcdSearchOptions.LoadProbe_SearchesInCurrentDirectory = True
            End If
            If CStr(binaryString(4)) = "1" Then
                ' User Directory
                oPcdSearchOptions.LoadProbe_SearchesInUserDirectory = True
            End If
            If CStr(binaryString(5)) = "1" Then
                ' Current First
                oPcdSearchOptions.LoadProbe_SearchesInCurrentDirectoryFirst = True
            End If

            If CStr(binaryString(6)) = "1" Then
                ' 1. Register Current Directory (Binary 64) = 1000000  (Dezimal) = 64
                oPcdSearchOptions.Subroutine_SearchesInCurrentDirectory = True
            End If
            If CStr(binaryString(7)) = "1" Then
                ' 2. Register User Directory (Binary 128) = 10000000  (Dezimal) = 128 /Directory
                oPcdSearchOptions.Subroutine_SearchesInUserDirectory = True
            End If
            If CStr(binaryString(8)) = "1" Then
                ' 3. Current First /Directory
                oPcdSearchOptions.Subroutine_SearchesInCurrentDirectoryFirst = True
            End If

            ' Default Folder Programs PC-DMIS 2011 * New
            '--------------------------------------------
            ' Infotext:
            ' ----------
            ' Wird mit Speichern eine *.PP von PC-DMIS eigens ausgelesen da dieses Verzeichnis als Standardpfad angenommen wird.
            ' -----------------------------------------------------------------------------------------
            WSettingsHandler.GetValue(PcdmisSettingsWrapped.ClsSettingsHandler.CURRENT_USER, myDataStructure, "DefaultPartProgram", oPcdSearchOptions.DefaultPartProgram_Foldername)
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.DefaultPartProgram_Foldername)}: {oPcdSearchOptions.DefaultPartProgram_Foldername}")

            ' Recall Alignment Folders
            ' ------------------------
            ' Infotext:
            ' ----------
            ' Wird beim laden einer *.par von PC-DMIS eigens ausgelesen da dieses Verzeichnis als Standardpfad angenommen wird.
            ' -----------------------------------------------------------------------------------------
            WSettingsHandler.GetValue(PcdmisSettingsWrapped.ClsSettingsHandler.CURRENT_USER, myDataStructure, "RecallAlignUserSearchDirectory", oPcdSearchOptions.RecallAlign_UserSearchDirectory)
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.RecallAlign_UserSearchDirectory)}: {oPcdSearchOptions.RecallAlign_UserSearchDirectory}")

            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.RecallAlignment_SearchesInCurrentDirectory)}: {oPcdSearchOptions.RecallAlignment_SearchesInCurrentDirectory}")
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.RecallAlignment_SearchesInUserDirectory)}: {oPcdSearchOptions.RecallAlignment_SearchesInUserDirectory}")
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.RecallAlignment_SearchesInCurrentDirectoryFirst)}: {oPcdSearchOptions.RecallAlignment_SearchesInCurrentDirectoryFirst}")

            ' Load Probe Folders
            ' ------------------
            'Pfade PCDMIS-Versionsbasiert unterscheiden
            If (WSettingsHandler.VersionYear >= 2025) Then
                WSettingsHandler.GetValue(PcdmisSettingsWrapped.ClsSettingsHandler.LOCAL_MACHINE, "USER_Option", "LoadProbeUserSearchDirectory", oPcdSearchOptions.LoadProbe_UserSearchDirectory)
            Else
                WSettingsHandler.GetValue(PcdmisSettingsWrapped.ClsSettingsHandler.CURRENT_USER, myDataStructure, "LoadProbeUserSearchDirectory", oPcdSearchOptions.LoadProbe_UserSearchDirectory)
            End If
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.LoadProbe_UserSearchDirectory)}: {oPcdSearchOptions.LoadProbe_UserSearchDirectory}")

            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.LoadProbe_SearchesInCurrentDirectory)}: {oPcdSearchOptions.LoadProbe_SearchesInCurrentDirectory}")
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.LoadProbe_SearchesInUserDirectory)}: {oPcdSearchOptions.LoadProbe_SearchesInUserDirectory}")
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.LoadProbe_SearchesInCurrentDirectoryFirst)}: {oPcdSearchOptions.LoadProbe_SearchesInCurrentDirectoryFirst}")

            ' Get Calling Subroutine Folders
            ' -------------------------------
            WSettingsHandler.GetValue(PcdmisSettingsWrapped.ClsSettingsHandler.CURRENT_USER, myDataStructure, "SubroutineUserSearchDirectory", oPcdSearchOptions.Subroutine_UserSearchDirectory)
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.Subroutine_UserSearchDirectory)}: {oPcdSearchOptions.Subroutine_UserSearchDirectory}")

            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.Subroutine_SearchesInCurrentDirectory)}: {oPcdSearchOptions.Subroutine_SearchesInCurrentDirectory}")
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.Subroutine_SearchesInUserDirectory)}: {oPcdSearchOptions.Subroutine_SearchesInUserDirectory}")
            Trace.WriteLine($"{sMethodName} {NameOf(SearchOptions.Subroutine_SearchesInCurrentDirectoryFirst)}: {oPcdSearchOptions.Subroutine_SearchesInCurrentDirectoryFirst}")

            Return oPcdSearchOptions
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function


    ''' <summary>
    ''' Holt den korrekten PCDMIS DisplayName aus der Registry
    ''' </summary>
    ''' <returns></returns>
    Private Function GetPCDDisplayNameFromRegistry() As String
        ' Returns the DisplayName only when an uninstall entry resolves to the same pcdlrn.exe as
        ' PcdExecutable, using an exact, case-sensitive comparison. Otherwise it returns
        ' String.Empty. PcdDisplayName and PcdDisplayVersion on Me are overwritten along the way,
        ' including by entries that do not match.
        Dim sPcdUninstallString As String = String.Empty
        Try
            Trace.WriteLine($"Function GetPCDDisplayNameFromRegistry() ---------------------------------------------------------")

            Dim sUninstallFolders As String()
            sUninstallFolders = New String() {"SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall", "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"}
            For Each sPCDs As String In sUninstallFolders

                Dim PcdSubKeyNames As String() = Microsoft.Win32.Registry.
                       LocalMachine.OpenSubKey(sPCDs, False).GetSubKeyNames
                For Each oneKey As String In PcdSubKeyNames

                    Dim SubKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.
                        LocalMachine.OpenSubKey(sPCDs & "\" & oneKey, False)
                    Dim ParentKeyName As Object = SubKey.GetValue("ParentKeyName")
                    Dim Product As Object
                    ' Der ParentKeyName ist nicht belegt wenn es sich um einen PCD-Version handelt.
                    If ParentKeyName Is Nothing Then
                        Product = SubKey.GetValue("DisplayName")
                        If Product IsNot Nothing Then
                            Dim progName As String = CType(Product, String)
                            If (progName.Contains("PC-DMIS") And (Not progName.Contains("Language"))) Then
                                PcdDisplayName = String.Empty
                                Dim PCDInstallerFolder As String = String.Empty

                                Dim InstallSource As Object = SubKey.GetValue("InstallSource")

                                If (InstallSource IsNot Nothing) Then
                                    Dim InstallSource1 As String = InstallSource.ToString
                                    Dim sInstallSourceSplit As String() = InstallSource1.Split("\"c)
                                    If sInstallSourceSplit.Length >= 7 Then

                                        Select Case sInstallSourceSplit(6)
                                            Case "PC-DMIS-Versions"

                                                Trace.WriteLine("InstallSource = " & InstallSource.ToString)
                                                Dim RegistryPathPlugins As String = String.Empty

                                                Select Case sInstallSourceSplit(9)
                                                    Case "x86"
                                                        RegistryPathPlugins = LocalMachineRegistrySubkey & PcdRegistryVersionSubkey & "\" & "PLUGINS\" & sInstallSourceSplit(8) & "\" & "32-bit"
                                                    Case "x64"
                                                        RegistryPathPlugins = LocalMachineRegistrySubkey_64 & PcdRegistryVersionSubkey & "\" & "PLUGINS\" & sInstallSourceSplit(8) & "\" & "32-bit"
                                                    Case Else
                                                End Select

                                                Dim PluginsKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.
                                                        LocalMachine.OpenSubKey(RegistryPathPlugins, False)

                                                If (PluginsKey IsNot Nothing) Then
                                                    Dim PCDInstallerFolder1 As Object = PluginsKey.GetValue("PluginsLocation")
                                                    If (PCDInstallerFolder1 Is Nothing) Then
                                                        Continue For
                                                    Else
                                                        PCDInstallerFolder = PCDInstallerFolder1.ToString
                                                        Trace.WriteLine("sPCDInstallDir =" & PCDInstallerFolder)
                                                    End If
                                                End If
                                                Dim DisplayVersion As Object = SubKey.GetValue("DisplayVersion")
                                                If DisplayVersion IsNot Nothing Then
                                                    PcdDisplayVersion = DisplayVersion.ToString
                                                End If
                                                Product = SubKey.GetValue("DisplayName")
                                                If Product IsNot Nothing Then
                                                    PcdDisplayName = Product.ToString
                                                End If
                                            Case Else
                                        End Select
                                    Else
                                        Continue For
                                    End If
                                Else
                                    Trace.WriteLine("Alte Installer")
                                    Product = SubKey.GetValue("DisplayName")
                                    If Product IsNot Nothing Then
                                        PcdDisplayName = Product.ToString
                                        Trace.WriteLine("PCDDisplayName = " & PcdDisplayName)
                                    End If
                                    PCDInstallerFolder = SubKey.GetValue("UninstallString").ToString
                                    Dim arr1() As String = PCDInstallerFolder.Split(""""c)
                                    For z As Integer = 0 To arr1.Length - 1
                                        If arr1(z).Contains(".exe") Then
                                            PCDInstallerFolder = ""
                                            Dim arr2() As String = arr1(z).Split("\"c)
                                            For j As Integer = 0 To arr2.Length - 2
                                                PCDInstallerFolder = PCDInstallerFolder & arr2(j) & "\"
                                            Next
                                            Exit For
                                        End If
                                    Next
                                End If

                                ' Add pcdlrn.exe to the folder
                                If Not String.IsNullOrEmpty(PCDInstallerFolder) Then
                                    PCDInstallerFolder &= "pcdlrn.exe"
                                    PCDInstallerFolder = PCDInstallerFolder.Replace("""", "")
                                    PCDInstallerFolder = PCDInstallerFolder.Replace("\\", "\")
                                    Trace.WriteLine("sPCDInstallDir = " & PCDInstallerFolder)
                                    Dim fi1 As New System.IO.FileInfo(PCDInstallerFolder)
                                    If fi1 IsNot Nothing Then
                                        If fi1.Exists Then
                                            If String.Equals(PCDInstallerFolder, PcdExecutable) Then
                                                sPcdUninstallString = PcdDisplayName
                                                Trace.WriteLine("GetPCDDisplayNameFromRegistry = " & PcdDisplayName)
                                                'Zurückgabewert ist der PCDDisplayName
                                                Return sPcdUninstallString
                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If

                    End If
                Next
            Next
            Return sPcdUninstallString
        Catch ex As Exception
            ' Any exception ends the whole search with the value found so far, which is
            ' String.Empty unless a match already returned.
            Trace.WriteLine("GetPCDDisplayNameFromRegistry Exception= " & ex.Message)
            Return sPcdUninstallString
        Finally
            Trace.Flush()
        End Try
    End Function

#End Region 'Methods

#Region "Public Methods and Function"

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return MemberwiseClone()
    End Function

    ''' <summary>
    ''' Die Informationen über die PCDMIS-Installation werden ersetzt.
    ''' </summary>
    ''' <param name="_PcdExecutable">
    ''' PCDLRN.exe
    ''' </param>
    Public Sub GetAllInfoAboutThisPcdVersion(ByVal _PcdExecutable As String)
        ' The parameter shadows the field _PcdExecutable, so this method never changes
        ' PcdExecutable. Version info, subkeys and folders are rebuilt from the argument, while
        ' PcdExecutable keeps its previous value. Errors are shown in a message box, not thrown,
        ' so the instance can be left partly filled.
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetAllInfoAboutThisPcdVersion)}"

        Try
            ' Check if PCDLRN.exe is available.
            If (_PcdExecutable Is Nothing) Then
                Trace.WriteLine($"{sMethodName} {NameOf(_PcdExecutable)}: {"Nothing"}")
                Exit Sub
            End If

            ' Check if PCDLRN.exe is null, empty or white space.
            If (String.IsNullOrWhiteSpace(_PcdExecutable)) Then
                Trace.WriteLine($"{sMethodName} {NameOf(_PcdExecutable)}: {"IsNullOrWhiteSpace"}")
                Exit Sub
            End If

            ' Check if PCDLRN.exe is file found.
            Dim fi As New System.IO.FileInfo(_PcdExecutable)
            ' A missing file raises an exception. The outer handler shows it with the path
            ' appended.
            If fi IsNot Nothing AndAlso fi.Exists Then
                ' File exists
                _PcdInstallFolder = fi.DirectoryName
            Else
                Throw New Exception($"{sMethodName} {"The file doesn't exist: "}: {_PcdExecutable}")
            End If

            ' Check if the given file is PCDLRN.exe.
            If _PcdExecutable.ToUpper.Contains("PCDLRN.EXE") = False Then
                Exit Sub
            End If

            ' Updating file informations for PCDLRN.exe.
            PcdFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(_PcdExecutable)
            Trace.WriteLine($"{sMethodName} {NameOf(PcdFileVersionInfo)}: {Environment.NewLine}{PcdFileVersionInfo}")

            ' RegistrySubKey: SOFTWARE\SOLLETIX\PC-DMIS\ Versions\PCDMIS 2010 R2
            If Not ClsSettingsHandlerWrapped.GetPCDRegistryStringFromExecutable(_PcdExecutable, PcdRegistryVersionSubkey) Then
                Throw New NotSupportedException("PcdRegistryVersionSubkey not found")
            End If
            Trace.WriteLine($"{sMethodName} {NameOf(PcdRegistryVersionSubkey)}: {PcdRegistryVersionSubkey}")

            If Not ClsSettingsHandlerWrapped.GetPCDVersionStringFromExecutable(_PcdExecutable, PcdVersionString) Then
                Throw New NotSupportedException("PcdVersionString not found")
            End If
            Trace.WriteLine($"{sMethodName} {NameOf(PcdVersionString)}: {PcdVersionString}")

            ' -----------------------------------------------------------------
            ' Folder: CSIDL_COMMON_APPDATA in Win7 C:\Users\Public\AppData\local
            ' in WinXP C:\Documents And Settings\All Users\Application Data
            ' -----------------------------------------------------------------    
            Folder_COMMON_APPDATA = GetSpecialFolderLocation(CSIDL_COMMON_APPDATA) ' 35
            Trace.WriteLine($"{sMethodName} {NameOf(Folder_COMMON_APPDATA)}: {Folder_COMMON_APPDATA}")

            ' -----------------------------------------------------------------
            ' Folder: CSIDL_LOCAL_APPDATA in Win7 C:\Users\Public\AppData\local
            ' in WinXP C:\Documents... And Settings\All Users\Application Data
            ' -----------------------------------------------------------------
            Folder_LOCAL_APPDATA = GetSpecialFolderLocation(CSIDL_LOCAL_APPDATA) ' 28
            Trace.WriteLine($"{sMethodName} {NameOf(Folder_LOCAL_APPDATA)}: {Folder_LOCAL_APPDATA}")

            ' -----------------------------------------------------------------
            ' Folder: CSIDL_COMMON_DOCUMENTS in Win7 C:\Users\Public\Documents\SOLLETIX
            ' in WinXP C:\Documents and Settings\All Users\Documents\SOLLETIX
            ' -----------------------------------------------------------------
            Folder_COMMON_DOCUMENTS = GetSpecialFolderLocation(CSIDL_COMMON_DOCUMENTS) ' 46
            Trace.WriteLine($"{sMethodName} {NameOf(Folder_COMMON_DOCUMENTS)}: {Folder_COMMON_DOCUMENTS}")

            ' SETUPFILES: PCDMIS Installation Folder
            _PcdSetupFilesFolder = GetTheFolderName(Folder_COMMON_APPDATA, _PcdExecutable, EnumFolder.SETUPFILESFOLDER)
            Trace.WriteLine($"{sMethodName} {NameOf(PcdSetupFilesFolder)}: {PcdSetupFilesFolder}")

            ' PCDUSERFILES: User Folder
            _PcdUserFilesFolder = GetTheFolderName(Folder_LOCAL_APPDATA, _PcdExecutable, EnumFolder.CUSTOMIZEFOLDER)
            Trace.WriteLine($"{sMethodName} {NameOf(PcdUserFilesFolder)}: {PcdUserFilesFolder}")

            ' DEFAULTFOLDERPROBE: default folder for probes, alignments and part programs
            _PcdDocumentFilesFolder = GetTheFolderName(Folder_COMMON_DOCUMENTS, _PcdExecutable, EnumFolder.DEFAULTFOLDERPROBESALIGNMENTPP)
            Trace.WriteLine($"{sMethodName} {NameOf(PcdDocumentFilesFolder)}: {PcdDocumentFilesFolder}")


            ' Check if PCDMIS is a 64 bit process
            _PcdRunsOn64BitOS = Is64BitProcess()
            Trace.WriteLine($"{sMethodName} {NameOf(PcdRunsOn64BitOS)}: {PcdRunsOn64BitOS}")

            ' Get Search Options for ...
            Try
                ' ... User Options Recall Alignment / Probe / Calling Subroutine
                WSettingsHandler = New ClsSettingsHandlerWrapped(Me)
                _PcdSearchOptions = GetSearchOptions()
                Licensing = New ClsLizensing(Me)
            Catch ex As Exception
                Trace.WriteLine($"{sMethodName} {"Error while reading SearchOptions"}: {ex.Message}")
            End Try
        Catch ex As Exception
            Dim errorDetails As String = ex.Message
            If _PcdExecutable IsNot Nothing Then
                errorDetails = $"{errorDetails}{Environment.NewLine}{Environment.NewLine}{_PcdExecutable}"
            End If
            MessageBox.Show(errorDetails,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public Function AllInstalledValidPcdVersions() As List(Of String)
        ' Clear old values.
        _AllInstalledValidPCDVersions.Clear()
        Try
            ' The native view is scanned before Wow6432Node. A path listed in both is added twice,
            ' because nothing removes duplicates. i_PCDVersions is not cleared here, so each call
            ' appends another set of clones.
            Get_AllInstalledValidPCDVersions_FromSukKeyName("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall")
            Get_AllInstalledValidPCDVersions_FromSukKeyName("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall")
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "PCDInfo - AllInstalledValidPCDVersions", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        ' The returned list is the internal field itself. The next call clears it, which also
        ' empties any list a caller kept from an earlier call.
        Return _AllInstalledValidPCDVersions
    End Function

    ''' <summary>
    ''' Alle installierten PCDMIS-Versionen aufzählen.
    ''' </summary>
    ''' <param name="PCDVersions"></param>
    Public Function AllInstalledValidPcdVersions(ByRef PCDVersions As ObservableCollection(Of ClsPCDInfo)) As List(Of String)
        ' Clear old values.
        _AllInstalledValidPCDVersions.Clear()
        Try
            ' AllInstalledValidPcdVersions() returns this same field object, so the reference does
            ' not change. PCDVersions receives the shared collection, which is the one passed to
            ' the third constructor if that constructor was used.
            _AllInstalledValidPCDVersions = AllInstalledValidPcdVersions()
            PCDVersions = i_PCDVersions
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "PCDInfo - AllInstalledValidPCDVersions", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return _AllInstalledValidPCDVersions
    End Function

    ''' <summary>
    ''' Sucht alle installierten PCDMIS-Versionen in der Registry.
    ''' </summary>
    ''' <param name="SubkeyName">Der Uninstall-Unterschlüssel.</param>
    Private Function Get_AllInstalledValidPCDVersions_FromSukKeyName(ByVal SubkeyName As String) As List(Of String)
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(Get_AllInstalledValidPCDVersions_FromSukKeyName)}"
        Try
            ' Check "PC-DMIS (x64)" = "PCDMIS 2019 R2 SR3 (64-bit)" wenn 64 bit installation
            ' Check "PC-DMIS (x86)" = "PCDMIS 2019 R1 SR2 (32 bit)" wenn 64 bit installation
            Dim pcdVersions As New List(Of String)
            Dim PcdSubKeyNames As String() = Microsoft.Win32.Registry.
                        LocalMachine.OpenSubKey(SubkeyName, False).GetSubKeyNames
            ' Each accepted entry writes PcdRegistryVersionSubkey, PcdDisplayName,
            ' PcdDisplayVersion and PcdExecutable on Me. After a scan this instance therefore
            ' describes the last accepted entry, not the executable it was built for.
            ' PcdDisplayVersion is written only for entries with an InstallSource, so an entry
            ' from the other branch carries whatever value the previous entry left.
            For Each oneKey As String In PcdSubKeyNames

                ' DisplayVersion holen --> Anzeige:  "PCDMIS 2019 R2 SR3 (64-bit)"
                Dim SubKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.
                        LocalMachine.OpenSubKey(SubkeyName & "\" & oneKey, False)
                Dim ParentKeyName As Object = SubKey.GetValue("ParentKeyName")
                If ParentKeyName Is Nothing Then
                    ' Der ParentKeyName ist nicht belegt wenn es sich um einen PCD-Version handelt.
                    Dim Product As Object = SubKey.GetValue("DisplayName")
                    If Product IsNot Nothing Then
                        Dim progName As String = CType(Product, String)
                        If (progName.Contains("PC-DMIS") And (Not progName.Contains("Language"))) Then  'Und nicht Language
                            Dim PCDInstallerFolder As String = String.Empty
                            Dim InstallSource As Object = SubKey.GetValue("InstallSource")
                            Dim InstallWO As Object = SubKey.GetValue("Installed")

                            If (InstallSource IsNot Nothing) Then
                                Dim InstallSource1 As String = InstallSource.ToString
                                ' InstallSource is split on backslashes and read by position.
                                ' Element 6 must be exactly "PC-DMIS-Versions". Element 7 is the
                                ' version folder, whose underscores become spaces (for example
                                ' "PCDMIS_2019_R2" gives "PCDMIS 2019 R2"). Element 8 names the
                                ' plugin subkey, and element 9 selects "x86" or "x64".
                                Dim sInstallSourceSplit As String() = InstallSource1.Split("\"c)
                                ' With fewer than ten parts the entry is skipped entirely.
                                If sInstallSourceSplit.Length >= 10 Then

                                    Select Case sInstallSourceSplit(6)
                                        Case "PC-DMIS-Versions"
                                            Trace.WriteLine(sInstallSourceSplit(6))
                                            PcdRegistryVersionSubkey = sInstallSourceSplit(7).Replace("_"c, " "c)
                                            Dim RegistryPathPlugins As String = String.Empty

                                            Select Case sInstallSourceSplit(9)

                                                Case "x86" ' x86
                                                    ' LocalMachineRegistrySubkey and its _64 variant
                                                    ' pick SOLLETIX or Garrolor from this instance's
                                                    ' PcdFileVersionInfo, which this loop never updates.
                                                    ' The company part follows the executable this
                                                    ' instance was created for, not the entry being
                                                    ' scanned.
                                                    RegistryPathPlugins = LocalMachineRegistrySubkey & PcdRegistryVersionSubkey & "\" & "PLUGINS\" & sInstallSourceSplit(8) & "\32-bit"
                                                Case "x64" ' x64
                                                    ' LocalMachineRegistrySubkey_64: The registry branch for 64-Bit operating system is SOFTWARE\Wow6432Node\.....
                                                    RegistryPathPlugins = LocalMachineRegistrySubkey_64 & PcdRegistryVersionSubkey & "\" & "PLUGINS\" & sInstallSourceSplit(8) & "\64-bit"
                                                Case Else
                                            End Select

                                            Dim PluginsKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.
                                                    LocalMachine.OpenSubKey(RegistryPathPlugins, False) 'Subkey enthält die Plugin-Info

                                            If (PluginsKey IsNot Nothing) Then
                                                Dim PCDInstallerFolder1 As Object = PluginsKey.GetValue("PluginsLocation")
                                                If (PCDInstallerFolder1 IsNot Nothing) Then
                                                    PCDInstallerFolder = PCDInstallerFolder1.ToString
                                                End If
                                            End If

                                            Dim DisplayVersion As Object = SubKey.GetValue("DisplayVersion")
                                            If DisplayVersion IsNot Nothing Then
                                                PcdDisplayVersion = DisplayVersion.ToString
                                            End If
                                            Product = SubKey.GetValue("DisplayName")
                                            If Product IsNot Nothing Then
                                                PcdDisplayName = Product.ToString
                                            End If
                                        Case Else
                                    End Select
                                Else
                                    Continue For
                                End If
                            ElseIf (InstallWO Is Nothing) Then
                                PCDInstallerFolder = SubKey.GetValue("UninstallString").ToString
                                PcdDisplayName = Product.ToString
                                'Hole aus dem String vor dem letzten Backslash    
                                Dim arr1() As String = PCDInstallerFolder.Split(""""c)
                                For z As Integer = 0 To arr1.Length - 1
                                    If arr1(z).Contains(".exe") Then
                                        ' Hole alles bis zum letzten Backslash
                                        PCDInstallerFolder = ""
                                        Dim arr2() As String = arr1(z).Split("\"c)
                                        For j As Integer = 0 To arr2.Length - 2
                                            PCDInstallerFolder = PCDInstallerFolder & arr2(j) & "\"
                                        Next
                                        Exit For
                                    End If
                                Next
                            End If

                            ' Add pcdlrn.exe to the folder
                            If Not String.IsNullOrEmpty(PCDInstallerFolder) Then
                                PCDInstallerFolder &= "pcdlrn.exe"
                                PCDInstallerFolder = PCDInstallerFolder.Replace("""", "")
                                PCDInstallerFolder = PCDInstallerFolder.Replace("\\", "\")
                                Dim fi1 As New System.IO.FileInfo(PCDInstallerFolder)
                                If fi1 IsNot Nothing Then
                                    If fi1.Exists Then
                                        PcdExecutable = PCDInstallerFolder
                                        ' Clone is a MemberwiseClone, so each clone shares the
                                        ' lists and the i_PCDVersions collection with this
                                        ' instance. Each clone keeps the executable, display name
                                        ' and display version as they stand at this moment, which
                                        ' is why those are assigned on Me just before cloning.
                                        ' Its version info, subkeys, folders and settings handler
                                        ' are then read again from its own executable.
                                        Dim ClonedPCDInfo As ClsPCDInfo = CType(Me.Clone(), ClsPCDInfo)
                                        ClonedPCDInfo.GetAllInfoAboutThisPcdVersion(PcdExecutable)
                                        ClonedPCDInfo.PcdDisplayName = PcdDisplayName
                                        ' Hinzufügen der Version aufs Properties.
                                        i_PCDVersions.Add(ClonedPCDInfo)
                                        ' Hinzufügen der Version als Liste der Rückgabewerte.
                                        pcdVersions.Add(fi1.FullName)
                                        ' Hinzufügen der Version als Intern Liste.
                                        _AllInstalledValidPCDVersions.Add(fi1.FullName)
                                    End If
                                End If

                            End If
                        End If
                    End If

                End If
            Next
            Return pcdVersions

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    Private Function Get_AllInstalledValidPCDVersions_FromSukKeyName_new(ByVal SubkeyName As String) As List(Of String)
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(Get_AllInstalledValidPCDVersions_FromSukKeyName_new)}"
        Try

            Dim pcdVersions As New List(Of String)
            Dim PcdSubKeyNames As String() = Microsoft.Win32.Registry.
                    LocalMachine.OpenSubKey(SubkeyName, False).GetSubKeyNames


            For Each oneKey As String In PcdSubKeyNames

                Dim SubKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.
                    LocalMachine.OpenSubKey(SubkeyName & "\" & oneKey, False)

                Dim Standards As Object = SubKey.GetValue("")
                If Standards IsNot Nothing Then
                    If Equals(Standards, "PCDLRN.Application") = True Then
                        Dim key As Microsoft.Win32.RegistryKey = SubKey.OpenSubKey("LocalServer32")

                        If key IsNot Nothing Then
                            'Die LocalServer32 Dann prüfen ob PCDlrn.exe enthalten ist 
                            Dim value As String = key.GetValue("").ToString
                            If value.Contains("pcdlrn.exe") = True Then
                                Dim fi As New System.IO.FileInfo(value)
                                If fi IsNot Nothing Then
                                    If fi.Exists Then
                                        ' Hinzufügen der Version als Liste der Rückgabewerte.
                                        pcdVersions.Add(fi.FullName)
                                        ' Hinzufügen der Version als Intern Liste.
                                        _AllInstalledValidPCDVersions.Add(fi.FullName)
                                    End If
                                End If

                            End If
                        End If

                    End If
                End If

            Next
            Return pcdVersions
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Alle installierten PCDMIS-Versionen auflisten die das TK unterstützen.
    ''' </summary>
    ''' <param name="sValidPCDInstallFolders">
    ''' Eine Liste von installierten Versionen.
    ''' </param>
    ''' <returns>
    ''' Eine Liste von installierten Versionen die das Teachkit unterstützen.
    ''' </returns>
    Public Function AllInstalledValidPcdVersionsWithTKSupport(sValidPCDInstallFolders As List(Of String)) As List(Of String)
        ' Threshold: major 2011 or later, or 2010 with minor 3 or later. 2010.2 is rejected and
        ' 2010.3 is accepted.
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(AllInstalledValidPcdVersionsWithTKSupport)}"
        Dim iMajorVersion As Integer
        Dim fi As System.Diagnostics.FileVersionInfo
        Dim ValidPcdVersionsForTeachKit As New List(Of String)
        Try
            ' Check minimal PCDMIS version for TeachKit->
            ' Min. Version 2011 oder 2010 MR3.
            ' --------------------------------------------
            ' clear old values.
            _AllInstalledValidPcdVersionsWithTKSupport.Clear()

            ' Read all versions from given array and check for minimum  requirement.
            For Each version As String In sValidPCDInstallFolders

                ' Get file version informations.
                fi = System.Diagnostics.FileVersionInfo.GetVersionInfo(version)
                iMajorVersion = fi.FileMajorPart
                Select Case iMajorVersion
                    Case >= 2011
                        ' TK version supported.
                        _AllInstalledValidPcdVersionsWithTKSupport.Add(version)
                    Case 2010
                        Select Case fi.FileMinorPart
                            Case >= 3
                                ' TK version supported.
                                _AllInstalledValidPcdVersionsWithTKSupport.Add(version)
                            Case Else
                                ' TK not supported.
                        End Select
                    Case Else
                        ' TK not supported.
                End Select
            Next
            ' Returns the internal list itself, so a later call clears what the caller holds.
            ValidPcdVersionsForTeachKit = _AllInstalledValidPcdVersionsWithTKSupport
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return ValidPcdVersionsForTeachKit
    End Function


    ''' <summary>
    ''' Liefert den Benutzerordner der PC-DMIS-Version.
    ''' </summary>
    ''' <returns>
    ''' Der Ordner als String
    ''' </returns>
    ''' <remarks>
    ''' Ruft <seealso cref="GetTheFolderName"/> auf.
    ''' </remarks>
    Public Function GetTheFileVersion() As String
        Dim PcdInstallationVersion As String = Nothing
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetTheFileVersion)}"
        Try
            ' Returns the same path that GetAllInfoAboutThisPcdVersion stores as the user files
            ' folder. Folder_LOCAL_APPDATA must be set first; while it is Nothing, the path starts
            ' with a backslash.
            PcdInstallationVersion = Me.GetTheFolderName(Folder_LOCAL_APPDATA, PcdExecutable, EnumFolder.CUSTOMIZEFOLDER)
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return PcdInstallationVersion
    End Function

    ''' <summary>
    ''' Liest alle gültigen PCDMIS-Versionen im Registrierungsschlüssel
    ''' </summary>
    ''' <returns></returns>
    Public Function Get_AllInstalledValidPCDVersionsFrom_HKEY_CLASSES_ROOT() As List(Of ClsPCDVersion)
        ' Lists HKCR keys named "PCDLRN.Application.<suffix>" and stores the suffix as
        ' VersionNumber unchanged. Returns Nothing on an exception.
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(Get_AllInstalledValidPCDVersionsFrom_HKEY_CLASSES_ROOT)}"
        Try
            Dim PCDVersions As New List(Of ClsPCDVersion)
            Dim PcdSubKeyNames As String() = Microsoft.Win32.Registry.ClassesRoot.GetSubKeyNames()

            For Each oneKey As String In PcdSubKeyNames
                If oneKey.StartsWith("PCDLRN.Application.") Then
                    Dim oNewPcdVersion As ClsPCDVersion
                    Dim sVersion As String = oneKey.Replace("PCDLRN.Application.", "")
                    Dim SubKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("\" & oneKey & "\CLSID", False)
                    If SubKey IsNot Nothing Then
                        ' nehme als Standard
                        Dim uid As String = TryCast(SubKey.GetValue(""), String)
                        If Not String.IsNullOrEmpty(uid) Then
                            ' The CLSID is resolved under HKLM\SOFTWARE\Classes, so a class
                            ' registered only in the current user's classes is not listed.
                            Dim keyClass As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\CLSID\" & uid, False)
                            If keyClass IsNot Nothing Then
                                Dim keyLocalServer As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\CLSID\" & uid & "\LocalServer32", False)
                                If keyLocalServer IsNot Nothing Then
                                    Dim path As String = CStr(keyLocalServer.GetValue(""))
                                    If Not String.IsNullOrEmpty(path) Then
                                        ' The check ignores case. Quotes are removed before the
                                        ' existence test, and only existing files are listed.
                                        If path.ToLower.Contains("pcdlrn.exe") Then
                                            ' Anführungszeichen entfernen
                                            If path.Contains("""") Then
                                                path = path.Replace("""", "")
                                            End If
                                            ' Prüfen ob die pcdlrn.exe vorhanden ist
                                            Dim fi As New System.IO.FileInfo(path)
                                            If fi IsNot Nothing Then
                                                If fi.Exists Then
                                                    oNewPcdVersion = New ClsPCDVersion() With {
                                                        .VersionFullPath = fi.FullName,
                                                        .VersionNumber = sVersion
                                                    }
                                                    PCDVersions.Add(oNewPcdVersion)
                                                End If
                                            End If

                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If

                End If
            Next
            Return PCDVersions
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

#End Region 'Public Methods and Function

    ''' <summary>
    ''' Prüft ob die Anwendung als 64 Bit Anwendung ausgeführt wird.
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function Is64BitProcess() As Boolean
        Dim bol As Boolean = False
        Dim sMethodName As String = $"{ConstClassName} - GetLicenseSetting"
        Try
            bol = Environment.Is64BitProcess
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return bol
    End Function


    ''' <summary>
    ''' Lists Garrolor PCD executable environment.
    ''' </summary>
    ''' <param name="section">Program name for using Garrolor PCD.</param>
    ''' <param name="entryname">Environment entry.</param>
    ''' <returns>String as environment entry.</returns>
    Public Function GetLicenseSetting(section As String, entryname As String) As String
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetLicenseSetting)}"
        Dim configValueLong As String = Nothing
        Try
            Dim outValue As String = String.Empty ' read_hklm
            ' Selector 3 is tried first, and selector 2 only when 3 reports nothing found. Returns
            ' Nothing when neither finds the entry, or after a message when the handler is not yet
            ' created.
            Dim isFound As Boolean = WSettingsHandler.GetValue(3, section, entryname, outValue)
            If isFound = False Then
                isFound = WSettingsHandler.GetValue(2, section, entryname, outValue)
            End If

            Trace.WriteLine($"{sMethodName} {"LICENSE"} {"section"}:{section} {"entryname"}:{entryname} {NameOf(outValue)}={outValue}")

            'Config if Option-Daten are given.
            If isFound Then
                configValueLong = outValue
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message, sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return configValueLong
    End Function

    ''' <summary>
    ''' Lists Garrolor PCD executable environment.
    ''' </summary>
    ''' <param name="section">Program name for using Garrolor PCD.</param>
    ''' <param name="entryname">Environment entry.</param>
    ''' <returns>String as environment entry.</returns>
    Public Function GetCurrentUserSetting(section As String, entryname As String) As String
        Dim sMethodName As String = $"{ConstClassName} - {NameOf(GetCurrentUserSetting)}"
        Dim currentUserDataStructureValueLong As String = Nothing
        Try
            Dim outValue As String = String.Empty ' read_hkcu
            ' Returns Nothing when the entry is not found. GetSearchOptions treats Nothing like
            ' "0".
            Dim isFound As Boolean = WSettingsHandler.GetValue(PcdmisSettingsWrapped.ClsSettingsHandler.CURRENT_USER, section, entryname, outValue)

            'Output to console
            Trace.WriteLine($"{sMethodName} {"CURRENT_USER"} {"section"}:{section} {"entryname"}:{entryname} {NameOf(outValue)}={outValue}")

            'Configuration if Options-Daten are given.
            If isFound Then
                currentUserDataStructureValueLong = outValue
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, sMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return currentUserDataStructureValueLong

    End Function

End Class
