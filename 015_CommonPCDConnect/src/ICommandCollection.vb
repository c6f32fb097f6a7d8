''' <summary>
''' Represents a collection of commands in the PCDMIS environment
''' </summary>
Public Interface ICommandCollection
    Inherits IEnumerable(Of ICommand)

    ''' <summary>
    ''' Gets the number of commands in the collection
    ''' </summary>
    ReadOnly Property Count As Integer

    ''' <summary>
    ''' Adds a command to the collection
    ''' </summary>
    ''' <param name="commandType">The type of command to add</param>
    Function Add(commandType As String) As ICommand

    ''' <summary>
    ''' Removes a command from the collection
    ''' </summary>
    ''' <param name="command">The command to remove</param>
    Sub Remove(command As ICommand)

End Interface
