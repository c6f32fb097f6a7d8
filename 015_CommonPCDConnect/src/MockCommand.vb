''' <summary>
''' Mock Command für Testing - ohne PCDLRN Abhängigkeiten
''' Simuliert wichtige Eigenschaften eines PCDMIS Commands
''' </summary>
Public Class MockCommand
    Implements ICommand
    ''' <summary>
    ''' Every constructor sets this. The parameterless one generates "CMD_" plus the first 8
    ''' characters of a new GUID, e.g. "CMD_3f2a9c1b". The (id, type) overload takes the
    ''' caller's value unchanged, so it may be Nothing or repeat another command's ID.
    ''' </summary>
    Private _id As String = String.Empty
    ''' <summary>
    ''' Stays 0 when the type string is null or empty, and is set to 0 when the mapper throws.
    ''' </summary>
    Private _type As PCDLRN.OBTYPE
    Private _typeString As String = String.Empty
    Private _marked As Boolean = False
    Private _comment As String = String.Empty
    Private _IsComment As Boolean
    Private _IsFeature As Boolean
    Private _IsAlignment As Boolean

    ''' <summary>
    ''' Erstellt einen neuen Mock Command
    ''' </summary>
    Public Sub New()
        ' Eindeutige ID generieren
        _id = $"CMD_{System.Guid.NewGuid().ToString().Substring(0, 8)}"
    End Sub

    ''' <summary>
    ''' Erstellt einen Mock Command mit spezifischem Typ
    ''' </summary>
    Public Sub New(commandType As String)
        ' Chains to the parameterless constructor so that this overload also gets a generated
        ' ID before the flags are derived.
        Me.New()
        _typeString = commandType
        SetPropertiesFromType(commandType)
    End Sub

    ''' <summary>
    ''' Erstellt einen Mock Command mit ID und Typ
    ''' </summary>
    Public Sub New(id As String, commandType As String)
        ' No ID is generated here. This is why Clone and the Create* factories with an id can
        ' produce commands that share an ID.
        _id = id
        _typeString = commandType
        SetPropertiesFromType(commandType)
    End Sub

    ''' <summary>
    ''' Eindeutige Command ID
    ''' </summary>
    Public ReadOnly Property ID() As String Implements ICommand.ID
        Get
            Return _id
        End Get
    End Property

    ''' <summary>
    ''' PCDLRN Command Type
    ''' </summary>
    Public ReadOnly Property Type() As PCDLRN.OBTYPE
        Get
            Return _type
        End Get
    End Property

    ''' <summary>
    ''' The type as numeric OBTYPE text, as PCDCommandWrapper.Type gives it.
    ''' </summary>
    Private ReadOnly Property ICommand_Type() As String Implements ICommand.Type
        Get
            Return CStr(CInt(_type))
        End Get
    End Property

    ''' <summary>
    ''' Gibt an ob das Command markiert ist
    ''' </summary>
    Public Property Marked() As Boolean
        Get
            Return _marked
        End Get
        Set(ByVal value As Boolean)
            _marked = value
        End Set
    End Property

    ''' <summary>
    ''' Command Type als String (für Debugging)
    ''' </summary>
    Public Property TypeString() As String
        Get
            Return _typeString
        End Get
        Set(ByVal value As String)
            _typeString = value
            ' Re-derives IsComment, IsFeature, IsAlignment and Type, overwriting values that
            ' were set directly. A null or empty value changes only TypeString.
            SetPropertiesFromType(value)
        End Set
    End Property

    ''' <summary>
    ''' Ist es ein Kommentar?
    ''' </summary>
    Public Property IsComment() As Boolean Implements ICommand.IsComment
        Get
            Return _IsComment
        End Get
        Set(ByVal value As Boolean)
            _IsComment = value
        End Set
    End Property

    ''' <summary>
    ''' Ist es ein Feature (Measurement)?
    ''' </summary>
    Public Property IsFeature() As Boolean Implements ICommand.IsFeature
        Get
            Return _IsFeature
        End Get
        Set(ByVal value As Boolean)
            _IsFeature = value
        End Set
    End Property

    ''' <summary>
    ''' Ist es ein Alignment?
    ''' </summary>
    Public Property IsAlignment() As Boolean Implements ICommand.IsAlignment
        Get
            Return _IsAlignment
        End Get
        Set(ByVal value As Boolean)
            _IsAlignment = value
        End Set
    End Property

    ''' <summary>
    ''' Kommentar-Text (falls IsComment = True)
    ''' </summary>
    Public Property Comment() As String Implements ICommand.Comment
        Get
            Return _comment
        End Get
        Set(ByVal value As String)
            _comment = value
        End Set
    End Property

    ''' <summary>
    ''' Setzt die Eigenschaften basierend auf dem Command Type
    ''' </summary>
    Private Sub SetPropertiesFromType(commandType As String)
        ' Null or empty input leaves every flag and Type as they were.
        If String.IsNullOrEmpty(commandType) Then Return

        ' Matching is by case-insensitive substring. "circle_1" counts as a feature, and
        ' "COMMENT_POINT" sets both IsComment and IsFeature.
        Dim upperType As String = commandType.ToUpper()

        ' Kommentar erkennen
        IsComment = upperType.Contains("COMMENT")

        ' Feature-Typen erkennen (vereinfacht)
        IsFeature = upperType.Contains("CIRCLE") OrElse
                    upperType.Contains("PLANE") OrElse
                    upperType.Contains("LINE") OrElse
                    upperType.Contains("POINT") OrElse
                    upperType.Contains("SPHERE") OrElse
                    upperType.Contains("CYLINDER") OrElse
                    upperType.Contains("CONE")

        ' Alignment erkennen
        IsAlignment = upperType.Contains("ALIGNMENT")

        ' PCDLRN Type Mapping versuchen
        Try
            ' Verwende den CommandTypeMapper falls verfügbar
            If GetType(CommandTypeMapper) IsNot Nothing Then
                ' Any exception from StringToOBTYPE is swallowed, and Type falls back to 0 in
                ' the Catch.
                _type = CommandTypeMapper.StringToOBTYPE(commandType)
            End If
        Catch
            ' Falls Mapping fehlschlägt, Default-Wert setzen
            _type = CType(0, PCDLRN.OBTYPE)
        End Try
    End Sub

    ''' <summary>
    ''' Kopie dieses Mock Commands erstellen
    ''' </summary>
    Public Function Clone() As MockCommand
        ' The (id, type) constructor keeps the source's ID, so original and clone share it.
        ' The flags are copied after the constructor derives them, so values set directly on
        ' the source survive. Type is re-derived rather than copied.
        Return New MockCommand(_id, _typeString) With {
            .IsComment = Me.IsComment,
            .IsFeature = Me.IsFeature,
            .IsAlignment = Me.IsAlignment,
            .Comment = Me.Comment,
            .Marked = Me.Marked
        }
    End Function

    ''' <summary>
    ''' String Representation für Debugging
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"[{_id}] Type: {_typeString}, Comment: {IsComment}, Feature: {IsFeature}"
    End Function

    ' Factory-Methoden für häufige Test-Commands
    Public Shared Function CreateComment(Optional commentText As String = "Test Comment") As MockCommand
        ' Uses a generated ID. The comment text is assigned after type derivation and defaults
        ' to "Test Comment".
        Return New MockCommand("COMMENT") With {.Comment = commentText}
    End Function

    Public Shared Function CreateCircle(Optional id As String = Nothing) As MockCommand
        ' A null or empty id falls back to a generated ID. Otherwise the caller's id is used
        ' even if another command already has it.
        Return If(String.IsNullOrEmpty(id), New MockCommand("CIRCLE"), New MockCommand(id, "CIRCLE"))
    End Function

    Public Shared Function CreatePlane(Optional id As String = Nothing) As MockCommand
        Return If(String.IsNullOrEmpty(id), New MockCommand("PLANE"), New MockCommand(id, "PLANE"))
    End Function

    Public Shared Function CreateAlignment(Optional id As String = Nothing) As MockCommand
        Return If(String.IsNullOrEmpty(id), New MockCommand("ALIGNMENT"), New MockCommand(id, "ALIGNMENT"))
    End Function

    Public Shared Function CreatePoint(Optional id As String = Nothing) As MockCommand
        Return If(String.IsNullOrEmpty(id), New MockCommand("POINT"), New MockCommand(id, "POINT"))
    End Function
End Class
