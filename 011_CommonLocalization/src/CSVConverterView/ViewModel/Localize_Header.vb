Namespace CSVConverterView.ViewModel
    ''' <summary>
    ''' Every property here reads a key ending in _Header, including the menu item, group box and
    ''' grouping entries. Property names are binding paths, so renaming one breaks bindings at
    ''' runtime without a compile error.
    ''' </summary>
    Public Class Localize_Header
        Inherits Localize_Base

        ''' <summary>
        ''' Each getter returns the current value of a ResourceCSVConverter member on every read and
        ''' keeps no copy, so a binding shows whatever that member yields at that moment. There is
        ''' no setter, so these paths can only be bound one way.
        ''' </summary>
        Public ReadOnly Property MissingFeature As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.MissingFeature_Header
            End Get
        End Property

        ''' <summary>
        ''' Reads Column_LineNumber_Header, a different key from the two DataGridTemplateColumn line
        ''' properties below.
        ''' </summary>
        Public ReadOnly Property Column_LineNumber As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Column_LineNumber_Header
            End Get
        End Property

        ''' <summary>
        ''' This property and DataGridTemplateColumn_LineHeader both read
        ''' DataGridTemplateColumn_Line_Header, so changing that one text changes both headers.
        ''' </summary>
        Public ReadOnly Property DataGridTemplateColumn_LineNumberHeader As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.DataGridTemplateColumn_Line_Header
            End Get
        End Property
        ''' <summary>
        ''' Both paths lead to one key, so a binding may use either name and get the same text.
        ''' Giving the two headers different texts needs a new key, not just an edit to one getter.
        ''' </summary>
        Public ReadOnly Property DataGridTemplateColumn_LineHeader As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.DataGridTemplateColumn_Line_Header
            End Get
        End Property


        ''' <summary>
        ''' Naming is not uniform here. This path has no Header suffix while the next two do, so
        ''' copy the exact spelling of each name into a binding rather than inferring it from its
        ''' neighbours.
        ''' </summary>
        Public ReadOnly Property DataGridTemplateColumn_RPSElementKommentar As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.DataGridTemplateColumn_RPSElementKommentar_Header
            End Get
        End Property
        Public ReadOnly Property DataGridTemplateColumn_DescriptionHeader As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.DataGridTemplateColumn_Description_Header
            End Get
        End Property

        Public ReadOnly Property DataGridTemplateColumn_FeatureHeader As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.DataGridTemplateColumn_Feature_Header
            End Get
        End Property

        ''' <summary>
        ''' The three GridViewColumn properties use the full key name as their path, suffix
        ''' included, unlike the DataGridTemplateColumn properties above.
        ''' </summary>
        Public ReadOnly Property GridViewColumn_Image_Header As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.GridViewColumn_Image_Header
            End Get
        End Property

        ''' <summary>
        ''' GridViewColumn_Feature_Header and DataGridTemplateColumn_FeatureHeader read different
        ''' keys, so the two feature columns can carry different texts.
        ''' </summary>
        Public ReadOnly Property GridViewColumn_Feature_Header As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.GridViewColumn_Feature_Header
            End Get
        End Property

        Public ReadOnly Property GridViewColumn_Reason_Header As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.GridViewColumn_Reason_Header
            End Get
        End Property

        ''' <summary>
        ''' Path and key differ only by the trailing _Header. A rename on either side has to be
        ''' matched on the other, or the binding or the getter stops finding its name.
        ''' </summary>
        Public ReadOnly Property TabItem_NullVon As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.TabItem_NullVon_Header
            End Get
        End Property
        Public ReadOnly Property TabItem_Fehlern As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.TabItem_Fehlern_Header
            End Get
        End Property


        ''' <summary>
        ''' The error, warning and message tabs each read their own key, separate from
        ''' TabItem_NullVon and TabItem_Fehlern above.
        ''' </summary>
        Public ReadOnly Property TabItem_ErrorHeader As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.TabItem_Error_Header
            End Get
        End Property

        Public ReadOnly Property TabItem_WarningHeader As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.TabItem_Warning_Header
            End Get
        End Property

        Public ReadOnly Property TabItem_MessageHeader As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.TabItem_Message_Header
            End Get
        End Property

        ''' <summary>
        ''' The Column_ paths follow the Column_LineNumber pattern: the key is the path plus
        ''' _Header.
        ''' </summary>
        Public ReadOnly Property Column_FileName As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Column_FileName_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_SelectAll As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_SelectAll_Header
            End Get
        End Property

        Public ReadOnly Property Column_Type As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Column_Type_Header
            End Get
        End Property

        Public ReadOnly Property Column_OPRStatement As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Column_OPRStatement_Header
            End Get
        End Property

        ''' <summary>
        ''' The Expander properties drop the suffix from the path and map one to one to their keys,
        ''' with no key shared between them.
        ''' </summary>
        Public ReadOnly Property Expander_FeatureDescription As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Expander_FeatureDescription_Header
            End Get
        End Property

        Public ReadOnly Property Expander_FeatureAttributes As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Expander_FeatureAttributes_Header
            End Get
        End Property

        Public ReadOnly Property Expander_QualityCriteria As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Expander_QualityCriteria_Header
            End Get
        End Property


        Public ReadOnly Property Expander_ToolbarFeature As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Expander_ToolbarFeature_Header
            End Get
        End Property

        Public ReadOnly Property Expander_ToolbarAlignment As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Expander_ToolbarAlignment_Header
            End Get
        End Property

        ''' <summary>
        ''' Expander_Alignment and Expander_ToolbarAlignment read separate keys, so changing one
        ''' text leaves the other unchanged.
        ''' </summary>
        Public ReadOnly Property Expander_Alignment As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Expander_Alignment_Header
            End Get
        End Property

        Public ReadOnly Property Expander_MeasurementStrategy As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Expander_MeasurementStrategy_Header
            End Get
        End Property
        ''' <summary>
        ''' Groupbox has a lower-case b in both the path and the key, so a binding must spell it
        ''' exactly as written here.
        ''' </summary>
        Public ReadOnly Property Groupbox_SelectProbeFile As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Groupbox_SelectProbeFile_Header
            End Get
        End Property

        ''' <summary>
        ''' A new header text follows the same shape as the ones above: a read-only property
        ''' returning a ResourceCSVConverter member whose key ends in _Header.
        ''' </summary>
        Public ReadOnly Property Grouping_SectionCutPlaneNone As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Grouping_SectionCutPlaneNone_Header
            End Get
        End Property

    End Class
End Namespace
