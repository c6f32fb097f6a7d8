' Gives bindings the translated display text for enumeration values, with each property returning
' one resource string on every read. Property names need not match resource names: the grouping
' options map onto the ENUM_FILTER entries, so two properties can share one entry.
Namespace CSVConverterView.ViewModel
    Public Class Localize_Enumeration
        Inherits Localize_Base

        ''' <summary>
        ''' Shares ENUM_FILTER_AUS with the ENUM_FILTER_AUS property below, so both show the same
        ''' text.
        ''' </summary>
        Public ReadOnly Property ENUM_GROUPINGOPTION_OFF As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_FILTER_AUS
            End Get
        End Property

        Public ReadOnly Property ENUM_GROUPINGOPTION_SET As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_FILTER_SET
            End Get
        End Property
        ''' <summary>
        ''' FILE maps to ENUM_FILTER_DATEI, so renaming either entry means changing this getter.
        ''' </summary>
        Public ReadOnly Property ENUM_GROUPINGOPTION_FILE As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_FILTER_DATEI
            End Get
        End Property

        Public ReadOnly Property ENUM_FILTER_AUS As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_FILTER_AUS
            End Get
        End Property


        ''' <summary>
        ''' From here on, each property name matches its resource name one to one, so the binding
        ''' path and the resource key are the same string.
        ''' </summary>
        Public ReadOnly Property ENUM_ESFTYPE_UNKOWN As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_ESFTYPE_UNKOWN
            End Get
        End Property

        Public ReadOnly Property ENUM_ESFTYPE_HOLE As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_ESFTYPE_HOLE
            End Get
        End Property

        Public ReadOnly Property ENUM_ESFTYPE_POINT As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_ESFTYPE_POINT
            End Get
        End Property

        Public ReadOnly Property ENUM_ESFTYPE_CONTOURPOINT As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_ESFTYPE_CONTOURPOINT
            End Get
        End Property

        Public ReadOnly Property ENUM_ESFTYPE_STANDARDPART As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_ESFTYPE_STANDARDPART
            End Get
        End Property

        ''' <summary>
        ''' Texts for the feature write modes; each getter reads its entry for the culture the
        ''' resource class resolves at call time.
        ''' </summary>
        Public ReadOnly Property ENUM_WRITE_FEATUREMODE_VW_NORM_FEATURE As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_WRITE_FEATUREMODE_VW_NORM_FEATURE
            End Get
        End Property

        Public ReadOnly Property ENUM_WRITE_FEATUREMODE_ESF_FEATURE As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_WRITE_FEATUREMODE_ESF_FEATURE
            End Get
        End Property

        Public ReadOnly Property ENUM_WRITE_FEATUREMODE_PCDMIS_FEATURE As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ENUM_WRITE_FEATUREMODE_PCDMIS_FEATURE
            End Get
        End Property

    End Class
End Namespace
