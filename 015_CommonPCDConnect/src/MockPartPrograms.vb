''' <summary>
''' Mock Part Programs Collection für Comment Management Testing
''' Simuliert die PartPrograms Collection eines PCDMIS Applications
''' </summary>
Public Class MockPartPrograms
    Implements IEnumerable(Of MockPartProgram)

    ''' <summary>
    ''' List order decides lookups: the first match wins, and the first remaining program
    ''' becomes active after the active one is closed.
    ''' </summary>
    Private _partPrograms As New List(Of MockPartProgram)()
    ''' <summary>
    ''' May be Nothing. The Active setter accepts any program, even one not in the list, and Add
    ''' never changes it.
    ''' </summary>
    Private _activePartProgram As MockPartProgram = Nothing

    ''' <summary>
    ''' Anzahl der offenen Part Programs
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _partPrograms.Count
        End Get
    End Property

    ''' <summary>
    ''' Part Program per Index abrufen
    ''' </summary>
    Default Public ReadOnly Property Item(index As Integer) As MockPartProgram
        Get
            If index >= 0 AndAlso index < _partPrograms.Count Then
                Return _partPrograms(index)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Part Program per Name/Pfad abrufen
    ''' </summary>
    Default Public ReadOnly Property Item(nameOrPath As String) As MockPartProgram
        Get
            ' Matches the short name or the full path, ignoring case, and returns the first
            ' hit. "program1.prg" finds "C:\Test\Program1.prg". A Nothing argument matches
            ' nothing.
            Return _partPrograms.FirstOrDefault(Function(pp) pp.Name.Equals(nameOrPath, StringComparison.OrdinalIgnoreCase) OrElse
                                                            pp.FullName.Equals(nameOrPath, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    ''' <summary>
    ''' Aktives Part Program
    ''' </summary>
    Public Property Active() As MockPartProgram
        Get
            Return _activePartProgram
        End Get
        Set(ByVal value As MockPartProgram)
            _activePartProgram = value
        End Set
    End Property

    ''' <summary>
    ''' Simuliert das Öffnen eines neuen Part Programs
    ''' </summary>
    Public Function Open(filePath As String, Optional mode As String = "") As MockPartProgram
        ' Prüfen ob bereits geöffnet
        Dim existingPP = Me(filePath)
        ' Opening a listed program only re-activates it: its commands and dirty flag are kept
        ' and mode is ignored. Because names also match, "D:\Other\Program1.prg" re-activates
        ' "C:\Test\Program1.prg".
        If existingPP IsNot Nothing Then
            _activePartProgram = existingPP
            Return existingPP
        End If

        ' Neues Part Program erstellen
        Dim newPP As New MockPartProgram(filePath)
        ' New programs go to the end of the list and become active.
        _partPrograms.Add(newPP)
        _activePartProgram = newPP

        Return newPP
    End Function

    ''' <summary>
    ''' Simuliert das Schließen eines Part Programs
    ''' </summary>
    Public Sub Close(partProgram As MockPartProgram)
        If partProgram IsNot Nothing Then
            partProgram.Close()
            ' The program's commands are cleared before removal, so callers still holding the
            ' instance see an empty command list.
            _partPrograms.Remove(partProgram)

            ' Falls es das aktive war, neues aktives bestimmen
            If _activePartProgram Is partProgram Then
                ' The first remaining program becomes active, or Nothing when none remain.
                _activePartProgram = _partPrograms.FirstOrDefault()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Schließt ein Part Program per Pfad
    ''' </summary>
    Public Sub Close(filePath As String)
        Dim pp = Me(filePath)
        If pp IsNot Nothing Then
            Close(pp)
        End If
    End Sub

    ''' <summary>
    ''' Schließt alle Part Programs
    ''' </summary>
    Public Sub CloseAll()
        For Each pp In _partPrograms.ToList()
            pp.Close()
        Next
        ' Every program's commands are cleared before the list is emptied and Active is reset.
        _partPrograms.Clear()
        _activePartProgram = Nothing
    End Sub

    ''' <summary>
    ''' Fügt ein bestehendes Part Program hinzu (für Tests)
    ''' </summary>
    Public Sub Add(partProgram As MockPartProgram)
        ' Only the same instance counts as a duplicate. A second instance with the same path
        ' is added, and lookups will not reach it.
        If partProgram IsNot Nothing AndAlso Not _partPrograms.Contains(partProgram) Then
            _partPrograms.Add(partProgram)
        End If
    End Sub

    ''' <summary>
    ''' Entfernt ein Part Program (ohne Close zu rufen)
    ''' </summary>
    Public Sub Remove(partProgram As MockPartProgram)
        If partProgram IsNot Nothing Then
            ' Unlike Close, the commands are kept. Active becomes Nothing instead of moving to
            ' the next program.
            _partPrograms.Remove(partProgram)

            ' Falls es das aktive war, aktives zurücksetzen
            If _activePartProgram Is partProgram Then
                _activePartProgram = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prüft ob ein Part Program mit dem Pfad geöffnet ist
    ''' </summary>
    Public Function Contains(filePath As String) As Boolean
        ' True also when only the file name matches a listed program.
        Return Me(filePath) IsNot Nothing
    End Function

    ''' <summary>
    ''' IEnumerable Implementation für LINQ Support
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of MockPartProgram) Implements IEnumerable(Of MockPartProgram).GetEnumerator
        Return _partPrograms.GetEnumerator()
    End Function

    Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>
    ''' Alle Part Programs als Liste abrufen
    ''' </summary>
    Public Function GetAll() As List(Of MockPartProgram)
        ' A new list holding the same program instances. Changing the list does not affect
        ' this collection.
        Return New List(Of MockPartProgram)(_partPrograms)
    End Function

    ''' <summary>
    ''' Nur modifizierte Part Programs abrufen
    ''' </summary>
    Public Function GetModified() As List(Of MockPartProgram)
        ' Returns a separate list, so saving its entries while iterating is allowed.
        Return _partPrograms.Where(Function(pp) pp.IsModified).ToList()
    End Function

    ''' <summary>
    ''' Part Program per Dateipfad suchen
    ''' </summary>
    Public Function FindByPath(fullPath As String) As MockPartProgram
        Return _partPrograms.FirstOrDefault(Function(pp) pp.FullName.Equals(fullPath, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Part Program per Namen suchen
    ''' </summary>
    Public Function FindByName(name As String) As MockPartProgram
        Return _partPrograms.FirstOrDefault(Function(pp) pp.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Test-Daten für Testing erstellen
    ''' </summary>
    Public Sub CreateTestData(Optional programCount As Integer = 3)
        ' Appends to the existing programs. Each new program gets 5 commands and is marked
        ' dirty, so calling SaveAllModified right after returns at least programCount.
        ' Repeated calls reuse the same paths.
        For i As Integer = 1 To programCount
            Dim pp As New MockPartProgram($"C:\Test\Program{i}.prg")
            pp.AddTestCommands(5)
            _partPrograms.Add(pp)
        Next

        ' Erstes Programm als aktiv setzen
        If _partPrograms.Count > 0 Then
            ' The first program in the list becomes active, which may be one that existed
            ' before this call.
            _activePartProgram = _partPrograms(0)

        End If
    End Sub

    ''' <summary>
    ''' Simuliert SaveAll für alle modifizierten Programms
    ''' </summary>
    Public Function SaveAllModified() As Integer
        Dim savedCount As Integer = 0
        ' The count is the number of programs that were dirty before saving. Afterwards none
        ' are dirty.
        For Each pp In GetModified()
            pp.Save()
            savedCount += 1
        Next

        Return savedCount
    End Function

    ''' <summary>
    ''' String Representation für Debugging
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim modifiedCount = GetModified().Count
        Dim activeName = If(_activePartProgram IsNot Nothing, $", Active: {_activePartProgram.Name}", "")
        Return $"MockPartPrograms: {Count} programs ({modifiedCount} modified{activeName})"
    End Function

    ''' <summary>
    ''' Statische Factory-Methode zum Erstellen mit bestehenden Programms
    ''' </summary>
    Public Shared Function CreateWithPrograms(ParamArray filePaths As String()) As MockPartPrograms
        Dim collection As New MockPartPrograms()
        ' Duplicate paths each produce a separate program because Add only skips identical
        ' instances. An empty argument list leaves Active as Nothing.
        For Each path In filePaths
            Dim pp As New MockPartProgram(path)
            collection.Add(pp)
        Next

        If collection.Count > 0 Then
            collection.Active = collection(0)
        End If

        Return collection
    End Function

    ''' <summary>
    ''' Statische Factory-Methode zum Erstellen einer leeren Collection
    ''' </summary>
    Public Shared Function CreateEmpty() As MockPartPrograms
        Return New MockPartPrograms()
    End Function

End Class
