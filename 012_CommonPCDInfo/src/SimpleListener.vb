' A TraceListener that shows every Write or WriteLine as a modal message box, prefixed "Write: "
' or "WriteLine: ". Once registered, each trace call waits for the user to close the box.
Imports System.Security.Permissions

Public Class SimpleListener
    Inherits TraceListener

    ' - Simple TraceListener from MSDN
    <HostProtectionAttribute(SecurityAction.LinkDemand, Synchronization:=True)> _
    Public Overrides Sub Write(ByVal message As String)
        MsgBox("Write: " + message)
        Return
    End Sub

    <HostProtectionAttribute(SecurityAction.LinkDemand, Synchronization:=True)> _
    Public Overrides Sub WriteLine(ByVal message As String)
        MsgBox("WriteLine: " + message)
        Return
    End Sub
End Class
