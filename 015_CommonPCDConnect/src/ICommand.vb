''' <summary>
''' Represents a command in the PCDMIS environment
''' </summary>
Public Interface ICommand
    ''' <summary>
    ''' Gets the unique identifier of the command
    ''' </summary>
    ReadOnly Property ID As String

    ''' <summary>
    ''' Gets the command type as reported by PCDMIS
    ''' </summary>
    ReadOnly Property Type As String

    ''' <summary>
    ''' Gets or sets the comment associated with the command
    ''' </summary>
    Property Comment As String

    ''' <summary>
    ''' Gets whether the command is a comment
    ''' </summary>
    ReadOnly Property IsComment As Boolean

    ''' <summary>
    ''' Gets whether the command is a feature measurement
    ''' </summary>
    ReadOnly Property IsFeature As Boolean

    ''' <summary>
    ''' Gets whether the command is an alignment command
    ''' </summary>
    ReadOnly Property IsAlignment As Boolean

End Interface
