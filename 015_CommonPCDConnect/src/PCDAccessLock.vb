Imports System.Threading

''' <summary>
''' Shared lock object for serializing PCDMIS access across multiple ViewModels
''' Prevents race conditions when multiple ViewModels access PCDMIS simultaneously
''' </summary>
Public NotInheritable Class PCDAccessLock
    ''' <summary>
    ''' Semaphore for serializing PCDMIS access
    ''' Allows only one thread to access PCDMIS at a time across all ViewModels
    ''' </summary>
    Private Shared ReadOnly _semaphore As New SemaphoreSlim(1, 1)

    ''' <summary>
    ''' Private constructor to prevent instantiation
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Acquires the shared PCDMIS access lock
    ''' Blocks until the lock is acquired
    ''' </summary>
    Public Shared Sub AcquirePCDAccess()
        ' Not reentrant: a holder that calls this again waits on itself forever. Every acquire
        ' needs a matching ReleasePCDAccess, usually in a Finally block.
        _semaphore.Wait()
    End Sub

    ''' <summary>
    ''' Releases the shared PCDMIS access lock if it is currently held
    ''' </summary>
    Public Shared Sub ReleasePCDAccess()
        ' Release is not tied to the acquiring caller. The count check turns a release with no
        ' holder into a no-op instead of a SemaphoreFullException.
        If _semaphore.CurrentCount = 0 Then
            _semaphore.Release()
        End If
    End Sub

    ''' <summary>
    ''' Checks if the shared PCDMIS access lock is currently held
    ''' </summary>
    Public Shared ReadOnly Property IsLocked As Boolean
        Get
            ' This is a snapshot; another thread can take or release the lock right after it is
            ' read.
            Return _semaphore.CurrentCount = 0
        End Get
    End Property

    ''' <summary>
    ''' Acquires the shared PCDMIS access lock asynchronously
    ''' </summary>
    ''' <param name="cancellationToken">Cancellation token to cancel the acquisition</param>
    ''' <returns>Task that completes when the lock is acquired</returns>
    Public Shared Async Function AcquirePCDAccessAsync(cancellationToken As CancellationToken) As Task
        ' When cancelled, WaitAsync throws OperationCanceledException and the lock is not held, so
        ' it must not be released in that case.
        Await _semaphore.WaitAsync(cancellationToken)
    End Function
End Class
