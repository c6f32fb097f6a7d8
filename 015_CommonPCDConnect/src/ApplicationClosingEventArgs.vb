''' <summary>
''' Event arguments for the application closing
''' </summary>
Public Class ApplicationClosingEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' True if the user closes the application
    ''' </summary>
    Public Property UserExit As Boolean

    ''' <summary>
    ''' Number of lock objects
    ''' </summary>
    Public Property LockObjectCount As Integer

    ''' <summary>
    ''' lockCount is stored as given with no range check.
    ''' </summary>
    Public Sub New(userExit As Boolean, lockCount As Integer)
        Me.UserExit = userExit
        LockObjectCount = lockCount
    End Sub
End Class
