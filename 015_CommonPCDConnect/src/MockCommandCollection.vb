''' <summary>
''' Mock Command Collection für Testing
''' Simuliert eine PCDMIS Command Collection
''' </summary>
Public Class MockCommandCollection
    Implements IEnumerable(Of MockCommand), ICommandCollection

    ''' <summary>
    ''' List order is program order. Add and Insert always create new instances, so the same
    ''' object never appears twice through them.
    ''' </summary>
    Private _commands As New List(Of MockCommand)()
    Private _autoIdCounter As Integer = 1

    ''' <summary>
    ''' Anzahl der Commands
    ''' </summary>
    Public ReadOnly Property Count() As Integer Implements ICommandCollection.Count
        Get
            Return _commands.Count
        End Get
    End Property

    ''' <summary>
    ''' Command per Index abrufen
    ''' </summary>
    Default Public ReadOnly Property Item(index As Integer) As MockCommand
        Get
            ' An out-of-range index returns Nothing instead of throwing.
            If index >= 0 AndAlso index < _commands.Count Then
                Return _commands(index)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' IEnumerable Implementation für LINQ Support
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of MockCommand) Implements IEnumerable(Of MockCommand).GetEnumerator
        ' Changing the collection while enumerating makes the next MoveNext throw
        ' InvalidOperationException.
        Return _commands.GetEnumerator()
    End Function

    Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>
    ''' Neuen Command zur Collection hinzufügen
    ''' </summary>
    Public Function Add(commandTypeString As String) As MockCommand
        Dim cmd As New MockCommand(commandTypeString)
        _commands.Add(cmd)

        Return cmd
    End Function

    ''' <summary>
    ''' Command entfernen
    ''' </summary>
    Public Sub Remove(command As MockCommand)
        If command IsNot Nothing Then
            ' Removes the first entry equal by reference, since MockCommand does not override
            ' Equals. A command that is not in the list is ignored, and a clone with the same
            ' ID is not removed.
            _commands.Remove(command)
        End If
    End Sub

    Private Function ICommandCollection_Add(commandType As String) As ICommand Implements ICommandCollection.Add
        Return Add(commandType)
    End Function

    Private Sub ICommandCollection_Remove(command As ICommand) Implements ICommandCollection.Remove
        Remove(TryCast(command, MockCommand))
    End Sub

    Private Function ICommandCollection_GetEnumerator() As IEnumerator(Of ICommand) Implements IEnumerable(Of ICommand).GetEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>
    ''' Alle Commands löschen
    ''' </summary>
    Public Sub Clear()
        _commands.Clear()
    End Sub

    ''' <summary>
    ''' Command an spezifischer Position einfügen
    ''' </summary>
    Public Function Insert(index As Integer, commandTypeString As String) As MockCommand
        Dim cmd As New MockCommand(commandTypeString)

        ' An index equal to Count appends. A negative or larger index also appends instead of
        ' throwing.
        If index >= 0 AndAlso index <= _commands.Count Then
            _commands.Insert(index, cmd)
        Else
            _commands.Add(cmd)
        End If

        Return cmd
    End Function

    ''' <summary>
    ''' Command per ID suchen
    ''' </summary>
    Public Function GetByID(id As String) As MockCommand
        ' Returns the first match only, because IDs can repeat.
        Return _commands.FirstOrDefault(Function(c) c.ID = id)
    End Function

    ''' <summary>
    ''' Commands per Type suchen
    ''' </summary>
    Public Function GetByType(commandType As String) As List(Of MockCommand)
        ' Whole-string match ignoring case, unlike the substring rule behind IsComment and
        ' IsFeature. "circle" finds "CIRCLE" but not "CIRCLE_2".
        Return _commands.Where(Function(c) String.Equals(c.TypeString, commandType, StringComparison.OrdinalIgnoreCase)).ToList()
    End Function

    ''' <summary>
    ''' Alle Kommentare abrufen
    ''' </summary>
    Public Function GetComments() As List(Of MockCommand)
        ' Filters on the flag, so a command whose IsComment was set directly counts even if
        ' its type string lacks "COMMENT".
        Return _commands.Where(Function(c) c.IsComment).ToList()
    End Function

    ''' <summary>
    ''' Alle Features abrufen
    ''' </summary>
    Public Function GetFeatures() As List(Of MockCommand)
        Return _commands.Where(Function(c) c.IsFeature).ToList()
    End Function

    ''' <summary>
    ''' Test-Daten für Commands erstellen
    ''' </summary>
    Public Sub CreateTestData(Optional commentCount As Integer = 2,
                             Optional featureCount As Integer = 3,
                             Optional alignmentCount As Integer = 1)

        ' Kommentare hinzufügen
        For i As Integer = 1 To commentCount
            ' Appends to the existing commands without clearing them. A count of zero or less
            ' adds nothing of that kind.
            Add("COMMENT")
        Next

        ' Features hinzufügen
        For i As Integer = 1 To featureCount
            Dim featureTypes() As String = {"CIRCLE", "PLANE", "POINT"}
            ' i starts at 1, so the cycle starts at PLANE. A featureCount of 3 gives PLANE,
            ' POINT, CIRCLE.
            Dim featureType As String = featureTypes(i Mod featureTypes.Length)
            Add(featureType)
        Next

        ' Alignments hinzufügen
        For i As Integer = 1 To alignmentCount
            Add("ALIGNMENT")
        Next


    End Sub

    ''' <summary>
    ''' String Representation für Debugging
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"MockCommandCollection: {Count} commands"
    End Function
End Class
