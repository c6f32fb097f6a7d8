' Holds the default settings for an auto square slot feature as Integer codes and Doubles, and
' writes them onto a PCDLRN command in Write_Defaults. The properties only store values, except
' Slot_MinMax_Type, which filters its input. Write_Defaults first lets the base class write the
' shared settings. It then turns each code into a Yes/No text, a toggle index or a direct FeatCmd
' property. Write_Defaults reads the properties at call time, so they must be set before it is
' called.
Imports PCDLRN
Imports System.Windows

Namespace ProcessIPDFile

    <Serializable()> Public Class PCDAutoSquareSlot
        Inherits PCDCommonPropertysForAllAutoFeatutes
        ''' <summary>
        ''' Display_Hits, Slot_MinMax_Type, ReadPos_Type and UsePin_Type share one mapping in
        ''' Write_Defaults: 1 writes the No text and 2 writes the Yes text. Any other value,
        ''' including the default 0, leaves that command field as it was.
        ''' </summary>
        Private bDisplay_Hits As Integer
        Private iSlot_MinMax_Type As Integer
        ''' <summary>
        ''' FoundHole_Type, Auto_Onerror_Type and Void_Detect are passed unchanged to
        ''' SetToggleString as toggle indexes, and no range check is made on them here.
        ''' </summary>
        Private iFoundHole_Type As Integer
        Private bReadPos_Type As Integer
        Private bUsePin_Type As Integer
        Private iInit_Hits As Integer
        Private iPerm_Hits As Integer
        Private bAuto_Onerror_Type As Integer
        Private dF_Spacer As Double
        Private dF_Depth As Double
        Private dF_Corner_Radius As Double
        Private bVoid_Detect As Integer

        Property Display_Hits() As Integer
            Get
                Return bDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                bDisplay_Hits = value
            End Set
        End Property
        Property Slot_MinMax_Type() As Integer
            Get
                Return iSlot_MinMax_Type
            End Get
            Set(ByVal value As Integer)
                ' Only 0, 1 and 2 are stored. For example, setting 3 keeps the previous value and
                ' only writes a console message, so the caller sees no exception. 0 is accepted
                ' but makes Write_Defaults skip this field.
                If value = 0 Or value = 1 Or value = 2 Then
                    iSlot_MinMax_Type = value
                Else
                    Console.Write("Ungültiger Wert for Slot_MinMax_Type")
                End If

            End Set
        End Property

        Property FoundHole_Type() As Integer
            Get
                Return iFoundHole_Type
            End Get
            Set(ByVal value As Integer)
                iFoundHole_Type = value
            End Set
        End Property

        Property ReadPos_Type() As Integer
            Get
                Return bReadPos_Type
            End Get
            Set(ByVal value As Integer)
                bReadPos_Type = value
            End Set
        End Property

        Property UsePin_Type() As Integer
            Get
                Return bUsePin_Type
            End Get
            Set(ByVal value As Integer)
                bUsePin_Type = value
            End Set
        End Property
        Property Init_Hits() As Integer
            Get
                Return iInit_Hits
            End Get
            Set(ByVal value As Integer)
                iInit_Hits = value
            End Set
        End Property

        Property Perm_Hits() As Integer
            Get
                Return iPerm_Hits
            End Get
            Set(ByVal value As Integer)
                iPerm_Hits = value
            End Set
        End Property

        Property Auto_Onerror_Type() As Integer
            Get
                Return bAuto_Onerror_Type
            End Get
            Set(ByVal value As Integer)
                bAuto_Onerror_Type = value
            End Set
        End Property
        Property F_Spacer() As Double
            Get
                Return dF_Spacer
            End Get
            Set(ByVal value As Double)
                dF_Spacer = value
            End Set
        End Property
        Property F_Depth() As Double
            Get
                Return dF_Depth
            End Get
            Set(ByVal value As Double)
                dF_Depth = value
            End Set
        End Property

        Property F_Corner_Radius() As Double
            Get
                Return dF_Corner_Radius
            End Get
            Set(ByVal value As Double)
                dF_Corner_Radius = value
            End Set
        End Property
        Property Void_Detect() As Integer
            Get
                Return bVoid_Detect
            End Get
            Set(ByVal value As Integer)
                bVoid_Detect = value
            End Set
        End Property
        ''' <summary>
        ''' The result is True once every write has completed. A failure shows only as a warning box,
        ''' gives False and is never raised to the caller.
        ''' </summary>
        Public Overrides Function Write_Defaults(ByRef cmd As Command) As Boolean
            ' Stays False unless the Try block runs to its end, so any exception yields False.
            Dim bReturn As Boolean = False
            Dim feat_cmd As PCDLRN.FeatCmd
            Dim YesOut As PCDLRN.Variable
            Dim NoOut As PCDLRN.Variable
            Try
                ' Thrown rather than returned so that a null command takes the same warning box
                ' path as a failing command call.
                If cmd Is Nothing Then
                    Throw New System.Exception("Write_Defaults - Cmd is Nothing")
                End If
                ' The shared settings are written first. Their result becomes this method's
                ' result, but the slot fields below are still written when it is False.
                Dim bCommonOk As Boolean = MyBase.Write_Defaults(cmd)

                ' The No and Yes texts are obtained from the application through a GETSETTING
                ' expression, so PutText writes the strings the application supplies rather than
                ' literals.
                NoOut = cmd.SolveExpression("GETSETTING(""LangStr(NO)"")")
                YesOut = cmd.SolveExpression("GETSETTING(""LangStr(YES)"")")
                feat_cmd = cmd.FeatureCommand


                ' Example: Display_Hits = 2 writes YesOut's text into field 236, while
                ' Display_Hits = 0 matches no case and the field keeps its current text.
                Select Case Display_Hits
                    Case 1
                        cmd.PutText(NoOut.StringValue, CType(236, PCDLRN.ENUM_FIELD_TYPES), 0)
                    Case 2
                        cmd.PutText(YesOut.StringValue, CType(236, PCDLRN.ENUM_FIELD_TYPES), 0)
                End Select

                Select Case Slot_MinMax_Type
                    Case 1
                        cmd.PutText(NoOut.StringValue, CType(53, PCDLRN.ENUM_FIELD_TYPES), 0)
                    Case 2
                        cmd.PutText(YesOut.StringValue, CType(53, PCDLRN.ENUM_FIELD_TYPES), 0)
                End Select

                ' The integer code is used directly as the toggle index for this field.
                cmd.SetToggleString(FoundHole_Type, CType(47, PCDLRN.ENUM_FIELD_TYPES), 0)

                Select Case ReadPos_Type
                    Case 1
                        cmd.PutText(NoOut.StringValue, CType(46, PCDLRN.ENUM_FIELD_TYPES), 0)
                    Case 2
                        cmd.PutText(YesOut.StringValue, CType(46, PCDLRN.ENUM_FIELD_TYPES), 0)
                End Select
                Select Case UsePin_Type
                    Case 1
                        cmd.PutText(NoOut.StringValue, CType(44, PCDLRN.ENUM_FIELD_TYPES), 0)
                    Case 2
                        cmd.PutText(YesOut.StringValue, CType(44, PCDLRN.ENUM_FIELD_TYPES), 0)
                End Select

                ' The hit count, spacer, depth and corner radius are set on the feature command
                ' object, not through text fields.
                feat_cmd.PermHits = Perm_Hits
                cmd.SetToggleString(Auto_Onerror_Type, CType(461, PCDLRN.ENUM_FIELD_TYPES), 0)
                feat_cmd.Spacer = F_Spacer
                feat_cmd.Depth = F_Depth
                feat_cmd.CornerRadius = F_Corner_Radius

                cmd.SetToggleString(Void_Detect, CType(512, PCDLRN.ENUM_FIELD_TYPES), 0)
                ' Reached only if every write above succeeded, and even then the outcome equals
                ' the base class result.
                bReturn = bCommonOk
            Catch ex As Exception
                ' Errors are shown as a warning box and are not rethrown, so callers must rely on
                ' the returned Boolean.
                MessageBox.Show(ex.Message, "PCDAutoSquareSlot - Write_Defaults()", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
            Return bReturn
        End Function

    End Class

End Namespace
