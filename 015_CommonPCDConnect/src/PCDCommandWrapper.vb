Imports System.Runtime.InteropServices

''' <summary>
''' Wrapper implementation for ICommand that delegates to PCDLRN.Command.
''' This wrapper allows PCDLRN commands to be used through the abstraction layer.
''' </summary>
''' <summary>
''' Wrapper class that implements ICommand by delegating to PCDLRN.Command.
''' </summary>
Public Class PCDCommandWrapper
    Implements ICommand
    Implements IDisposable

    ''' <summary>
    ''' After Dispose, getters return String.Empty or False and the Comment setter throws
    ''' ObjectDisposedException. COM failures in getters are traced and turned into the same
    ''' defaults, so an empty ID can mean either case.
    ''' </summary>
    Private ReadOnly _command As PCDLRN.Command
    Private _disposed As Boolean = False

    ''' <summary>
    ''' Initializes a new instance of the PCDCommandWrapper class.
    ''' </summary>
    ''' <param name="command">The PCDLRN.Command instance to wrap.</param>
    Public Sub New(command As PCDLRN.Command)
        If command Is Nothing Then
            Throw New ArgumentNullException(NameOf(command), "Command cannot be null")
        End If
        _command = command
    End Sub

    ''' <summary>
    ''' Gets the unique identifier for this command.
    ''' </summary>
    Public ReadOnly Property ID As String Implements ICommand.ID
        Get
            If _disposed Then Return String.Empty

            Dim result As String

            Try
                ' Direct COM call
                result = _command?.ID
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandWrapper.ID failed: {ex.Message}")
                result = String.Empty
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Gets the type of this command as its numeric OBTYPE value.
    ''' </summary>
    Public ReadOnly Property Type As String Implements ICommand.Type
        Get
            If _disposed Then Return String.Empty

            Dim result As String

            ' Type is exposed as the numeric OBTYPE value in text, the same form Add accepts. Any
            ' failure, including a missing value, yields String.Empty.
            Try
                ' Direct COM call
                result = CStr(CInt(CType(_command?.Type, PCDLRN.OBTYPE?).Value))
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandWrapper.Type failed: {ex.Message}")
                result = String.Empty
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the comment text for this command.
    ''' </summary>
    Public Property Comment As String Implements ICommand.Comment
        Get
            If _disposed Then Return String.Empty

            Dim result As String

            ' The comment text lives on the CommentCommand sub-object, so commands without one
            ' read as empty.
            Try
                ' Direct COM call
                ' Note: PCDLRN.ICommand has a CommentCommand property, not direct Comment property
                ' The CommentCommand property returns an IComment with a Comment property
                If _command.CommentCommand IsNot Nothing Then
                    result = CType(_command.CommentCommand, PCDLRN.IComment).Comment
                Else
                    result = String.Empty
                End If
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandWrapper.Comment (Get) failed: {ex.Message}")
                result = String.Empty
            End Try

            Return result
        End Get
        Set(value As String)
            If _disposed Then
                Throw New ObjectDisposedException("PCDCommandWrapper")
            End If

            ' Setting a comment on a command with no CommentCommand is silently ignored. COM
            ' errors are traced and rethrown.
            Try
                ' Direct COM call
                ' Note: PCDLRN.ICommand has a CommentCommand property, not direct Comment property
                If _command IsNot Nothing AndAlso _command.CommentCommand IsNot Nothing Then
                    CType(_command.CommentCommand, PCDLRN.IComment).Comment = value
                End If
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandWrapper.Comment (Set) failed: {ex.Message}")
                Throw
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Gets a value indicating whether this command is a comment command.
    ''' </summary>
    Public ReadOnly Property IsComment As Boolean Implements ICommand.IsComment
        Get
            If _disposed Then Return False

            Dim result As Boolean

            ' A failed COM read reports False, the same as a command that is not a comment; the
            ' same holds for IsFeature and IsAlignment.
            Try
                ' Direct COM call
                result = _command?.IsComment
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandWrapper.IsComment failed: {ex.Message}")
                result = False
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether this command is a feature command.
    ''' </summary>
    Public ReadOnly Property IsFeature As Boolean Implements ICommand.IsFeature
        Get
            If _disposed Then Return False

            Dim result As Boolean

            Try
                ' Direct COM call
                result = _command?.IsFeature
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandWrapper.IsFeature failed: {ex.Message}")
                result = False
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether this command is an alignment command.
    ''' </summary>
    Public ReadOnly Property IsAlignment As Boolean Implements ICommand.IsAlignment
        Get
            If _disposed Then Return False

            Dim result As Boolean

            Try
                ' Direct COM call
                result = _command?.IsAlignment
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandWrapper.IsAlignment failed: {ex.Message}")
                result = False
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Gets the underlying PCDLRN.Command instance.
    ''' This is used internally to unwrap commands for PCDMIS API calls.
    ''' </summary>
    Public ReadOnly Property UnderlyingCommand As PCDLRN.Command
        Get
            ' Still returned after Dispose, when the COM reference may already be released.
            Return _command
        End Get
    End Property

    ''' <summary>
    ''' Releases the unmanaged COM object reference.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposing flag is not consulted. A failed release still marks the wrapper disposed,
        ' so the release is never retried.
        If Not _disposed Then
            If _command IsNot Nothing Then
                Try
                    Marshal.ReleaseComObject(_command)
                Catch
                    ' Ignore COM exceptions during cleanup
                End Try
            End If
            _disposed = True
        End If
    End Sub

    ''' <summary>
    ''' Releases the COM object reference.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
