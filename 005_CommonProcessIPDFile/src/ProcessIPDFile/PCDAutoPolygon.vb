Imports PCDLRN
Imports System.Windows

Namespace ProcessIPDFile
    ''' <summary>
    ''' Serializable defaults for an automatic polygon. Write_Defaults is not overridden here, so a
    ''' call runs the base class version, which receives none of these polygon-specific values
    ''' directly through this class.
    ''' </summary>
    <Serializable()> Public Class PCDAutoPolygon
        Inherits PCDCommonPropertysForAllAutoFeatutes
        ''' <summary>
        ''' None of the setters in this class check ranges. Any Integer or Double is stored as
        ''' given, unlike Slot_MinMax_Type in PCDAutoSquareSlot.
        ''' </summary>
        Private iDisplay_Hits As Integer
        ''' <summary>
        ''' Every backing field starts at zero, because nothing in this class gives it an initial
        ''' value, so a polygon that is created and serialized without any setup stores zero for
        ''' every entry.
        ''' </summary>
        Private iCirc_Type As Integer
        Private iBF_Math_Type As Integer
        Private iFoundHole_Type As Integer
        ''' <summary>
        ''' With the Serializable attribute, the runtime's formatter stores these private fields
        ''' under their own names, so renaming or retyping one of them changes the stored form that
        ''' previously saved data has to match.
        ''' </summary>
        Private bReadPos_Type As Integer
        Private iN_Hits As Integer
        Private iPerm_Hits As Integer
        Private iAuto_Onerror_Type As Integer
        ''' <summary>
        ''' The three Double fields accept any value, so a negative, zero or non-finite spacing,
        ''' pitch or depth passes through unchanged.
        ''' </summary>
        Private dF_Spacer As Double
        Private dF_Pitch As Double
        Private dF_Depth As Double
        Private iVoid_Detect As Integer

        ''' <summary>
        ''' Display_Hits, N_Hits and Perm_Hits each read and write their own field, so setting one
        ''' hit count leaves the other two as they were.
        ''' </summary>
        Property Display_Hits() As Integer
            Get
                Return iDisplay_Hits
            End Get
            Set(ByVal value As Integer)
                iDisplay_Hits = value
            End Set
        End Property

        Property Circ_Type() As Integer
            Get
                Return iCirc_Type
            End Get
            Set(ByVal value As Integer)
                iCirc_Type = value
            End Set
        End Property

        Property BF_Math_Type() As Integer
            Get
                Return iBF_Math_Type
            End Get
            Set(ByVal value As Integer)
                iBF_Math_Type = value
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

        ''' <summary>
        ''' ReadPos_Type reads and writes bReadPos_Type, which is declared as Integer, so any
        ''' Integer round-trips through it, not just two values.
        ''' </summary>
        Property ReadPos_Type() As Integer
            Get
                Return bReadPos_Type
            End Get
            Set(ByVal value As Integer)
                bReadPos_Type = value
            End Set
        End Property

        Property N_Hits() As Integer
            Get
                Return iN_Hits
            End Get
            Set(ByVal value As Integer)
                iN_Hits = value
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

        ''' <summary>
        ''' Auto_Onerror_Type and Void_Detect are stored in separate fields, and neither setter
        ''' reads or changes the other.
        ''' </summary>
        Property Auto_Onerror_Type() As Integer
            Get
                Return iAuto_Onerror_Type
            End Get
            Set(ByVal value As Integer)
                iAuto_Onerror_Type = value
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

        ''' <summary>
        ''' F_Pitch is independent of F_Spacer and F_Depth, so changing one Double leaves the other
        ''' two as they were.
        ''' </summary>
        Property F_Pitch() As Double
            Get
                Return dF_Pitch
            End Get
            Set(ByVal value As Double)
                dF_Pitch = value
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


        Property Void_Detect() As Integer
            Get
                Return iVoid_Detect
            End Get
            Set(ByVal value As Integer)
                iVoid_Detect = value
            End Set
        End Property

    End Class

End Namespace
