Imports System.Windows.Input

Namespace Global.Common.Helper.nRelayCommand
    ''' <summary>
    ''' Delegate Command classes.
    ''' This is a ICommand
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RelayCommand
        Implements ICommand

#Region "Fields"

        ReadOnly _canExecute As Predicate(Of Object)
        ReadOnly _execute As Action(Of Object)

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Without a predicate the command is always executable.
        ''' </summary>
        Public Sub New(execute As Action(Of Object))
            Me.New(execute, Nothing)
        End Sub

        Public Sub New(execute As Action(Of Object), canExecute As Predicate(Of Object))
            ' Fails at construction rather than on the first Execute when no action is given.
            If execute Is Nothing Then
                Throw New ArgumentNullException("execute")
            End If

            Me._execute = execute
            Me._canExecute = canExecute
        End Sub

#End Region

#Region "ICommand Members"

        ''' <summary>
        ''' Keeps the debugger from stepping into this method, which WPF calls often while
        ''' re-querying.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()> _
        Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
            Return If(_canExecute Is Nothing, True, _canExecute(parameter))
        End Function

        ''' <summary>
        ''' Handlers attach to CommandManager.RequerySuggested, so WPF re-queries CanExecute after
        ''' input and focus changes; call CommandManager.InvalidateRequerySuggested to force a
        ''' re-query.
        ''' </summary>
        Public Custom Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
            AddHandler(value As EventHandler)
                AddHandler CommandManager.RequerySuggested, value
            End AddHandler

            RemoveHandler(value As EventHandler)
                RemoveHandler CommandManager.RequerySuggested, value
            End RemoveHandler
            RaiseEvent(sender As System.Object, e As System.EventArgs)
            End RaiseEvent
        End Event

        ''' <summary>
        ''' Execute does not check CanExecute, so direct callers bypass the predicate.
        ''' </summary>
        Public Sub Execute(parameter As Object) Implements ICommand.Execute
            _execute(parameter)
        End Sub

#End Region

    End Class
    ''' <summary>
    ''' Typed variant: the parameter is cast to T before it reaches either delegate.
    ''' </summary>
    Public Class RelayCommand(Of T)
        Implements ICommand

#Region "Fields"

        ReadOnly _canExecute As Predicate(Of T)
        ReadOnly _execute As Action(Of T)

#End Region

#Region "Constructors"

        Public Sub New(execute As Action(Of T))
            Me.New(execute, Nothing)
        End Sub

        Public Sub New(execute As Action(Of T), canExecute As Predicate(Of T))
            If execute Is Nothing Then
                Throw New ArgumentNullException("execute")
            End If

            Me._execute = execute
            Me._canExecute = canExecute
        End Sub

#End Region

#Region "ICommand Members"

        <System.Diagnostics.DebuggerStepThrough()> _
        Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
            ' A parameter that cannot be converted to T throws InvalidCastException here and in
            ' Execute.
            Return If(_canExecute Is Nothing, True, _canExecute(CType(parameter, T)))
        End Function

        Public Custom Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
            AddHandler(value As EventHandler)
                AddHandler CommandManager.RequerySuggested, value
            End AddHandler

            RemoveHandler(value As EventHandler)
                RemoveHandler CommandManager.RequerySuggested, value
            End RemoveHandler
            RaiseEvent(sender As System.Object, e As System.EventArgs)
            End RaiseEvent
        End Event

        Public Sub Execute(parameter As Object) Implements ICommand.Execute
            _execute(CType(parameter, T))
        End Sub

#End Region

    End Class
End Namespace
