' Wraps one PCDLRN Application COM object behind IApplication and IPCDApplication, so callers can
' use it whether or not a connection exists. The field _pcdApplication is the only state: the
' constructors and ConnectToPCDMIS set it, DisconnectFromPCDMIS clears it, and the other
' properties and methods depend on it. IApplication members forward through a cast and the
' null-conditional operator. While the field is Nothing, getters return Nothing or a default,
' setters do nothing and calls are skipped. The IPCDApplication members add part program wrappers
' and the opened and closed events. Dispose ends in DisconnectFromPCDMIS, which releases the COM
' reference.
Imports PCDLRN

Public Class PCDApplicationWrapper
    Implements IApplication, IDisposable, IPCDApplication

    ''' <summary>
    ''' Nothing here means disconnected. ConnectToPCDMIS overwrites it and DisconnectFromPCDMIS
    ''' clears it after a release. Every forwarding member reads it afresh on each call, and nothing
    ''' derived from it is cached anywhere else in the class.
    ''' </summary>
    Private _pcdApplication As Application

    Public Sub New()
        ' Connects at construction through PCDConnect. The wrapper holds whatever that call
        ' returns, and a Nothing result leaves every member in its disconnected behaviour.
        _pcdApplication = PCDConnect.Get_PCDMISInstanceIfPossibleAndMangeAllErrors()
    End Sub

    Public Sub New(pcdApp As Application)
        ' Adopts an existing reference instead of looking one up. Passing Nothing gives a
        ' disconnected wrapper that can still be connected later with ConnectToPCDMIS.
        _pcdApplication = pcdApp
    End Sub

    Public Function ConnectToPCDMIS() As Boolean Implements IPCDApplication.Connect
        Try
            ' The assignment happens only if GetRunningOrNewApplication returns normally. When
            ' CreateObject throws, control jumps to the Catch and the field keeps whatever it held
            ' before. So IsRunning can stay True even though this call returns False.
            _pcdApplication = GetRunningOrNewApplication()
            ' A Nothing result is stored too, for example when CreateObject yields an object that
            ' TryCast rejects. That leaves the wrapper disconnected, and the method returns False.
            Return _pcdApplication IsNot Nothing
        Catch ex As Exception
            ' Failures are reported only to System.Diagnostics trace listeners; the caller sees
            ' nothing but the False result.
            Trace.WriteLine($"PCDApplicationWrapper.ConnectToPCDMIS failed: {ex.Message}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The running application when one is registered, else a new one. An exception from
    ''' CreateObject goes to the caller. PCDConnect's status check asks the same way.
    ''' </summary>
    Friend Shared Function GetRunningOrNewApplication() As Application
        Dim running As Application = Nothing
        Try
            ' GetObject with the path omitted and a class name given asks for an already running
            ' registered instance. TryCast turns an object of another type into Nothing instead of
            ' throwing.
            running = TryCast(GetObject(, "PCDLRN.Application"), Application)
        Catch
            ' No running instance is registered.
        End Try
        If running Is Nothing Then
            ' This is reached when no running instance is found, or GetObject returns an
            ' object that TryCast rejects.
            running = TryCast(CreateObject("PCDLRN.Application"), Application)
        End If
        ' Nothing here means neither lookup produced an Application, so every caller has to test
        ' the result before using it.
        Return running
    End Function

    ''' <summary>
    ''' A second call after a successful one does nothing, because the field is already Nothing.
    ''' Dispose relies on this, so calling Dispose twice is a no-op the second time.
    ''' </summary>
    Public Sub DisconnectFromPCDMIS() Implements IPCDApplication.Disconnect
        Try
            If _pcdApplication IsNot Nothing Then
                ' ReleaseComObject lowers the count on the runtime callable wrapper. Once that
                ' count reaches zero, every holder of the same wrapper can no longer use it,
                ' and that includes a caller that passed the object to New(pcdApp).
                ' A managed object (not a COM object) is not released, only dropped.
                If Runtime.InteropServices.Marshal.IsComObject(_pcdApplication) Then Runtime.InteropServices.Marshal.ReleaseComObject(_pcdApplication)
                ' The field is cleared only after the release succeeds. If ReleaseComObject
                ' throws, the field keeps its value and the wrapper stays connected.
                _pcdApplication = Nothing
            End If
        Catch ex As Exception
            ' Any exception ends here and is only traced, including one from ReleaseComObject. The
            ' caller cannot tell a failed disconnect from a successful one except by reading
            ' IsRunning afterwards.
            Trace.WriteLine($"PCDApplicationWrapper.DisconnectFromPCDMIS failed: {ex.Message}")
        End Try
    End Sub

#Region "IPCDApplication"

    ''' <summary>
    ''' These events use EventHandler(Of T), so handlers receive this wrapper as sender and the
    ''' payload as the second argument.
    ''' </summary>
    Public Event StatusMessageReceived As EventHandler(Of String) Implements IPCDApplication.StatusMessageReceived
    Public Event PartProgramOpened As EventHandler(Of IPartProgram) Implements IPCDApplication.PartProgramOpened
    Public Event PartProgramClosed As EventHandler(Of IPartProgram) Implements IPCDApplication.PartProgramClosed
    Public Event ApplicationClosing As EventHandler(Of ApplicationClosingEventArgs) Implements IPCDApplication.ApplicationClosing

    ''' <summary>
    ''' True while an application is held.
    ''' </summary>
    Public ReadOnly Property IsRunning As Boolean Implements IPCDApplication.IsRunning
        Get
            ' Reflects only the local field and does not query the remote application. After Quit
            ' or an outside shutdown it stays True until DisconnectFromPCDMIS clears the field.
            Return _pcdApplication IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Implemented privately, so the IPCDApplication view returns a wrapped IPartProgram while the
    ''' public ActivePartProgram returns the raw PCDLRN PartProgram. Which one a caller gets depends
    ''' on the type of the reference it holds to this wrapper.
    ''' </summary>
    Private ReadOnly Property IPCDApplication_ActivePartProgram As IPartProgram Implements IPCDApplication.ActivePartProgram
        Get
            Dim pp = ActivePartProgram
            ' A new PCDPartProgramWrapper is built on every read. Two reads therefore give two
            ' distinct wrapper objects even when the underlying part program is the same, so
            ' reference equality between results does not hold.
            Return If(pp Is Nothing, Nothing, New PCDPartProgramWrapper(pp))
        End Get
    End Property

    ''' <summary>
    ''' Opens the routine in the held application; Nothing while disconnected.
    ''' </summary>
    Public Function OpenPartProgram(filePath As String) As IPartProgram Implements IPCDApplication.OpenPartProgram
        ' PartPrograms is Nothing while disconnected, so ?. skips Open and pp becomes Nothing. An
        ' exception thrown by Open is not caught here and reaches the caller.
        Dim pp = PartPrograms?.Open(filePath, String.Empty)
        If pp Is Nothing Then Return Nothing
        Dim result = New PCDPartProgramWrapper(pp)
        ' The event fires only after a successful open. Handlers get the same wrapper instance the
        ' caller receives, so both share one object.
        RaiseEvent PartProgramOpened(Me, result)
        Return result
    End Function

    ''' <summary>
    ''' Closes the active part program, if any.
    ''' </summary>
    Public Sub ClosePartProgram() Implements IPCDApplication.ClosePartProgram
        ' pp is Nothing while disconnected or when no part program is active. In that case the
        ' method returns without calling Close or raising an event.
        Dim pp = ActivePartProgram
        If pp Is Nothing Then Return
        pp.Close()
        ' Raised after Close returns, so handlers get a fresh wrapper around a part program that
        ' is already closed. If Close throws, no event is raised and the exception reaches the
        ' caller.
        RaiseEvent PartProgramClosed(Me, New PCDPartProgramWrapper(pp))
    End Sub

#End Region

#Region "IApplication Properties"

    Public ReadOnly Property PartPrograms As PartPrograms Implements IApplication.PartPrograms
        Get
            ' All getters below follow this shape. DirectCast of a Nothing field yields Nothing,
            ' so the ?. operator skips the remote call and the getter returns Nothing.
            ' Reference-typed results like this collection need no further default.
            Return DirectCast(_pcdApplication, IApplication)?.PartPrograms
        End Get
    End Property

    Public Property ActivePartProgram As PartProgram Implements IApplication.ActivePartProgram
        Get
            ' Returns the raw PCDLRN PartProgram; the IPCDApplication view of the same value wraps
            ' it separately on every read.
            Return DirectCast(_pcdApplication, IApplication)?.ActivePartProgram
        End Get
        Set(value As PartProgram)
            ' Setters check the field themselves before casting. While disconnected they drop the
            ' value with no error and no trace.
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).ActivePartProgram = value
            End If
        End Set
    End Property

    Public Property DefaultFilePath As String Implements IApplication.DefaultFilePath
        Get
            Return DirectCast(_pcdApplication, IApplication)?.DefaultFilePath
        End Get
        Set(value As String)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).DefaultFilePath = value
            End If
        End Set
    End Property

    Public Property Caption As String Implements IApplication.Caption
        Get
            Return DirectCast(_pcdApplication, IApplication)?.Caption
        End Get
        Set(value As String)
            ' Because a disconnected write is skipped, setting Caption and then reading it back
            ' without a connection returns Nothing, not the value just set.
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).Caption = value
            End If
        End Set
    End Property

    Public ReadOnly Property FullName As String Implements IApplication.FullName
        Get
            Return DirectCast(_pcdApplication, IApplication)?.FullName
        End Get
    End Property

    Public ReadOnly Property Path As String Implements IApplication.Path
        Get
            Return DirectCast(_pcdApplication, IApplication)?.Path
        End Get
    End Property

    Public ReadOnly Property Name As String Implements IApplication.Name
        Get
            Return DirectCast(_pcdApplication, IApplication)?.Name
        End Get
    End Property

    Public Property Visible As Boolean Implements IApplication.Visible
        Get
            ' For value-typed members, ?. yields a Nullable that is Nothing when disconnected, and
            ' If(x, False) turns it back into a plain Boolean. So Visible reads False with no
            ' application instead of throwing.
            Return If(DirectCast(_pcdApplication, IApplication)?.Visible, False)
        End Get
        Set(value As Boolean)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).Visible = value
            End If
        End Set
    End Property

    Public Property StatusBar As String Implements IApplication.StatusBar
        Get
            Return DirectCast(_pcdApplication, IApplication)?.StatusBar
        End Get
        Set(value As String)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).StatusBar = value
            End If
        End Set
    End Property

    Public Property Left As Integer Implements IApplication.Left
        Get
            ' Window geometry reads 0 while disconnected. A result of 0 cannot tell an unconnected
            ' wrapper from a window actually at position 0.
            Return If(DirectCast(_pcdApplication, IApplication)?.Left, 0)
        End Get
        Set(value As Integer)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).Left = value
            End If
        End Set
    End Property

    Public Property Width As Integer Implements IApplication.Width
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.Width, 0)
        End Get
        Set(value As Integer)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).Width = value
            End If
        End Set
    End Property

    Public Property Top As Integer Implements IApplication.Top
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.Top, 0)
        End Get
        Set(value As Integer)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).Top = value
            End If
        End Set
    End Property

    Public Property Height As Integer Implements IApplication.Height
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.Height, 0)
        End Get
        Set(value As Integer)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).Height = value
            End If
        End Set
    End Property

    Public Property OperatorMode As Boolean Implements IApplication.OperatorMode
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.OperatorMode, False)
        End Get
        Set(value As Boolean)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).OperatorMode = value
            End If
        End Set
    End Property

    Public Property UserExit As Boolean Implements IApplication.UserExit
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.UserExit, False)
        End Get
        Set(value As Boolean)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).UserExit = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Objects such as Machines are handed out as the PCDLRN objects themselves, without a wrapper,
    ''' and are Nothing while disconnected.
    ''' </summary>
    Public ReadOnly Property Machines As Machines Implements IApplication.Machines
        Get
            Return DirectCast(_pcdApplication, IApplication)?.Machines
        End Get
    End Property

    Public ReadOnly Property DefaultMachineName As String Implements IApplication.DefaultMachineName
        Get
            Return DirectCast(_pcdApplication, IApplication)?.DefaultMachineName
        End Get
    End Property

    Public ReadOnly Property DefaultProbeFile As String Implements IApplication.DefaultProbeFile
        Get
            Return DirectCast(_pcdApplication, IApplication)?.DefaultProbeFile
        End Get
    End Property

    Public Property ApplicationEvents As ApplicationObjectEvents Implements IApplication.ApplicationEvents
        Get
            Return DirectCast(_pcdApplication, IApplication)?.ApplicationEvents
        End Get
        Set(value As ApplicationObjectEvents)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).ApplicationEvents = value
            End If
        End Set
    End Property

    Public Property RemotePanelMode As Boolean Implements IApplication.RemotePanelMode
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.RemotePanelMode, False)
        End Get
        Set(value As Boolean)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).RemotePanelMode = value
            End If
        End Set
    End Property

    Public ReadOnly Property MajorVersion As Integer Implements IApplication.MajorVersion
        Get
            ' MajorVersion and MinorVersion both read 0 while disconnected. That pair cannot be
            ' told apart from a reported version whose parts are both 0.
            Return If(DirectCast(_pcdApplication, IApplication)?.MajorVersion, 0)
        End Get
    End Property

    Public ReadOnly Property MinorVersion As Integer Implements IApplication.MinorVersion
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.MinorVersion, 0)
        End Get
    End Property

    ''' <summary>
    ''' One property serves both IApplication.VersionString and IPCDApplication.Version, so both
    ''' interfaces see identical results.
    ''' </summary>
    Public ReadOnly Property VersionString As String Implements IApplication.VersionString, IPCDApplication.Version
        Get
            ' Unlike most getters, this one also catches any exception from the remote call and
            ' returns String.Empty. The disconnected case still returns Nothing, because ?.
            ' produces Nothing without throwing.
            Try
                Return DirectCast(_pcdApplication, IApplication)?.VersionString
            Catch
                Return String.Empty
            End Try
        End Get
    End Property

    ''' <summary>
    ''' An Integer-typed flag. It reads 0 while disconnected, and a write is dropped.
    ''' </summary>
    Public Property ErrorDialogEnabled As Integer Implements IApplication.ErrorDialogEnabled
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.ErrorDialogEnabled, 0)
        End Get
        Set(value As Integer)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).ErrorDialogEnabled = value
            End If
        End Set
    End Property

    Public ReadOnly Property ConnectedToSlave As Boolean Implements IApplication.ConnectedToSlave
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.ConnectedToSlave, False)
        End Get
    End Property

    Public ReadOnly Property ConnectedToMaster As Boolean Implements IApplication.ConnectedToMaster
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.ConnectedToMaster, False)
        End Get
    End Property

    Public ReadOnly Property AdminPrivileges As Boolean Implements IApplication.AdminPrivileges
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.AdminPrivileges, False)
        End Get
    End Property

    Public Property VerboseDialogs As Integer Implements IApplication.VerboseDialogs
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.VerboseDialogs, 0)
        End Get
        Set(value As Integer)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).VerboseDialogs = value
            End If
        End Set
    End Property

    Public ReadOnly Property CurrentUserDirectory As String Implements IApplication.CurrentUserDirectory
        Get
            Return DirectCast(_pcdApplication, IApplication)?.CurrentUserDirectory
        End Get
    End Property

    Public ReadOnly Property ConnectedInDriveMode As Boolean Implements IApplication.ConnectedInDriveMode
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.ConnectedInDriveMode, False)
        End Get
    End Property

    Public ReadOnly Property ConnectedInRelayMode As Boolean Implements IApplication.ConnectedInRelayMode
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.ConnectedInRelayMode, False)
        End Get
    End Property

    Public ReadOnly Property ApplicationSettings As ApplicationSettings Implements IApplication.ApplicationSettings
        Get
            Return DirectCast(_pcdApplication, IApplication)?.ApplicationSettings
        End Get
    End Property

    Public ReadOnly Property LocaleID As Integer Implements IApplication.LocaleID
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.LocaleID, 0)
        End Get
    End Property

    Public ReadOnly Property ReportTemplates As ReportTemplates Implements IApplication.ReportTemplates
        Get
            Return DirectCast(_pcdApplication, IApplication)?.ReportTemplates
        End Get
    End Property

    Public ReadOnly Property LabelTemplates As LabelTemplates Implements IApplication.LabelTemplates
        Get
            Return DirectCast(_pcdApplication, IApplication)?.LabelTemplates
        End Get
    End Property

    Public ReadOnly Property GetStringSetting As String Implements IApplication.GetStringSetting
        Get
            ' Works like VersionString. It gives Nothing while disconnected and String.Empty only
            ' when the remote read throws.
            Try
                Return DirectCast(_pcdApplication, IApplication)?.GetStringSetting
            Catch
                Return String.Empty
            End Try
        End Get
    End Property

    Public ReadOnly Property GetDoubleSetting As Double Implements IApplication.GetDoubleSetting
        Get
            Try
                ' The Nullable Double from ?. falls back to 0.0 when disconnected, and the Catch
                ' also returns 0.0. The two cases are therefore indistinguishable to the caller.
                Return If(DirectCast(_pcdApplication, IApplication)?.GetDoubleSetting, 0.0)
            Catch
                Return 0.0
            End Try
        End Get
    End Property

    Public ReadOnly Property GetIntSetting As Integer Implements IApplication.GetIntSetting
        Get
            Try
                Return If(DirectCast(_pcdApplication, IApplication)?.GetIntSetting, 0)
            Catch
                Return 0
            End Try
        End Get
    End Property

    Public ReadOnly Property GetDWORDSetting As Integer Implements IApplication.GetDWORDSetting
        Get
            Try
                Return If(DirectCast(_pcdApplication, IApplication)?.GetDWORDSetting, 0)
            Catch
                Return 0
            End Try
        End Get
    End Property

    Public ReadOnly Property GetBoolSetting As Boolean Implements IApplication.GetBoolSetting
        Get
            Try
                ' Both a disconnected wrapper and a failed remote read give False here.
                Return If(DirectCast(_pcdApplication, IApplication)?.GetBoolSetting, False)
            Catch
                Return False
            End Try
        End Get
    End Property

    Public ReadOnly Property PortLock As PortLock Implements IApplication.PortLock
        Get
            Return DirectCast(_pcdApplication, IApplication)?.PortLock
        End Get
    End Property

    Public ReadOnly Property ReleaseType As ENUM_RELEASE_TYPE Implements IApplication.ReleaseType
        Get
            ' While disconnected this returns the enumeration value cast from 2, not a value read
            ' from any application.
            Return If(DirectCast(_pcdApplication, IApplication)?.ReleaseType, CType(2, ENUM_RELEASE_TYPE))
        End Get
    End Property

    Public ReadOnly Property ReleaseTypeName As String Implements IApplication.ReleaseTypeName
        Get
            Return DirectCast(_pcdApplication, IApplication)?.ReleaseTypeName
        End Get
    End Property

    Public ReadOnly Property LmsLicense As LmsLicense Implements IApplication.LmsLicense
        Get
            Return DirectCast(_pcdApplication, IApplication)?.LmsLicense
        End Get
    End Property

    Public ReadOnly Property CurrentLanguage As Enum_Language_Type Implements IApplication.CurrentLanguage
        Get
            ' While disconnected this returns the enumeration value cast from 63000. A caller
            ' cannot tell it from the same value reported by a connected application.
            Return If(DirectCast(_pcdApplication, IApplication)?.CurrentLanguage, CType(63000, Enum_Language_Type))
        End Get
    End Property

    Public Property MMSInspectConnected As Boolean Implements IApplication.MMSInspectConnected
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.MMSInspectConnected, False)
        End Get
        Set(value As Boolean)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).MMSInspectConnected = value
            End If
        End Set
    End Property

    Public ReadOnly Property BuildNumber As Integer Implements IApplication.BuildNumber
        Get
            Return If(DirectCast(_pcdApplication, IApplication)?.BuildNumber, 0)
        End Get
    End Property

    Public ReadOnly Property BuildPlatform As String Implements IApplication.BuildPlatform
        Get
            Return DirectCast(_pcdApplication, IApplication)?.BuildPlatform
        End Get
    End Property

    Public ReadOnly Property BuildType As String Implements IApplication.BuildType
        Get
            Return DirectCast(_pcdApplication, IApplication)?.BuildType
        End Get
    End Property

    Public ReadOnly Property AutomationSettings As AutomationSettings Implements IApplication.AutomationSettings
        Get
            Return DirectCast(_pcdApplication, IApplication)?.AutomationSettings
        End Get
    End Property

    Public Property CurrentFolder As String Implements IApplication.CurrentFolder
        Get
            Return DirectCast(_pcdApplication, IApplication)?.CurrentFolder
        End Get
        Set(value As String)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication).CurrentFolder = value
            End If
        End Set
    End Property

    Public ReadOnly Property IsClosing As Boolean Implements IApplication.IsClosing
        Get
            Try
                ' Exceptions are caught here too, so a failed remote read reports False, the same
                ' as an application that is not closing.
                Return If(DirectCast(_pcdApplication, IApplication)?.IsClosing, False)
            Catch
                Return False
            End Try
        End Get
    End Property

    Public ReadOnly Property LockObjectCount As Integer Implements IApplication.LockObjectCount
        Get
            Try
                Return If(DirectCast(_pcdApplication, IApplication)?.LockObjectCount, 0)
            Catch
                Return 0
            End Try
        End Get
    End Property

    Public ReadOnly Property IsCNCReloading As Boolean Implements IApplication.IsCNCReloading
        Get
            Try
                Return If(DirectCast(_pcdApplication, IApplication)?.IsCNCReloading, False)
            Catch
                Return False
            End Try
        End Get
    End Property

    Public ReadOnly Property HullLicense As HullLicense Implements IApplication.HullLicense
        Get
            Try
                ' Returns Nothing both when disconnected and when the remote read throws.
                Return DirectCast(_pcdApplication, IApplication)?.HullLicense
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Public Property _Name As String Implements IApplication._Name
        Get
            Return DirectCast(_pcdApplication, IApplication)?._Name
        End Get
        Set(value As String)
            If _pcdApplication IsNot Nothing Then
                DirectCast(_pcdApplication, IApplication)._Name = value
            End If
        End Set
    End Property

#End Region

#Region "IApplication Methods"

    Public Sub Help(HelpFile As String, HelpContext As Integer, HelpString As String) Implements IApplication.Help
        ' Methods below forward the same way: a Sub is skipped while disconnected, and a Function
        ' returns Nothing or the fallback given in If. None of them catches exceptions, so a
        ' failing remote call reaches the caller.
        DirectCast(_pcdApplication, IApplication)?.Help(HelpFile, HelpContext, HelpString)
    End Sub

    Public Sub Restore() Implements IApplication.Restore
        DirectCast(_pcdApplication, IApplication)?.Restore()
    End Sub

    Public Sub Minimize() Implements IApplication.Minimize
        DirectCast(_pcdApplication, IApplication)?.Minimize()
    End Sub

    Public Sub Maximize() Implements IApplication.Maximize
        DirectCast(_pcdApplication, IApplication)?.Maximize()
    End Sub

    Public Function SetActive() As Boolean Implements IApplication.SetActive
        ' False covers both a disconnected wrapper and a False result from the application.
        Return If(DirectCast(_pcdApplication, IApplication)?.SetActive(), False)
    End Function

    Public Function Post(Source As String, Destination As String) As Boolean Implements IApplication.Post
        Return If(DirectCast(_pcdApplication, IApplication)?.Post(Source, Destination), False)
    End Function

    Public Sub Quit() Implements IApplication.Quit
        ' Quit does not touch _pcdApplication, so the wrapper still holds the reference and
        ' IsRunning stays True. DisconnectFromPCDMIS is still needed afterwards to release it.
        DirectCast(_pcdApplication, IApplication)?.Quit()
    End Sub

    Public Function SpawnNewInstance() As Application Implements IApplication.SpawnNewInstance
        ' Returns the new instance unwrapped. This wrapper keeps pointing at its own application
        ' and neither tracks nor releases the returned object.
        Return DirectCast(_pcdApplication, IApplication)?.SpawnNewInstance()
    End Function

    Public Function WaitUntilReady(TimeOutInSeconds As Integer) As Boolean Implements IApplication.WaitUntilReady
        ' While disconnected it returns False at once instead of waiting for TimeOutInSeconds.
        Return If(DirectCast(_pcdApplication, IApplication)?.WaitUntilReady(TimeOutInSeconds), False)
    End Function

    Public Function WriteRegistryString(lpszSection As String, lpszEntry As String, lpszValue As String, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryString
        ' Every registry writer returns False while disconnected. False therefore means either no
        ' connection or a write the application reported as failed.
        Return If(DirectCast(_pcdApplication, IApplication)?.WriteRegistryString(lpszSection, lpszEntry, lpszValue, bSetVariable), False)
    End Function

    Public Function GetRegistryString(lpszSection As String, lpszEntry As String, lpszDefault As String) As String Implements IApplication.GetRegistryString
        ' Unlike the numeric registry getters, a disconnected call returns Nothing here rather
        ' than lpszDefault.
        Return DirectCast(_pcdApplication, IApplication)?.GetRegistryString(lpszSection, lpszEntry, lpszDefault)
    End Function

    Public Function WriteRegistryDouble(lpszSection As String, lpszEntry As String, dValue As Double, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryDouble
        Return If(DirectCast(_pcdApplication, IApplication)?.WriteRegistryDouble(lpszSection, lpszEntry, dValue, bSetVariable), False)
    End Function

    Public Function GetRegistryDouble(lpszSection As String, lpszEntry As String, dDefault As Double) As Double Implements IApplication.GetRegistryDouble
        Return If(DirectCast(_pcdApplication, IApplication)?.GetRegistryDouble(lpszSection, lpszEntry, dDefault), dDefault)
    End Function

    Public Function WriteRegistryInt(lpszSection As String, lpszEntry As String, nValue As Integer, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryInt
        Return If(DirectCast(_pcdApplication, IApplication)?.WriteRegistryInt(lpszSection, lpszEntry, nValue, bSetVariable), False)
    End Function

    Public Function GetRegistryInt(lpszSection As String, lpszEntry As String, nDefault As Integer) As Integer Implements IApplication.GetRegistryInt
        ' While disconnected the caller's default comes back; for example, GetRegistryInt with
        ' nDefault 5 returns 5. The Double, Bool and DWORD getters behave the same way.
        Return If(DirectCast(_pcdApplication, IApplication)?.GetRegistryInt(lpszSection, lpszEntry, nDefault), nDefault)
    End Function

    Public Function WriteRegistryBool(lpszSection As String, lpszEntry As String, bValue As Boolean, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryBool
        Return If(DirectCast(_pcdApplication, IApplication)?.WriteRegistryBool(lpszSection, lpszEntry, bValue, bSetVariable), False)
    End Function

    Public Function GetRegistryBool(lpszSection As String, lpszEntry As String, bDefault As Boolean) As Boolean Implements IApplication.GetRegistryBool
        Return If(DirectCast(_pcdApplication, IApplication)?.GetRegistryBool(lpszSection, lpszEntry, bDefault), bDefault)
    End Function

    Public Function WriteRegistryDWORD(lpszSection As String, lpszEntry As String, dwValue As Integer, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryDWORD
        Return If(DirectCast(_pcdApplication, IApplication)?.WriteRegistryDWORD(lpszSection, lpszEntry, dwValue, bSetVariable), False)
    End Function

    Public Function GetRegistryDWORD(lpszSection As String, lpszEntry As String, dwDefault As Integer) As Integer Implements IApplication.GetRegistryDWORD
        Return If(DirectCast(_pcdApplication, IApplication)?.GetRegistryDWORD(lpszSection, lpszEntry, dwDefault), dwDefault)
    End Function

    Public Function WriteRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double, bSetVariable As Boolean) As Boolean Implements IApplication.WriteRegistryPoint
        Return If(DirectCast(_pcdApplication, IApplication)?.WriteRegistryPoint(lpszSection, lpszEntry, dX, dY, dZ, bSetVariable), False)
    End Function

    Public Function GetRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double) As PointData Implements IApplication.GetRegistryPoint
        ' dX, dY and dZ are only forwarded. While disconnected the result is Nothing, not a point
        ' built from them.
        Return DirectCast(_pcdApplication, IApplication)?.GetRegistryPoint(lpszSection, lpszEntry, dX, dY, dZ)
    End Function

    Public Function RegistryKeyExists(lpszSection As String) As Boolean Implements IApplication.RegistryKeyExists
        Return If(DirectCast(_pcdApplication, IApplication)?.RegistryKeyExists(lpszSection), False)
    End Function

    Public Function RegistryValueExists(lpszSection As String, lpszEntry As String) As Boolean Implements IApplication.RegistryValueExists
        Return If(DirectCast(_pcdApplication, IApplication)?.RegistryValueExists(lpszSection, lpszEntry), False)
    End Function

    Public Function DeleteRegistryValue(lpszSection As String, lpszEntry As String) As Boolean Implements IApplication.DeleteRegistryValue
        Return If(DirectCast(_pcdApplication, IApplication)?.DeleteRegistryValue(lpszSection, lpszEntry), False)
    End Function

    Public Function DeleteRegistryKey(lpszSection As String) As Boolean Implements IApplication.DeleteRegistryKey
        Return If(DirectCast(_pcdApplication, IApplication)?.DeleteRegistryKey(lpszSection), False)
    End Function

    Public Function GetRegistrySettings() As RegistrySettings Implements IApplication.GetRegistrySettings
        Return DirectCast(_pcdApplication, IApplication)?.GetRegistrySettings()
    End Function

    Public Sub _AddRegistrySetting(szSection As String, szEntry As String, szDefault As String, nType As Integer, nFunction As Integer, bUserAdmin As Boolean, bAutoEnabled As Boolean, bSingleton As Boolean) Implements IApplication._AddRegistrySetting
        DirectCast(_pcdApplication, IApplication)?._AddRegistrySetting(szSection, szEntry, szDefault, nType, nFunction, bUserAdmin, bAutoEnabled, bSingleton)
    End Sub

    Public Function ExportRegistrySettings(FilePath As String) As Integer Implements IApplication.ExportRegistrySettings
        ' Export and import both return 0 while disconnected, so a 0 result alone cannot show
        ' whether a connected call took place.
        Return If(DirectCast(_pcdApplication, IApplication)?.ExportRegistrySettings(FilePath), 0)
    End Function

    Public Function ImportRegistrySettings(FilePath As String) As Integer Implements IApplication.ImportRegistrySettings
        Return If(DirectCast(_pcdApplication, IApplication)?.ImportRegistrySettings(FilePath), 0)
    End Function

    Public Function GetHelpMap(MenuId As Integer) As String Implements IApplication.GetHelpMap
        Return DirectCast(_pcdApplication, IApplication)?.GetHelpMap(MenuId)
    End Function

    Public Sub WriteRegistrySettings() Implements IApplication.WriteRegistrySettings
        DirectCast(_pcdApplication, IApplication)?.WriteRegistrySettings()
    End Sub

    Public Sub WinHelp(dwData As Integer, nCmd As Integer) Implements IApplication.WinHelp
        DirectCast(_pcdApplication, IApplication)?.WinHelp(dwData, nCmd)
    End Sub

    Public Function ModuleEnabled([Module] As Integer) As Integer Implements IApplication.ModuleEnabled
        ' Returns 0 while disconnected, which reads the same as a remote 0 for the given module
        ' number.
        Return If(DirectCast(_pcdApplication, IApplication)?.ModuleEnabled([Module]), 0)
    End Function

    Public Function GetLabelEditorObjectCreationGuid(data1 As UInteger, data2 As UShort, data3 As UShort, data4 As ULong) As String Implements IApplication.GetLabelEditorObjectCreationGuid
        ' The GUID parts are forwarded unchanged, with no local checks, and the result is Nothing
        ' while disconnected.
        Return DirectCast(_pcdApplication, IApplication)?.GetLabelEditorObjectCreationGuid(data1, data2, data3, data4)
    End Function

    Public Function GetToolkitIPartProgramManagerInstanceGuid() As String Implements IApplication.GetToolkitIPartProgramManagerInstanceGuid
        Return DirectCast(_pcdApplication, IApplication)?.GetToolkitIPartProgramManagerInstanceGuid()
    End Function

    Public Function SwitchLanguageFiles(fromLang As Integer, toLang As Integer) As Integer Implements IApplication.SwitchLanguageFiles
        Return If(DirectCast(_pcdApplication, IApplication)?.SwitchLanguageFiles(fromLang, toLang), 0)
    End Function

    Public Sub ChangeLanguage(NewLanguage As Integer) Implements IApplication.ChangeLanguage
        DirectCast(_pcdApplication, IApplication)?.ChangeLanguage(NewLanguage)
    End Sub

    Public Function PartProgramMirror(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PAXISTYPE, ReporingMirrorOption As RPT_MIRROR_OPT, MachineMirrorAxis As PAXISTYPE) As Boolean Implements IApplication.PartProgramMirror
        ' Mirroring returns False while disconnected, the same as a reported failure.
        ' PartProgramMirror2 behaves the same way with its extra DoNotMirrorCAD argument.
        Return If(DirectCast(_pcdApplication, IApplication)?.PartProgramMirror(szPartProgramPathName, szTargetProgramPathName, szReferencePathName, PartMirrorAxix, ReporingMirrorOption, MachineMirrorAxis), False)
    End Function

    Public Function GetRegistryRoot() As String Implements IApplication.GetRegistryRoot
        Return DirectCast(_pcdApplication, IApplication)?.GetRegistryRoot()
    End Function

    Public Function GetSystemHiddenFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetSystemHiddenFolder
        Return DirectCast(_pcdApplication, IApplication)?.GetSystemHiddenFolder(bVersionSpecific)
    End Function

    Public Function GetSystemDocuments(bVersionSpecific As Boolean) As String Implements IApplication.GetSystemDocuments
        Return DirectCast(_pcdApplication, IApplication)?.GetSystemDocuments(bVersionSpecific)
    End Function

    Public Function GetUserHiddenFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetUserHiddenFolder
        Return DirectCast(_pcdApplication, IApplication)?.GetUserHiddenFolder(bVersionSpecific)
    End Function

    Public Function GetUserVisibleFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetUserVisibleFolder
        Return DirectCast(_pcdApplication, IApplication)?.GetUserVisibleFolder(bVersionSpecific)
    End Function

    Public Function GetSystemReportingFolder(bVersionSpecific As Boolean) As String Implements IApplication.GetSystemReportingFolder
        Return DirectCast(_pcdApplication, IApplication)?.GetSystemReportingFolder(bVersionSpecific)
    End Function

    Public Function PartProgramMirror2(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PAXISTYPE, ReporingMirrorOption As RPT_MIRROR_OPT, MachineMirrorAxis As PAXISTYPE, DoNotMirrorCAD As Boolean) As Boolean Implements IApplication.PartProgramMirror2
        Return If(DirectCast(_pcdApplication, IApplication)?.PartProgramMirror2(szPartProgramPathName, szTargetProgramPathName, szReferencePathName, PartMirrorAxix, ReporingMirrorOption, MachineMirrorAxis, DoNotMirrorCAD), False)
    End Function

    Public Function GetAvailableLanguages(getDescriptions As Boolean) As Object Implements IApplication.GetAvailableLanguages
        ' The result is passed on as the untyped Object the interface declares, and it is Nothing
        ' while disconnected.
        Return DirectCast(_pcdApplication, IApplication)?.GetAvailableLanguages(getDescriptions)
    End Function

    Public Function GetLanguageDescription(languageID As Enum_Language_Type) As String Implements IApplication.GetLanguageDescription
        Return DirectCast(_pcdApplication, IApplication)?.GetLanguageDescription(languageID)
    End Function

    Public Sub ReadSettings(FileName As String) Implements IApplication.ReadSettings
        DirectCast(_pcdApplication, IApplication)?.ReadSettings(FileName)
    End Sub

    Public Function DoesProbeExist(FileName As String) As Boolean Implements IApplication.DoesProbeExist
        Return If(DirectCast(_pcdApplication, IApplication)?.DoesProbeExist(FileName), False)
    End Function

    Public Function OpenRoutinePackage(packageFileName As String) As String Implements IApplication.OpenRoutinePackage
        ' Returns the remote string result as is, or Nothing while disconnected. Unlike
        ' OpenPartProgram, it raises no PartProgramOpened event.
        Return DirectCast(_pcdApplication, IApplication)?.OpenRoutinePackage(packageFileName)
    End Function

#End Region

#Region "IDisposable"

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the disposing path disconnects; with disposing False the method leaves the COM
        ' reference untouched. A subclass override that does not call this base version skips the
        ' disconnect.
        If disposing Then
            DisconnectFromPCDMIS()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' In this class, Dispose(True) runs DisconnectFromPCDMIS, which catches and traces its own
        ' errors, so a failed release does not throw out of Dispose.
        Dispose(True)
        ' No finalizer is declared in this class. SuppressFinalize tells the runtime that a
        ' finalizer declared in a subclass need not run after an explicit Dispose.
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
