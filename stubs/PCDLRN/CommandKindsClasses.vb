' Stand-in for the measuring software's COM automation library (PCDLRN): the typed views of a
' command (one object per command, made when the command is added) and the expression result.
' Members not written here are in the matching *.Members.vb files.
Namespace PCDLRN

    Partial Public Class VariableClass
        Implements Variable

        Public Property VariableType As VARIABLE_TYPE_TYPES Implements IVariable.VariableType
        Public Property LongValue As Integer Implements IVariable.LongValue
        Public Property DoubleValue As Double Implements IVariable.DoubleValue
        Public Property StringValue As String Implements IVariable.StringValue
        Public Property CommandValue As Command Implements IVariable.CommandValue
        Public Property PointValue As PointData Implements IVariable.PointValue

        ''' <summary>A variable holding a stored value, typed by the value.</summary>
        Friend Shared Function FromValue(v As Object) As VariableClass
            Dim r As New VariableClass With {.VariableType = VARIABLE_TYPE_TYPES.VARIABLE_TYPE_UNKNOWN}
            Select Case True
                Case TypeOf v Is Integer
                    r.VariableType = VARIABLE_TYPE_TYPES.VARIABLE_TYPE_LONG : r.LongValue = CInt(v) : r.DoubleValue = CInt(v)
                Case TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal
                    r.VariableType = VARIABLE_TYPE_TYPES.VARIABLE_TYPE_DOUBLE : r.DoubleValue = CDbl(v)
                Case TypeOf v Is String
                    r.VariableType = VARIABLE_TYPE_TYPES.VARIABLE_TYPE_STRING
                Case TypeOf v Is PointData
                    r.VariableType = VARIABLE_TYPE_TYPES.VARIABLE_TYPE_POINT : r.PointValue = DirectCast(v, PointData)
            End Select
            r.StringValue = If(TypeOf v Is PointData, Nothing, CStr(v))
            Return r
        End Function
    End Class

    Partial Public Class CommentClass
        Implements Comment

        Private ReadOnly _cmds As CommandsClass
        Private ReadOnly _data As CommandData
        Private _comment As String = ""

        Friend Sub New(cmds As CommandsClass, data As CommandData)
            _cmds = cmds
            _data = data
        End Sub

        ''' <summary>Setting it marks the program modified, as other edits do.</summary>
        Public Property Comment As String Implements IComment.Comment
            Get
                Return _comment
            End Get
            Set(value As String)
                _comment = value
                _cmds.Touch()
            End Set
        End Property

        Public Property ID As String Implements IComment.ID
            Get
                Return _data.ID
            End Get
            Set(value As String)
                _data.ID = value
            End Set
        End Property

        ''' <summary>Line n (from 1) of the comment text; "" past the last line.</summary>
        Public Function GetLine(Line As Integer) As String Implements IComment.GetLine
            Dim lines = If(Comment, "").Split({vbCrLf, vbLf}, StringSplitOptions.None)
            If Line < 1 OrElse Line > lines.Length Then Return ""
            Return lines(Line - 1)
        End Function
    End Class

    Partial Public Class MoveCmdClass
        Implements MoveCmd

        Public Property XYZ As PointData = New PointDataClass() Implements MoveCmd.XYZ
        Public Property Direction As MOVEDIRECTION Implements MoveCmd.Direction
        Public Property Angle As Double Implements MoveCmd.Angle
    End Class

    Partial Public Class DimensionCmdClass
        Implements DimensionCmd

        Private ReadOnly _cmds As CommandsClass
        Private ReadOnly _data As CommandData

        Friend Sub New(cmds As CommandsClass, data As CommandData)
            _cmds = cmds
            _data = data
        End Sub

        Public Property ID As String Implements IDimensionCmd.ID
            Get
                Return _data.ID
            End Get
            Set(value As String)
                _data.ID = value
            End Set
        End Property

        Public ReadOnly Property Parent As Command Implements IDimensionCmd.Parent
            Get
                Return _cmds.Cursor(_data)
            End Get
        End Property
    End Class

    Partial Public Class AlignCmndClass
        Implements AlignCmnd

        Private ReadOnly _cmds As CommandsClass
        Private ReadOnly _data As CommandData

        Friend Sub New(cmds As CommandsClass, data As CommandData)
            _cmds = cmds
            _data = data
        End Sub

        Public Property ID As String Implements IAlignCommand.ID
            Get
                Return _data.ID
            End Get
            Set(value As String)
                _data.ID = value
            End Set
        End Property

        Public ReadOnly Property Parent As Command Implements IAlignCommand.Parent
            Get
                Return _cmds.Cursor(_data)
            End Get
        End Property

        ''' <summary>The alignment's matrices (identity until changed), the same object on every read.</summary>
        Public ReadOnly Property CadToPartMatrix As DmisMatrix = New DmisMatrixClass() Implements IAlignCommand.CadToPartMatrix
        Public ReadOnly Property MachineToPartMatrix As DmisMatrix = New DmisMatrixClass() Implements IAlignCommand.MachineToPartMatrix
    End Class

    Partial Public Class FlowControlCmdClass
        Implements FlowControlCmd

        Private ReadOnly _data As CommandData

        Friend Sub New(data As CommandData)
            _data = data
        End Sub

        Public Property ID As String Implements IFlowControlCmd.ID
            Get
                Return _data.ID
            End Get
            Set(value As String)
                _data.ID = value
            End Set
        End Property
    End Class

    Partial Public Class LoadProbeClass
        Implements LoadProbe

        Public Property FileName As String Implements ILoadProbe.FileName
    End Class

    Partial Public Class ActiveTipClass
        Implements ActiveTip

        Public Property TipID As String Implements IActiveTip.TipID
    End Class

    Public Class TraceFieldClass
        Implements TRACEFIELD

        Public Property Name As String Implements TRACEFIELD.Name
    End Class

End Namespace
