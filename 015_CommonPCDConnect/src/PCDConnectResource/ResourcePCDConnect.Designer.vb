Option Strict On
Option Explicit On

Imports System

Namespace PCDConnectResource
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "18.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class ResourcePCDConnect
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Common.PCDConnect.ResourcePCDConnect", GetType(ResourcePCDConnect).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bitte Messprogramm öffnen....
        '''</summary>
        Public Shared ReadOnly Property msgBitteMessprogrammÖffnen() As String
            Get
                Return ResourceManager.GetString("msgBitteMessprogrammÖffnen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to One or more unsupported processes are running. Please close it/them..
        '''</summary>
        Public Shared ReadOnly Property msgIsUnsupportedProcessRunning() As String
            Get
                Return ResourceManager.GetString("msgIsUnsupportedProcessRunning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Detected PCD running as MésParallelServer. Cannot update as Client!.
        '''</summary>
        Public Shared ReadOnly Property msgPCDAndClientInDifferentRoles() As String
            Get
                Return ResourceManager.GetString("msgPCDAndClientInDifferentRoles", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is not connected.
        '''
        '''Click to connect to PCDMIS..
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISCannotConnect() As String
            Get
                Return ResourceManager.GetString("msgPCDMISCannotConnect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is running as 32-bit and PRTPC as 64-bit. The only supported combination is PCDMIS x64 and PRTPC x64!
        '''
        '''Please close one of these processes..
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISCannotConnect_PCDIs32Bit_PRTIs64Bit() As String
            Get
                Return ResourceManager.GetString("msgPCDMISCannotConnect_PCDIs32Bit_PRTIs64Bit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is running as 64-bit and PRTPC as 32-bit. The only supported combination is PCDMIS x64 and PRTPC x64!
        '''
        '''Please close this window..
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISCannotConnect_PCDIs64Bit_PRTIs32Bit() As String
            Get
                Return ResourceManager.GetString("msgPCDMISCannotConnect_PCDIs64Bit_PRTIs32Bit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Common.PCDConnect.
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISCaption() As String
            Get
                Return ResourceManager.GetString("msgPCDMISCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Connected to PCDMIS.
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsConnected() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsConnected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is running but PRTPC is currently not connected on port {1}.
        '''Please use PCDMIS to connect the PRTPC to this Client..
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsNotConnected() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsNotConnected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is running as 32-bit and PRTPC as 64-bit. The only supported combination is PCDMIS x64 and PRTPC x64!
        '''
        '''Please close one of these processes, then:
        '''Click to connect to PCDMIS..
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsNotConnected_PCDIs32Bit_PRTIs64Bit() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsNotConnected_PCDIs32Bit_PRTIs64Bit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is running as 64-bit and PRTPC as 32-bit. The only supported combination is PCDMIS x64 and PRTPC x64!
        '''
        '''Please close this window.
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsNotConnected_PCDIs64Bit_PRTIs32Bit() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsNotConnected_PCDIs64Bit_PRTIs32Bit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is not running. Please start PCDMIS and connect.
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsNotRunning() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsNotRunning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Please use PCDMIS to open a Part Program!.
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsPPNotOpen() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsPPNotOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is running and connected.
        '''.
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsPPOpen() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsPPOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCDMIS is running but its handle is currently not accessible!.
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISIsRunningButHandleNotAccessible() As String
            Get
                Return ResourceManager.GetString("msgPCDMISIsRunningButHandleNotAccessible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PCD session is not active..
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISNoActivePP() As String
            Get
                Return ResourceManager.GetString("msgPCDMISNoActivePP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to CAUTION:
        ''' No PCDMIS process is running, or its handle is currently not accessible.
        ''' Please start PCDMIS and connect to it..
        '''</summary>
        Public Shared ReadOnly Property msgPCDMISProcessNotFound() As String
            Get
                Return ResourceManager.GetString("msgPCDMISProcessNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Ready..
        '''</summary>
        Public Shared ReadOnly Property msgReady() As String
            Get
                Return ResourceManager.GetString("msgReady", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Connects/disconnects PCDLRN interface
        '''when toggled Off/On..
        '''</summary>
        Public Shared ReadOnly Property PCDConnectSwitch_Tooltip() As String
            Get
                Return ResourceManager.GetString("PCDConnectSwitch_Tooltip", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
