' Stand-in for the measuring software's COM automation library (PCDLRN): a command, as a cursor on
' its program's list. Next()/Prev() move this object; everything else answers for the command it
' stands on. Members not written here are in CommandClass.Members.vb.
Imports System.Text.RegularExpressions

Namespace PCDLRN

    Partial Public Class CommandClass
        Implements Command

        Private ReadOnly _cmds As CommandsClass
        Private _data As CommandData

        ''' <summary>Option names of a toggle field, in toggle order (value 1 = first name).</summary>
        Friend Shared ReadOnly ToggleOptionNames As New Dictionary(Of ENUM_FIELD_TYPES, String) From {
            {ENUM_FIELD_TYPES.FT_AUTO_VERIFY, "ZPLUS|XPLUS|YPLUS|ZMINUS|XMINUS|YMINUS"}}

        Friend Sub New(cmds As CommandsClass, data As CommandData)
            _cmds = cmds
            _data = data
        End Sub

        Friend ReadOnly Property Data As CommandData
            Get
                Return _data
            End Get
        End Property

        Private Function Prop(Of T)(name As String) As T
            Dim v As Object = Nothing
            If _data.Props.TryGetValue(name, v) Then Return CType(v, T)
            Return Nothing
        End Function

        Private Sub SetProp(name As String, value As Object)
            _data.Props(name) = value
        End Sub

        Private ReadOnly Property Code As Integer
            Get
                Return _data.Type
            End Get
        End Property

        Public Property ID As String Implements ICommand.ID, ICommand._ID
            Get
                Return _data.ID
            End Get
            Set(value As String)
                _data.ID = value
                _cmds.Touch()
            End Set
        End Property

        Public ReadOnly Property Type As OBTYPE Implements ICommand.Type
            Get
                Return _data.Type
            End Get
        End Property

        ''' <summary>Stored per command; set it on the stand-in (the interface reads it only).</summary>
        Public Property TypeDescription As String Implements ICommand.TypeDescription
            Get
                Return _data.TypeDescription
            End Get
            Set(value As String)
                _data.TypeDescription = value
            End Set
        End Property

        Public Sub GetUniqueID(ByRef HiPart As Integer, ByRef LoPart As Integer) Implements ICommand.GetUniqueID
            HiPart = _data.Hi
            LoPart = _data.Lo
        End Sub

#Region "Moving"
        Private Function Neighbour(delta As Integer) As CommandData
            SyncLock _cmds.SyncRoot
                Dim i = _cmds.List.IndexOf(_data)
                If i < 0 Then Return Nothing
                i += delta
                If i < 0 OrElse i >= _cmds.List.Count Then Return Nothing
                Return _cmds.List(i)
            End SyncLock
        End Function

        Public Function [Next]() As Boolean Implements ICommand.Next
            Dim d = Neighbour(1)
            If d Is Nothing Then Return False
            _data = d
            Return True
        End Function

        Public Function Prev() As Boolean Implements ICommand.Prev
            Dim d = Neighbour(-1)
            If d Is Nothing Then Return False
            _data = d
            Return True
        End Function

        Public Function GetNext() As Command Implements ICommand.GetNext
            Return _cmds.Cursor(Neighbour(1))
        End Function

        Public Function GetPrev() As Command Implements ICommand.GetPrev
            Return _cmds.Cursor(Neighbour(-1))
        End Function

        Public Sub Remove() Implements ICommand.Remove
            _cmds.RemoveData(_data)
        End Sub
#End Region

#Region "Flags"
        Public ReadOnly Property IsFeature As Boolean Implements ICommand.IsFeature
            Get
                Return CommandTypeCodes.IsFeature(Code)
            End Get
        End Property
        Public ReadOnly Property IsMeasuredFeature As Boolean Implements ICommand.IsMeasuredFeature
            Get
                Return CommandTypeCodes.IsMeasuredFeature(Code)
            End Get
        End Property
        Public ReadOnly Property IsConstructedFeature As Boolean Implements ICommand.IsConstructedFeature
            Get
                Return CommandTypeCodes.IsConstructedFeature(Code)
            End Get
        End Property
        Public ReadOnly Property IsDCCFeature As Boolean Implements ICommand.IsDCCFeature
            Get
                Return CommandTypeCodes.IsDCCFeature(Code)
            End Get
        End Property
        Public ReadOnly Property IsAlignment As Boolean Implements ICommand.IsAlignment
            Get
                Return CommandTypeCodes.IsAlignment(Code)
            End Get
        End Property
        Public ReadOnly Property IsDimension As Boolean Implements ICommand.IsDimension
            Get
                Return CommandTypeCodes.IsDimension(Code)
            End Get
        End Property
        Public ReadOnly Property IsFlowControl As Boolean Implements ICommand.IsFlowControl
            Get
                Return CommandTypeCodes.IsFlowControl(Code)
            End Get
        End Property
        Public ReadOnly Property IsMove As Boolean Implements ICommand.IsMove
            Get
                Return _data.Move IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property IsComment As Boolean Implements ICommand.IsComment
            Get
                Return Code = COMMENT_CMD
            End Get
        End Property
        Public ReadOnly Property IsHit As Boolean Implements ICommand.IsHit
            Get
                Return Code = HIT
            End Get
        End Property
        Public ReadOnly Property IsTraceField As Boolean Implements ICommand.IsTraceField
            Get
                Return Code = TRACE_FIELD
            End Get
        End Property
        Public ReadOnly Property IsActiveTip As Boolean Implements ICommand.IsActiveTip
            Get
                Return Code = ACTIVE_TIP
            End Get
        End Property
        Public ReadOnly Property IsLoadProbe As Boolean Implements ICommand.IsLoadProbe
            Get
                Return Code = OBTYPE.OBTYPE_LDPRB
            End Get
        End Property
        Public ReadOnly Property IsToolkitCommand As Boolean Implements ICommand.IsToolkitCommand
            Get
                Return Code = OBTYPE.TOOLKIT_ITEM_HEADER
            End Get
        End Property

        ''' <summary>Kinds of command the stand-in has no type code for: never true.</summary>
        Public ReadOnly Property IsUnmodelledKind As Boolean Implements ICommand.IsBasicScan, ICommand.IsBlade,
            ICommand.IsModal, ICommand.IsCalibration, ICommand.IsAttach, ICommand.IsExternalCommand, ICommand.IsOptionProbe,
            ICommand.IsLeapfrog, ICommand.IsOptMotion, ICommand.IsArrayIndex, ICommand.IsFileIOCommand, ICommand.IsTempComp,
            ICommand.IsDisplayMetaFile, ICommand.IsStatistic, ICommand.IsDimFormat, ICommand.IsDimInfo, ICommand.IsLoadMachine,
            ICommand.IsScan, ICommand.IsFCFCommand, ICommand.IsToleranceCommand
            Get
                Return False
            End Get
        End Property

        Public Property Marked As Boolean Implements ICommand.Marked
            Get
                Return _data.Marked
            End Get
            Set(value As Boolean)
                _data.Marked = value
            End Set
        End Property

        Public Sub Mark() Implements ICommand.Mark
            _data.Marked = True
        End Sub

        Public Property ShowIDOnCad As Boolean Implements ICommand.ShowIDOnCad
            Get
                Return _data.ShowIDOnCad
            End Get
            Set(value As Boolean)
                _data.ShowIDOnCad = value
            End Set
        End Property

        Public ReadOnly Property MasterArm As Boolean Implements ICommand.MasterArm
            Get
                Return _data.MasterArm AndAlso Not _data.SlaveArm
            End Get
        End Property
        Public ReadOnly Property SlaveArm As Boolean Implements ICommand.SlaveArm
            Get
                Return _data.SlaveArm AndAlso Not _data.MasterArm
            End Get
        End Property
        Public ReadOnly Property BothArms As Boolean Implements ICommand.BothArms
            Get
                Return _data.MasterArm AndAlso _data.SlaveArm
            End Get
        End Property
        Public Function SetMasterArm() As Boolean Implements ICommand.SetMasterArm
            _data.MasterArm = True : _data.SlaveArm = False
            Return True
        End Function
        Public Function SetSlaveArm() As Boolean Implements ICommand.SetSlaveArm
            _data.MasterArm = False : _data.SlaveArm = True
            Return True
        End Function
        Public Function SetBothArms() As Boolean Implements ICommand.SetBothArms
            _data.MasterArm = True : _data.SlaveArm = True
            Return True
        End Function
#End Region

#Region "Links"
        Public ReadOnly Property Application As Application Implements ICommand.Application
            Get
                Return _cmds.Program?.AppObject
            End Get
        End Property

        Public ReadOnly Property Parent As Commands Implements ICommand.Parent
            Get
                Return _cmds
            End Get
        End Property

        Public ReadOnly Property FeatureCommand As FeatCmd Implements ICommand.FeatureCommand
            Get
                Return _data.Feature
            End Get
        End Property
        Public ReadOnly Property MoveCommand As MoveCmd Implements ICommand.MoveCommand
            Get
                Return _data.Move
            End Get
        End Property
        Public ReadOnly Property DimensionCommand As DimensionCmd Implements ICommand.DimensionCommand
            Get
                Return _data.Dimension
            End Get
        End Property

        ''' <summary>The dimension end (1001/1201) that closes the dimension started here.</summary>
        Public ReadOnly Property DimensionEndCommand As DimensionCmd Implements ICommand.DimensionEndCommand
            Get
                Dim endCode As Integer = If(Code = DIM_TRUEPOS_START, DIM_TRUEPOS_END, DIM_LOCATION_END)
                SyncLock _cmds.SyncRoot
                    For i = _cmds.List.IndexOf(_data) + 1 To _cmds.List.Count - 1
                        If _cmds.List(i).Type = endCode Then Return _cmds.List(i).Dimension
                    Next
                End SyncLock
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property AlignmentCommand As AlignCmnd Implements ICommand.AlignmentCommand
            Get
                Return _data.Alignment
            End Get
        End Property
        Public ReadOnly Property CommentCommand As Comment Implements ICommand.CommentCommand
            Get
                Return _data.CommentCmd
            End Get
        End Property
        Public ReadOnly Property FlowControlCommand As FlowControlCmd Implements ICommand.FlowControlCommand
            Get
                Return _data.FlowControl
            End Get
        End Property
        Public ReadOnly Property LoadProbeCommand As LoadProbe Implements ICommand.LoadProbeCommand
            Get
                Return _data.LoadProbe
            End Get
        End Property
        Public ReadOnly Property ActiveTipCommand As ActiveTip Implements ICommand.ActiveTipCommand
            Get
                Return _data.ActiveTip
            End Get
        End Property
        Public ReadOnly Property TraceFieldCommand As TRACEFIELD Implements ICommand.TraceFieldCommand
            Get
                Return _data.TraceField
            End Get
        End Property
#End Region

#Region "Fields"
        Private Shared Function IsIdField(f As ENUM_FIELD_TYPES) As Boolean
            Return f = ENUM_FIELD_TYPES.FIELD_FEAT_ID OrElse f = ENUM_FIELD_TYPES.ft_Str_ID
        End Function

        Public Function GetText(DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As String Implements ICommand.GetText
            If IsIdField(DataType) Then Return _data.ID
            Dim v As String = Nothing
            SyncLock _data.Texts
                If _data.Texts.TryGetValue(CommandData.Key(DataType, TypeIndex), v) Then Return v
            End SyncLock
            Return ""
        End Function

        Public Function PutText(NewVal As String, DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Boolean Implements ICommand.PutText
            If IsIdField(DataType) Then
                ID = NewVal
            Else
                SyncLock _data.Texts
                    _data.Texts(CommandData.Key(DataType, TypeIndex)) = NewVal
                End SyncLock
                _cmds.Touch()
            End If
            Return True
        End Function

        Public Function SetToggleString(ToggleIndex As Integer, DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Boolean Implements ICommand.SetToggleString
            SyncLock _data.Toggles
                _data.Toggles(CommandData.Key(DataType, TypeIndex)) = ToggleIndex
            End SyncLock
            _cmds.Touch()
            Return True
        End Function

        ''' <summary>The stored toggle value (from 1); 0 when never set.</summary>
        Public ReadOnly Property GetToggleValue(DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Integer Implements ICommand.GetToggleValue
            Get
                Dim v As Integer
                SyncLock _data.Toggles
                    _data.Toggles.TryGetValue(CommandData.Key(DataType, TypeIndex), v)
                End SyncLock
                Return v
            End Get
        End Property

        ''' <summary>The toggle's option names joined with "|" ("" for a field without known options).</summary>
        Public Function GetToggleString(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As String Implements ICommand.GetToggleString
            Dim s As String = Nothing
            If ToggleOptionNames.TryGetValue(DataType, s) Then Return s
            Return ""
        End Function

        Public Function SetExpression(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean Implements ICommand.SetExpression, ICommand.OptimizedSetExpression
            SyncLock _data.Expressions
                _data.Expressions(CommandData.Key(FieldType, TypeIndex)) = Expression
            End SyncLock
            _cmds.Touch()
            Return True
        End Function

        Public Function GetExpression(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As String Implements ICommand.GetExpression
            Dim v As String = Nothing
            SyncLock _data.Expressions
                If _data.Expressions.TryGetValue(CommandData.Key(FieldType, TypeIndex), v) Then Return v
            End SyncLock
            Return ""
        End Function

        Public Sub RemoveExpression(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) Implements ICommand.RemoveExpression
            SyncLock _data.Expressions
                _data.Expressions.Remove(CommandData.Key(FieldType, TypeIndex))
            End SyncLock
        End Sub

        Public Function GetToolkitData(sToolkitKey As String) As Object Implements ICommand.GetToolkitData
            Dim v As Object = Nothing
            SyncLock _data.ToolkitData
                _data.ToolkitData.TryGetValue(sToolkitKey, v)
            End SyncLock
            Return v
        End Function

        Public Function PutToolkitData(Value As Object, sToolkitKey As String) As Boolean Implements ICommand.PutToolkitData
            SyncLock _data.ToolkitData
                _data.ToolkitData(sToolkitKey) = Value
            End SyncLock
            Return True
        End Function

        ''' <summary>The in-memory model has nothing to redraw.</summary>
        Public Sub ReDraw() Implements ICommand.ReDraw
        End Sub

        ''' <summary>The in-memory model keeps no derived values, so there is nothing to recompute.</summary>
        Public Function Compute() As Boolean Implements ICommand.Compute
            Return True
        End Function
#End Region

#Region "Expressions"
        ''' <summary>
        ''' GETCOMMAND(code, "UP"|"DOWN", n): the n-th command of that type code counted from this one
        ''' (included), or a command variable whose CommandValue is Nothing when there is none.
        ''' GETSETTING("LangStr(word)"): the word; GETSETTING(name) and PROBEDATA(name): the program's
        ''' stored Settings/ProbeData values. Nothing when there is no answer.
        ''' </summary>
        Public Function SolveExpression(Expression As String) As Variable Implements ICommand.SolveExpression, ICommand.OptimizedSolveExpression
            ' Only the GETCOMMAND, GETSETTING and PROBEDATA forms are parsed. Any other
            ' expression, such as plain arithmetic or a variable name that the library would
            ' evaluate, gives Nothing here.
            Dim m = Regex.Match(Expression, "^\s*GETCOMMAND\(\s*""?(\d+)""?\s*,\s*""(UP|DOWN)""\s*,\s*""?(\d+)""?\s*\)\s*$", RegexOptions.IgnoreCase)
            If m.Success Then
                Dim wanted = CInt(m.Groups(1).Value), n = CInt(m.Groups(3).Value)
                Dim stepBy = If(m.Groups(2).Value.ToUpperInvariant() = "UP", -1, 1)
                SyncLock _cmds.SyncRoot
                    Dim i = _cmds.List.IndexOf(_data)
                    While i >= 0 AndAlso i < _cmds.List.Count
                        If _cmds.List(i).Type = wanted Then
                            n -= 1
                            If n = 0 Then
                                Return New VariableClass With {.VariableType = VARIABLE_TYPE_TYPES.VARIABLE_TYPE_COMMAND,
                                    .CommandValue = _cmds.Cursor(_cmds.List(i)), .StringValue = _cmds.List(i).ID}
                            End If
                        End If
                        i += stepBy
                    End While
                End SyncLock
                Return New VariableClass With {.VariableType = VARIABLE_TYPE_TYPES.VARIABLE_TYPE_COMMAND}
            End If
            m = Regex.Match(Expression, "^\s*(GETSETTING|PROBEDATA)\(\s*""(.*)""\s*\)\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Return Nothing
            Dim name = m.Groups(2).Value
            Dim lang = Regex.Match(name, "^LangStr\((.*)\)$", RegexOptions.IgnoreCase)
            If m.Groups(1).Value.ToUpperInvariant() = "GETSETTING" AndAlso lang.Success Then Return VariableClass.FromValue(lang.Groups(1).Value)
            Dim store = If(m.Groups(1).Value.ToUpperInvariant() = "GETSETTING", _cmds.Program?.Settings, _cmds.Program?.ProbeData)
            Dim v As Object = Nothing
            If store Is Nothing OrElse Not store.TryGetValue(name, v) Then Return Nothing
            Return VariableClass.FromValue(v)
        End Function
#End Region

    End Class

End Namespace
