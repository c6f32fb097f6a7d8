' Wraps a PCDLRN.Commands collection and implements the same interface, forwarding each call to
' the wrapped collection held in Cmds. Add, Item and FindByUniqueID hand back ClsCommandWrapper
' objects built over the found or created command and the wrapped collection. Only Add also stores
' its wrapper in the observable list, so bound views see commands created through this class but
' not ones merely looked up. IndexOf unwraps such a wrapper before asking the wrapped collection.
' GetNextAvailableID queries the wrapped collection to derive a free command ID by counting up its
' trailing number.
Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions
Imports System.Windows

Public Class ClsCommandsWrapperPCD
    Inherits ObservableCollection(Of ClsCommandWrapper)
    Implements PCDLRN.Commands

    ''' <summary>
    ''' Set only by the parameterised constructor and Nothing after the parameterless one; in that
    ''' case Item, FindByUniqueID, _Item, Parent, Count and IndexOf return Nothing, 0 or -1 instead
    ''' of forwarding.
    ''' </summary>
    Private _Cmds As PCDLRN.Commands
    ReadOnly Property Cmds As PCDLRN.Commands
        Get
            Return _Cmds
        End Get
    End Property

    ''' <summary>
    ''' Used as the start of message box titles so a shown error names the class that raised it.
    ''' </summary>
    Private Const ConstClassName As String = NameOf(ClsCommandsWrapperPCD)

    Public Sub New()

    End Sub

    Sub New(ByVal _Cmds As PCDLRN.Commands)

        Dim strTitle As String = String.Format("{0} - Sub New()", ConstClassName)

        Try
            ' The parameter has the same name as the field, so Me. is needed to store it in the
            ' field rather than assign the parameter to itself.
            Me._Cmds = _Cmds
        Catch ex As Exception
            MessageBox.Show(ex.Message, strTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Zerlegt als Zahl definierte Anteile des _CommandID in Buchstabenteile und Zahlenteile.
    ''' </summary>
    ''' <param name="_CommandID">Original CommandID</param>
    ''' <returns>Nächste verfügbare CommandID</returns>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item>Zahlensegmente werden mittels Regex zerlegt.</item>
    ''' <item>Die Methode erhöht die am Ende stehende Zahl um 1, bis die ID frei ist.</item>
    ''' </list>
    ''' </remarks>
    Public Function GetNextAvailableID(ByVal _CommandID As String) As String

        ' Built before the Try so any failure below ends with a message box and, as result, the
        ' empty string set on the next line.
        Dim strTitle As String = String.Format("{0} - {1}", ConstClassName, NameOf(GetNextAvailableID))
        GetNextAvailableID = String.Empty

        Try

            ' The search and the built result use the upper-cased ID, but the early return below
            ' hands back the caller's original spelling.
            Dim strResult As String = _CommandID.ToUpper()

            ' Vorhandensein wird nur vor eigentlicher Zerlegung geprüft.
            If Cmds.Item(_CommandID) Is Nothing Then
                Return _CommandID
            End If

            ' Wenn CommandID keine Nummer enthält, wird standard "_1" verfahren:
            If HasNoNumber(strResult) Then
                ' Example: "PLN" is taken, so it becomes "PLN_1"; the loop below then checks
                ' "PLN_1", "PLN_2" and so on until one is free.
                strResult &= "_1"
            End If

            ' Zerlegung in Buchstabenanteil und Zahlenteil(e)
            Dim regexMatches As MatchCollection = regexNumber.Matches(strResult)
            Dim regexMatch As Match = regexMatches(regexMatches.Count - 1)
            ' Only the last numeric match is used, even if the ID contains several numbers.
            Dim intResultNumber As Integer = CInt(regexMatch.Value)

            ' Wenn Endung erhöhen und interne ID prüfen
            If strResult.EndsWith(regexMatch.Value) Then
                ' EndsWith compares text, not position. "PLN1_2" has "2" as its last match
                ' and also ends with "2", so the prefix is "PLN1_" and only the last number
                ' counts up. An ID that does not end with its last match, such as "A1_B", is
                ' returned upper-cased without any further check.
                Dim strPrefix As String = strResult.Substring(0, strResult.Length - regexMatch.Value.Length)
                ' The current text is tested before counting, so an ID whose suffixed form is
                ' already free, such as a new "PLN_1", comes back unchanged.
                While Cmds.Item(strResult) IsNot Nothing
                    intResultNumber += 1
                    strResult = String.Format("{0}{1}", strPrefix, intResultNumber)
                End While
            End If

            GetNextAvailableID = strResult

        Catch ex As Exception
            MessageBox.Show(ex.Message, strTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Function


    ''' <summary>
    ''' Matches a run of digits, optionally preceded by digits and a dot, so "12.5" is one match
    ''' rather than two.
    ''' </summary>
    Private regexNumber As New Regex("(?:\d*\.)?\d+")
    Private Function HasNoNumber(ByVal _CommandID As String) As Boolean
        ' Returns False for null, empty or whitespace input, so such IDs get no "_1" suffix.
        Return Not String.IsNullOrWhiteSpace(_CommandID) AndAlso Not regexNumber.IsMatch(_CommandID)
    End Function

    Public Function InsertionPointAfter(ByVal Command As PCDLRN.Command) As Boolean Implements PCDLRN.ICommands.InsertionPointAfter
        Dim blnResult As Boolean
        blnResult = Cmds.InsertionPointAfter(Command)
        Return blnResult
    End Function

    Public Function SetCurrentCommand(ByVal Command As PCDLRN.Command) As Boolean Implements PCDLRN.ICommands.SetCurrentCommand
        Return Cmds.SetCurrentCommand(Command)
    End Function

    Public Function RemoveCommandRange(ByVal StartCommand As PCDLRN.Command, ByVal EndCommand As PCDLRN.Command) As Boolean Implements PCDLRN.ICommands.RemoveCommandRange
        Return Cmds.RemoveCommandRange(StartCommand, EndCommand)
    End Function

    Public Function MarkAll(ByVal MarkManual As Boolean) As Boolean Implements PCDLRN.ICommands.MarkAll
        Dim blnResult As Boolean
        blnResult = Cmds.MarkAll(MarkManual)
        Return blnResult
    End Function

    Public Function Add(ByVal Type As PCDLRN.OBTYPE, ByVal AutoPosition As Boolean) As PCDLRN.Command Implements PCDLRN.ICommands.Add
        ' The new command is wrapped over the same underlying collection, added to the observable
        ' list so bindings see it, and the insertion point then moves past it so the next Add
        ' lands after it.
        Dim objNewCommand As PCDLRN.Command = Cmds.Add(Type, AutoPosition)

        Dim objNewCommandWrapper As New ClsCommandWrapper(objNewCommand, Cmds)
        MyBase.Add(objNewCommandWrapper)
        Cmds.InsertionPointAfter(objNewCommand)

        Return objNewCommandWrapper
    End Function

    ''' <summary>
    ''' Each call builds a new wrapper, so two lookups of the same command give different objects,
    ''' and these wrappers are not put into the observable list.
    ''' </summary>
    Public Function Item(ByVal NameorNum As Object) As PCDLRN.Command Implements PCDLRN.ICommands.Item
        Dim objResult As PCDLRN.Command = Nothing
        If Cmds IsNot Nothing Then
            Dim objCommand As PCDLRN.Command = Cmds.Item(NameorNum)
            If objCommand IsNot Nothing Then
                objResult = New ClsCommandWrapper(objCommand, Cmds)
            End If
        End If
        Return objResult
    End Function

    Public Function FindByUniqueID(ByVal HiPart As Integer, ByVal LoPart As Integer) As PCDLRN.Command Implements PCDLRN.ICommands.FindByUniqueID
        Dim objResult As PCDLRN.Command = Nothing
        If Cmds IsNot Nothing Then
            Dim objCommand As PCDLRN.Command = Cmds.FindByUniqueID(HiPart, LoPart)
            If objCommand IsNot Nothing Then
                objResult = New ClsCommandWrapper(objCommand, Cmds)
            End If
        End If
        Return objResult
    End Function

    Public Function IndexOf(ByVal Command As PCDLRN.Command) As Integer Implements PCDLRN.ICommands.IndexOf
        Dim intResult As Integer = -1
        If Cmds IsNot Nothing Then
            ' Wrappers handed out by this class are not members of the underlying collection, so
            ' their inner Cmd is passed to find the position.
            If TypeOf (Command) Is ClsCommandWrapper Then
                intResult = Cmds.IndexOf(CType(Command, ClsCommandWrapper).Cmd)
            Else
                intResult = Cmds.IndexOf(Command)
            End If
        End If
        Return intResult
    End Function

    Public Function _Item(ByVal NameorNum As Object) As PCDLRN.Command Implements PCDLRN.ICommands._Item
        Dim objResult As PCDLRN.Command = Nothing
        If Cmds IsNot Nothing Then
            objResult = Cmds._Item(NameorNum)
        End If
        Return objResult
    End Function

    Public ReadOnly Property Parent As PCDLRN.PartProgram Implements PCDLRN.ICommands.Parent
        Get
            Dim objResult As PCDLRN.PartProgram = Nothing
            If Cmds IsNot Nothing Then
                objResult = Cmds.Parent
            End If
            Return objResult
        End Get
    End Property

    ''' <summary>
    ''' Hides the list count: it reports the underlying collection's size, which can differ from the
    ''' number of wrappers held in the observable list.
    ''' </summary>
    Public Shadows ReadOnly Property Count As Integer Implements PCDLRN.ICommands.Count
        Get
            Dim intResult As Integer = 0
            If Cmds IsNot Nothing Then
                intResult = Cmds.Count
            End If
            Return intResult
        End Get
    End Property

    ReadOnly Property LastCommand As PCDLRN.Command Implements PCDLRN.ICommands.LastCommand
        Get
            Return Cmds.LastCommand
        End Get
    End Property

    ReadOnly Property CurrentCommand As PCDLRN.Command Implements PCDLRN.ICommands.CurrentCommand
        Get
            Return Cmds.CurrentCommand
        End Get
    End Property

    ReadOnly Property CurrentAlignment As PCDLRN.Command Implements PCDLRN.ICommands.CurrentAlignment
        Get
            Return Cmds.CurrentAlignment
        End Get
    End Property

    Public Property NewEnum As Object Implements PCDLRN.ICommands.NewEnum
        Get
            Return -1
        End Get
        Set(ByVal value As Object)

        End Set
    End Property

End Class
