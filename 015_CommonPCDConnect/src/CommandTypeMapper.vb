Imports PCDLRN


''' <summary>
''' Maps readable command names to OBTYPE codes and sorts those codes into categories. All
''' lookups ignore case and surrounding whitespace.
''' </summary>
Public Class CommandTypeMapper
    ' Static dictionary that maps user-friendly string names to OBTYPE enum values
    ' Supports multiple aliases for the same command type (e.g., "COMMENT" and "SET_COMMENT" both map to comment)
    Private Shared ReadOnly _typeMapping As New Dictionary(Of String, OBTYPE)(StringComparer.OrdinalIgnoreCase) From { ' Comment commands
        {"COMMENT", CType(170, OBTYPE)},
        {"SET_COMMENT", CType(170, OBTYPE)}, ' Basic measurement command
        {"BASIC_HIT", CType(104, OBTYPE)},
        {"HIT", CType(104, OBTYPE)},
        {"POINT", CType(104, OBTYPE)}, ' Construction commands, each with its CAST alias
        {"CONST_CIRCLE", CType(525, OBTYPE)},
        {"CONST_CAST_CIRCLE", CType(525, OBTYPE)},
        {"CONST_PLANE", CType(574, OBTYPE)},
        {"CONST_CAST_PLANE", CType(574, OBTYPE)},
        {"CONST_LINE", CType(545, OBTYPE)},
        {"CONST_CAST_LINE", CType(545, OBTYPE)},
        {"CONST_POINT", CType(517, OBTYPE)},
        {"CONST_CAST_POINT", CType(517, OBTYPE)},
        {"CONST_CYLINDER", CType(564, OBTYPE)},
        {"CONST_CAST_CYLINDER", CType(564, OBTYPE)},
        {"CONST_SPHERE", CType(534, OBTYPE)},
        {"CONST_CAST_SPHERE", CType(534, OBTYPE)},
        {"CONST_CONE", CType(555, OBTYPE)},
        {"CONST_CAST_CONE", CType(555, OBTYPE)}, ' Short names for the same construction commands
        {"CIRCLE", CType(525, OBTYPE)},
        {"PLANE", CType(574, OBTYPE)},
        {"LINE", CType(545, OBTYPE)},
        {"CYLINDER", CType(564, OBTYPE)},
        {"SPHERE", CType(534, OBTYPE)},
        {"CONE", CType(555, OBTYPE)}, ' Alignment commands
        {"START_ALIGN", CType(1, OBTYPE)},
        {"ALIGNMENT", CType(1, OBTYPE)},
        {"ALN", CType(1, OBTYPE)},
        {"LEVEL_ALIGN", CType(2, OBTYPE)},
        {"LEVEL", CType(2, OBTYPE)},
        {"ROTATE_ALIGN", CType(3, OBTYPE)},
        {"ROTATE", CType(3, OBTYPE)},
        {"END_ALIGN", CType(19, OBTYPE)},
        {"ENDALIGN", CType(19, OBTYPE)}, ' Dimension commands
        {"DIMENSION_START_LOCATION", CType(1000, OBTYPE)},
        {"DIM_START_LOCATION", CType(1000, OBTYPE)},
        {"LOCATION", CType(1000, OBTYPE)}, ' DIMENSION_X_LOCATION family
        {"DIMENSION_X_LOCATION", CType(1002, OBTYPE)},
        {"DIM_X_LOCATION", CType(1002, OBTYPE)},
        {"X_LOCATION", CType(1002, OBTYPE)}, ' DIMENSION_Y_LOCATION family
        {"DIMENSION_Y_LOCATION", CType(1003, OBTYPE)},
        {"DIM_Y_LOCATION", CType(1003, OBTYPE)},
        {"Y_LOCATION", CType(1003, OBTYPE)}, ' DIMENSION_Z_LOCATION family
        {"DIMENSION_Z_LOCATION", CType(1004, OBTYPE)},
        {"DIM_Z_LOCATION", CType(1004, OBTYPE)},
        {"Z_LOCATION", CType(1004, OBTYPE)}, ' Flow control commands
        {"ASSIGNMENT", CType(195, OBTYPE)},
        {"ASSIGN", CType(195, OBTYPE)},
        {"GOTO_COMMAND", CType(73, OBTYPE)},
        {"GOTO", CType(73, OBTYPE)},
        {"END_IF_COMMAND", CType(82, OBTYPE)},
        {"ENDIF", CType(82, OBTYPE)},
        {"END_IF", CType(82, OBTYPE)}, ' Move commands
        {"MOVE_POINT", CType(150, OBTYPE)},
        {"MOVE", CType(150, OBTYPE)}
        } 'Dictionary<string,OBTYPE>
    ''' <summary>
    ''' Converts a user-friendly command type string to the corresponding PCDMis OBTYPE enum value
    ''' Supports both the names in the mapping and the names of the OBTYPE enum members
    ''' </summary>
    ''' <param name="commandType">The string representation of the command type</param>
    ''' <returns>The corresponding PCDMis OBTYPE enum value</returns>
    ''' <exception cref="ArgumentException">Thrown when the command type is not supported or invalid</exception>
    Public Shared Function StringToOBTYPE(commandType As String) As OBTYPE
        ' Blank input is rejected before Trim runs, so Trim never sees Nothing.
        If String.IsNullOrWhiteSpace(commandType) Then
            Throw New ArgumentException("Command type cannot be null or empty", NameOf(commandType))
        End If

        Dim result As OBTYPE

        ' First try with our mapping dictionary
        If _typeMapping.TryGetValue(commandType.Trim(), result) Then
            ' The mapping is checked before enum parsing, so an alias always wins over an
            ' OBTYPE member of the same name.
            Return result
        End If

        ' Try direct enum parsing as fallback
        If [Enum].TryParse(Of OBTYPE)(commandType.Trim(), True, result) Then
            Return result
        End If


        ' Only ten keys are listed, followed by the total count. The message shows the input
        ' as given, before trimming.
        Throw New ArgumentException($"Unsupported command type: '{commandType}'. Available types include: {String.Join(", ", _typeMapping.Keys.Take(10)) + "..."} (Total: {_typeMapping.Count} types supported)", NameOf(commandType))

    End Function


    ''' <summary>
    ''' Gets whether the specified command type is supported for conversion
    ''' </summary>
    ''' <param name="commandType">The command type to check</param>
    ''' <returns>True if the command type is supported, false otherwise</returns>
    Public Shared Function IsSupported(commandType As String) As Boolean
        ' Blank input counts as unsupported here instead of throwing.
        If String.IsNullOrWhiteSpace(commandType) Then
            Return False
        End If

        ' Enum member names are matched ignoring case in this check.
        Return _typeMapping.ContainsKey(commandType.Trim()) OrElse
               [Enum].GetNames(GetType(OBTYPE)).Any(Function(n) String.Equals(n, commandType.Trim(), StringComparison.OrdinalIgnoreCase))
    End Function


    ''' <summary>
    ''' Gets all supported command type names
    ''' </summary>
    ''' <returns>An enumerable of all supported command type names</returns>
    Public Shared Function GetSupportedTypes() As IEnumerable(Of String)
        ' Only mapping keys are returned, sorted by default string comparison. Enum member
        ' names accepted by the fallback are not listed.
        Return _typeMapping.Keys.OrderBy(Function(k) k)
    End Function

    ''' <summary>
    ''' Gets the category of a command type
    ''' </summary>
    ''' <param name="commandType">The command type string</param>
    ''' <returns>The command category</returns>
    Public Shared Function GetCommandCategory(commandType As String) As CommandCategory
        ' Only names that IsSupported accepts reach the switch; every other name returns
        ' Unknown.
        If Not IsSupported(commandType) Then
            Return CommandCategory.Unknown
        End If

        Dim typeValue As OBTYPE
        Try
            typeValue = StringToOBTYPE(commandType)
            ' These codes must stay in step with _typeMapping. A code added there but not here
            ' falls through to Other.
            Select Case typeValue
                Case CType(170, OBTYPE)
                    Return CommandCategory.Comment

                Case CType(104, OBTYPE)
                    Return CommandCategory.MeasuredFeature

                Case CType(517, OBTYPE), CType(525, OBTYPE),
                     CType(534, OBTYPE), CType(545, OBTYPE),
                     CType(555, OBTYPE), CType(564, OBTYPE),
                     CType(574, OBTYPE)
                    Return CommandCategory.ConstructedFeature

                Case CType(1, OBTYPE), CType(2, OBTYPE),
                     CType(3, OBTYPE), CType(19, OBTYPE)
                    Return CommandCategory.Alignment

                Case CType(1000, OBTYPE), CType(1002, OBTYPE),
                     CType(1003, OBTYPE), CType(1004, OBTYPE)
                    Return CommandCategory.Dimension

                Case CType(73, OBTYPE), CType(82, OBTYPE),
                         CType(195, OBTYPE)
                    Return CommandCategory.FlowControl

                ' MOVE_POINT is reported as Modal.
                Case CType(150, OBTYPE)
                    Return CommandCategory.Modal

                Case Else
                    Return CommandCategory.Other
            End Select
        Catch
            ' Default to Unknown if there's any error determining the category
            Return CommandCategory.Unknown
        End Try

    End Function

End Class
