Imports System.Runtime.InteropServices

''' <summary>
''' Wrapper implementation for IPartProgram that delegates to PCDLRN.PartProgram.
''' This wrapper allows PCDLRN part programs to be used through the abstraction layer.
''' </summary>
''' <summary>
''' Wrapper class that implements IPartProgram by delegating to PCDLRN.PartProgram.
''' </summary>
Public Class PCDPartProgramWrapper
    Implements IPartProgram
    Implements IDisposable

    ''' <summary>
    ''' After Dispose, reads return empty values or Nothing and Close does nothing. Save, SaveAs,
    ''' Execute and StopExecution throw ObjectDisposedException.
    ''' </summary>
    Private ReadOnly _partProgram As PCDLRN.PartProgram
    Private _disposed As Boolean = False

    ''' <summary>
    ''' Initializes a new instance of the PCDPartProgramWrapper class.
    ''' </summary>
    ''' <param name="partProgram">The PCDLRN.PartProgram instance to wrap.</param>
    Public Sub New(partProgram As PCDLRN.PartProgram)
        If partProgram Is Nothing Then
            Throw New ArgumentNullException(NameOf(partProgram), "PartProgram cannot be null")
        End If
        _partProgram = partProgram
    End Sub

    ''' <summary>
    ''' Gets the full path of the part program.
    ''' </summary>
    Public ReadOnly Property FullName As String Implements IPartProgram.FullName
        Get
            If _disposed Then Return String.Empty
            Return _partProgram?.FullName
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the part program.
    ''' </summary>
    Public ReadOnly Property Name As String Implements IPartProgram.Name
        Get
            If _disposed Then Return String.Empty
            Return _partProgram?.Name
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the part program has unsaved changes.
    ''' </summary>
    Public ReadOnly Property IsDirty As Boolean Implements IPartProgram.IsDirty
        Get
            If _disposed Then Return False

            ' The null-conditional access yields Boolean?, so .Value is used
            Return CType(_partProgram?.IsModified, Boolean?).Value
        End Get
    End Property

    ''' <summary>
    ''' Gets the command collection for this part program.
    ''' </summary>
    Public ReadOnly Property Commands As ICommandCollection Implements IPartProgram.Commands
        Get
            If _disposed Then Return Nothing

            Dim result As ICommandCollection

            ' Each read returns a new collection wrapper, and disposing that wrapper releases its
            ' collection reference.
            Try
                ' Direct COM call
                Dim pcdCommands As PCDLRN.Commands = _partProgram?.Commands
                If pcdCommands IsNot Nothing Then
                    result = New PCDCommandCollectionWrapper(pcdCommands)
                Else
                    result = Nothing
                End If
            Catch ex As Exception
                System.Diagnostics.Trace.WriteLine($"PCDPartProgramWrapper.Commands failed: {ex.Message}")
                result = Nothing
            End Try

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Saves the part program.
    ''' </summary>
    Public Sub Save() Implements IPartProgram.Save
        If _disposed Then
            Throw New ObjectDisposedException("PCDPartProgramWrapper")
        End If

        ' Unlike the getters, save and execute failures are traced and rethrown so the caller sees
        ' them.
        Try
            ' Direct COM call
            _partProgram?.Save()
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDPartProgramWrapper.Save failed: {ex.Message}")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves the part program to a new file path.
    ''' </summary>
    ''' <param name="filePath">The file path to save to.</param>
    Public Sub SaveAs(filePath As String) Implements IPartProgram.SaveAs
        If _disposed Then
            Throw New ObjectDisposedException("PCDPartProgramWrapper")
        End If

        If String.IsNullOrWhiteSpace(filePath) Then
            Throw New ArgumentException("File path cannot be null or empty", NameOf(filePath))
        End If

        Try
            ' Direct COM call
            _partProgram?.SaveAs(filePath)
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDPartProgramWrapper.SaveAs failed: {ex.Message}")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Synchronously executes the part program using the EXECUTE method.
    ''' </summary>
    Public Sub Execute() Implements IPartProgram.Execute
        If _disposed Then
            Throw New ObjectDisposedException("PCDPartProgramWrapper")
        End If

        ' EXECUTE runs on the calling thread and returns only when the COM call returns, so the
        ' caller is blocked for the whole run.
        Try
            ' Direct COM call
            _partProgram?.EXECUTE()
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDPartProgramWrapper.Execute failed: {ex.Message}")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Stops execution of the part program.
    ''' </summary>
    ''' <remarks>
    ''' PCDLRN.PartProgram does not expose a direct execution stop method,
    ''' so this method only writes a trace message.
    ''' </remarks>
    Public Sub StopExecution() Implements IPartProgram.StopExecution
        If _disposed Then
            Throw New ObjectDisposedException("PCDPartProgramWrapper")
        End If

        ' No COM call is made here, so a run started by Execute is not halted.
        Try
            ' Note: PCDLRN.PartProgram doesn't have a direct "StopExecution" method
            System.Diagnostics.Trace.WriteLine("PCDPartProgramWrapper.StopExecution: Not directly supported by PCDLRN.PartProgram")
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDPartProgramWrapper.StopExecution failed: {ex.Message}")
            ' Don't throw - this is not critical
        End Try
    End Sub

    ''' <summary>
    ''' Closes the part program.
    ''' </summary>
    Public Sub Close()
        If _disposed Then Return

        ' Close errors are traced and swallowed, so disposal can continue to the release below.
        Try
            ' Direct COM call
            _partProgram?.Close()
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine($"PCDPartProgramWrapper.Close failed: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Gets the underlying PCDLRN.PartProgram instance.
    ''' This is used internally to unwrap part programs for PCDMIS API calls.
    ''' </summary>
    Public ReadOnly Property UnderlyingPartProgram As PCDLRN.PartProgram
        Get
            Return _partProgram
        End Get
    End Property

    ''' <summary>
    ''' Releases the unmanaged COM object reference.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not _disposed Then
            ' Close runs only on explicit Dispose, and before the release, because it needs the
            ' live COM reference.
            If disposing Then
                ' Close the part program before releasing COM reference
                Try
                    Close()
                Catch
                    ' Ignore close errors during disposal
                End Try
            End If

            ' Release COM reference
            If _partProgram IsNot Nothing Then
                Try
                    Marshal.ReleaseComObject(_partProgram)
                Catch
                    ' Ignore COM exceptions during cleanup
                End Try
            End If
            ' Set even when the release fails, so Dispose is not retried.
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
