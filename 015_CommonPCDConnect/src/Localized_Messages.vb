Imports System.ComponentModel

''' <summary>
''' Localized messages as shared readonly strings
''' </summary>
Public Class Localized_Messages

    ''' <summary>
    ''' ToolTip PCD Process not found!
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_PCDProcessNotFound As String
        Get
            ' Each property reads the resource on every call, so the text follows the current UI
            ' culture at the time of the read. Renaming a resource key means changing the matching
            ' property here too.
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISProcessNotFound
        End Get
    End Property
    ''' <summary>
    ''' Tooltip if Connected to PCDMIS
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_Connected As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISIsConnected
        End Get
    End Property

    ''' <summary>
    ''' Tooltip if not connected to PCDMIS
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_NotConnected As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISIsNotConnected
        End Get
    End Property
    ''' <summary>
    ''' Tooltip if Part Program is open
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_PPIsOpen As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISIsPPOpen
        End Get
    End Property

    ''' <summary>
    ''' Attention: Please open a part program first. 
    ''' </summary>
    Public Shared ReadOnly Property Hauptaktivität_BitteMessprogrammÖffnen As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgBitteMessprogrammÖffnen
        End Get
    End Property


    ''' <summary>
    ''' Ready
    ''' </summary>
    Public Shared ReadOnly Property Hauptaktivität_Ready As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgReady
        End Get
    End Property

    ''' <summary>
    ''' Tooltip if no Part Program is open
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_PPIsNotOpen As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISIsPPNotOpen
        End Get
    End Property

    ''' <summary>
    ''' Tooltip if PCDMIS is 64 bit and Client 32 bit
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_PCDIs64Bit_ClientIs32Bit As String
        Get
            ' The ToolTip_ bitness texts and the plain message bitness texts are separate
            ' properties, so a tooltip and a dialog can show different text for the same case.
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISIsNotConnected_PCDIs64Bit_PRTIs32Bit
        End Get
    End Property

    ''' <summary>
    ''' Tooltip if PCDMIS is 32 bit and Client 64 bit
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_PCDIs32Bit_ClientIs64Bit As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISIsNotConnected_PCDIs32Bit_PRTIs64Bit
        End Get
    End Property

    ''' <summary>
    ''' Tooltip if an unsupported process is running
    ''' </summary>
    Public Shared ReadOnly Property ToolTip_IsUnsupportedProcessRunning As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgIsUnsupportedProcessRunning
        End Get
    End Property

    ''' <summary>
    ''' Message if PCDMIS is running but cannot be accessed
    ''' </summary>
    Public Shared ReadOnly Property Message_PCDIsRunningButHandleNotAccessible As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISIsRunningButHandleNotAccessible
        End Get
    End Property

    ''' <summary>
    ''' If PCDMIS and Client are in different roles
    ''' </summary>
    Public Shared ReadOnly Property PCDAndClientInDifferentRoles As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDAndClientInDifferentRoles
        End Get
    End Property


    ''' <summary>
    ''' Message if PCDMIS is 64 bit and Client 32 bit
    ''' </summary>
    Public Shared ReadOnly Property PCDIs64Bit_ClientIs32Bit As String
        Get
            ' This reads the cannot-connect resource, not the not-connected one used by
            ' ToolTip_PCDIs64Bit_ClientIs32Bit.
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISCannotConnect_PCDIs64Bit_PRTIs32Bit
        End Get
    End Property

    ''' <summary>
    ''' Message if PCDMIS is 32 bit and Client 64 bit
    ''' </summary>
    Public Shared ReadOnly Property PCDIs32Bit_ClientIs64Bit As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISCannotConnect_PCDIs32Bit_PRTIs64Bit
        End Get
    End Property


    ''' <summary>
    ''' MessageCaption
    ''' </summary>
    Public Shared ReadOnly Property Caption As String
        Get
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.msgPCDMISCaption
        End Get
    End Property

End Class
