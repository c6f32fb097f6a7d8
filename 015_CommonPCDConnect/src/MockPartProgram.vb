Imports Common.PCDManager

''' <summary>
''' Mock Part Program für Comment Management Testing
''' Simuliert ein PCDMIS Part Program ohne echte PCDLRN Abhängigkeiten
''' </summary>
Public Class MockPartProgram
    Implements IPartProgram

    Private _fullName As String
    Private _name As String
    Private _isDirty As Boolean = False
    Private _commands As MockCommandCollection

    ''' <summary>
    ''' Erstellt ein neues Mock Part Program
    ''' </summary>
    Public Sub New()
        ' Every default-constructed program has the same path and name. When several are held
        ' in MockPartPrograms, lookup by name or path finds only the first.
        _fullName = "C:\Test\MockProgram.prg"
        _name = "MockProgram.prg"
        _commands = New MockCommandCollection()
    End Sub

    ''' <summary>
    ''' Erstellt ein neues Mock Part Program mit spezifischem Pfad
    ''' </summary>
    Public Sub New(fullPath As String)
        _fullName = fullPath
        ' Example: "C:\Test\Program1.prg" gives the name "Program1.prg".
        _name = System.IO.Path.GetFileName(fullPath)
        _commands = New MockCommandCollection()
    End Sub

    ''' <summary>
    ''' Vollständiger Pfad zum Part Program
    ''' </summary>
    Public ReadOnly Property FullName() As String Implements IPartProgram.FullName
        Get
            Return _fullName
        End Get
    End Property

    ''' <summary>
    ''' Name des Part Programs
    ''' </summary>
    Public ReadOnly Property Name() As String Implements IPartProgram.Name
        Get
            Return _name
        End Get
    End Property

    ''' <summary>
    ''' Original PCDLRN Modified Eigenschaft - readonly wie im Interface
    ''' </summary>
    Public ReadOnly Property IsDirty() As Boolean Implements IPartProgram.IsDirty
        Get
            ' IsDirty and IsModified read the same field. Only MarkAsDirty, also called by
            ' AddTestCommands, sets it. Save, SaveAs and MarkAsClean clear it. Changing
            ' Commands does not mark the program dirty.
            Return _isDirty
        End Get
    End Property

    ''' <summary>
    ''' Gibt an ob das Part Program modifiziert wurde
    ''' Verwendet IsDirty für Kompatibilität mit WPF Bindings
    ''' </summary>
    Public ReadOnly Property IsModified() As Boolean
        Get
            Return _isDirty
        End Get
    End Property

    ''' <summary>
    ''' Zugriff auf die Mock Command Collection
    ''' </summary>
    Public ReadOnly Property Commands() As MockCommandCollection
        Get
            ' Same instance as MockCommands, so edits through either property are seen by
            ' both.
            Return _commands
        End Get
    End Property

    Private ReadOnly Property IPartProgram_Commands As ICommandCollection Implements IPartProgram.Commands
        Get
            Return _commands
        End Get
    End Property

    ''' <summary>
    ''' Speichert das Part Program
    ''' </summary>
    Public Sub Save() Implements IPartProgram.Save
        ' Einfache Simulation - setzt Modified auf False
        _isDirty = False

    End Sub

    ''' <summary>
    ''' Speichert das Part Program unter neuem Namen
    ''' </summary>
    Public Sub SaveAs(filePath As String) Implements IPartProgram.SaveAs
        ' Nothing is written. MockPartPrograms lookups read these fields live, so after SaveAs
        ' the program is found only by the new path or name.
        _fullName = filePath
        _name = System.IO.Path.GetFileName(filePath)
        _isDirty = False

    End Sub

    ''' <summary>
    ''' Führt das Part Program aus (Mock)
    ''' </summary>
    Public Sub Execute() Implements IPartProgram.Execute
        ' Mock - führt nichts wirklich aus

    End Sub

    ''' <summary>
    ''' Stoppt die Ausführung (Mock)
    ''' </summary>
    Public Sub StopExecution() Implements IPartProgram.StopExecution
        ' Mock - stoppt nichts

    End Sub

    ''' <summary>
    ''' Schließt das Part Program
    ''' </summary>
    Public Sub Close()
        ' Clears the commands but keeps the path, name and dirty flag. Removing the program
        ' from a MockPartPrograms list is left to that collection.
        _commands.Clear()

    End Sub

    ''' <summary>
    ''' Markiert das Part Program als modifiziert
    ''' </summary>
    Public Sub MarkAsDirty()
        _isDirty = True
    End Sub

    ''' <summary>
    ''' Markiert das Part Program als unmodifiziert
    ''' </summary>
    Public Sub MarkAsClean()
        _isDirty = False
    End Sub

    ''' <summary>
    ''' Zugriff auf die Mock Command Collection (interne Implementation)
    ''' </summary>
    Public ReadOnly Property MockCommands() As MockCommandCollection
        Get
            Return _commands
        End Get
    End Property

    ''' <summary>
    ''' Fügt mehrere Test-Commands hinzu
    ''' </summary>
    Public Sub AddTestCommands(count As Integer)
        ' The types repeat CIRCLE, PLANE, COMMENT starting at i = 1. A count of 5 gives
        ' CIRCLE, PLANE, COMMENT, CIRCLE, PLANE. The program is marked dirty even when count
        ' is zero or less.
        For i As Integer = 1 To count
            Dim testType As String = If(i Mod 3 = 0, "COMMENT",
                                       If(i Mod 3 = 1, "CIRCLE", "PLANE"))
            _commands.Add(testType)
        Next
        ' Part Program als modifiziert markieren
        MarkAsDirty()
    End Sub

    ''' <summary>
    ''' String Representation für Debugging
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"{_name} ({_commands.Count} commands, Modified: {_isDirty})"
    End Function

End Class
