Namespace ViewModel
    ''' <summary>
    ''' Each message send should containn a unique element. Use Notifications to ensure uniqueness 
    ''' </summary>
    ''' <remarks></remarks>
    Public Module Notifications
        ''' <summary>
        ''' New GUIDs each run, so never persist these; they match only within one process.
        ''' </summary>
        Public ReadOnly GetWorkspaceLayout As String = Guid.NewGuid().ToString()
        Public ReadOnly LoadWorkspaceLayout As String = Guid.NewGuid().ToString()
    End Module
End Namespace
