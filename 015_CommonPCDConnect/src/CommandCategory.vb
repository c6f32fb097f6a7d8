''' <summary>
''' Category of a PCDMIS command
''' </summary>
Public Enum CommandCategory
    ''' <summary>
    ''' Unknown is first with value 0, so an unset CommandCategory reads as Unknown.
    ''' </summary>
    Unknown
    Comment
    MeasuredFeature
    ConstructedFeature
    Alignment
    Dimension
    FlowControl
    Modal
    Other
End Enum
