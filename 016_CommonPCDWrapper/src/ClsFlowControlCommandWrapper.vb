' Wraps a PCDLRN flow-control command identified by a ClsUID and exposes it through the
' IFlowControlCmd interface. No COM command object is kept here. Each forwarding member first
' resolves the live command through the uid, casts its FlowControlCommand to
' PCDLRN.IFlowControlCmd, and then reads or writes the requested value there. Construction checks
' the command type once and, for assignment commands, builds a ClsAssignmentCommand that is handed
' this wrapper. The uid must stay valid for as long as the wrapper is used.
Imports System.Windows
Imports PCDLRN
Imports Common.ProcessThePPCommands

Public Class ClsFlowControlCommandWrapper
    Implements IFlowControlCmd
    ''' <summary>
    ''' Key that Command uses to find the live PCDLRN command; every forwarding member depends on
    ''' it, so replacing it retargets the whole wrapper.
    ''' </summary>
    Public Property uid As ClsUID
    ''' <summary>
    ''' Set only by the constructor and only when the command is an assignment; it stays Nothing for
    ''' every other command type or if construction failed.
    ''' </summary>
    Public Property AssignmentCommand As ClsAssignmentCommand

    ''' <summary>
    ''' The uid is stored before Command is touched because Command resolves through it. Exceptions
    ''' are shown in a WPF message box rather than rethrown, so the caller still gets an instance,
    ''' possibly with AssignmentCommand left Nothing.
    ''' </summary>
    Public Sub New(ByRef _uid As ClsUID)
        Dim Caption As String = String.Format("{0} - Sub New()", NameOf(ClsFlowControlCommandWrapper))
        Try

            uid = _uid


            ' Command.Type is read only once, here; if the underlying command type changes later,
            ' AssignmentCommand is neither created nor dropped.
            Select Case Command.Type
                ' Alignment commands are matched but get no extra helper.
                Case OBTYPE.OBTYPE_ALIGN

                Case OBTYPE.OBTYPE_ASSGN
                    ' Me is passed so the assignment helper shares this wrapper's uid-based
                    ' lookup; uid is already set at this point, so Command works if the helper
                    ' uses it.
                    AssignmentCommand = New ClsAssignmentCommand(Me)

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Resolved afresh on every access, so each property read or write below costs one uid lookup
    ''' and acts on the command as it currently is in the part program.
    ''' </summary>
    Public ReadOnly Property Command As PCDLRN.Command
        Get
            Return uid.FindCommandFromUid()
        End Get
    End Property

    ''' <summary>
    ''' Shortcut that reads the name at position 1 through GetArgumentName; ArgumentDescription
    ''' below does the same for the description.
    ''' </summary>
    Public ReadOnly Property ArgumentName As String Implements IFlowControlCmd.ArgumentName
        Get
            Return GetArgumentName(1)
        End Get
    End Property
    Public ReadOnly Property ArgumentDescription As String Implements IFlowControlCmd.ArgumentDescription
        Get
            Return GetArgumentDescription(1)
        End Get
    End Property

    Public Function AddArgument(Position As Integer, Argument As String, Name As String, DESCRIPTION As String) As Boolean Implements IFlowControlCmd.AddArgument
        Throw New NotImplementedException()
    End Function

    Public Function AddSkipNum(Number As Integer) As Boolean Implements IFlowControlCmd.AddSkipNum
        Throw New NotImplementedException()
    End Function

    Public Function GetArgumentName(Position As Integer) As String Implements IFlowControlCmd.GetArgumentName
        ' PCDLRN answers for the given position; Position is passed unchanged, with no range check
        ' on this side.
        Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).GetArgumentName(Position)
    End Function

    Public Function SetArgumentName(Position As Integer, Name As String) As Boolean Implements IFlowControlCmd.SetArgumentName
        Throw New NotImplementedException()
    End Function

    Public Function GetArgumentDescription(Position As Integer) As String Implements IFlowControlCmd.GetArgumentDescription
        Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).GetArgumentDescription(Position)
    End Function

    Public Function SetArgumentDescription(Position As Integer, DESCRIPTION As String) As Boolean Implements IFlowControlCmd.SetArgumentDescription
        Throw New NotImplementedException()
    End Function

    Public Function GetArgumentExpression(Position As Integer) As String Implements IFlowControlCmd.GetArgumentExpression
        Throw New NotImplementedException()
    End Function

    Public Function SetArgumentExpression(Position As Integer, Expression As String) As Boolean Implements IFlowControlCmd.SetArgumentExpression
        Throw New NotImplementedException()
    End Function

    Public Function IsExpressionValid(Expression As String) As Boolean Implements IFlowControlCmd.IsExpressionValid
        Throw New NotImplementedException()
    End Function

    Public Function RemoveArgument(Position As Integer) As Boolean Implements IFlowControlCmd.RemoveArgument
        Throw New NotImplementedException()
    End Function

    Public Function GetSkipNum(index As Integer) As Integer Implements IFlowControlCmd.GetSkipNum
        Throw New NotImplementedException()
    End Function

    Public Function RemoveSkipNum(index As Integer) As Boolean Implements IFlowControlCmd.RemoveSkipNum
        Throw New NotImplementedException()
    End Function

    Public Sub SetRightSideOfAssignment(Expression As String) Implements IFlowControlCmd.SetRightSideOfAssignment
        ' Writes the expression straight into the live command; nothing is validated or cached in
        ' the wrapper.
        CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).SetRightSideOfAssignment(Expression)
    End Sub

    Public Sub SetLeftSideOfAssignment(Expression As String) Implements IFlowControlCmd.SetLeftSideOfAssignment
        Throw New NotImplementedException()
    End Sub

    Public Function IsValidLeftHandValue(Expression As String) As Boolean Implements IFlowControlCmd.IsValidLeftHandValue
        Throw New NotImplementedException()
    End Function

    Public Function IsValidSubroutineArgumentName(Expression As String) As Boolean Implements IFlowControlCmd.IsValidSubroutineArgumentName
        Throw New NotImplementedException()
    End Function

    Public Function GetLeftSideOfExpression() As String Implements IFlowControlCmd.GetLeftSideOfExpression
        ' Returns what PCDLRN reports for the left side of the command's expression;
        ' GetRightSideOfExpression below reads the right side the same way.
        Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).GetLeftSideOfExpression
    End Function

    Public Function GetRightSideOfExpression() As String Implements IFlowControlCmd.GetRightSideOfExpression
        Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).GetRightSideOfExpression
    End Function

    ''' <summary>
    ''' The properties from here on share one pattern: resolve Command, cast FlowControlCommand to
    ''' PCDLRN.IFlowControlCmd, and get or set the member of the same name. No value is stored in
    ''' this wrapper.
    ''' </summary>
    Public Property AngleOffset As Double Implements IFlowControlCmd.AngleOffset
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).AngleOffset
        End Get
        Set
            ' A Set block with no parameter list uses the implicit value argument, which is handed
            ' to PCDLRN unchanged.
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).AngleOffset = value
        End Set
    End Property
    Public Property EndNum As Integer Implements IFlowControlCmd.EndNum
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).EndNum
        End Get
        Set(value As Integer)
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).EndNum = value
        End Set
    End Property
    ''' <summary>
    ''' ErrorMode and ErrorType pass the PCDLRN enum values through as they are, with no mapping.
    ''' </summary>
    Public Property ErrorMode As ENUM_ERROR_MODES Implements IFlowControlCmd.ErrorMode
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ErrorMode
        End Get
        Set(value As ENUM_ERROR_MODES)
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ErrorMode = value
        End Set
    End Property
    Public Property ErrorType As ENUM_ERROR_TYPES Implements IFlowControlCmd.ErrorType
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ErrorType
        End Get
        Set(value As ENUM_ERROR_TYPES)
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ErrorType = value
        End Set
    End Property
    Public Property FileName As String Implements IFlowControlCmd.FileName
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).FileName
        End Get
        Set(value As String)
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).FileName = value
        End Set
    End Property
    Public Property ID As String Implements IFlowControlCmd.ID
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ID
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ID = value
        End Set
    End Property
    Public Property Label As String Implements IFlowControlCmd.Label
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).Label
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).Label = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only count reported by PCDLRN; SkipCount below works the same way.
    ''' </summary>
    Public ReadOnly Property NumArguments As Integer Implements IFlowControlCmd.NumArguments
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).NumArguments
        End Get
    End Property
    Public ReadOnly Property SkipCount As Integer Implements IFlowControlCmd.SkipCount
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).SkipCount
        End Get
    End Property
    Public Property StartNum As Integer Implements IFlowControlCmd.StartNum
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).StartNum
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).StartNum = value
        End Set
    End Property
    Public Property SubName As String Implements IFlowControlCmd.SubName
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).SubName
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).SubName = value
        End Set
    End Property
    ''' <summary>
    ''' XAxisOffset implements the interface member xAxisOffset; VB names are case-insensitive, so
    ''' the different casing has no effect. Y and Z follow the same pattern.
    ''' </summary>
    Public Property XAxisOffset As Double Implements IFlowControlCmd.xAxisOffset
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).xAxisOffset
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).xAxisOffset = value
        End Set
    End Property
    Public Property YAxisOffset As Double Implements IFlowControlCmd.yAxisOffset
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).yAxisOffset
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).yAxisOffset = value
        End Set
    End Property
    Public Property ZAxisOffset As Double Implements IFlowControlCmd.zAxisOffset
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).zAxisOffset
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).zAxisOffset = value
        End Set
    End Property


    ''' <summary>
    ''' The whole expression text of the command, read and written as one string, unlike the
    ''' left-side and right-side accessors above.
    ''' </summary>
    Public Property Expression As String Implements IFlowControlCmd.Expression
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).Expression
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).Expression = value
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag forwarded as is to the live command.
    ''' </summary>
    Public Property ReportAutoPrint As Boolean Implements IFlowControlCmd.ReportAutoPrint
        Get
            Return CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ReportAutoPrint
        End Get
        Set
            CType(Command.FlowControlCommand, PCDLRN.IFlowControlCmd).ReportAutoPrint = value
        End Set
    End Property
End Class
