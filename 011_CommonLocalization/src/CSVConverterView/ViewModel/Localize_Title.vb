' Supplies window, panel, dialog and tooltip titles from ResourceCSVConverter as read-only
' properties. Each getter reads its resource anew on every call, so nothing here needs rebuilding
' when the language changes. Several properties read keys whose names differ from the property
' name. The resource to edit for such a title can only be found by reading the getter, not by
' searching for the property name. No getter adds logic; each only maps a view-facing name onto a
' resource key.
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_Title
        Inherits Localize_Base

        Public ReadOnly Property Eigenschaften As String
            Get
                Return ResourceCSVConverter.Eigenschaften_Title
            End Get
        End Property

        ''' <summary>
        ''' Einstellungen reads the DockableContent_Properties_Title key, not an Einstellungen key,
        ''' so its translations live under that name.
        ''' </summary>
        Public ReadOnly Property Einstellungen As String
            Get
                Return ResourceCSVConverter.DockableContent_Properties_Title
            End Get
        End Property

        ''' <summary>
        ''' Ausrichtungen reads a key named for a display name rather than a title, so a search for
        ''' an Ausrichtungen key finds nothing.
        ''' </summary>
        Public ReadOnly Property Ausrichtungen As String
            Get
                Return ResourceCSVConverter.Displayname_IsChangemanagerSupportEnabledFor_Alignments
            End Get
        End Property

        Public ReadOnly Property LizenzInformationen As String
            Get
                Return ResourceCSVConverter.LizenzInformationen_Header
            End Get
        End Property

        ''' <summary>
        ''' Messprogramm returns the text stored for the measurement routine menu item header, so
        ''' editing that entry changes this title as well.
        ''' </summary>
        Public ReadOnly Property Messprogramm As String
            Get
                Return ResourceCSVConverter.MenuItem_ViewMeasurementRoutine_Header
            End Get
        End Property

        Public ReadOnly Property MeasuredFeatures As String
            Get
                Return ResourceCSVConverter.MeasuredFeatures_Title
            End Get
        End Property

        Public ReadOnly Property Normteil As String
            Get
                Return ResourceCSVConverter.Normteil_Title
            End Get
        End Property

        ''' <summary>
        ''' SelectStandardPart returns a tooltip key even though it sits among titles, so its text
        ''' is kept under the button's tooltip entry.
        ''' </summary>
        Public ReadOnly Property SelectStandardPart As String
            Get
                Return ResourceCSVConverter.Button_StandardPart_ToolTipText
            End Get
        End Property

        Public ReadOnly Property EditExistingStandardPart As String
            Get
                Return ResourceCSVConverter.EditExistingStandardPart_Title
            End Get
        End Property

        Public ReadOnly Property AddNewStandardPart As String
            Get
                Return ResourceCSVConverter.AddNewStandardPart_Title
            End Get
        End Property

        ''' <summary>
        ''' F9_ToolTip returns the SaveAsDialog_SelectFUMFile_Title text, so this tooltip and that
        ''' dialog title are one resource entry.
        ''' </summary>
        Public ReadOnly Property F9_ToolTip As String
            Get
                Return ResourceCSVConverter.SaveAsDialog_SelectFUMFile_Title
            End Get
        End Property

        Public ReadOnly Property Normteile As String
            Get
                Return ResourceCSVConverter.Normteile_Title
            End Get
        End Property

        Public ReadOnly Property AuswahlPCDElement As String
            Get
                Return ResourceCSVConverter.AuswahlPCDElement_Title
            End Get
        End Property

        Public ReadOnly Property DocumentContent_InListenSortiert As String
            Get
                Return ResourceCSVConverter.DocumentContent_InListenSortiert_Title
            End Get
        End Property

        ''' <summary>
        ''' Dispatcher_Title reads the menu item header key for the same item, so the window title
        ''' and that header text are one entry.
        ''' </summary>
        Public ReadOnly Property Dispatcher_Title As String
            Get
                Return ResourceCSVConverter.MenuItem_Dispatcher_Header
            End Get
        End Property

        Public ReadOnly Property Kopfdaten As String
            Get
                Return ResourceCSVConverter.Kopfdaten_Title
            End Get
        End Property

        Public ReadOnly Property CSVDateiKopfdaten As String
            Get
                Return ResourceCSVConverter.CSVDateiKopfdaten_Title
            End Get
        End Property

        ''' <summary>
        ''' The IXVIVAN save dialog properties read keys that carry a different prefix than the
        ''' property names. Renaming either side must keep this mapping, or the getter no longer
        ''' compiles.
        ''' </summary>
        Public ReadOnly Property SaveAsDialog_IXVIVANIppDatei_Title As String
            Get
                Return ResourceCSVConverter.SaveAsDialog_BMWIppDatei_Title
            End Get
        End Property

        ''' <summary>
        ''' Filter properties return the whole filter string from the resources; nothing here
        ''' splits, checks or assembles it.
        ''' </summary>
        Public ReadOnly Property SaveAsDialog_IXVIVANIppDatei_Filter As String
            Get
                Return ResourceCSVConverter.SaveAsDialog_BMWIppDatei_Filter
            End Get
        End Property

        ''' <summary>
        ''' The DCA3Plus properties use the same names as their keys, unlike the pair above.
        ''' </summary>
        Public ReadOnly Property SaveAsDialog_DCA3Plus_Title As String
            Get
                Return ResourceCSVConverter.SaveAsDialog_DCA3Plus_Title
            End Get
        End Property

        Public ReadOnly Property SaveAsDialog_DCA3Plus_Filter As String
            Get
                Return ResourceCSVConverter.SaveAsDialog_DCA3Plus_Filter
            End Get
        End Property

        Public ReadOnly Property SaveAsDialog_IXVIVANIppDMSDatei_Title As String
            Get
                Return ResourceCSVConverter.SaveAsDialog_BMWIppDMSDatei_Title
            End Get
        End Property

        Public ReadOnly Property SaveAsDialog_IXVIVANIppDMSDatei_Filter As String
            Get
                Return ResourceCSVConverter.SaveAsDialog_BMWIppDMSDatei_Filter
            End Get
        End Property

        Public ReadOnly Property CSVDateiUndefiniertesSet As String
            Get
                Return ResourceCSVConverter.CSVDateiUndefiniertesSet_Title
            End Get
        End Property

        ''' <summary>
        ''' The two missing reference feature titles use separate keys, one for the layout document
        ''' and one for the window, so they can differ in wording.
        ''' </summary>
        Public ReadOnly Property LayoutDocument_MissingReferenceFeaturesOnOPR As String
            Get
                Return ResourceCSVConverter.LayoutDocument_MissingReferenceFeaturesOnOPR_Title
            End Get
        End Property

        Public ReadOnly Property Window_MissingReferenceFeaturesInOPRCommands As String
            Get
                Return ResourceCSVConverter.Window_MissingReferenceFeaturesInOPRCommands_Title
            End Get
        End Property

        Public ReadOnly Property SelectFileToPrint As String
            Get
                Return ResourceCSVConverter.SelectFileToPrint_Title
            End Get
        End Property

        Public ReadOnly Property ErrorAndWarnings As String
            Get
                Return ResourceCSVConverter.ErrorAndWarnings_Title
            End Get
        End Property

        ''' <summary>
        ''' Each open dialog has its own title key naming the format in the key itself, so the
        ''' different file types get distinct titles.
        ''' </summary>
        Public ReadOnly Property OpenCSVFile_DCA3 As String
            Get
                Return ResourceCSVConverter.OpenCSVFile_DCA3_Title
            End Get
        End Property

        ''' <summary>
        ''' OpenFilterDatei follows the same name plus _Title pattern as most entries in this class.
        ''' </summary>
        Public ReadOnly Property OpenFilterDatei As String
            Get
                Return ResourceCSVConverter.OpenFilterDatei_Title
            End Get
        End Property

        Public ReadOnly Property OpenCSVFile_BMWIPP As String
            Get
                Return ResourceCSVConverter.OpenCSVFile_BMWIPP_Title
            End Get
        End Property

    End Class

End Namespace
