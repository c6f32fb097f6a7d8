' Wraps a PCDLRN variable as a bindable object. The constructor reads the variable's type once and
' copies only the value matching that type into a property that raises PropertyChanged. Command
' values also get a ClsCommandWrapper, and point values are held as ClsPCDPointDataWrapper. Values
' are snapshots: the setters change only the wrapper's fields and never write back to the source
' variable.
Imports GeometRi
Imports PCDLRN
Imports System.ComponentModel
Imports System.Windows

Public Class ClsVariableWrapper
    Implements PCDLRN.IVariable
    Implements INotifyPropertyChanged

#Region "Constructors"
    Public Sub New()
        ' Leerer Standard Konstruktor
    End Sub

    ''' <summary>
    ''' A Nothing argument leaves every property at its default. Any exception while reading is
    ''' shown in a warning box instead of propagating, which can leave the wrapper only partly
    ''' filled.
    ''' </summary>
    Public Sub New(ByRef _Variable As PCDLRN.Variable)
        Dim MethodName As String = $"{NameOf(ClsVariableWrapper)} - Sun New()"
        Try
            If _Variable Is Nothing Then Exit Sub
            Variable = _Variable
            ' Setting the property rather than the field raises PropertyChanged during
            ' construction, when no handler can yet be subscribed.
            VariableType = Variable.VariableType

            ' Only the one matching value is copied. For example, a DOUBLE variable fills
            ' DoubleValue while LongValue stays 0 and StringValue stays Nothing.
            Select Case VariableType
                Case VARIABLE_TYPE_TYPES.VARIABLE_TYPE_LONG
                    LongValue = Variable.LongValue
                Case VARIABLE_TYPE_TYPES.VARIABLE_TYPE_DOUBLE
                    DoubleValue = Variable.DoubleValue
                Case VARIABLE_TYPE_TYPES.VARIABLE_TYPE_STRING
                    StringValue = Variable.StringValue
                Case VARIABLE_TYPE_TYPES.VARIABLE_TYPE_COMMAND
                    ' Going through the setter also builds WrappedCommand.
                    CommandValue = Variable.CommandValue
                Case VARIABLE_TYPE_TYPES.VARIABLE_TYPE_POINT
                    ' The point is wrapped here, and the PointValue setter then keeps this
                    ' instance as is because its TryCast succeeds.
                    PointValue = New ClsPCDPointDataWrapper(Variable.PointValue)
                Case VARIABLE_TYPE_TYPES.VARIABLE_TYPE_UNKNOWN
                    ' Nothing to Do
                Case Else
                    Debugger.Break()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Holds the source the constructor read from; being ReadOnly, it can be assigned only in a
    ''' constructor.
    ''' </summary>
    Private ReadOnly Variable As PCDLRN.Variable

    Public Overrides Function ToString() As String
        Return String.Format("VariableType = {0}", VariableType)
    End Function
#Region "INotification"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "Interface Properties"
    Public Function GetArrayUpperBound() As Integer Implements PCDLRN.IVariable.GetArrayUpperBound
        Throw New NotImplementedException()
    End Function

    Public Function GetArrayLowerBound() As Integer Implements PCDLRN.IVariable.GetArrayLowerBound
        Throw New NotImplementedException()
    End Function

    Public Function GetArrayIndexValue(index As Integer) As Variable Implements PCDLRN.IVariable.GetArrayIndexValue
        Throw New NotImplementedException()
    End Function

    Public Function SetArrayIndexValue(index As Integer, Variable As Variable) As Boolean Implements PCDLRN.IVariable.SetArrayIndexValue
        Throw New NotImplementedException()
    End Function

#End Region
    Private _VariableType As PCDLRN.VARIABLE_TYPE_TYPES
    Public Property VariableType() As PCDLRN.VARIABLE_TYPE_TYPES Implements PCDLRN.IVariable.VariableType
        Get
            Return _VariableType
        End Get
        Set(value As VARIABLE_TYPE_TYPES)
            _VariableType = value
            OnPropertyChanged(NameOf(VariableType))
        End Set
    End Property
    Private _LongValue As Integer
    Public Property LongValue() As Integer Implements PCDLRN.IVariable.LongValue
        Get
            Return _LongValue
        End Get
        Set(value As Integer)
            _LongValue = value
            OnPropertyChanged(NameOf(LongValue))
        End Set
    End Property

    Private _DoubleValue As Double
    Public Property DoubleValue() As Double Implements PCDLRN.IVariable.DoubleValue
        Get
            Return _DoubleValue
        End Get
        Set(value As Double)
            _DoubleValue = value
            OnPropertyChanged(NameOf(DoubleValue))
        End Set
    End Property
    Private _StringValue As String
    Public Property StringValue() As String Implements PCDLRN.IVariable.StringValue
        Get
            Return _StringValue
        End Get
        Set(value As String)
            _StringValue = value
            OnPropertyChanged(NameOf(StringValue))
        End Set
    End Property

    ''' <summary>
    ''' Filled as a side effect of CommandValue. That path writes the field directly, so no
    ''' PropertyChanged is raised for WrappedCommand itself.
    ''' </summary>
    Private _WrappedCommand As ClsCommandWrapper
    Public Property WrappedCommand() As ClsCommandWrapper
        Get
            Return _WrappedCommand
        End Get
        Set(value As ClsCommandWrapper)
            _WrappedCommand = value
            OnPropertyChanged(NameOf(WrappedCommand))
        End Set
    End Property

    Private _CommandValue As PCDLRN.Command
    Public Property CommandValue() As PCDLRN.Command Implements PCDLRN.IVariable.CommandValue
        Get
            Return _CommandValue
        End Get
        Set(value As Command)
            _CommandValue = value
            ' A new wrapper is built on every assignment, so WrappedCommand always follows the
            ' latest command.
            _WrappedCommand = New ClsCommandWrapper(_CommandValue)
            OnPropertyChanged(NameOf(CommandValue))
        End Set
    End Property

    Private _PointValue As ClsPCDPointDataWrapper
    Public Property PointValue() As PointData Implements PCDLRN.IVariable.PointValue
        Get
            Return _PointValue
        End Get
        Set(value As PointData)
            ' Accepts either an existing ClsPCDPointDataWrapper, stored as is, or any other
            ' PointData, which gets wrapped; Nothing stays Nothing. The getter hands back the
            ' stored wrapper as PointData.
            Dim wrapped As ClsPCDPointDataWrapper = TryCast(value, ClsPCDPointDataWrapper)
            If wrapped Is Nothing AndAlso value IsNot Nothing Then wrapped = New ClsPCDPointDataWrapper(value)
            _PointValue = wrapped
            OnPropertyChanged(NameOf(PointValue))
        End Set
    End Property

#End Region

End Class
