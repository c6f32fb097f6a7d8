' Supplies the display text for the converter window's menus and context menus as read-only
' properties, each getter returning one entry of the ResourceCSVConverter resource class. Nothing
' is stored or cached in this class: every read goes back to the resource class, so the text
' returned depends on what that class yields at the moment of the read. Callers reach each text
' through the property name, and the resource key behind it is sometimes named differently.
' Renaming a property therefore changes every caller, while renaming a key only touches the getter
' here. Only two getters do more than pass an entry through: one appends an ellipsis, and one
' returns its own property name instead of a resource.
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel
    ''' <summary>
    ''' Derives from Localize_Base; every member declared here is get-only with no side effects, so
    ''' an instance can be read any number of times and in any order.
    ''' </summary>
    Public Class Localize_MenuItems
        Inherits Localize_Base

        ''' <summary>
        ''' The property uses the spelling Symmetrie while its resource key uses Symmetry; callers
        ''' must use the property spelling.
        ''' </summary>
        Public ReadOnly Property SwapSymmetrie_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_SwapSymmetry_Header
            End Get
        End Property

        ''' <summary>
        ''' Caption of the top-level file menu that the open, import and exit entries below belong
        ''' under.
        ''' </summary>
        Public ReadOnly Property File_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_File_Header
            End Get
        End Property

        ''' <summary>
        ''' Unlike most neighbours this name has no _Header suffix even though its resource key
        ''' does, so callers use the short name Beenden.
        ''' </summary>
        Public ReadOnly Property Beenden As String
            Get
                Return ResourceCSVConverter.MenuItem_Beenden_Header
            End Get
        End Property

        ''' <summary>
        ''' Declared without an As clause, so this and the next three properties are typed Object,
        ''' though the value read is still the resource text; their keys also lack the MenuItem_
        ''' prefix used by most entries.
        ''' </summary>
        Public ReadOnly Property VerifyMarkedFeatures
            Get
                Return ResourceCSVConverter.VerifyMarkedFeatures_Header
            End Get
        End Property

        Public ReadOnly Property UseMarkedIndexOrder
            Get
                Return ResourceCSVConverter.UseMarkedIndexOrder_Header
            End Get
        End Property

        Public ReadOnly Property ReplaceMarkedFeatures
            Get
                Return ResourceCSVConverter.ReplaceMarkedFeatures_Header
            End Get
        End Property

        ''' <summary>
        ''' Verify for selected and verify for marked features are separate resource entries, so
        ''' their texts are translated independently of each other.
        ''' </summary>
        Public ReadOnly Property VerifySelectedFeatures
            Get
                Return ResourceCSVConverter.VerifySelectedFeatures_Header
            End Get
        End Property

        ''' <summary>
        ''' Workplane caption and its add entry below are separate resources, letting the submenu
        ''' caption and the command text differ.
        ''' </summary>
        Public ReadOnly Property Workplane_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Workplane_Header
            End Get
        End Property

        Public ReadOnly Property AddWorkplane_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_AddWorkplane_Header
            End Get
        End Property

        Public ReadOnly Property Labels_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Labels_Header
            End Get
        End Property

        ''' <summary>
        ''' The property keeps the spelling Structur from its resource key; both must be referenced
        ''' exactly as written.
        ''' </summary>
        Public ReadOnly Property DeleteStructurLabels_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_DeleteStructurLabels_Header
            End Get
        End Property

        ''' <summary>
        ''' Group menu texts follow: caption, add, delete, expand and collapse, each a separate
        ''' resource entry.
        ''' </summary>
        Public ReadOnly Property Groups_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Groups_Header
            End Get
        End Property

        Public ReadOnly Property AddGroups_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_AddGroups_Header
            End Get
        End Property

        Public ReadOnly Property DeleteGroups_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_DeleteGroups_Header
            End Get
        End Property

        ''' <summary>
        ''' The property says ExpandAll but reads the key named ExpandGroups; search by key, not by
        ''' property name, when editing the text.
        ''' </summary>
        Public ReadOnly Property ExpandAllGroups_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExpandGroups_Header
            End Get
        End Property

        ''' <summary>
        ''' Same naming gap as the expand entry: CollapseAll in the property, CollapseGroups in the
        ''' resource key.
        ''' </summary>
        Public ReadOnly Property CollapseAllGroups_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CollapseGroups_Header
            End Get
        End Property

        Public ReadOnly Property OpenFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_OpenFile_Header
            End Get
        End Property

        ''' <summary>
        ''' Separate from OpenFile_Header so opening a file and opening its containing folder can
        ''' carry different wording.
        ''' </summary>
        Public ReadOnly Property OpenFileFolder_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_OpenFileFolder_Header
            End Get
        End Property

        Public ReadOnly Property ImportCSV_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportCSV_Header
            End Get
        End Property

        ''' <summary>
        ''' Recent-import caption; the list of recent entries itself is not produced here, only its
        ''' header text.
        ''' </summary>
        Public ReadOnly Property ImportRecent_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportRecent_Header
            End Get
        End Property

        Public ReadOnly Property CSV_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CSV_Header
            End Get
        End Property

        ''' <summary>
        ''' Reads the same resource entry as ImportCSV_Header, so both properties always return
        ''' identical text and editing that one entry changes both.
        ''' </summary>
        Public ReadOnly Property ImportCSVDialog_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportCSV_Header
            End Get
        End Property

        Public ReadOnly Property ImportIppDmsDialog_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportIppDmsDialog_Header
            End Get
        End Property

        ''' <summary>
        ''' Property name includes Dialog but the key does not; the same holds for the EBM entry
        ''' below.
        ''' </summary>
        Public ReadOnly Property ImportINSDialog_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportINS_Header
            End Get
        End Property

        Public ReadOnly Property ImportEBMDialog_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportEBM_Header
            End Get
        End Property

        ''' <summary>
        ''' The property spells Imbedded and the key omits it entirely, reading the CSV-from-comment
        ''' entry instead.
        ''' </summary>
        Public ReadOnly Property ImportImbeddedCSVFileFromComment_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportCSVFileFromComment_Header
            End Get
        End Property

        ''' <summary>
        ''' Counterpart of the entry above for the IppDMS format, again reading a key without the
        ''' Imbedded part.
        ''' </summary>
        Public ReadOnly Property ImportImbeddedIppDMSFileFromComment_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportIppDMSFileFromComment_Header
            End Get
        End Property

        ''' <summary>
        ''' Property mentions the CSV file, the key only AddLeftFeatures; the text returned is
        ''' whatever that shorter key holds.
        ''' </summary>
        Public ReadOnly Property AddLeftFeaturesToCSVFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_AddLeftFeatures_Header
            End Get
        End Property

        ''' <summary>
        ''' The key is CompareTwoCSVFiles while the property drops Two; keep this pairing when
        ''' renaming either side.
        ''' </summary>
        Public ReadOnly Property CompareCSVFiles_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CompareTwoCSVFiles_Header
            End Get
        End Property

        Public ReadOnly Property ReadPP_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ReadPP_Header
            End Get
        End Property

        Public ReadOnly Property Dispatcher_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Dispatcher_Header
            End Get
        End Property

        Public ReadOnly Property ImportFUM_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportFUM_Header
            End Get
        End Property

        Public ReadOnly Property ImportFunktionsmasskatalog_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportFunktionsmasskatalog_Header
            End Get
        End Property

        Public ReadOnly Property ImportXYZFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportXYZFile_Header
            End Get
        End Property

        ''' <summary>
        ''' Compare submenu: caption here, then the two-external and external-with-internal entries,
        ''' each its own resource.
        ''' </summary>
        Public ReadOnly Property CompareFiles_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CompareFiles_Header
            End Get
        End Property

        Public ReadOnly Property CompareTwoExternalFiles_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CompareTwoExternalFiles_Header
            End Get
        End Property

        Public ReadOnly Property CompareExternalWithInternalFiles_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CompareExternalWithInternalFiles_Header
            End Get
        End Property

        ''' <summary>
        ''' Internal caption is a standalone entry with no other text derived from it in this class.
        ''' </summary>
        Public ReadOnly Property Internal_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Internal_Header
            End Get
        End Property

        Public ReadOnly Property ImportBFCFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ImportBFCFile_Header
            End Get
        End Property

        ''' <summary>
        ''' Export texts follow in pairs of to-IP and general variants for all and for marked items,
        ''' plus one entry per target format.
        ''' </summary>
        Public ReadOnly Property ExportToIP_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportToIP_Header
            End Get
        End Property
        Public ReadOnly Property ExportToCoreView_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportToCoreView_Header
            End Get
        End Property

        ''' <summary>
        ''' ExportAllToIP and ExportAll are distinct keys, so the IP-specific and general menu texts
        ''' can be worded differently.
        ''' </summary>
        Public ReadOnly Property ExportAllToIP_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportAllToIP_Header
            End Get
        End Property

        Public ReadOnly Property ExportAll_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportAll_Header
            End Get
        End Property

        ''' <summary>
        ''' Marked-only export counterpart of the export-all pair above; again two independent keys.
        ''' </summary>
        Public ReadOnly Property ExportMarkedToIP_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportMarkedToIP_Header
            End Get
        End Property

        Public ReadOnly Property ExportMarked_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportMarked_Header
            End Get
        End Property

        Public ReadOnly Property ExportToFUMFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportToFUMFile_Header
            End Get
        End Property

        Public ReadOnly Property ExportToXYZFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportToXYZFile_Header
            End Get
        End Property

        Public ReadOnly Property ExportToIGSFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportToIGSFile_Header
            End Get
        End Property

        Public ReadOnly Property ExportToCSVFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportToCSVFile_Header
            End Get
        End Property

        ''' <summary>
        ''' The property name and the resource key name differ in their middle part; the key read
        ''' here is the only source of the text.
        ''' </summary>
        Public ReadOnly Property ExportToIXVIVANIpp_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExportToBMWIpp_Header
            End Get
        End Property

        ''' <summary>
        ''' The only getter that alters its resource: it appends three dots, so a resource value of
        ''' "Export" is returned as "Export..."; the resource itself must not end in dots or they
        ''' would double to six.
        ''' </summary>
        Public ReadOnly Property ExportToDCA3Plus_Header As String
            Get
                Return String.Format("{0}...", ResourceCSVConverter.MenuItem_ExportToDCA3Plus_Header)
            End Get
        End Property

        ''' <summary>
        ''' Tree-wide expand and collapse texts, distinct from the group-only ExpandAllGroups and
        ''' CollapseAllGroups entries above.
        ''' </summary>
        Public ReadOnly Property ExpandAll_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ExpandAll_Header
            End Get
        End Property

        Public ReadOnly Property CollapseAll_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CollapseAll_Header
            End Get
        End Property

        ''' <summary>
        ''' Mark and unmark texts follow for all items, selected items and the marked selection,
        ''' each backed by its own key.
        ''' </summary>
        Public ReadOnly Property UnmarkAll_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_UnmarkAll_Header
            End Get
        End Property

        Public ReadOnly Property SelectMarked_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_SelectMarked_Header
            End Get
        End Property

        ''' <summary>
        ''' Unlike its neighbours this property keeps the MenuItem_ prefix in its own name, matching
        ''' the key exactly.
        ''' </summary>
        Public ReadOnly Property MenuItem_Entferne_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Entferne_Header
            End Get
        End Property

        Public ReadOnly Property Mark_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Mark_Header
            End Get
        End Property

        Public ReadOnly Property MarkAll_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_MarkAll_Header
            End Get
        End Property

        ''' <summary>
        ''' Optical and tactile texts are a pair of independent entries; neither is derived from the
        ''' other.
        ''' </summary>
        Public ReadOnly Property Optical_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Optical_Header
            End Get
        End Property

        Public ReadOnly Property Tactile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Tactile_Header
            End Get
        End Property

        Public ReadOnly Property UnmarkSelected_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_UnmarkSelected_Header
            End Get
        End Property

        Public ReadOnly Property MarkSelected_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_MarkSelected_Header
            End Get
        End Property

        ''' <summary>
        ''' The property says Assign while the key says Create; the existing-part entry further down
        ''' uses Assign in both names.
        ''' </summary>
        Public ReadOnly Property AssignNewStandardPart_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CreateNewStandardPart_Header
            End Get
        End Property

        ''' <summary>
        ''' Key has no MenuItem_ prefix; the text is read directly from
        ''' CreateMeasurementRoutineWithSectionCutPlanes_Header.
        ''' </summary>
        Public ReadOnly Property CreateMeasurementRoutineWithSectionCutPlanes_Header As String
            Get
                Return ResourceCSVConverter.CreateMeasurementRoutineWithSectionCutPlanes_Header
            End Get
        End Property

        Public ReadOnly Property AssignExistingStandardPart_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_AssignExistingStandardPart_Header
            End Get
        End Property

        ''' <summary>
        ''' This and the next two properties have no As clause and are typed Object; the keys for
        ''' the verify pair carry an extra underscore after Verify.
        ''' </summary>
        Public ReadOnly Property VerifySelectedFunktionsmasse_Header
            Get
                Return ResourceCSVConverter.Verify_SelectedFunktionsmasse_Header
            End Get
        End Property

        Public ReadOnly Property VerifyMarkedFunktionsmasse_Header
            Get
                Return ResourceCSVConverter.Verify_MarkedFunktionsmasse_Header
            End Get
        End Property

        Public ReadOnly Property ToggleFunktionsmassArt_Header
            Get
                Return ResourceCSVConverter.ToggleFunktionsmassArt_Header
            End Get
        End Property

        ''' <summary>
        ''' From here to DISTANZMIN the property names match their resource keys one to one, all
        ''' typed Object because no As clause is given.
        ''' </summary>
        Public ReadOnly Property ENUM_MERKMALART_LAGE
            Get
                Return ResourceCSVConverter.ENUM_MERKMALART_LAGE
            End Get
        End Property

        Public ReadOnly Property ENUM_MERKMALART_DISTANZ
            Get
                Return ResourceCSVConverter.ENUM_MERKMALART_DISTANZ
            End Get
        End Property

        Public ReadOnly Property ENUM_MERKMALART_SYMMETRIE
            Get
                Return ResourceCSVConverter.ENUM_MERKMALART_SYMMETRIE
            End Get
        End Property

        Public ReadOnly Property ENUM_MERKMALART_TMAX
            Get
                Return ResourceCSVConverter.ENUM_MERKMALART_TMAX
            End Get
        End Property

        ''' <summary>
        ''' UNKNOWN is a separate entry, so its display text is defined in the resources like the
        ''' named kinds around it.
        ''' </summary>
        Public ReadOnly Property ENUM_MERKMALART_UNKNOWN
            Get
                Return ResourceCSVConverter.ENUM_MERKMALART_UNKNOWN
            End Get
        End Property

        Public ReadOnly Property ENUM_MERKMALART_DISTANZMAX
            Get
                Return ResourceCSVConverter.ENUM_MERKMALART_DISTANZMAX
            End Get
        End Property

        Public ReadOnly Property ENUM_MERKMALART_DISTANZMIN
            Get
                Return ResourceCSVConverter.ENUM_MERKMALART_DISTANZMIN
            End Get
        End Property

        ''' <summary>
        ''' On and off texts for the same setting are two keys; changing one leaves the other
        ''' untouched.
        ''' </summary>
        Public ReadOnly Property FzStrukturKz_On
            Get
                Return ResourceCSVConverter.FzStrukturKz_On
            End Get
        End Property

        Public ReadOnly Property FzStrukturKz_Off
            Get
                Return ResourceCSVConverter.FzStrukturKz_Off
            End Get
        End Property

        ''' <summary>
        ''' Typed Object like the entries above; returns the Filter_Typ resource text unchanged.
        ''' </summary>
        Public ReadOnly Property Filter_Typ
            Get
                Return ResourceCSVConverter.Filter_Typ
            End Get
        End Property

        ''' <summary>
        ''' Group-related context entries follow: grouping the selection, marking and unmarking the
        ''' current group, and using a group.
        ''' </summary>
        Public ReadOnly Property GroupSelected_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_GroupSelected_Header
            End Get
        End Property

        Public ReadOnly Property UnmarkCurrentGroup_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_UnmarkCurrentGroup_Header
            End Get
        End Property

        Public ReadOnly Property MarkCurrentGroup_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_MarkCurrentGroup_Header
            End Get
        End Property

        Public ReadOnly Property UseGroup_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_UseGroup_Header
            End Get
        End Property

        ''' <summary>
        ''' No _Header suffix on the property although its key has one; callers use the shorter
        ''' name.
        ''' </summary>
        Public ReadOnly Property UseSelectionForAlignment As String
            Get
                Return ResourceCSVConverter.MenuItem_UseSelectionForAlignment_Header
            End Get
        End Property

        ''' <summary>
        ''' Key lacks the MenuItem_ prefix; exclusive marking has its own text separate from
        ''' MarkCurrentGroup_Header.
        ''' </summary>
        Public ReadOnly Property MarkCurrentGroupExclusive_Header As String
            Get
                Return ResourceCSVConverter.MarkCurrentGroupExclusive_Header
            End Get
        End Property

        ''' <summary>
        ''' View and Settings captions, followed by the file-related settings entries for IPD, probe
        ''' and standard part files.
        ''' </summary>
        Public ReadOnly Property View_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_View_Header
            End Get
        End Property

        Public ReadOnly Property Settings_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Settings_Header
            End Get
        End Property

        Public ReadOnly Property IPDFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_IPDFile_Header
            End Get
        End Property

        Public ReadOnly Property ProbeFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_ProbeFile_Header
            End Get
        End Property

        Public ReadOnly Property StandardpartFile_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_StandardpartFile_Header
            End Get
        End Property

        ''' <summary>
        ''' Language caption and the three language names below are resource entries like any other
        ''' header, so their text comes from the resource class rather than being fixed here.
        ''' </summary>
        Public ReadOnly Property Language_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Language_Header
            End Get
        End Property

        Public ReadOnly Property German As String
            Get
                Return ResourceCSVConverter.MenuItem_German_Header
            End Get
        End Property

        Public ReadOnly Property English As String
            Get
                Return ResourceCSVConverter.MenuItem_English_Header
            End Get
        End Property

        Public ReadOnly Property Czech As String
            Get
                Return ResourceCSVConverter.MenuItem_Czech_Header
            End Get
        End Property

        ''' <summary>
        ''' From here the property names themselves start with MenuItem_ and the keys add _Header;
        ''' keep both forms when adding a new entry in this style.
        ''' </summary>
        Public ReadOnly Property MenuItem_FilterLayerBits As String
            Get
                Return ResourceCSVConverter.MenuItem_FilterLayerBits_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_SectionCutPlanes As String
            Get
                Return ResourceCSVConverter.MenuItem_SectionCutPlanes_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_ProductStructure As String
            Get
                Return ResourceCSVConverter.MenuItem_ProductStructure_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_ViewESFs As String
            Get
                Return ResourceCSVConverter.MenuItem_ViewESFs_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_ViewMeasurementRoutine As String
            Get
                Return ResourceCSVConverter.MenuItem_ViewMeasurementRoutine_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_Logfile As String
            Get
                Return ResourceCSVConverter.MenuItem_Logfile_Header
            End Get
        End Property

        ''' <summary>
        ''' Property says ApplicationFolder while the key says OpenApplicationFolder; the key
        ''' decides the text.
        ''' </summary>
        Public ReadOnly Property MenuItem_ApplicationFolder As String
            Get
                Return ResourceCSVConverter.MenuItem_OpenApplicationFolder_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_LicenseInfo As String
            Get
                Return ResourceCSVConverter.MenuItem_LicenseInfo_Header
            End Get
        End Property

        ''' <summary>
        ''' Save-status entry; like the others it returns only the caption, with no action attached
        ''' in this class.
        ''' </summary>
        Public ReadOnly Property MenuItem_SaveCMStatus As String
            Get
                Return ResourceCSVConverter.MenuItem_SaveCMStatus_Header
            End Get
        End Property

        Public ReadOnly Property MenuItem_ViewSortedLists As String
            Get
                Return ResourceCSVConverter.MenuItem_ViewSortedLists_Header
            End Get
        End Property

        ''' <summary>
        ''' Returns the literal text MenuItem_SelectFeatureinDatagrid produced by NameOf at compile
        ''' time, not a resource, so it stays the same whatever the resources hold and follows the
        ''' property if renamed.
        ''' </summary>
        Public ReadOnly Property MenuItem_SelectFeatureinDatagrid As String
            Get
                Return NameOf(MenuItem_SelectFeatureinDatagrid)
            End Get
        End Property

        ''' <summary>
        ''' Comment display texts close the class: the comments caption, showing the program, and
        ''' full display on and off.
        ''' </summary>
        Public ReadOnly Property Comments_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_Comments_Header
            End Get
        End Property

        Public ReadOnly Property MessprogrammAnzeigen_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_MessprogrammAnzeigen_Header
            End Get
        End Property

        ''' <summary>
        ''' The key spells ON in capitals while the off entry below uses Off; each must be
        ''' referenced exactly as written.
        ''' </summary>
        Public ReadOnly Property CommentsFullDisplayOn_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CommentsFullDisplayON_Header
            End Get
        End Property

        Public ReadOnly Property CommentsFullDisplayOff_Header As String
            Get
                Return ResourceCSVConverter.MenuItem_CommentsFullDisplayOff_Header
            End Get
        End Property

    End Class

End Namespace
