Option Strict On
Option Explicit On

Imports System

Namespace CSVKonverter.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    Partial Public Class ResourceCSVConverter
        
        Public Shared ReadOnly Property TaskDialog_NotAbleToWriteRMEASFeature_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_NotAbleToWriteRMEASFeature_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_NotAbleToWriteRMEASFeature_Content_2() As String
            Get
                Return ResourceManager.GetString("TaskDialog_NotAbleToWriteRMEASFeature_Content_2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_NotAbleToWriteRMEASFeature_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_NotAbleToWriteRMEASFeature_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_NotAbleToWriteRMEASFeature_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_NotAbleToWriteRMEASFeature_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_CommandButtons_ImportFile() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_CommandButtons_ImportFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_CommandButtons_Ok() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_CommandButtons_Ok", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_CommandButtons_OpenFolder() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_CommandButtons_OpenFolder", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_Content_2() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_Content_2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_OpenIXVIVANIppFileOrFolder_VerificationText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_OpenIXVIVANIppFileOrFolder_VerificationText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_CommandButtons_Delete() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_CommandButtons_Delete", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_CommandButtons_MarkFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_CommandButtons_MarkFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_CommandButtons_Ok() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_CommandButtons_Ok", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_CommandButtons_WriteFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_CommandButtons_WriteFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_Content_2() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_Content_2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_Content_UnmarkedRMEASFeature() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_Content_UnmarkedRMEASFeature", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_ExpandedInfo_RMEASFromGrid() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_ExpandedInfo_RMEASFromGrid", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEAS_VerificationText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEAS_VerificationText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEASFeatureMissing_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEASFeatureMissing_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEASFeatureMissing_Content_2() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEASFeatureMissing_Content_2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEASFeatureMissing_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEASFeatureMissing_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_RMEASFeatureMissing_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_RMEASFeatureMissing_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_CommandButtons_Ok() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_CommandButtons_Ok", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_CommandButtons_UnmarkFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_CommandButtons_UnmarkFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_CommandButtons_WriteFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_CommandButtons_WriteFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedBKFeatures_VerificationText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedBKFeatures_VerificationText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedFeaturesForFlipOperation_CommandButtons_UnmarkFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedFeaturesForFlipOperation_CommandButtons_UnmarkFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedFeaturesForFlipOperation_CommandButtons_WriteFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedFeaturesForFlipOperation_CommandButtons_WriteFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedFeaturesForFlipOperation_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedFeaturesForFlipOperation_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedFeaturesForFlipOperation_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedFeaturesForFlipOperation_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedFeaturesForFlipOperation_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedFeaturesForFlipOperation_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedFeaturesForFlipOperation_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedFeaturesForFlipOperation_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedFeaturesForFlipOperation_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedFeaturesForFlipOperation_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_CommandButtons_Delete() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_CommandButtons_Delete", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_CommandButtons_Ok() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_CommandButtons_Ok", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_CommandButtons_UnmarkFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_CommandButtons_UnmarkFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_CommandButtons_WriteFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_CommandButtons_WriteFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_Content_UnmarkedRMEASFeature() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_Content_UnmarkedRMEASFeature", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedLaserFeatures_VerificationText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedLaserFeatures_VerificationText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_CommandButtons_UnmarkFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_CommandButtons_UnmarkFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_CommandButtons_WriteFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_CommandButtons_WriteFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedStandardPartsFound_VerificationText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedStandardPartsFound_VerificationText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_Delete() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_Delete", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_Ok() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_Ok", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_UnmarkFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_UnmarkFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_WriteFeatures() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_CommandButtons_WriteFeatures", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_Content_1() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_Content_1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_Content_UnmarkedRMEASFeature() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_Content_UnmarkedRMEASFeature", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_VerificationText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UnsupportedTaktilSpaghettiCodedFeatures_VerificationText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_CommandButtonFirst() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_CommandButtonFirst", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_Content() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_Content", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_ExpandedInfo() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_ExpandedInfo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_FooterText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_FooterText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_HideDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_HideDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_MainInstruction() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_MainInstruction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_ShowDetails() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_ShowDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TaskDialog_UpdateInspectionFilesComment_VerificationText() As String
            Get
                Return ResourceManager.GetString("TaskDialog_UpdateInspectionFilesComment_VerificationText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Tasterdatei_Filter() As String
            Get
                Return ResourceManager.GetString("Tasterdatei_Filter", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Tasterdatei_ToolTip() As String
            Get
                Return ResourceManager.GetString("Tasterdatei_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TasterDialogIstOffen_Caption() As String
            Get
                Return ResourceManager.GetString("TasterDialogIstOffen_Caption", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TasterDialogIstOffen_Message() As String
            Get
                Return ResourceManager.GetString("TasterDialogIstOffen_Message", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TextBlock_LowerTol_Text() As String
            Get
                Return ResourceManager.GetString("TextBlock_LowerTol_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TextBlock_TheseFeaturesDidntExportToIP_Text() As String
            Get
                Return ResourceManager.GetString("TextBlock_TheseFeaturesDidntExportToIP_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TextBlock_TheseFeaturesDidntImportFromCSV_Text() As String
            Get
                Return ResourceManager.GetString("TextBlock_TheseFeaturesDidntImportFromCSV_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TextBlock_UpperTol_Text() As String
            Get
                Return ResourceManager.GetString("TextBlock_UpperTol_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TextBox_TOL_ToolTip() As String
            Get
                Return ResourceManager.GetString("TextBox_TOL_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TheApplicationWillNotLaunch() As String
            Get
                Return ResourceManager.GetString("TheApplicationWillNotLaunch", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TheAssignedNormteilTypIsNotSupported_ToolTip() As String
            Get
                Return ResourceManager.GetString("TheAssignedNormteilTypIsNotSupported_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TheLicenseIsMissing() As String
            Get
                Return ResourceManager.GetString("TheLicenseIsMissing", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Thickness_Text() As String
            Get
                Return ResourceManager.GetString("Thickness_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToggleButton_BitOnLayerFilter_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToggleButton_BitOnLayerFilter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToggleButton_CenterlineSchalter_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToggleButton_CenterlineSchalter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToggleButton_ChangeFeaturesSchalter_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToggleButton_ChangeFeaturesSchalter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToggleButton_Level4Schalter_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToggleButton_Level4Schalter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToggleButton_RunoutPointIsZero_ToolTip() As String
            Get
                Return ResourceManager.GetString("ToggleButton_RunoutPointIsZero_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToggleFunktionsmassArt_Header() As String
            Get
                Return ResourceManager.GetString("ToggleFunktionsmassArt_Header", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripButton_PPEinlesen_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ToolStripButton_PPEinlesen_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripButton_ShowNormteile_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ToolStripButton_ShowNormteile_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripMenuItem_Suchlauf1Deaktiviert_Text() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_Suchlauf1Deaktiviert_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripMenuItem_Suchlauf1Deaktiviert_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_Suchlauf1Deaktiviert_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripMenuItem_Suchlauf1Lochmitte_Text() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_Suchlauf1Lochmitte_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripMenuItem_Suchlauf1Lochmitte_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_Suchlauf1Lochmitte_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripMenuItem_Suchlauf1Schaftantastung_Text() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_Suchlauf1Schaftantastung_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolStripMenuItem_Suchlauf1Schaftantastung_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ToolStripMenuItem_Suchlauf1Schaftantastung_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolTip_ElementID_IsDeletionCandidate() As String
            Get
                Return ResourceManager.GetString("ToolTip_ElementID_IsDeletionCandidate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ToolTip_ElementID_IsUpdateCandidate() As String
            Get
                Return ResourceManager.GetString("ToolTip_ElementID_IsUpdateCandidate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TrimmedEdge() As String
            Get
                Return ResourceManager.GetString("TrimmedEdge", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property TxtAllFiles_Filter() As String
            Get
                Return ResourceManager.GetString("TxtAllFiles_Filter", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Typ_Text() As String
            Get
                Return ResourceManager.GetString("Typ_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UDF() As String
            Get
                Return ResourceManager.GetString("UDF", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UncheckAll_ToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("UncheckAll_ToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UncheckSelected_ToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("UncheckSelected_ToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UnDefiniert_Text() As String
            Get
                Return ResourceManager.GetString("UnDefiniert_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Unique_Feature() As String
            Get
                Return ResourceManager.GetString("Unique Feature", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Unsichtbar_ToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("Unsichtbar_ToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Unsichtbar_ToolStripMenuItem_ToolTipText() As String
            Get
                Return ResourceManager.GetString("Unsichtbar_ToolStripMenuItem_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property UseMarkedIndexOrder_Header() As String
            Get
                Return ResourceManager.GetString("UseMarkedIndexOrder_Header", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Vector_Deviation() As String
            Get
                Return ResourceManager.GetString("Vector Deviation", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property VektorPointAlignmentIsPresent_ToolTip() As String
            Get
                Return ResourceManager.GetString("VektorPointAlignmentIsPresent_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Verify_Funktionsmasse_ToolTip() As String
            Get
                Return ResourceManager.GetString("Verify_Funktionsmasse_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Verify_MarkedFunktionsmasse_Header() As String
            Get
                Return ResourceManager.GetString("Verify_MarkedFunktionsmasse_Header", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Verify_SelectedFunktionsmasse_Header() As String
            Get
                Return ResourceManager.GetString("Verify_SelectedFunktionsmasse_Header", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property VerifyMarkedFeatures_Header() As String
            Get
                Return ResourceManager.GetString("VerifyMarkedFeatures_Header", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property VerifySelectedFeatures_Header() As String
            Get
                Return ResourceManager.GetString("VerifySelectedFeatures_Header", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property VisibleEinAus_NowPCDIsInVisible_ToolTipText() As String
            Get
                Return ResourceManager.GetString("VisibleEinAus_NowPCDIsInVisible_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property VisibleEinAus_NowPCDIsVisible_ToolTipText() As String
            Get
                Return ResourceManager.GetString("VisibleEinAus_NowPCDIsVisible_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property VorhandeneNormteile_Text() As String
            Get
                Return ResourceManager.GetString("VorhandeneNormteile_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Wahr_Text() As String
            Get
                Return ResourceManager.GetString("Wahr_Text", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Width_of_a_Slot() As String
            Get
                Return ResourceManager.GetString("Width of a Slot", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Window_MissingReferenceFeaturesInOPRCommands_Title() As String
            Get
                Return ResourceManager.GetString("Window_MissingReferenceFeaturesInOPRCommands_Title", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteCSVFile_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteCSVFile_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteFeature_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteFeature_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteFeatureFlipped_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteFeatureFlipped_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteFeaturesInPOVectorPointsOrder_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteFeaturesInPOVectorPointsOrder_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteFeaturesInPOVectorPointsOrderForAlignmentView_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteFeaturesInPOVectorPointsOrderForAlignmentView_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteFeaturesInPOVectorPointsOrderForFixturingPointView_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteFeaturesInPOVectorPointsOrderForFixturingPointView_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WritePOVectorPoints_ToolTip() As String
            Get
                Return ResourceManager.GetString("WritePOVectorPoints_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteVectorPoint_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteVectorPoint_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property WriteVectorPointFlipped_ToolTip() As String
            Get
                Return ResourceManager.GetString("WriteVectorPointFlipped_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property X_Coordinate_ToolTip() As String
            Get
                Return ResourceManager.GetString("X_Coordinate_ToolTip", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property XmlFilterFiles_Filter() As String
            Get
                Return ResourceManager.GetString("XmlFilterFiles_Filter", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
