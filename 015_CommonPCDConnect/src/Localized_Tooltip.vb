''' <summary>
''' Localized tooltips as shared readonly strings
''' </summary>
Public Class Localized_Tooltip

    ''' <summary>
    ''' ToolTip Connect/Disconnect to PCDMIS
    ''' </summary>
    Public Shared ReadOnly Property PCDConnectSwitch As String
        Get
            ' Read per call from the resource, so the text follows the current UI culture.
            Return Common.PCDConnect.PCDConnectResource.ResourcePCDConnect.PCDConnectSwitch_Tooltip
        End Get
    End Property



End Class
