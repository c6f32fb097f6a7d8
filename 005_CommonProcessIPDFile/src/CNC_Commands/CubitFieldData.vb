Namespace CNC_Commands
    ''' <summary>
    ''' Field ids of the part's own that are passed to a command's field writers by number.
    ''' </summary>
    Public NotInheritable Class CubitFieldData

        ''' <summary>
        ''' FT_AUTOFILL takes a number no PCDLRN field written by this part has.
        ''' </summary>
        Public Enum ENUM_FIELD_TYPES
            FT_AUTOFILL = 3001
        End Enum

        Private Sub New()
        End Sub

    End Class
End Namespace
