Namespace Global.TaskDialogInterop

    ''' <summary>
    ''' The predefined task dialog buttons; each is its own bit, so they combine.
    ''' </summary>
    <Flags>
    Public Enum TaskDialogCommonButtons
        None = 0
        OK = 1
        Cancel = 2
        Yes = 4
        No = 8
        Close = 16
        Retry = 32
    End Enum

    ''' <summary>The main icon of a task dialog.</summary>
    Public Enum VistaTaskDialogIcon
        None
        Information
        Warning
        [Error]
        Shield
    End Enum

    ''' <summary>The common button that closed the task dialog; None for a command button.</summary>
    Public Enum TaskDialogSimpleResult
        None
        Ok
        Cancel
        Yes
        No
        Close
        Retry
    End Enum

    ''' <summary>The kind of notification passed to a task dialog callback.</summary>
    Public Enum VistaTaskDialogNotification
        Created
    End Enum

    ''' <summary>Notifies the caller about events in the task dialog.</summary>
    Public Delegate Function TaskDialogCallback(sender As Object, args As VistaTaskDialogNotificationArgs, callbackData As Object) As Boolean

End Namespace
