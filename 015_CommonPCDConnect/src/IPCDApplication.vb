''' <summary>
''' Represents the PCDMIS application
''' </summary>
Public Interface IPCDApplication
    ReadOnly Property Version As String

    ReadOnly Property IsRunning As Boolean

    ReadOnly Property ActivePartProgram As IPartProgram

    ''' <summary>
    ''' Returns a Boolean result, while Disconnect returns nothing.
    ''' </summary>
    Function Connect() As Boolean

    Sub Disconnect()

    Function OpenPartProgram(filePath As String) As IPartProgram

    Sub ClosePartProgram()

    Event StatusMessageReceived As EventHandler(Of String)

    Event PartProgramOpened As EventHandler(Of IPartProgram)

    Event PartProgramClosed As EventHandler(Of IPartProgram)

    ''' <summary>
    ''' These arguments have their own type; the other events carry a string or the affected
    ''' IPartProgram.
    ''' </summary>
    Event ApplicationClosing As EventHandler(Of ApplicationClosingEventArgs)

End Interface
