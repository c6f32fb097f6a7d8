' Stand-in for the measuring software's COM automation library (PCDLRN): the command list of a
' part program, held in memory. Each lookup hands out a new CommandClass cursor; the commands'
' state lives in CommandData, one per command.
Imports System.Runtime.InteropServices

Namespace PCDLRN

    ''' <summary>What the stand-in knows of the type codes (which flags and typed views a code has).</summary>
    Friend Module CommandTypeCodes
        Friend Const HIT As Integer = 104
        Friend Const MOVE As Integer = 150
        Friend Const COMMENT_CMD As Integer = 170
        Friend Const TRACE_FIELD As Integer = 180
        Friend Const ACTIVE_TIP As Integer = 60
        Friend Const DIM_LOCATION_END As Integer = 1001
        Friend Const DIM_TRUEPOS_START As Integer = 1200
        Friend Const DIM_TRUEPOS_END As Integer = 1201

        Friend Function IsAlignment(t As Integer) As Boolean
            Return t = 1 OrElse t = 2 OrElse t = 3 OrElse t = OBTYPE.ITERATALIGN_CMD OrElse
                   t = OBTYPE.ob_SelectAlignment OrElse t = OBTYPE.OBTYPE_ALIGN OrElse t = OBTYPE.EndAlignment_CMD
        End Function
        Friend Function IsDimension(t As Integer) As Boolean
            Return (t >= 1000 AndAlso t <= 1014) OrElse (t >= 1105 AndAlso t <= 1109) OrElse
                   t = OBTYPE.COMMAND_DIM OrElse t = DIM_TRUEPOS_START OrElse t = DIM_TRUEPOS_END
        End Function
        Friend Function IsMeasuredFeature(t As Integer) As Boolean
            Return (t >= 200 AndAlso t <= 210) OrElse t = 548
        End Function
        Friend Function IsConstructedFeature(t As Integer) As Boolean
            Return [Enum].GetName(GetType(OBTYPE), t) IsNot Nothing AndAlso
                   [Enum].GetName(GetType(OBTYPE), t).StartsWith("CONST_")
        End Function
        ''' <summary>Contact auto features and laser features.</summary>
        Friend Function IsDCCFeature(t As Integer) As Boolean
            Return (t >= 602 AndAlso t <= 607) OrElse (t >= 612 AndAlso t <= 619) OrElse t = 621 OrElse t = 622 OrElse t = 627 OrElse
                   (t >= 270 AndAlso t <= 281)
        End Function
        ''' <summary>Measured, constructed, auto and laser features, the generic feature (597) and the feature records.</summary>
        Friend Function IsFeature(t As Integer) As Boolean
            Return IsMeasuredFeature(t) OrElse IsConstructedFeature(t) OrElse IsDCCFeature(t) OrElse t = 597 OrElse
                   t = OBTYPE.COMMAND_FEAT OrElse t = OBTYPE.COMMAND_FEATREC
        End Function
        Friend Function IsFlowControl(t As Integer) As Boolean
            Return t = 73 OrElse t = OBTYPE.OB_ENDIF OrElse t = OBTYPE.OB_START_DO OrElse t = OBTYPE.OB_END_DO OrElse t = OBTYPE.OBTYPE_ASSGN
        End Function
    End Module

    ''' <summary>The state of one command, shared by every cursor standing on it.</summary>
    Friend Class CommandData
        Friend Type As OBTYPE
        Friend ID As String = ""
        Friend Hi As Integer
        Friend Lo As Integer
        Friend ReadOnly Texts As New Dictionary(Of String, String)
        Friend ReadOnly Toggles As New Dictionary(Of String, Integer)
        Friend ReadOnly Expressions As New Dictionary(Of String, String)
        Friend ReadOnly Props As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly ToolkitData As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend Marked As Boolean
        Friend ShowIDOnCad As Boolean
        Friend MasterArm As Boolean
        Friend SlaveArm As Boolean
        Friend TypeDescription As String = ""
        Friend FeatureType As ENUM_FEATURE_TYPES
        Friend Feature As FeatCmd
        Friend Move As MoveCmdClass
        Friend Dimension As DimensionCmdClass
        Friend Alignment As AlignCmndClass
        Friend CommentCmd As CommentClass
        Friend FlowControl As FlowControlCmdClass
        Friend LoadProbe As LoadProbeClass
        Friend ActiveTip As ActiveTipClass
        Friend TraceField As TraceFieldClass

        Friend Shared Function Key(field As ENUM_FIELD_TYPES, index As Integer) As String
            Return CInt(field).ToString() & "|" & index.ToString()
        End Function
    End Class

    Public Class CommandsClass
        Implements Commands

        Private Shared _programCounter As Integer
        Private ReadOnly _hi As Integer
        Private _lastLo As Integer
        Friend ReadOnly List As New List(Of CommandData)
        Friend ReadOnly SyncRoot As New Object()
        ''' <summary>The command the insertion point stands behind; Nothing = at the end.</summary>
        Private _insertAfter As CommandData
        Private ReadOnly _program As PartProgramClass

        Friend Sub New(program As PartProgramClass)
            _program = program
            _hi = Threading.Interlocked.Increment(_programCounter)
        End Sub

        Friend ReadOnly Property Program As PartProgramClass
            Get
                Return _program
            End Get
        End Property

        Friend Sub Touch()
            If _program IsNot Nothing Then _program.IsModified = True
        End Sub

        Friend Function Cursor(d As CommandData) As Command
            If d Is Nothing Then Return Nothing
            Return New CommandClass(Me, d)
        End Function

        ''' <summary>The command data an outside Command object stands on, found by its unique id.</summary>
        Friend Function DataOf(cmd As Command) As CommandData
            If cmd Is Nothing Then Return Nothing
            Dim hi As Integer, lo As Integer
            cmd.GetUniqueID(hi, lo)
            SyncLock SyncRoot
                Return List.Find(Function(d) d.Hi = hi AndAlso d.Lo = lo)
            End SyncLock
        End Function

        Public ReadOnly Property Parent As PartProgram Implements ICommands.Parent
            Get
                Return _program
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements ICommands.Count
            Get
                SyncLock SyncRoot
                    Return List.Count
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property LastCommand As Command Implements ICommands.LastCommand
            Get
                SyncLock SyncRoot
                    Return Cursor(List.LastOrDefault())
                End SyncLock
            End Get
        End Property

        ''' <summary>The command at the insertion point (the last one when it was never placed).</summary>
        Public ReadOnly Property CurrentCommand As Command Implements ICommands.CurrentCommand
            Get
                SyncLock SyncRoot
                    Return Cursor(InsertAfter())
                End SyncLock
            End Get
        End Property

        ''' <summary>The nearest start alignment at or before the insertion point.</summary>
        Public ReadOnly Property CurrentAlignment As Command Implements ICommands.CurrentAlignment
            Get
                SyncLock SyncRoot
                    For i = List.IndexOf(InsertAfter()) To 0 Step -1
                        If List(i).Type = OBTYPE.START_ALIGN Then Return Cursor(List(i))
                    Next
                    Return Nothing
                End SyncLock
            End Get
        End Property

        Private Function InsertAfter() As CommandData
            If _insertAfter IsNot Nothing AndAlso List.Contains(_insertAfter) Then Return _insertAfter
            Return List.LastOrDefault()
        End Function

        Public Property NewEnum As Object Implements ICommands.NewEnum
            Get
                SyncLock SyncRoot
                    Return List.Select(Function(d) Cursor(d)).ToList().GetEnumerator()
                End SyncLock
            End Get
            Set(value As Object)
                Throw New NotImplementedException()
            End Set
        End Property

        Public Function InsertionPointAfter(Command As Command) As Boolean Implements ICommands.InsertionPointAfter
            Dim d = DataOf(Command)
            If d Is Nothing Then Return False
            _insertAfter = d
            Return True
        End Function

        Public Function SetCurrentCommand(Command As Command) As Boolean Implements ICommands.SetCurrentCommand
            Return InsertionPointAfter(Command)
        End Function

        ''' <summary>
        ''' MarkManual is ignored in this stub and every command gets marked, whereas in the PCDLRN
        ''' library the argument decides whether manual commands are marked as well.
        ''' </summary>
        Public Function MarkAll(MarkManual As Boolean) As Boolean Implements ICommands.MarkAll
            SyncLock SyncRoot
                For Each d In List
                    d.Marked = True
                Next
            End SyncLock
            Return True
        End Function

        ''' <summary>Inserts a new command behind the insertion point and moves the point behind it.</summary>
        Public Function Add(Type As OBTYPE, AutoPosition As Boolean) As Command Implements ICommands.Add
            ' AutoPosition is ignored in this stub, so the new command always goes right behind
            ' the insertion point, whereas in the PCDLRN library True lets the application pick a
            ' suitable place for the command.
            Dim d As New CommandData With {.Type = Type, .Hi = _hi}
            SyncLock SyncRoot
                _lastLo += 1
                d.Lo = _lastLo
                List.Insert(List.IndexOf(InsertAfter()) + 1, d)
                _insertAfter = d
            End SyncLock
            Dim t As Integer = Type
            If IsFeature(t) Then d.Feature = New FeatCmd() With {.Owner = d, .OwnerList = Me}
            If t = MOVE OrElse t = OBTYPE.pcdMOVE_PT Then d.Move = New MoveCmdClass()
            If CommandTypeCodes.IsDimension(t) Then d.Dimension = New DimensionCmdClass(Me, d)
            If CommandTypeCodes.IsAlignment(t) Then d.Alignment = New AlignCmndClass(Me, d)
            If t = COMMENT_CMD Then d.CommentCmd = New CommentClass(Me, d)
            If CommandTypeCodes.IsFlowControl(t) Then d.FlowControl = New FlowControlCmdClass(d)
            If t = OBTYPE.OBTYPE_LDPRB Then d.LoadProbe = New LoadProbeClass()
            If t = ACTIVE_TIP Then d.ActiveTip = New ActiveTipClass()
            If t = TRACE_FIELD Then d.TraceField = New TraceFieldClass()
            Touch()
            Return Cursor(d)
        End Function

        ''' <summary>1-based index, or the ID (any case); Nothing when absent.</summary>
        Public Function Item(Num As Object) As Command Implements ICommands.Item, ICommands._Item
            SyncLock SyncRoot
                If TypeOf Num Is String Then
                    Return Cursor(List.Find(Function(d) String.Equals(d.ID, CStr(Num), StringComparison.OrdinalIgnoreCase)))
                End If
                Dim i As Integer = CInt(Num)
                If i < 1 OrElse i > List.Count Then Return Nothing
                Return Cursor(List(i - 1))
            End SyncLock
        End Function

        Public Function FindByUniqueID(HiPart As Integer, LoPart As Integer) As Command Implements ICommands.FindByUniqueID
            SyncLock SyncRoot
                Return Cursor(List.Find(Function(d) d.Hi = HiPart AndAlso d.Lo = LoPart))
            End SyncLock
        End Function

        ''' <summary>1-based position of the command; 0 when it is not in this list.</summary>
        Public Function IndexOf(Command As Command) As Integer Implements ICommands.IndexOf
            Dim d = DataOf(Command)
            SyncLock SyncRoot
                Return List.IndexOf(d) + 1
            End SyncLock
        End Function

        Friend Sub RemoveData(d As CommandData)
            SyncLock SyncRoot
                List.Remove(d)
            End SyncLock
            Touch()
        End Sub

        ''' <summary>Removes StartCommand … EndCommand, both included.</summary>
        Public Function RemoveCommandRange(StartCommand As Command, EndCommand As Command) As Boolean Implements ICommands.RemoveCommandRange
            Dim a = DataOf(StartCommand), b = DataOf(EndCommand)
            If a Is Nothing OrElse b Is Nothing Then Return False
            SyncLock SyncRoot
                Dim i = List.IndexOf(a), j = List.IndexOf(b)
                If j < i Then Return False
                List.RemoveRange(i, j - i + 1)
            End SyncLock
            Touch()
            Return True
        End Function

    End Class

End Namespace
