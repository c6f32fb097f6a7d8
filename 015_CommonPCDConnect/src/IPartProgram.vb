''' <summary>
''' Represents a part program in the PCDMIS environment
''' </summary>
Public Interface IPartProgram
    ''' <summary>
    ''' These members are read-only. Callers act on a program only through Save, SaveAs, Execute
    ''' and StopExecution, and on its commands through Commands.
    ''' </summary>
    ReadOnly Property FullName As String

    ReadOnly Property Name As String

    ReadOnly Property IsDirty As Boolean

    ReadOnly Property Commands As ICommandCollection

    Sub Save()

    Sub SaveAs(filePath As String)

    Sub Execute()

    Sub StopExecution()

End Interface
