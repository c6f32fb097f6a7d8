Imports System.Runtime.InteropServices

''' <summary>
''' Connection service over an IPCDApplication (PCDApplicationWrapper in production,
''' MockPCDApplication in tests). The Shared members find the measuring software for the view
''' model; the LED and view-model overloads are in PCDConnect.Leds.vb.
''' </summary>
Partial Public Class PCDConnect
    Implements IDisposable

    Private ReadOnly _pcdApplication As IPCDApplication

    ''' <summary>
    ''' Uses PCDApplicationWrapper automatically
    ''' </summary>
    Public Sub New()
        Me.New(New PCDApplicationWrapper())
    End Sub

    Public Sub New(pcdApplication As IPCDApplication)
        _pcdApplication = pcdApplication
    End Sub

    Public Function Connect() As Boolean
        Return _pcdApplication.Connect()
    End Function

    Public ReadOnly Property Version As String
        Get
            Return _pcdApplication.Version
        End Get
    End Property

    Public Function OpenPartProgram(filePath As String) As IPartProgram
        Return _pcdApplication.OpenPartProgram(filePath)
    End Function

    Public Sub Disconnect()
        _pcdApplication.Disconnect()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Disconnect()
    End Sub

    ''' <summary>
    ''' Shared by every ViewModel_PCDConnect (see its IsChangeOnPPDetected).
    ''' </summary>
    Public Shared Property IsChangeOnPPDetected As Boolean

    ''' <summary>
    ''' The application object, or Nothing. Never throws and shows nothing.
    ''' </summary>
    Public Shared Function Get_PCDMISInstanceIfPossibleAndMangeAllErrors() As PCDLRN.Application
        Return Get_PCDMISInstanceAndStatus(Nothing)
    End Function

    ''' <summary>
    ''' Finds the process PCDLRN and checks its bitness against this process. When the bitness fits
    ''' or no process is found, the object is requested as PCDApplicationWrapper.ConnectToPCDMIS
    ''' does; an object means PCDAndClientCanConnect. PCDAndClientCanConnect without an object
    ''' means the process runs but its handle is not accessible.
    ''' </summary>
    Private Shared Function Get_PCDMISInstanceAndStatus(ByRef _Status As STATUS) As PCDLRN.Application
        Dim _PCD As PCDLRN.Application = Nothing
        _Status = STATUS.PCDProcessNotFound
        Try
            Dim _Processes = Process.GetProcessesByName("PCDLRN")
            If _Processes.Length > 0 Then
                Dim _IsWow64 As Boolean = False
                Dim _IsPCD64Bit As Boolean = Environment.Is64BitOperatingSystem AndAlso IsWow64Process(_Processes(0).Handle, _IsWow64) AndAlso Not _IsWow64
                If _IsPCD64Bit = Environment.Is64BitProcess Then
                    _Status = STATUS.PCDAndClientCanConnect
                ElseIf _IsPCD64Bit Then
                    _Status = STATUS.PCDIs64Bit_ClientIs32Bit
                Else
                    _Status = STATUS.PCDIs32Bit_ClientIs64Bit
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine($"PCDConnect - process check: {ex.Message}")
        End Try

        If _Status = STATUS.PCDAndClientCanConnect OrElse _Status = STATUS.PCDProcessNotFound Then
            Try
                _PCD = PCDApplicationWrapper.GetRunningOrNewApplication()
            Catch ex As Exception
                Trace.WriteLine($"PCDConnect - Get_PCDMISInstance: {ex.Message}")
                _PCD = Nothing
            End Try
            If _PCD IsNot Nothing Then _Status = STATUS.PCDAndClientCanConnect
        End If
        Return _PCD
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function IsWow64Process(hProcess As IntPtr, ByRef wow64Process As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' Releases a COM application (a managed object is left alone) and collects twice. Accepts
    ''' Nothing.
    ''' </summary>
    Public Shared Sub ReleaseCOMObjectsAndCargageCollection(_PCD As PCDLRN.Application)
        Try
            If _PCD IsNot Nothing AndAlso Marshal.IsComObject(_PCD) Then Marshal.FinalReleaseComObject(_PCD)
        Catch ex As Exception
            Trace.WriteLine($"PCDConnect - ReleaseCOMObjectsAndCargageCollection: {ex.Message}")
        End Try
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

End Class
