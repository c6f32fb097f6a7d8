Imports System.Runtime.InteropServices
Imports PCDLRN.OBTYPE

''' <summary>
''' Wrapper implementation for ICommandCollection that delegates to PCDLRN.Commands.
''' This wrapper allows PCDLRN command collections to be used through the abstraction layer.
''' </summary>
''' <summary>
''' Wrapper class that implements ICommandCollection by delegating to PCDLRN.Commands.
''' </summary>
Public Class PCDCommandCollectionWrapper
    Implements ICommandCollection
    Implements IDisposable

    ''' <summary>
    ''' Reads on a disposed wrapper return empty defaults (0, Nothing, an empty enumerator). Add and
    ''' Remove throw ObjectDisposedException instead.
    ''' </summary>
    Private ReadOnly _commands As PCDLRN.Commands
    Private _disposed As Boolean = False

    ''' <summary>
    ''' Initializes a new instance of the PCDCommandCollectionWrapper class.
    ''' </summary>
    ''' <param name="commands">The PCDLRN.Commands instance to wrap.</param>
    Public Sub New(commands As PCDLRN.Commands)
        If commands Is Nothing Then
            Throw New ArgumentNullException(NameOf(commands), "Commands collection cannot be null")
        End If
        _commands = commands
    End Sub

    ''' <summary>
    ''' Gets the number of commands in the collection.
    ''' </summary>
    Public ReadOnly Property Count As Integer Implements ICommandCollection.Count
        Get
            If _disposed Then Return 0

            ' If the COM call fails, zero commands are reported instead of throwing, so an empty
            ' program and a failed read look the same.
            Dim result As Integer

            Try
                ' Direct COM call
                result = _commands?.Count
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandCollectionWrapper.Count failed: {ex.Message}")
                result = 0
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Gets a command by index (0-based).
    ''' </summary>
    ''' <param name="index">The 0-based index of the command to retrieve.</param>
    ''' <returns>The ICommand at the specified index.</returns>
    Default Public ReadOnly Property Item(index As Integer) As ICommand
        Get
            If _disposed Then Return Nothing

            Dim result As ICommand

            ' Callers use 0-based indexes but the COM collection is 1-based, so index 0 fetches
            ' item 1; with Count = 5 the valid range is 0 to 4. Failing or out-of-range lookups
            ' return Nothing.
            Try
                ' Direct COM call
                ' Convert 0-based to 1-based index
                Dim pcdCommand = _commands?.Item(index + 1)
                If pcdCommand IsNot Nothing Then
                    ' Every read creates a fresh wrapper, so two reads of the same index give
                    ' different ICommand instances.
                    result = New PCDCommandWrapper(pcdCommand)
                Else
                    result = Nothing
                End If
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDCommandCollectionWrapper.Item({index}) failed: {ex.Message}")
                result = Nothing
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Adds a new command to the collection.
    ''' </summary>
    ''' <param name="commandType">The command type as a name or as numeric OBTYPE text.</param>
    ''' <returns>The newly created ICommand.</returns>
    Public Function Add(commandType As String) As ICommand Implements ICommandCollection.Add
        If _disposed Then
            Throw New ObjectDisposedException("PCDCommandCollectionWrapper")
        End If

        If String.IsNullOrWhiteSpace(commandType) Then
            Throw New ArgumentException("Command type cannot be null or empty", NameOf(commandType))
        End If

        Dim result As ICommand

        ' commandType is a name known to CommandTypeMapper or numeric text. Anything else
        ' throws here and is traced and rethrown.
        Try
            ' Direct COM call
            Dim pcdCommand = _commands?.Add(CommandTypeMapper.StringToOBTYPE(commandType), True)
            If pcdCommand IsNot Nothing Then
                result = New PCDCommandWrapper(pcdCommand)
            Else
                result = Nothing
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDCommandCollectionWrapper.Add('{commandType}') failed: {ex.Message}")
            Throw
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Removes a command from the collection.
    ''' </summary>
    ''' <param name="command">The command to remove.</param>
    Public Sub Remove(command As ICommand) Implements ICommandCollection.Remove
        If _disposed Then
            Throw New ObjectDisposedException("PCDCommandCollectionWrapper")
        End If

        If command Is Nothing Then Return

        ' Removal goes through the wrapped command's own Remove, so only PCDCommandWrapper
        ' instances are removed. Any other ICommand implementation is ignored without error.
        Try
            ' Direct COM call
            ' The underlying PCDLRN command's Remove() method is called directly,
            ' not _commands.Remove().
            If TypeOf command Is PCDCommandWrapper Then
                Dim wrapper = DirectCast(command, PCDCommandWrapper)
                Dim pcdCommand = wrapper.UnderlyingCommand
                If pcdCommand IsNot Nothing Then
                    pcdCommand.Remove()
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDCommandCollectionWrapper.Remove failed: {ex.Message}")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns an enumerator that iterates through the collection.
    ''' </summary>
    ''' <returns>An enumerator for the collection.</returns>
    ''' <remarks>
    ''' The enumerator is eagerly evaluated - all commands are collected during GetEnumerator().
    ''' </remarks>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of ICommand) Implements System.Collections.Generic.IEnumerable(Of ICommand).GetEnumerator

        If _disposed Then Return Enumerable.Empty(Of ICommand)().GetEnumerator()

        Dim result As System.Collections.Generic.IEnumerator(Of ICommand)

        Try
            ' Direct COM call
            ' Collect all commands into a list
            Dim commandList = New System.Collections.Generic.List(Of ICommand)()

            If _commands IsNot Nothing Then
                Dim count As Integer = _commands.Count
                For i As Integer = 1 To count
                    Try
                        Dim pcdCommand = _commands.Item(i)
                        If pcdCommand IsNot Nothing Then
                            commandList.Add(New PCDCommandWrapper(pcdCommand))
                        End If
                    Catch ex As Exception
                        System.Diagnostics.Trace.WriteLine($"PCDCommandCollectionWrapper.GetEnumerator - Skipping command {i}: {ex.Message}")
                        ' Continue with next command
                    End Try
                Next
            End If

            result = commandList.GetEnumerator()
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDCommandCollectionWrapper.GetEnumerator failed: {ex.Message}")
            result = Enumerable.Empty(Of ICommand)().GetEnumerator()
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Non-generic enumerator implementation.
    ''' </summary>
    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>
    ''' Releases the unmanaged COM object reference.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the first call releases the COM reference; later calls do nothing. Wrappers over
        ' the same COM object can share one runtime callable wrapper, so releasing it may leave
        ' those others unusable.
        If Not _disposed Then
            If _commands IsNot Nothing Then
                Try
                    Marshal.ReleaseComObject(_commands)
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
