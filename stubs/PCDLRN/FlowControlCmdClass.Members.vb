' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of FlowControlCmdClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class FlowControlCmdClass

        ''' <summary>
        ''' ArgumentName and ArgumentDescription throw NotImplementedException in this stub on every
        ''' read, as do NumArguments and SkipCount below.
        ''' </summary>
        Public ReadOnly Property ArgumentName As String Implements IFlowControlCmd.ArgumentName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ArgumentDescription As String Implements IFlowControlCmd.ArgumentDescription
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property AngleOffset As Double Implements IFlowControlCmd.AngleOffset
        Public Property xAxisOffset As Double Implements IFlowControlCmd.xAxisOffset
        Public Property yAxisOffset As Double Implements IFlowControlCmd.yAxisOffset
        Public Property zAxisOffset As Double Implements IFlowControlCmd.zAxisOffset
        Public Property EndNum As Integer Implements IFlowControlCmd.EndNum
        Public Property StartNum As Integer Implements IFlowControlCmd.StartNum
        Public Property ErrorMode As ENUM_ERROR_MODES Implements IFlowControlCmd.ErrorMode
        Public Property ErrorType As ENUM_ERROR_TYPES Implements IFlowControlCmd.ErrorType
        Public Property FileName As String Implements IFlowControlCmd.FileName
        Public Property Label As String Implements IFlowControlCmd.Label
        Public Property SubName As String Implements IFlowControlCmd.SubName
        Public Property Expression As String Implements IFlowControlCmd.Expression
        Public ReadOnly Property NumArguments As Integer Implements IFlowControlCmd.NumArguments
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property SkipCount As Integer Implements IFlowControlCmd.SkipCount
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property ReportAutoPrint As Boolean Implements IFlowControlCmd.ReportAutoPrint
        ''' <summary>
        ''' The subroutine argument and skip-number methods from here down to RemoveSkipNum all
        ''' throw in this stub whatever their arguments, so no argument or skip list is ever kept.
        ''' </summary>
        Public Function AddArgument(Position As Integer, Argument As String, Name As String, DESCRIPTION As String) As Boolean Implements IFlowControlCmd.AddArgument
            Throw New NotImplementedException()
        End Function
        Public Function AddSkipNum(Number As Integer) As Boolean Implements IFlowControlCmd.AddSkipNum
            Throw New NotImplementedException()
        End Function
        Public Function GetArgumentName(Position As Integer) As String Implements IFlowControlCmd.GetArgumentName
            Throw New NotImplementedException()
        End Function
        Public Function SetArgumentName(Position As Integer, Name As String) As Boolean Implements IFlowControlCmd.SetArgumentName
            Throw New NotImplementedException()
        End Function
        Public Function GetArgumentDescription(Position As Integer) As String Implements IFlowControlCmd.GetArgumentDescription
            Throw New NotImplementedException()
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
        Private _leftSide As String = "", _rightSide As String = ""
        ''' <summary>
        ''' The text is stored exactly as given, with no parsing or checking. IsValidLeftHandValue
        ''' and IsExpressionValid throw in this stub, so nothing here can validate it.
        ''' </summary>
        Public Sub SetRightSideOfAssignment(Expression As String) Implements IFlowControlCmd.SetRightSideOfAssignment
            _rightSide = Expression
        End Sub
        Public Sub SetLeftSideOfAssignment(Expression As String) Implements IFlowControlCmd.SetLeftSideOfAssignment
            _leftSide = Expression
        End Sub
        Public Function IsValidLeftHandValue(Expression As String) As Boolean Implements IFlowControlCmd.IsValidLeftHandValue
            Throw New NotImplementedException()
        End Function
        Public Function IsValidSubroutineArgumentName(Expression As String) As Boolean Implements IFlowControlCmd.IsValidSubroutineArgumentName
            Throw New NotImplementedException()
        End Function
        Public Function GetLeftSideOfExpression() As String Implements IFlowControlCmd.GetLeftSideOfExpression
            Return _leftSide
        End Function
        Public Function GetRightSideOfExpression() As String Implements IFlowControlCmd.GetRightSideOfExpression
            Return _rightSide
        End Function

    End Class

End Namespace
