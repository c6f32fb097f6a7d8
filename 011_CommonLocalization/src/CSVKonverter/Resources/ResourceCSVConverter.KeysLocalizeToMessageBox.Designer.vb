Namespace CSVKonverter.Resources

    Partial Public Class ResourceCSVConverter

        Public Shared ReadOnly Property Localize_TaskDialog_ExportXYZ_VerificationText() As String
            Get
                Return ResourceManager.GetString("Localize_TaskDialog_ExportXYZ_VerificationText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LocalizeShowTheNotSupportedCSVCommands_Text() As String
            Get
                Return ResourceManager.GetString("LocalizeShowTheNotSupportedCSVCommands_Text", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Mappen_ByMultipleKoordinate_ToolTip() As String
            Get
                Return ResourceManager.GetString("Mappen_ByMultipleKoordinate_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Mappen_ByMultiplePointID_ToolTip() As String
            Get
                Return ResourceManager.GetString("Mappen_ByMultiplePointID_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Mappen_ByUniqueKoordinate_ToolTip() As String
            Get
                Return ResourceManager.GetString("Mappen_ByUniqueKoordinate_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Mappen_ByUniquePointID_ToolTip() As String
            Get
                Return ResourceManager.GetString("Mappen_ByUniquePointID_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Mappen_NotMapped_ToolTip() As String
            Get
                Return ResourceManager.GetString("Mappen_NotMapped_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Mappen_Title() As String
            Get
                Return ResourceManager.GetString("Mappen_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MarkByColor_ToolTip() As String
            Get
                Return ResourceManager.GetString("MarkByColor_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MarkCurrentGroupExclusive_Header() As String
            Get
                Return ResourceManager.GetString("MarkCurrentGroupExclusive_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MeasuredFeatures_Title() As String
            Get
                Return ResourceManager.GetString("MeasuredFeatures_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MeasurementRoutineHasChanges_ToolTip() As String
            Get
                Return ResourceManager.GetString("MeasurementRoutineHasChanges_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MeasurementRoutineWithoutChanges_ToolTip() As String
            Get
                Return ResourceManager.GetString("MeasurementRoutineWithoutChanges_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AddGroups_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_AddGroups_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AdditionCandidates_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_AdditionCandidates_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AddLeftFeatures_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_AddLeftFeatures_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AddLeftFeatures_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_AddLeftFeatures_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AddWorkplane_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_AddWorkplane_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AddWorkplaneToMEASCIRCLECommands_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_AddWorkplaneToMEASCIRCLECommands_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AssignExistingStandardPart_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_AssignExistingStandardPart_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_AusCM_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_AusCM_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Beenden_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Beenden_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CollapseAll_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CollapseAll_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CollapseGroups_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CollapseGroups_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Comments_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Comments_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CommentsFullDisplayOff_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CommentsFullDisplayOff_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CommentsFullDisplayON_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CommentsFullDisplayON_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CompareExternalWithInternalFiles_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CompareExternalWithInternalFiles_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CompareFiles_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CompareFiles_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CompareTwoCSVFiles_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CompareTwoCSVFiles_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CompareTwoCSVFiles_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_CompareTwoCSVFiles_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CompareTwoExternalFiles_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CompareTwoExternalFiles_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ConvertionCandidates_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ConvertionCandidates_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CreateNewStandardPart_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CreateNewStandardPart_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_CSV_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_CSV_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Czech_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Czech_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_DeleteAllStructurLabels_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_DeleteAllStructurLabels_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_DeleteGroups_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_DeleteGroups_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_DeleteStructurLabels_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_DeleteStructurLabels_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_DeletionCandidates_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_DeletionCandidates_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Dispatcher_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Dispatcher_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_DispatcherEinrichten_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_DispatcherEinrichten_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_EinCM_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_EinCM_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_English_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_English_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Entferne_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Entferne_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_EqualCandidates_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_EqualCandidates_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExpandAll_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExpandAll_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExpandGroups_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExpandGroups_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportAll_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportAll_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportAllToIP_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportAllToIP_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportMarked_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportMarked_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportMarkedToIP_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportMarkedToIP_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToBMWIpp_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToBMWIpp_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToCoreView_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToCoreView_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToCSVFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToCSVFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToDCA3Plus_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToDCA3Plus_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToFUMFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToFUMFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToIGSFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToIGSFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToIP_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToIP_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ExportToXYZFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ExportToXYZFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_File_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_File_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_FilterLayerBits_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_FilterLayerBits_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_FlipSelected_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_FlipSelected_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ForAlignment_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ForAlignment_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ForFixturingPoints_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ForFixturingPoints_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_German_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_German_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Groups_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Groups_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_GroupSelected_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_GroupSelected_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportBFCFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportBFCFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportCSV_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportCSV_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportCSV_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportCSV_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportCSVFileFromComment_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportCSVFileFromComment_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportCSVFileFromComment_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportCSVFileFromComment_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportEBM_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportEBM_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportEMB_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportEMB_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportFUM_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportFUM_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportFUM_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportFUM_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportFunktionsmasskatalog_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportFunktionsmasskatalog_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportFunktionsmasskatalog_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportFunktionsmasskatalog_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportImbedded_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportImbedded_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportINS_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportINS_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportINS_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportINS_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportIppDms_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportIppDms_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportIppDmsDialog_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportIppDmsDialog_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportIppDMSFileFromComment_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportIppDMSFileFromComment_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportRecent_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportRecent_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportRecent_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportRecent_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ImportXYZFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ImportXYZFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Internal_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Internal_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_IPDFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_IPDFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Labels_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Labels_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Language_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Language_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_LicenseInfo_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_LicenseInfo_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Logfile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Logfile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Mark_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Mark_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkAll_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkAll_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkAllMarkedTKFeatures_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkAllMarkedTKFeatures_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkByColor_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkByColor_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkByType_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkByType_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkCurrentGroup_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkCurrentGroup_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkSelected_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkSelected_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkSelectedFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkSelectedFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkSelectedLayer_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkSelectedLayer_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MarkSet_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MarkSet_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_MessprogrammAnzeigen_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_MessprogrammAnzeigen_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_OpenApplicationFolder_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_OpenApplicationFolder_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_OpenFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_OpenFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_OpenFileFolder_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_OpenFileFolder_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Optical_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Optical_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ProbeFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ProbeFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ProductStructure_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ProductStructure_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ReadPP_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ReadPP_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ReadPP_ToolTip() As String
            Get
                Return ResourceManager.GetString("MenuItem_ReadPP_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_SaveCMStatus_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_SaveCMStatus_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_SectionCutPlanes_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_SectionCutPlanes_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_SelectAll_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_SelectAll_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_SelectInFeaturesAndOperations_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_SelectInFeaturesAndOperations_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_SelectMarked_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_SelectMarked_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Settings_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Settings_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_StandardpartFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_StandardpartFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_StandartPart_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_StandartPart_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_SwapSymmetry_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_SwapSymmetry_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Tactile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Tactile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UnflipSelected_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UnflipSelected_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UnmarkAll_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UnmarkAll_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UnmarkCurrentGroup_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UnmarkCurrentGroup_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UnmarkSelected_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UnmarkSelected_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UnmarkSelectedFile_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UnmarkSelectedFile_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UnmarkSelectedLayer_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UnmarkSelectedLayer_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UnmarkSet_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UnmarkSet_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UpdateCandidates_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UpdateCandidates_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UpdateXYZOff_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UpdateXYZOff_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UpdateXYZOn_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UpdateXYZOn_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UseGroup_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UseGroup_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UseMarked_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UseMarked_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UseMarkedForAlignment_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UseMarkedForAlignment_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UseSelectionForAlignment_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UseSelectionForAlignment_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_UseSetForAlignment_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_UseSetForAlignment_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_VectorPoints_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_VectorPoints_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_View_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_View_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ViewESFs_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ViewESFs_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ViewMeasurementRoutine_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ViewMeasurementRoutine_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_ViewSortedLists_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_ViewSortedLists_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_Workplane_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_Workplane_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_WriteImbeddedInspectionFiles_Header() As String
            Get
                Return ResourceManager.GetString("MenuItem_WriteImbeddedInspectionFiles_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MenuItem_WriteImbeddedInspectionFiles_Tooltip() As String
            Get
                Return ResourceManager.GetString("MenuItem_WriteImbeddedInspectionFiles_Tooltip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_AddLeftFeatures_Caption() As String
            Get
                Return ResourceManager.GetString("Messagbox_AddLeftFeatures_Caption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_AddLeftFeatures_Message_LeftFeaturesFound() As String
            Get
                Return ResourceManager.GetString("Messagbox_AddLeftFeatures_Message_LeftFeaturesFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_AddLeftFeatures_Message_OperationGetCancelled() As String
            Get
                Return ResourceManager.GetString("Messagbox_AddLeftFeatures_Message_OperationGetCancelled", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_AddLeftFeatures_Message_TheFile() As String
            Get
                Return ResourceManager.GetString("Messagbox_AddLeftFeatures_Message_TheFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_AddLeftFeatures_Message_WithTheLeftFeaturesHasBeenCreated() As String
            Get
                Return ResourceManager.GetString("Messagbox_AddLeftFeatures_Message_WithTheLeftFeaturesHasBeenCreated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_COPCommandIsMissing_Caption() As String
            Get
                Return ResourceManager.GetString("Messagbox_COPCommandIsMissing_Caption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_COPCommandIsMissing_Message() As String
            Get
                Return ResourceManager.GetString("Messagbox_COPCommandIsMissing_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_FeatureWithPOPointIsAlreadyPresentInMR_Message() As String
            Get
                Return ResourceManager.GetString("Messagbox_FeatureWithPOPointIsAlreadyPresentInMR_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_ImbeddedInspectionFilesDoesNotMatchCompany_Message() As String
            Get
                Return ResourceManager.GetString("Messagbox_ImbeddedInspectionFilesDoesNotMatchCompany_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_MissingReferencedFeatureOnOPR_Message() As String
            Get
                Return ResourceManager.GetString("Messagbox_MissingReferencedFeatureOnOPR_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_SuccessfullyExportedToBMWIpp_Caption() As String
            Get
                Return ResourceManager.GetString("Messagbox_SuccessfullyExportedToBMWIpp_Caption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Messagbox_SuccessfullyExportedToBMWIpp_Message() As String
            Get
                Return ResourceManager.GetString("Messagbox_SuccessfullyExportedToBMWIpp_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_CSVImportForBMWOnlyOneFileAllowed() As String
            Get
                Return ResourceManager.GetString("Message_CSVImportForBMWOnlyOneFileAllowed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_DefineFilterFirst() As String
            Get
                Return ResourceManager.GetString("Message_DefineFilterFirst", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_DuratedTime() As String
            Get
                Return ResourceManager.GetString("Message_DuratedTime", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_EnterFilterName() As String
            Get
                Return ResourceManager.GetString("Message_EnterFilterName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_EnterValidFilterName() As String
            Get
                Return ResourceManager.GetString("Message_EnterValidFilterName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_IPDFileIsMissing_Caption() As String
            Get
                Return ResourceManager.GetString("Message_IPDFileIsMissing_Caption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_IPDFileIsMissing_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("Message_IPDFileIsMissing_ExpandedInfo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_IPDFileIsMissing_Message() As String
            Get
                Return ResourceManager.GetString("Message_IPDFileIsMissing_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_Of() As String
            Get
                Return ResourceManager.GetString("Message_Of", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_StandardpartDefinedByParameter() As String
            Get
                Return ResourceManager.GetString("Message_StandardpartDefinedByParameter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_SuccessfullyExportedToCoreView_Caption() As String
            Get
                Return ResourceManager.GetString("Message_SuccessfullyExportedToCoreView_Caption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_SuccessfullyExportedToCoreView_Message() As String
            Get
                Return ResourceManager.GetString("Message_SuccessfullyExportedToCoreView_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_SuccessfullyExportedToIP_Caption() As String
            Get
                Return ResourceManager.GetString("Message_SuccessfullyExportedToIP_Caption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_SuccessfullyExportedToIP_Message() As String
            Get
                Return ResourceManager.GetString("Message_SuccessfullyExportedToIP_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_SuccessfullyExportedToXYZ_Caption() As String
            Get
                Return ResourceManager.GetString("Message_SuccessfullyExportedToXYZ_Caption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_SuccessfullyExportedToXYZ_Message() As String
            Get
                Return ResourceManager.GetString("Message_SuccessfullyExportedToXYZ_Message", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_TimeForHealingTheXMLImport() As String
            Get
                Return ResourceManager.GetString("Message_TimeForHealingTheXMLImport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_TimeForImportingThisXMLFile() As String
            Get
                Return ResourceManager.GetString("Message_TimeForImportingThisXMLFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_TimeForImportingThroughAutomation() As String
            Get
                Return ResourceManager.GetString("Message_TimeForImportingThroughAutomation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Message_TimeForWritingThisXMLFile() As String
            Get
                Return ResourceManager.GetString("Message_TimeForWritingThisXMLFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MessageBox_ApplicationWillRestart_Caption() As String
            Get
                Return ResourceManager.GetString("MessageBox_ApplicationWillRestart_Caption", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
