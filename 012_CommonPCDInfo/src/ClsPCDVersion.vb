''' <summary>
''' Holds two text values for one installed version: a version number and a full path. Each value is
''' stored in a protected field so derived classes can reach it, and each is read and written only
''' through a plain property.
''' </summary>
Public Class ClsPCDVersion

#Region "Member Variables"
    ' - Collector
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _VersionNumber As String
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _VersionFullPath As String
#End Region

#Region "Properties"
    ' - Collector
    Public Property VersionNumber As String
        Get
            Return _VersionNumber
        End Get
        Set(value As String)
            _VersionNumber = value
        End Set
    End Property

    Public Property VersionFullPath As String
        Get
            Return _VersionFullPath
        End Get
        Set(value As String)
            _VersionFullPath = value
        End Set
    End Property
#End Region

End Class
