' Keeps process-wide Boolean flags in shared properties, recording whether certain status messages
' have been shown, whether a connection has been made and whether a program has been opened. Every
' caller reads and writes the same values, which start as False. Reset_AllMessages sets only the
' process-not-found flag and the two bitness-mismatch flags back to False. The other flags keep
' their values until they are set directly.
Imports System.Windows

Public Class StatusMessages

    ''' <summary>
    ''' Shared backing fields live for the whole application domain, so a flag set in one place is
    ''' seen by all later callers.
    ''' </summary>
    Private Shared _HasBeenShown_ProcessNotFoundMessage As Boolean
    Public Shared Property HasBeenShown_ProcessNotFoundMessage() As Boolean
        Get
            Return _HasBeenShown_ProcessNotFoundMessage
        End Get
        Set(value As Boolean)
            _HasBeenShown_ProcessNotFoundMessage = value
        End Set
    End Property
    Private Shared _HasBeenShown_PCDIs64Bit_ClientIs32BitMessage As Boolean
    Public Shared Property HasBeenShown_PCDIs64Bit_ClientIs32BitMessage() As Boolean
        Get
            Return _HasBeenShown_PCDIs64Bit_ClientIs32BitMessage
        End Get
        Set(value As Boolean)
            _HasBeenShown_PCDIs64Bit_ClientIs32BitMessage = value
        End Set
    End Property
    ''' <summary>
    ''' Reset_AllMessages never changes this flag or the ones declared after it, so they keep their
    ''' values across a reset.
    ''' </summary>
    Private Shared _PCD_HasBeenConnectedAlready As Boolean
    Public Shared Property PCD_HasBeenConnectedAlready() As Boolean
        Get
            Return _PCD_HasBeenConnectedAlready
        End Get
        Set(value As Boolean)
            _PCD_HasBeenConnectedAlready = value
        End Set
    End Property
    Private Shared _PP_HasBeenOpenedAlready As Boolean
    Public Shared Property PP_HasBeenOpenedAlready() As Boolean
        Get
            Return _PP_HasBeenOpenedAlready
        End Get
        Set(value As Boolean)
            _PP_HasBeenOpenedAlready = value
        End Set
    End Property
    Private Shared _HasBeenShown_PCDIs32Bit_ClientIs64BitMessage As Boolean
    Public Shared Property HasBeenShown_PCDIs32Bit_ClientIs64BitMessage() As Boolean
        Get
            Return _HasBeenShown_PCDIs32Bit_ClientIs64BitMessage
        End Get
        Set(value As Boolean)
            _HasBeenShown_PCDIs32Bit_ClientIs64BitMessage = value
        End Set
    End Property
    Private Shared _HasBeenShown_IsUnsupportedProcessRunning As Boolean
    Public Shared Property HasBeenShown_IsUnsupportedProcessRunning() As Boolean
        Get
            Return _HasBeenShown_IsUnsupportedProcessRunning
        End Get
        Set(value As Boolean)
            _HasBeenShown_IsUnsupportedProcessRunning = value
        End Set
    End Property
    Private Shared _HasBeenShown_PCDAndClientInDifferentRoles As Boolean
    Public Shared Property HasBeenShown_PCDAndClientInDifferentRoles() As Boolean
        Get
            Return _HasBeenShown_PCDAndClientInDifferentRoles
        End Get
        Set(value As Boolean)
            _HasBeenShown_PCDAndClientInDifferentRoles = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True once all three assignments finish. If one throws, it shows a WPF warning box
    ''' with the exception text and returns False.
    ''' </summary>
    Public Shared Function Reset_AllMessages() As Boolean
        Dim Result As Boolean = False
        Try
            HasBeenShown_ProcessNotFoundMessage = False
            HasBeenShown_PCDIs64Bit_ClientIs32BitMessage = False
            HasBeenShown_PCDIs32Bit_ClientIs64BitMessage = False
            ' Result is set only after the assignments, so it stays False if any of them throws.
            Result = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "StatusMessages - Reset_AllMessages()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Result
    End Function
End Class
