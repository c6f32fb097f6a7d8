Imports System.ComponentModel

Namespace CSVConverterView.ViewModel
''' <summary>
''' Exposes each tooltip text as a read-only property. No getter caches anything; each read fetches
''' the resource value again. Where a property is bound by name in markup, renaming it gives no
''' compiler error, only a binding that shows nothing. There are no setters, so bindings must be
''' one-way; a TwoWay binding to a read-only property fails.
''' </summary>
Public Class Localize_ToolTip
    Implements INotifyPropertyChanged

#Region "INotifyPropertyChanged Implemetation"
    ''' <summary>
    ''' WPF bindings subscribe to this event and re-read the named property when it fires.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' An override that does not call this base implementation stops every notification from
    ''' RefreshAllStrings, because that method raises only through this routine.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(propertyName As String)
        ' The property name is not checked. A misspelled name raises an event that no binding
        ' matches, and nothing updates. With no subscriber, RaiseEvent does nothing, so calling
        ' RefreshAllStrings before any binding is attached has no effect.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "ToolTips"
    ''' <summary>
    ''' Raises change notifications for the three composed tooltips only. Every other property here
    ''' reads its resource directly, so a binding to one of them picks up a changed resource text
    ''' only when something else makes it read the property again. A new property that combines
    ''' several resources needs its name added here, spelled exactly as declared, or its binding
    ''' keeps the old text.
    ''' </summary>
    Public Sub RefreshAllStrings()
        ' The order of these calls does not matter. Each getter builds its text fresh when the
        ' binding reads it, so no notification depends on another having run first.
        OnPropertyChanged("VerifyAll_MeasurementRoutineWithoutChanges")
        ' Like the line above, this string has to match the declared property name character for
        ' character. Bindings whose path is the plain VerifyAll or MeasurementRoutineHasChanges
        ' property get nothing from this call; only bindings to the composed name re-read their
        ' text.
        OnPropertyChanged("VerifyAll_MeasurementRoutineHasChanges")
        ' Of the three composed properties, this is the only one that reads ResourceCSVConverter
        ' directly instead of going through other properties of this class. Raising VerifyAll's
        ' name would therefore not update it, and this call is what makes its binding re-read both
        ' keys.
        OnPropertyChanged("VerifySectionCutPlanes")
    End Sub

    'Menu - F2
    Public ReadOnly Property OpenFeatureDialog As String
        Get
            ' Keys in this group end in _ToolTipText, unlike most keys below, which end in
            ' _ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.OpenFeatureDialog_ToolTipText
        End Get
    End Property
    ''' <summary>
    ''' Like OpenFeatureDialog, this getter reads a key ending in _ToolTipText. The member name is
    ''' checked at compile time, so renaming the key to the _ToolTip form breaks the build here
    ''' until this line changes too.
    ''' </summary>
    Public ReadOnly Property MoveCursorToFeature As String
        Get
            ' Each getter in this class is a single return of a member of ResourceCSVConverter.
            ' This class adds no fallback text, so whatever that member returns, including
            ' Nothing, reaches the binding unchanged.
            Return CSVKonverter.Resources.ResourceCSVConverter.MoveCursorToFeature_ToolTipText
        End Get
    End Property

    'Buttons - F7, F8, F9, F11
    Public ReadOnly Property NormteilHinzufügen As String
        Get
            ' Binding paths to this property and the other names containing umlauts must repeat
            ' those characters exactly. A path with a substituted spelling does not match.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_NormteilHinzufügen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The Normteil properties in this group follow the common pattern: the key is Button_, then
    ''' the property name, then _ToolTip. For NormteilBearbeiten that gives
    ''' Button_NormteilBearbeiten_ToolTip.
    ''' </summary>
    Public ReadOnly Property NormteilBearbeiten As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_NormteilBearbeiten_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The Button_ prefix belongs only to the key. A binding path uses the bare property name
    ''' NormteilEntfernen.
    ''' </summary>
    Public ReadOnly Property NormteilEntfernen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_NormteilEntfernen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' NormteileSpeichern is plural, unlike the three Normteil properties above, and its key is
    ''' plural as well. Binding to a singular spelling resolves to no property and shows nothing.
    ''' </summary>
    Public ReadOnly Property NormteileSpeichern As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_NormteileSpeichern_ToolTip
        End Get
    End Property

    'Buttons - Filter
    '---------------------------
    Public ReadOnly Property FilterSpeichern As String
        Get
            ' In this filter group the key is Button_ plus the property name plus _ToolTip. The
            ' one exception is AktivenFilterEnfernen, whose key uses a different name.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterSpeichern_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' FilterStatementHinzufügen and FilterGruppeMitStatementsHinzufügen share a long prefix. A
    ''' binding that names the wrong one still resolves and shows the other button's text, with no
    ''' binding error to point at the mistake.
    ''' </summary>
    Public ReadOnly Property FilterStatementHinzufügen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterStatementHinzufügen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' This name and FilterGruppeMitStatementsEntfernen below differ only in the final verb. The
    ''' same holds for their keys, so a copied line with only one part edited still compiles.
    ''' </summary>
    Public ReadOnly Property FilterGruppeMitStatementsHinzufügen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterGruppeMitStatementsHinzufügen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads Button_FilterBedingungEntfernen_ToolTip. This text is independent of the group-removal
    ''' text further down; each has its own key.
    ''' </summary>
    Public ReadOnly Property FilterBedingungEntfernen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterBedingungEntfernen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' This is the removal counterpart of FilterGruppeMitStatementsHinzufügen. Like it, this
    ''' property is not part of RefreshAllStrings.
    ''' </summary>
    Public ReadOnly Property FilterGruppeMitStatementsEntfernen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterGruppeMitStatementsEntfernen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' FilterApply is English within a mostly German group, and the key keeps the same English
    ''' word, Button_FilterApply_ToolTip. A search in either language finds only one of the two
    ''' naming styles.
    ''' </summary>
    Public ReadOnly Property FilterApply As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterApply_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The key repeats this long property name exactly, adding only the Button_ prefix and the
    ''' _ToolTip suffix.
    ''' </summary>
    Public ReadOnly Property AlleVorhandenFilterImFilterOrdnerEntfernen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_AlleVorhandenFilterImFilterOrdnerEntfernen_ToolTip
        End Get
    End Property
    Public ReadOnly Property AktivenFilterEnfernen As String
        Get
            ' The property name and the resource key differ: AktivenFilterEnfernen reads
            ' Button_FilterAlleEnfernen_ToolTip. A search for one name will not find the other.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterAlleEnfernen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' FilterOpenFolder ends the filter group. The properties after the dashed line below read keys
    ''' with the same Button_ plus name plus _ToolTip form.
    ''' </summary>
    Public ReadOnly Property FilterOpenFolder As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterOpenFolder_ToolTip
        End Get
    End Property


    '---------------------------
    Public ReadOnly Property NormteileSpeichernAlsStandard As String
        Get
            ' NormteileSpeichern is a prefix of this name. A binding path cut short at
            ' NormteileSpeichern resolves to the other property and silently shows the wrong text.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_NormteileSpeichernAlsStandard_ToolTip
        End Get
    End Property
    Public ReadOnly Property NormteileLaden As String
        Get
            ' Reads Button_NormteileLaden_ToolTip, which follows the same Button_ pattern as its
            ' neighbours.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_NormteileLaden_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' FilterAusDateiLaden is placed here, not in the filter group above. Searching that group
    ''' alone will not find every filter tooltip.
    ''' </summary>
    Public ReadOnly Property FilterAusDateiLaden As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_FilterAusDateiLaden_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Both the property and the key contain an uppercase Ü as well as a lowercase ü. Binding paths
    ''' must reproduce both characters.
    ''' </summary>
    Public ReadOnly Property CSVElementeÜberprüfen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_CSVElementeÜberprüfen_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' From here through ChangeManager_RTAxisIsMandatory, each key is the property name plus
    ''' _ToolTip, with no Button_ prefix. The only exception in this run is
    ''' ChangeManager_EdgeVector.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Feature As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Feature_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_Dimension_ToolTip. The related ChangeManager_DimensionIsMissing and
    ''' ChangeManager_DimensionIDDoesNotMatch read separate keys, so changing this text leaves
    ''' theirs as they are.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Dimension As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Dimension_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_Alignment is separate from the Alignment... properties near the end of the
    ''' class. Those read keys without the ChangeManager_ prefix.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Alignment As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Alignment_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_NotSupportedFeature_ToolTip. Like the rest of this run, it has no
    ''' composed variant and is not listed in RefreshAllStrings.
    ''' </summary>
    Public ReadOnly Property ChangeManager_NotSupportedFeature As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_NotSupportedFeature_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_Nominal and ChangeManager_Nennwert further down are separate properties with
    ''' separate keys. Editing one resource text does not change the other.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Nominal As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Nominal_ToolTip
        End Get
    End Property
    Public ReadOnly Property ChangeManager_FidesCommentIsMissing As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_FidesCommentIsMissing_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' This property and ChangeManager_IXVIVANIppFeatureCommentIsMissing below differ only in Label
    ''' versus Comment, in both the property and the key names.
    ''' </summary>
    Public ReadOnly Property ChangeManager_IXVIVANIppFeatureLabelIsMissing As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_IXVIVANIppFeatureLabelIsMissing_ToolTip
        End Get
    End Property
    Public ReadOnly Property ChangeManager_IXVIVANIppFeatureCommentIsMissing As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_IXVIVANIppFeatureCommentIsMissing_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_Current_ToolTip, following the name plus _ToolTip rule of this run.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Current As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Current_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_TheoVector and ChangeManager_TargVector differ only in the Theo and Targ
    ''' prefixes. A binding with the two swapped still resolves and shows the other text.
    ''' </summary>
    Public ReadOnly Property ChangeManager_TheoVector As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_TheoVector_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_TargVector_ToolTip. Its counterpart ChangeManager_TargCoord further down
    ''' reads its own key.
    ''' </summary>
    Public ReadOnly Property ChangeManager_TargVector As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_TargVector_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The vector properties here, such as surface, plane, report, slot and edge, each read their
    ''' own key. No vector text is built from another.
    ''' </summary>
    Public ReadOnly Property ChangeManager_SurfaceVector As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_SurfaceVector_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_TheoSuffix and ChangeManager_TargSuffix pair up the same way as the Theo and
    ''' Targ vector properties above.
    ''' </summary>
    Public ReadOnly Property ChangeManager_TheoSuffix As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_TheoSuffix_ToolTip
        End Get
    End Property
    Public ReadOnly Property ChangeManager_TargSuffix As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_TargSuffix_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_PlaneVector_ToolTip. It is unrelated to the section-cut-plane text in
    ''' VerifySectionCutPlanes, which reads other keys.
    ''' </summary>
    Public ReadOnly Property ChangeManager_PlaneVector As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_PlaneVector_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_ReportVector reads ChangeManager_ReportVector_ToolTip.
    ''' Filter_ReportVectorChangeDetected further down has its own key.
    ''' </summary>
    Public ReadOnly Property ChangeManager_ReportVector As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_ReportVector_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_SlotVector_ToolTip, following the name plus _ToolTip rule of this run.
    ''' </summary>
    Public ReadOnly Property ChangeManager_SlotVector As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_SlotVector_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' This is the one property in the ChangeManager_ run whose key is not its own name plus
    ''' _ToolTip.
    ''' </summary>
    Public ReadOnly Property ChangeManager_EdgeVector As String
        Get
            ' ChangeManager_EdgeVector reads the ChangeManager_KantenVector_ToolTip key.
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_KantenVector_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_Thickness is a prefix of ChangeManager_ThicknessType below. A truncated
    ''' binding path resolves to this property, not to the longer one.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Thickness As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Thickness_ToolTip
        End Get
    End Property
    Public ReadOnly Property ChangeManager_ThicknessType As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_ThicknessType_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_Nennwert_ToolTip, which is a different key from the one behind
    ''' ChangeManager_Nominal.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Nennwert As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Nennwert_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_Axis and ChangeManager_AxisIsMissing read separate keys.
    ''' ChangeManager_RTAxisIsMandatory further down reads a third one.
    ''' </summary>
    Public ReadOnly Property ChangeManager_Axis As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_Axis_ToolTip
        End Get
    End Property
    Public ReadOnly Property ChangeManager_AxisIsMissing As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_AxisIsMissing_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The ...IsMissing properties here each read a key of their own name plus _ToolTip: dimension,
    ''' comment and KField.
    ''' </summary>
    Public ReadOnly Property ChangeManager_DimensionIsMissing As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_DimensionIsMissing_ToolTip
        End Get
    End Property
    Public ReadOnly Property ChangeManager_CommentIsMissing As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_CommentIsMissing_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Filter_KFieldChangeDetected further down reads a different key from this ChangeManager_
    ''' property, even though both names mention KField.
    ''' </summary>
    Public ReadOnly Property ChangeManager_KFieldIsMissing As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_KFieldIsMissing_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The key repeats the full property name, including Tracefield, and adds only _ToolTip.
    ''' </summary>
    Public ReadOnly Property ChangeManager_WrongFeatureIDInTracefieldCommand As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_WrongFeatureIDInTracefieldCommand_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads ChangeManager_DimensionIDDoesNotMatch_ToolTip, the last of the dimension-related
    ''' ChangeManager_ keys.
    ''' </summary>
    Public ReadOnly Property ChangeManager_DimensionIDDoesNotMatch As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_DimensionIDDoesNotMatch_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ChangeManager_TargCoord is the coordinate counterpart of ChangeManager_TargVector. Each
    ''' reads its own key.
    ''' </summary>
    Public ReadOnly Property ChangeManager_TargCoord As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_TargCoord_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' This is the last property in the ChangeManager_ run that follows the name plus _ToolTip
    ''' rule. Non-ChangeManager names start after it.
    ''' </summary>
    Public ReadOnly Property ChangeManager_RTAxisIsMandatory As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ChangeManager_RTAxisIsMandatory_ToolTip
        End Get
    End Property
    Public ReadOnly Property IndexInPP_ColumnHeader As String
        Get
            ' Returns a column header text, not a tooltip. Its resource key has no _ToolTip
            ' suffix.
            Return CSVKonverter.Resources.ResourceCSVConverter.IndexInPP_ColumnHeader
        End Get
    End Property
    ''' <summary>
    ''' The _Tooltip ending is part of this property's name, so binding paths must include it. The
    ''' key ends in _ToolTip with an uppercase T and drops nothing else.
    ''' </summary>
    Public ReadOnly Property IndexInPP_Tooltip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IndexInPP_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Like IndexInPP_Tooltip, the property name ends in _Tooltip while the key ends in _ToolTip.
    ''' That makes the key the property name with only the capital T changed.
    ''' </summary>
    Public ReadOnly Property IndexInCSV_Tooltip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IndexInCSV_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads FeatureID_ToolTip. It follows the same _Tooltip to _ToolTip pattern as the two index
    ''' properties above.
    ''' </summary>
    Public ReadOnly Property FeatureID_Tooltip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.FeatureID_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' IndexInMarkedItems and IndexInSelectedItems below differ only in Marked versus Selected.
    ''' Each key is the property name plus _ToolTip.
    ''' </summary>
    Public ReadOnly Property IndexInMarkedItems As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IndexInMarkedItems_ToolTip
        End Get
    End Property
    Public ReadOnly Property IndexInSelectedItems As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IndexInSelectedItems_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' FeatureType_Tooltip ends in _Tooltip, but its neighbours IndexInMarkedItems and
    ''' IsMarkedToWrite have no suffix at all. Binding paths must follow each name as declared.
    ''' </summary>
    Public ReadOnly Property FeatureType_Tooltip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.FeatureType_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Despite the Is prefix, this property returns a String holding tooltip text, not a Boolean.
    ''' </summary>
    Public ReadOnly Property IsMarkedToWrite As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IsMarkedToWrite_ToolTip
        End Get
    End Property
    Public ReadOnly Property IsMarkedToMap As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IsMarkedToMap_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The key repeats this property name exactly as written, adding only _ToolTip.
    ''' </summary>
    Public ReadOnly Property IsReadyToByMarkedToMap As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IsReadyToByMarkedToMap_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' X_Coordinate, Y_Coordinate and Z_Coordinate are three parallel properties, each reading its
    ''' own key. A text change to one axis affects only that axis.
    ''' </summary>
    Public ReadOnly Property X_Coordinate As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.X_Coordinate_ToolTip
        End Get
    End Property
    Public ReadOnly Property Y_Coordinate As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Y_Coordinate_ToolTip
        End Get
    End Property
    Public ReadOnly Property Z_Coordinate As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Z_Coordinate_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The three Ausrichtungen properties here read keys of their own name plus _ToolTip. They are
    ''' independent of the Alignment properties near the end of the class.
    ''' </summary>
    Public ReadOnly Property AusrichtungenIterations As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AusrichtungenIterations_ToolTip
        End Get
    End Property
    Public ReadOnly Property AusrichtungenTypeOfAlignment As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AusrichtungenTypeOfAlignment_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' AusrichtungenNumberOfReferencedFeatures and NumberOfReferencedByFeatures_Tooltip further
    ''' down have similar names but read different keys.
    ''' </summary>
    Public ReadOnly Property AusrichtungenNumberOfReferencedFeatures As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AusrichtungenNumberOfReferencedFeatures_ToolTip
        End Get
    End Property
    Public ReadOnly Property AutoMappenByCoordinates As String
        Get
            ' This key has the extra word Feature and ends in _ToolTipText rather than _ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_AutoMappenFeatureByCoordinates_ToolTipText
        End Get
    End Property
    Public ReadOnly Property UpdatePPWithMappedFeatures As String
        Get
            ' This key also ends in _ToolTipText rather than _ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_UpdatePPWithMappedFeatures_ToolTipText
        End Get
    End Property
    ''' <summary>
    ''' This property ends in _Tooltip, and its key ends in _ToolTip.
    ''' </summary>
    Public ReadOnly Property NumberOfReferencedByFeatures_Tooltip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.NumberOfReferencedByFeatures_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Here the property name and the key are identical, ButtonReset_ToolTip. The key has no
    ''' underscore after Button, unlike the many Button_ keys in this class.
    ''' </summary>
    Public ReadOnly Property ButtonReset_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ButtonReset_ToolTip
        End Get
    End Property
    Public ReadOnly Property ToleranzBezeichnung As String
        Get
            ' ToleranzBezeichnung reads TextBox_TOL_ToolTip, a key named after a text box.
            Return CSVKonverter.Resources.ResourceCSVConverter.TextBox_TOL_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads Button_CSVDateiEinlesen_ToolTip. The import-related MenuItem_ properties further down
    ''' read different keys.
    ''' </summary>
    Public ReadOnly Property CSVDateiEinlesen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_CSVDateiEinlesen_ToolTip
        End Get
    End Property
    Public ReadOnly Property DeleteAllStructurLabels As String
        Get
            ' The key carries a MenuItem_ prefix that the property name lacks. The same holds for
            ' the import properties further down.
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_DeleteAllStructurLabels_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Like DeleteAllStructurLabels, this property reads a key with the MenuItem_ prefix.
    ''' </summary>
    Public ReadOnly Property AddWorkplaneToMEASCIRCLECommands As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_AddWorkplaneToMEASCIRCLECommands_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The four group-command properties here return to the Button_ prefix for their keys.
    ''' </summary>
    Public ReadOnly Property AddGroupCommands As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_AddGroupCommands_ToolTip
        End Get
    End Property
    Public ReadOnly Property DeleteAllGroupCommands As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_DeleteAllGroupCommands_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' ExpandAllGroupCommands and CollapseAllGroupCommands below form a pair. Each reads its own
    ''' key, so one can be edited without the other.
    ''' </summary>
    Public ReadOnly Property ExpandAllGroupCommands As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_ExpandAllGroupCommands_ToolTip
        End Get
    End Property
    Public ReadOnly Property CollapseAllGroupCommands As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_CollapseAllGroupCommands_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads AnzeigemodusKommentare_ToolTip, with no Button_ or MenuItem_ prefix.
    ''' </summary>
    Public ReadOnly Property AnzeigemodusKommentare As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AnzeigemodusKommentare_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' KommentareInVollbildAnzeigenEin and KommentareInVollbildAnzeigenAus differ only in the last
    ''' word. A binding with the suffix swapped shows the opposite state's text.
    ''' </summary>
    Public ReadOnly Property KommentareInVollbildAnzeigenEin As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.KommentareInVollbildAnzeigenEin_ToolTip
        End Get
    End Property
    Public ReadOnly Property KommentareInVollbildAnzeigenAus As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.KommentareInVollbildAnzeigenAus_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads Button_AutomationImportToPCD_ToolTip. It is independent of PCDVisible and PCDConnect
    ''' further down.
    ''' </summary>
    Public ReadOnly Property AutomationImportToPCD As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_AutomationImportToPCD_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads Button_SelectByLikeOperator_ToolTip, following the Button_ plus name plus _ToolTip
    ''' pattern.
    ''' </summary>
    Public ReadOnly Property SelectByLikeOperator As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_SelectByLikeOperator_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' VerifyTheSelectedFeatures reads its own key. It is not one of the parts combined into the
    ''' composed VerifyAll tooltips.
    ''' </summary>
    Public ReadOnly Property VerifyTheSelectedFeatures As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_VerifyTheSelectedFeatures_ToolTip
        End Get
    End Property

    Public ReadOnly Property VerifyAll As String
        Get
            ' This key ends in _ToolTipText, not _ToolTip. The two composed VerifyAll tooltips
            ' below depend on this property.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_VerifyAll_ToolTipText
        End Get
    End Property

    ''' <summary>
    ''' Reads VerifyAll and MeasurementRoutineWithoutChanges through their properties, so any change
    ''' to either resource key also reaches this text. RefreshAllStrings raises this name but not
    ''' the names of its two parts.
    ''' </summary>
    Public ReadOnly Property VerifyAll_MeasurementRoutineWithoutChanges As String
        Get
            ' Builds a two-line tooltip from the VerifyAll text, a line break, then the state text
            ' in parentheses. With VerifyAll "A" and MeasurementRoutineWithoutChanges "B" the
            ' result is "A", NewLine, "(B)". Environment.NewLine is CR LF on Windows. If either
            ' part is Nothing, interpolation renders it as empty, giving for example "A", NewLine,
            ' "()".
            Return $"{VerifyAll}{Environment.NewLine}({MeasurementRoutineWithoutChanges})"
        End Get
    End Property

    ''' <summary>
    ''' RefreshAllStrings is the only place in this class that raises this name. The getter reads
    ''' MeasurementRoutineHasChanges through the property declared further down.
    ''' </summary>
    Public ReadOnly Property VerifyAll_MeasurementRoutineHasChanges As String
        Get
            ' Differs from the without-changes variant only in the bracketed part, so switching
            ' between the two changes only the second line.
            Return $"{VerifyAll}{Environment.NewLine}({MeasurementRoutineHasChanges})"
        End Get
    End Property
    ''' <summary>
    ''' Because VerifyAll is not involved, a change to the Button_VerifyAll_ToolTipText resource
    ''' does not reach this text.
    ''' </summary>
    Public ReadOnly Property VerifySectionCutPlanes As String
        Get
            ' Unlike the two variants above, this text stays on one line: the verify text and the
            ' section-cut-planes menu header joined by a single space, with no parentheses. With
            ' "A" and "B" it gives "A B". It reads both resources directly rather than going
            ' through VerifyAll, and it uses a different key, Button_ÜberprüfenAller_ToolTipText.
            Return $"{CSVKonverter.Resources.ResourceCSVConverter.Button_ÜberprüfenAller_ToolTipText} {CSVKonverter.Resources.ResourceCSVConverter.MenuItem_SectionCutPlanes_Header}"
        End Get
    End Property
    ''' <summary>
    ''' This property and MeasurementRoutineWithoutChanges are also read inside the composed
    ''' VerifyAll tooltips above. Renaming or removing either one affects those tooltips too.
    ''' </summary>
    Public ReadOnly Property MeasurementRoutineHasChanges As String
        Get
            ' This key provides the bracketed second line of
            ' VerifyAll_MeasurementRoutineHasChanges. Its text should be written to read well
            ' inside parentheses.
            Return CSVKonverter.Resources.ResourceCSVConverter.MeasurementRoutineHasChanges_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Declaring this property after the composed property that reads it is allowed, because
    ''' declaration order inside a Visual Basic class does not matter.
    ''' </summary>
    Public ReadOnly Property MeasurementRoutineWithoutChanges As String
        Get
            ' This key provides the bracketed second line of
            ' VerifyAll_MeasurementRoutineWithoutChanges.
            Return CSVKonverter.Resources.ResourceCSVConverter.MeasurementRoutineWithoutChanges_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' ChangeManagerVerify has no underscore, unlike the ChangeManager_ properties above, and its
    ''' key carries a Button_ prefix that they lack.
    ''' </summary>
    Public ReadOnly Property ChangeManagerVerify As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_ChangeManagerVerify_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Pairs with ChangeManagerVerify and reads Button_ChangeManagerUpdate_ToolTip.
    ''' </summary>
    Public ReadOnly Property ChangeManagerUpdate As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_ChangeManagerUpdate_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads Button_SelectStandardPart_ToolTip. It is independent of the Normteil properties even
    ''' though those deal with the same kind of item.
    ''' </summary>
    Public ReadOnly Property SelectStandardPart As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_SelectStandardPart_ToolTip
        End Get
    End Property

    Public ReadOnly Property ShowByCarSide As String
        Get
            ' This is the tooltip for the combo box itself. The items below have their own keys
            ' with the ComboBoxItem_ prefix.
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBox_ShowByCarSide_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The combo box item properties from here through ShowTypeFourFeatures read keys of
    ''' ComboBoxItem_ plus the property name plus _ToolTip.
    ''' </summary>
    Public ReadOnly Property ShowBothCarSides As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBoxItem_ShowBothCarSides_ToolTip
        End Get
    End Property

    Public ReadOnly Property ShowLeftCarSide As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBoxItem_ShowLeftCarSide_ToolTip
        End Get
    End Property

    Public ReadOnly Property ShowRightCarSide As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBoxItem_ShowRightCarSide_ToolTip
        End Get
    End Property

    Public ReadOnly Property ShowCenterCarSide As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBoxItem_ShowCenterCarSide_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' ShowUniqueFeatures, ShowTypeThreeFeatures and ShowTypeFourFeatures use the same
    ''' ComboBoxItem_ key form as the car-side items above them.
    ''' </summary>
    Public ReadOnly Property ShowUniqueFeatures As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBoxItem_ShowUniqueFeatures_ToolTip
        End Get
    End Property

    Public ReadOnly Property ShowTypeThreeFeatures As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBoxItem_ShowTypeThreeFeatures_ToolTip
        End Get
    End Property

    Public ReadOnly Property ShowTypeFourFeatures As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBoxItem_ShowTypeFourFeatures_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Here the Button prefix is part of the property name itself. The key replaces it with Button_
    ''' and adds _ToolTip.
    ''' </summary>
    Public ReadOnly Property ButtonShowErrorWarningMessageFeatureOnFeaturesPane As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_ShowErrorWarningMessageFeatureOnFeaturesPane_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Like the property above, ButtonClearAllFilters carries Button in its name, and its key is
    ''' Button_ClearAllFilters_ToolTip.
    ''' </summary>
    Public ReadOnly Property ButtonClearAllFilters As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_ClearAllFilters_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads ExportToIP_ToolTip. The export properties here mostly use the property name plus
    ''' _ToolTip, with no prefix.
    ''' </summary>
    Public ReadOnly Property ExportToIP As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ExportToIP_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The middle part of this property's name differs from the middle part of its key. A search
    ''' for ExportToIXVIVANIpp_ToolTip in the resources finds nothing.
    ''' </summary>
    Public ReadOnly Property ExportToIXVIVANIpp As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ExportToBMWIpp_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads ExportToDCA3Plus_ToolTip, which is the property name plus _ToolTip.
    ''' </summary>
    Public ReadOnly Property ExportToDCA3Plus As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ExportToDCA3Plus_ToolTip
        End Get
    End Property

    Public ReadOnly Property ExportToCoreView As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ExportToCoreView_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' ImportXYZFile and ImportBFCFile have no MenuItem_ prefix on their keys, unlike the
    ''' Import..._ToolTip properties further down.
    ''' </summary>
    Public ReadOnly Property ImportXYZFile As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ImportXYZFile_ToolTip
        End Get
    End Property

    Public ReadOnly Property ImportBFCFile As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ImportBFCFile_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The three compare properties here read keys equal to their own names plus _ToolTip. The
    ''' similar CompareTwoCSVFiles_ToolTip further down reads a MenuItem_ key instead.
    ''' </summary>
    Public ReadOnly Property CompareTwoInspectionFiles As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.CompareTwoInspectionFiles_ToolTip
        End Get
    End Property
    Public ReadOnly Property CompareTwoExternalInspectionFiles As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.CompareTwoExternalInspectionFiles_ToolTip
        End Get
    End Property
    Public ReadOnly Property CompareInternalWithExternalInspectionFile As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.CompareInternalWithExternalInspectionFile_ToolTip
        End Get
    End Property
    Public ReadOnly Property ExportToXYZFile As String
        Get
            ' The property name is singular, but the resource key ExportToXYZFiles_ToolTip is
            ' plural.
            Return CSVKonverter.Resources.ResourceCSVConverter.ExportToXYZFiles_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Unlike ExportToXYZFile above, the property and key agree in number: ExportToCSVFile_ToolTip.
    ''' </summary>
    Public ReadOnly Property ExportToCSVFile As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ExportToCSVFile_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The Zeige properties through ZeigeSortedLists, together with OpenLogfile among them, read
    ''' keys that are the property name plus _ToolTip.
    ''' </summary>
    Public ReadOnly Property ZeigeESFs As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ZeigeESFs_ToolTip
        End Get
    End Property

    Public ReadOnly Property ZeigeMessprogramm As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ZeigeMessprogramm_ToolTip
        End Get
    End Property

    Public ReadOnly Property ZeigeLayerbitFilter As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ZeigeLayerbitFilter_ToolTip
        End Get
    End Property

    Public ReadOnly Property ZeigeSchnittebenen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ZeigeSchnittebenen_ToolTip
        End Get
    End Property

    Public ReadOnly Property ZeigeProductStructure As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ZeigeProductStructure_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' OpenLogfile sits within the Zeige group and follows the same plain name plus _ToolTip rule.
    ''' </summary>
    Public ReadOnly Property OpenLogfile As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.OpenLogfile_ToolTip
        End Get
    End Property
    Public ReadOnly Property ZeigeNormteile As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ZeigeNormteile_ToolTip
        End Get
    End Property

    Public ReadOnly Property ZeigeSortedLists As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ZeigeSortedLists_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads MarkByColor_ToolTip, with no prefix on the key.
    ''' </summary>
    Public ReadOnly Property MarkByColor As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MarkByColor_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' IPD_Datei, Normteil_Datei and Tasterdatei are file-related properties here, each reading its
    ''' own key.
    ''' </summary>
    Public ReadOnly Property IPD_Datei As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.IPD_Datei_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Normteil_Datei and Normteile_StandardDatei below differ in their plural ending, but both
    ''' keys start with the singular Normteil_.
    ''' </summary>
    Public ReadOnly Property Normteil_Datei As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Normteil_Datei_ToolTip
        End Get
    End Property

    Public ReadOnly Property Normteile_StandardDatei As String
        Get
            ' The property name is Normteile_StandardDatei, but the key is
            ' Normteil_StandardDatei_ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.Normteil_StandardDatei_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads Tasterdatei_ToolTip, which is the property name plus _ToolTip.
    ''' </summary>
    Public ReadOnly Property Tasterdatei As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Tasterdatei_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' SearchFeature and SearchOnComments below each read their own key. A binding that names the
    ''' wrong one still shows text, just the other text.
    ''' </summary>
    Public ReadOnly Property SearchFeature As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.SearchFeature_ToolTip
        End Get
    End Property

    Public ReadOnly Property SearchOnComments As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.SearchOnComments_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The key repeats the ä in this name exactly, so a binding path spelled with a substitute
    ''' character does not match.
    ''' </summary>
    Public ReadOnly Property AnzeigenDerAngehängtenMessprogramme As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AnzeigenDerAngehängtenMessprogramme_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The ESF properties from here through ShowESFMatchCAD read keys that are the property name
    ''' plus _ToolTip.
    ''' </summary>
    Public ReadOnly Property EinlesenESFAusMessprogramm As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.EinlesenESFAusMessprogramm_ToolTip
        End Get
    End Property

    Public ReadOnly Property AbgleichESFMitCAD As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AbgleichESFMitCAD_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' CADInfoPlungedHole sits among the ESF properties and follows the same name plus _ToolTip
    ''' rule.
    ''' </summary>
    Public ReadOnly Property CADInfoPlungedHole As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.CADInfoPlungedHole_ToolTip
        End Get
    End Property

    Public ReadOnly Property AktualisiereESFMitCAD As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AktualisiereESFMitCAD_ToolTip
        End Get
    End Property

    Public ReadOnly Property ShowESFMatchCAD As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ShowESFMatchCAD_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads WriteCSVFile_ToolTip. It is separate from ExportToCSVFile above, which reads its own
    ''' key.
    ''' </summary>
    Public ReadOnly Property WriteCSVFile As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.WriteCSVFile_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' RemoveAllSets and CreateSets below are a pair, each with its own key.
    ''' </summary>
    Public ReadOnly Property RemoveAllSets As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.RemoveAllSets_ToolTip
        End Get
    End Property

    Public ReadOnly Property CreateSets As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.CreateSets_ToolTip
        End Get
    End Property

    Public ReadOnly Property ExportToFUMFile As String
        Get
            ' The resource property differs from this name only in case. Visual Basic resolves
            ' identifiers without regard to case, so this compiles either way.
            Return CSVKonverter.Resources.ResourceCSVConverter.ExportToFumFile_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The four PO vector point properties here read keys equal to their names plus _ToolTip, with
    ''' no Button_ prefix.
    ''' </summary>
    Public ReadOnly Property WritePOVectorPoints As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.WritePOVectorPoints_ToolTip
        End Get
    End Property
    Public ReadOnly Property WriteFeaturesInPOVectorPointsOrder As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.WriteFeaturesInPOVectorPointsOrder_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' This name and the one below differ only in the final view name, FixturingPoint versus
    ''' Alignment, and the same holds for their keys.
    ''' </summary>
    Public ReadOnly Property WriteFeaturesInPOVectorPointsOrderForFixturingPointView As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.WriteFeaturesInPOVectorPointsOrderForFixturingPointView_ToolTip
        End Get
    End Property
    Public ReadOnly Property WriteFeaturesInPOVectorPointsOrderForAlignmentView As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.WriteFeaturesInPOVectorPointsOrderForAlignmentView_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' From here, WriteAlignmentAsPOVectorPoints and WriteEinstellpunkteAsPOVectorPoints read
    ''' Button_ keys, unlike the four PO vector point properties above.
    ''' </summary>
    Public ReadOnly Property WriteAlignmentAsPOVectorPoints As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_WriteAlignmentAsPOVectorPoints_ToolTip
        End Get
    End Property

    Public ReadOnly Property WriteEinstellpunkteAsPOVectorPoints As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_WriteEinstellpunkteAsPOVectorPoints_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' PCDVisible and PCDConnect below both read Button_ keys.
    ''' </summary>
    Public ReadOnly Property PCDVisible As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_PCDVisible_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Reads QDASKField_ToolTip, with no prefix on the key.
    ''' </summary>
    Public ReadOnly Property QDASKField As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.QDASKField_ToolTip
        End Get
    End Property
    Public ReadOnly Property PCDConnect As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_PCDConnect_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' In this import group the key is MenuItem_ plus the property name, which already ends in
    ''' _ToolTip. AddLeftFeaturesToCSVFile_ToolTip is the one exception.
    ''' </summary>
    Public ReadOnly Property ImportCSV_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportCSV_ToolTip
        End Get
    End Property
    Public ReadOnly Property ImportIppDms_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportIppDms_ToolTip
        End Get
    End Property
    Public ReadOnly Property ImportRecent_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportRecent_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The key keeps the spelling Imbedded exactly as the property does, so both must be searched
    ''' under that spelling.
    ''' </summary>
    Public ReadOnly Property ImportImbedded_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportImbedded_ToolTip
        End Get
    End Property
    Public ReadOnly Property ImportINS_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportINS_ToolTip
        End Get
    End Property
    Public ReadOnly Property ImportCSVFileFromComment_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportCSVFileFromComment_ToolTip
        End Get
    End Property
    Public ReadOnly Property AddLeftFeaturesToCSVFile_ToolTip As String
        Get
            ' Reads MenuItem_AddLeftFeatures_ToolTip; the key has no ToCSVFile part.
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_AddLeftFeatures_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The key is MenuItem_CompareTwoCSVFiles_ToolTip. It is not one of the CompareTwo... keys
    ''' without the prefix used above.
    ''' </summary>
    Public ReadOnly Property CompareTwoCSVFiles_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_CompareTwoCSVFiles_ToolTip
        End Get
    End Property
    Public ReadOnly Property ReadPP_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ReadPP_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' DispatcherEinrichten_ToolTip follows the MenuItem_ rule of this import group even though its
    ''' name is not about importing.
    ''' </summary>
    Public ReadOnly Property DispatcherEinrichten_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_DispatcherEinrichten_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Reads MenuItem_ImportFUM_ToolTip. ExportToFUMFile above reads its own key.
    ''' </summary>
    Public ReadOnly Property ImportFUM_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportFUM_ToolTip
        End Get
    End Property
    Public ReadOnly Property ImportFunktionsmasskatalog_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.MenuItem_ImportFunktionsmasskatalog_ToolTip
        End Get
    End Property
    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property F9_ToolTip As String
        Get
            ' The key adds only the Button_ prefix to F9_ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_F9_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Here the property name and the key name are identical, Button_Drucken_ToolTip.
    ''' </summary>
    Public ReadOnly Property Button_Drucken_ToolTip As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Button_Drucken_ToolTip
        End Get
    End Property
    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property PosNr_ToolTip As String
        Get
            ' Reads the DataGridCell_PosNr_ToolTip key, which carries a DataGridCell_ prefix that
            ' the property name lacks.
            Return CSVKonverter.Resources.ResourceCSVConverter.DataGridCell_PosNr_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Schreibe_Funktionsmasse and Verify_Funktionsmasse below each read their own name plus
    ''' _ToolTip.
    ''' </summary>
    Public ReadOnly Property Schreibe_Funktionsmasse As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Schreibe_Funktionsmasse_ToolTip
        End Get
    End Property
    Public ReadOnly Property Verify_Funktionsmasse As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Verify_Funktionsmasse_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The Filter_ properties from here through Filter_ReportVectorChangeDetected read keys that
    ''' are the property name plus _ToolTip.
    ''' </summary>
    Public ReadOnly Property Filter_Fahrzeugstrukturkennzeichen As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_Fahrzeugstrukturkennzeichen_ToolTip
        End Get
    End Property
    Public ReadOnly Property Filter_GruppiereFunktionsmasseMTA As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_GruppiereFunktionsmasseMTA_ToolTip
        End Get
    End Property
    Public ReadOnly Property Filter_FeatureAndOperationsInExecutionOrder As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_FeatureAndOperationsInExecutionOrder_ToolTip
        End Get
    End Property
    Public ReadOnly Property Filter_FeatureAndOperationByLevel As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_FeatureAndOperationByLevel_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Filter_ChangeFeaturesAll, XYZ and NoXYZ differ only in their last part. A binding to
    ''' Filter_ChangeFeaturesXYZ does not pick up the NoXYZ text.
    ''' </summary>
    Public ReadOnly Property Filter_ChangeFeaturesAll As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_ChangeFeaturesAll_ToolTip
        End Get
    End Property
    Public ReadOnly Property Filter_ChangeFeaturesXYZ As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_ChangeFeaturesXYZ_ToolTip
        End Get
    End Property
    Public ReadOnly Property Filter_ChangeFeaturesNoXYZ As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_ChangeFeaturesNoXYZ_ToolTip
        End Get
    End Property
    Public ReadOnly Property Filter_ChangeFeaturesMissingFidesLine As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_ChangeFeaturesMissingFidesLine_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The three ...ChangeDetected filters here each read their own key, separate from the
    ''' ChangeManager_ texts with related names.
    ''' </summary>
    Public ReadOnly Property Filter_ToleranceChangeDetected As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_ToleranceChangeDetected_ToolTip
        End Get
    End Property

    Public ReadOnly Property Filter_KFieldChangeDetected As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_KFieldChangeDetected_ToolTip
        End Get
    End Property

    Public ReadOnly Property Filter_ReportVectorChangeDetected As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Filter_ReportVectorChangeDetected_ToolTip
        End Get
    End Property

    '------------------------------------------------------------------------------------------------------
    Public ReadOnly Property ToggleButton_Level4Schalter As String
        Get
            ' The toggle-button properties here, together with ComboBox_SelectBitOnLayerFilter,
            ' read keys equal to their own names plus _ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.ToggleButton_Level4Schalter_ToolTip
        End Get
    End Property
    Public ReadOnly Property ToggleButton_BitOnLayerFilter As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ToggleButton_BitOnLayerFilter_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The property name already carries the ComboBox_ prefix, so the key adds only _ToolTip.
    ''' </summary>
    Public ReadOnly Property ComboBox_SelectBitOnLayerFilter As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ComboBox_SelectBitOnLayerFilter_ToolTip
        End Get
    End Property
    Public ReadOnly Property ToggleButton_ChangeFeaturesSchalter As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ToggleButton_ChangeFeaturesSchalter_ToolTip
        End Get
    End Property
    Public ReadOnly Property ToggleButton_RunoutPointIsZero As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ToggleButton_RunoutPointIsZero_ToolTip
        End Get
    End Property
    Public ReadOnly Property ToggleButton_CenterlineSchalter As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.ToggleButton_CenterlineSchalter_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' The Mappen properties through Mappen_ByMultiplePointID read keys equal to their names plus
    ''' _ToolTip.
    ''' </summary>
    Public ReadOnly Property Mappen_NotMapped As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Mappen_NotMapped_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' Property and key keep the spelling Koordinate, with a k, while other names here use the
    ''' English Coordinate. Searches must use this spelling.
    ''' </summary>
    Public ReadOnly Property Mappen_ByUniqueKoordinate As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Mappen_ByUniqueKoordinate_ToolTip
        End Get
    End Property
    Public ReadOnly Property Mappen_ByMultipleKoordinate As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Mappen_ByMultipleKoordinate_ToolTip
        End Get
    End Property
    Public ReadOnly Property Mappen_ByUniquePointID As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Mappen_ByUniquePointID_ToolTip
        End Get
    End Property
    Public ReadOnly Property Mappen_ByMultiplePointID As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.Mappen_ByMultiplePointID_ToolTip
        End Get
    End Property

    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property Select_Language As String
        Get
            ' Reads Select_Language_ToolTip. The two language properties below read menu-item text
            ' resources instead.
            Return CSVKonverter.Resources.ResourceCSVConverter.Select_Language_ToolTip
        End Get
    End Property
    Public ReadOnly Property LanguageGerman_ToolTip As String
        Get
            ' Reads a resource named for a menu item's text rather than a _ToolTip entry.
            Return CSVKonverter.Resources.ResourceCSVConverter.Deutsch_ToolStripMenuItem_Text
        End Get
    End Property
    Public ReadOnly Property LanguageEnglish_ToolTip As String
        Get
            ' Like LanguageGerman_ToolTip, this reads a menu item text resource rather than a
            ' _ToolTip entry.
            Return CSVKonverter.Resources.ResourceCSVConverter.Englisch_ToolStripMenuItem_Text
        End Get
    End Property

    'Buttons - Ausrichtungen
    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property AlignmentIsPresentPartially As String
        Get
            ' AlignmentIsPresent is a prefix of AlignmentIsPresentPartially. A binding path that
            ' stops short resolves to the other property.
            Return CSVKonverter.Resources.ResourceCSVConverter.AlignmentIsPresentPartially_ToolTip
        End Get
    End Property
    Public ReadOnly Property AlignmentIsPresent As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.AlignmentIsPresent_ToolTip
        End Get
    End Property
    ''' <summary>
    ''' The key keeps the Vektor spelling of the property name, unlike the Vector used in
    ''' DeleteVectorPointAlignmentBlock and SelectVectorPointAlignmentBlock below.
    ''' </summary>
    Public ReadOnly Property VektorPointAlignmentIsPresent As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.VektorPointAlignmentIsPresent_ToolTip
        End Get
    End Property

    'Buttons - Ausrichtungen
    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property RunCollisionDetectionOnFeatureBlock As String
        Get
            ' The alignment block properties from here through SelectVectorPointAlignmentBlock
            ' read keys equal to their names plus _ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.RunCollisionDetectionOnFeatureBlock_ToolTip
        End Get
    End Property

    Public ReadOnly Property RunCollisionDetectionOnPartialFeatureBlock As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.RunCollisionDetectionOnPartialFeatureBlock_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Delete and Select each come in full, partial and vector-point forms. The three variants
    ''' differ only in their middle word, in both property and key names.
    ''' </summary>
    Public ReadOnly Property DeleteAlignmentBlock As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.DeleteAlignmentBlock_ToolTip
        End Get
    End Property

    Public ReadOnly Property DeletePartialAlignmentBlock As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.DeletePartialAlignmentBlock_ToolTip
        End Get
    End Property
    Public ReadOnly Property DeleteVectorPointAlignmentBlock As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.DeleteVectorPointAlignmentBlock_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' SelectAlignmentBlock reads its own key, separate from the delete variants above.
    ''' </summary>
    Public ReadOnly Property SelectAlignmentBlock As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.SelectAlignmentBlock_ToolTip
        End Get
    End Property

    Public ReadOnly Property SelectPartialAlignmentBlock As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.SelectPartialAlignmentBlock_ToolTip
        End Get
    End Property

    Public ReadOnly Property SelectVectorPointAlignmentBlock As String
        Get
            Return CSVKonverter.Resources.ResourceCSVConverter.SelectVectorPointAlignmentBlock_ToolTip
        End Get
    End Property

    'Column - Filter is normteil missing
    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property IsNormteilMissing As String
        Get
            ' Reads IsNormteilMissing_ToolTip. Despite the Is prefix, this property returns text,
            ' not a Boolean.
            Return CSVKonverter.Resources.ResourceCSVConverter.IsNormteilMissing_ToolTip
        End Get
    End Property

    'Flyout - Sortierung
    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property Sortieren As String
        Get
            ' Reads Sortieren_ToolTip, which is the property name plus _ToolTip.
            Return CSVKonverter.Resources.ResourceCSVConverter.Sortieren_ToolTip
        End Get
    End Property

    '-----------------------------------------------------------------------------------------------------------
    Public ReadOnly Property Filtern As String
        Get
            ' Filtern is the last property. It reads Filtern_ToolTip and is separate from the many
            ' Filter_ properties above.
            Return CSVKonverter.Resources.ResourceCSVConverter.Filtern_ToolTip
        End Get
    End Property

#End Region

End Class
End Namespace
