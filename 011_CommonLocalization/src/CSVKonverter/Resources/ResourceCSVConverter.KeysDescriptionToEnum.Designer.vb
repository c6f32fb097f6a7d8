Namespace CSVKonverter.Resources

    Partial Public Class ResourceCSVConverter

        Public Shared ReadOnly Property Description_IsChangemanagerSupportEnabledFor_Comments() As String
            Get
                Return ResourceManager.GetString("Description_IsChangemanagerSupportEnabledFor_Comments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsEnableEvents() As String
            Get
                Return ResourceManager.GetString("Description_IsEnableEvents", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsFullScreenComment() As String
            Get
                Return ResourceManager.GetString("Description_IsFullScreenComment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsLoadStandardpartFromVWMPFolder() As String
            Get
                Return ResourceManager.GetString("Description_IsLoadStandardpartFromVWMPFolder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsRemoveMPCommentDuringCSVExport() As String
            Get
                Return ResourceManager.GetString("Description_IsRemoveMPCommentDuringCSVExport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsRTInApproachDirection() As String
            Get
                Return ResourceManager.GetString("Description_IsRTInApproachDirection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsSchreibenFromEventSelected() As String
            Get
                Return ResourceManager.GetString("Description_IsSchreibenFromEventSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsShowIPEGroups() As String
            Get
                Return ResourceManager.GetString("Description_IsShowIPEGroups", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsShowMissingFeatures() As String
            Get
                Return ResourceManager.GetString("Description_IsShowMissingFeatures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsShowXYZCoordColumn() As String
            Get
                Return ResourceManager.GetString("Description_IsShowXYZCoordColumn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsVWNormSchritteSchreiben() As String
            Get
                Return ResourceManager.GetString("Description_IsVWNormSchritteSchreiben", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_IsXYZOutputUnconditioned() As String
            Get
                Return ResourceManager.GetString("Description_IsXYZOutputUnconditioned", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Koordinatensystem() As String
            Get
                Return ResourceManager.GetString("Description_Koordinatensystem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_LangesLochAusrichten() As String
            Get
                Return ResourceManager.GetString("Description_LangesLochAusrichten", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_MaxDistanceESFToCAD() As String
            Get
                Return ResourceManager.GetString("Description_MaxDistanceESFToCAD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_MaxSearchLength() As String
            Get
                Return ResourceManager.GetString("Description_MaxSearchLength", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_NumberOfHits() As String
            Get
                Return ResourceManager.GetString("Description_NumberOfHits", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_NumberOfThreads() As String
            Get
                Return ResourceManager.GetString("Description_NumberOfThreads", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_OpenESFDialog() As String
            Get
                Return ResourceManager.GetString("Description_OpenESFDialog", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_OutputCase() As String
            Get
                Return ResourceManager.GetString("Description_OutputCase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_PCDVisible() As String
            Get
                Return ResourceManager.GetString("Description_PCDVisible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_PointTyp() As String
            Get
                Return ResourceManager.GetString("Description_PointTyp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_PositionJaNein() As String
            Get
                Return ResourceManager.GetString("Description_PositionJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_ProbeFile() As String
            Get
                Return ResourceManager.GetString("Description_ProbeFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_ResetCounters() As String
            Get
                Return ResourceManager.GetString("Description_ResetCounters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_RPSAdjustment() As String
            Get
                Return ResourceManager.GetString("Description_RPSAdjustment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_SearchLikeString() As String
            Get
                Return ResourceManager.GetString("Description_SearchLikeString", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_SearchOnComments() As String
            Get
                Return ResourceManager.GetString("Description_SearchOnComments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_StampingCarBody() As String
            Get
                Return ResourceManager.GetString("Description_StampingCarBody", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Suchlauf() As String
            Get
                Return ResourceManager.GetString("Description_Suchlauf", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_SuchlaufKriterium() As String
            Get
                Return ResourceManager.GetString("Description_SuchlaufKriterium", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Suchlauftiefe() As String
            Get
                Return ResourceManager.GetString("Description_Suchlauftiefe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_SuchlauftiefeModus() As String
            Get
                Return ResourceManager.GetString("Description_SuchlauftiefeModus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_TasterEinfügenJaNein() As String
            Get
                Return ResourceManager.GetString("Description_TasterEinfügenJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Threshold_IJK() As String
            Get
                Return ResourceManager.GetString("Description_Threshold_IJK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Threshold_Mappen() As String
            Get
                Return ResourceManager.GetString("Description_Threshold_Mappen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Threshold_TOL() As String
            Get
                Return ResourceManager.GetString("Description_Threshold_TOL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Threshold_VAR() As String
            Get
                Return ResourceManager.GetString("Description_Threshold_VAR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_Threshold_XYZ() As String
            Get
                Return ResourceManager.GetString("Description_Threshold_XYZ", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_WriteGroups() As String
            Get
                Return ResourceManager.GetString("Description_WriteGroups", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_WritePCDAutoFeature() As String
            Get
                Return ResourceManager.GetString("Description_WritePCDAutoFeature", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_WriteRMEASReferences() As String
            Get
                Return ResourceManager.GetString("Description_WriteRMEASReferences", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_WriteStructurLabels() As String
            Get
                Return ResourceManager.GetString("Description_WriteStructurLabels", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description_ZweiarmProgrammJaNein() As String
            Get
                Return ResourceManager.GetString("Description_ZweiarmProgrammJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Deutsch_ToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("Deutsch_ToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Attr1__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Attr1)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_CSVCommandType__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(CSVCommandType)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_CSVInputLine__HeaderCell_Value() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(CSVInputLine)_HeaderCell_Value", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_CSVLineNumber__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(CSVLineNumber)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_CSVType__HeaderText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(CSVType)_HeaderText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_CVSTyp__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(CVSTyp)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_FeatureID__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(FeatureID)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_FeatureID__HeaderText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(FeatureID)_HeaderText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_FlangeHeight__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(FlangeHeight)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_FlangeRadius__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(FlangeRadius)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_I__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(I)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_I1__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(I1)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_J__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(J)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_J1__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(J1)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_K__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(K)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_K1__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(K1)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Layer__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Layer)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_MSTName__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(MSTName)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Orient__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Orient)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Rad__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Rad)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Thick__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Thick)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_TOLName__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(TOLName)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_TXTName__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(TXTName)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Var1__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Var1)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Var2__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Var2)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_X__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(X)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Y__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Y)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_Z__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(Z)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DGV_Columns_ZGS__HeaderCell_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DGV_Columns(ZGS)_HeaderCell_ToolTipText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DialogSaveIPFile_Filter() As String
            Get
                Return ResourceManager.GetString("DialogSaveIPFile_Filter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DialogSaveIPFile_Title() As String
            Get
                Return ResourceManager.GetString("DialogSaveIPFile_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Diameter_of_a_hole() As String
            Get
                Return ResourceManager.GetString("Diameter of a hole", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiesesNormteilIstBereitsVorhanden_ErrorMessage() As String
            Get
                Return ResourceManager.GetString("DiesesNormteilIstBereitsVorhanden_ErrorMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_10StelligeNamenJaNein() As String
            Get
                Return ResourceManager.GetString("Displayname_10StelligeNamenJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_AddTips() As String
            Get
                Return ResourceManager.GetString("Displayname_AddTips", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_AutoAssignArms() As String
            Get
                Return ResourceManager.GetString("DisplayName_AutoAssignArms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_BTAAusrichtungJaNein() As String
            Get
                Return ResourceManager.GetString("Displayname_BTAAusrichtungJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Company() As String
            Get
                Return ResourceManager.GetString("Displayname_Company", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_CreateDimensions() As String
            Get
                Return ResourceManager.GetString("Displayname_CreateDimensions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_DimensionAxisForSurfaceVector() As String
            Get
                Return ResourceManager.GetString("Displayname_DimensionAxisForSurfaceVector", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_DimensionTolerance() As String
            Get
                Return ResourceManager.GetString("Displayname_DimensionTolerance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Einstellpunkte() As String
            Get
                Return ResourceManager.GetString("Displayname_Einstellpunkte", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Elementtiefe() As String
            Get
                Return ResourceManager.GetString("Displayname_Elementtiefe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_EnableMultiThreading() As String
            Get
                Return ResourceManager.GetString("Displayname_EnableMultiThreading", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_ERuleJaNein() As String
            Get
                Return ResourceManager.GetString("Displayname_ERuleJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_ImportSettings() As String
            Get
                Return ResourceManager.GetString("Displayname_ImportSettings", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_InsertAtLabel() As String
            Get
                Return ResourceManager.GetString("DisplayName_InsertAtLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_InsertAtMode() As String
            Get
                Return ResourceManager.GetString("Displayname_InsertAtMode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IPDFile() As String
            Get
                Return ResourceManager.GetString("Displayname_IPDFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsAttachedPPVisible() As String
            Get
                Return ResourceManager.GetString("Displayname_IsAttachedPPVisible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsAutoCreateRMEASFeatures() As String
            Get
                Return ResourceManager.GetString("Displayname_IsAutoCreateRMEASFeatures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsAutoLoadCSV() As String
            Get
                Return ResourceManager.GetString("Displayname_IsAutoLoadCSV", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsAutoLoadMR() As String
            Get
                Return ResourceManager.GetString("Displayname_IsAutoLoadMR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsBitOnLayerFilterEnabled() As String
            Get
                Return ResourceManager.GetString("Displayname_IsBitOnLayerFilterEnabled", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsChangemanagerSupportEnabledFor_Alignments() As String
            Get
                Return ResourceManager.GetString("Displayname_IsChangemanagerSupportEnabledFor_Alignments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsChangemanagerSupportEnabledFor_Comments() As String
            Get
                Return ResourceManager.GetString("Displayname_IsChangemanagerSupportEnabledFor_Comments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsEnableEvents() As String
            Get
                Return ResourceManager.GetString("Displayname_IsEnableEvents", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsFullScreenComment() As String
            Get
                Return ResourceManager.GetString("Displayname_IsFullScreenComment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsLoadStandardpartFromVWMPFolder() As String
            Get
                Return ResourceManager.GetString("Displayname_IsLoadStandardpartFromVWMPFolder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_IsRemoveMPCommentDuringCSVExport() As String
            Get
                Return ResourceManager.GetString("DisplayName_IsRemoveMPCommentDuringCSVExport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsRTInApproachDirection() As String
            Get
                Return ResourceManager.GetString("Displayname_IsRTInApproachDirection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsSchreibenFromEventSelected() As String
            Get
                Return ResourceManager.GetString("Displayname_IsSchreibenFromEventSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsShowIPEGroups() As String
            Get
                Return ResourceManager.GetString("Displayname_IsShowIPEGroups", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsShowMissingFeatures() As String
            Get
                Return ResourceManager.GetString("Displayname_IsShowMissingFeatures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsShowXYZCoordColumn() As String
            Get
                Return ResourceManager.GetString("Displayname_IsShowXYZCoordColumn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_IsVWNormSchritteSchreiben() As String
            Get
                Return ResourceManager.GetString("DisplayName_IsVWNormSchritteSchreiben", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_IsXYZOutputUnconditioned() As String
            Get
                Return ResourceManager.GetString("Displayname_IsXYZOutputUnconditioned", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_Koordinatensystem() As String
            Get
                Return ResourceManager.GetString("DisplayName_Koordinatensystem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_LangesLochAusrichten() As String
            Get
                Return ResourceManager.GetString("Displayname_LangesLochAusrichten", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_MaxDistanceESFToCAD() As String
            Get
                Return ResourceManager.GetString("Displayname_MaxDistanceESFToCAD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_MaxSearchLength() As String
            Get
                Return ResourceManager.GetString("Displayname_MaxSearchLength", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_NameAusrichtung() As String
            Get
                Return ResourceManager.GetString("Displayname_NameAusrichtung", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_NumberOfHits() As String
            Get
                Return ResourceManager.GetString("Displayname_NumberOfHits", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_NumberOfThreads() As String
            Get
                Return ResourceManager.GetString("Displayname_NumberOfThreads", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_OpenESFDialog() As String
            Get
                Return ResourceManager.GetString("Displayname_OpenESFDialog", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_OutputCase() As String
            Get
                Return ResourceManager.GetString("Displayname_OutputCase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_PCDVisible() As String
            Get
                Return ResourceManager.GetString("Displayname_PCDVisible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_PointTyp() As String
            Get
                Return ResourceManager.GetString("Displayname_PointTyp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_PositionJaNein() As String
            Get
                Return ResourceManager.GetString("Displayname_PositionJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_ProbeFile() As String
            Get
                Return ResourceManager.GetString("Displayname_ProbeFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_ResetCounters() As String
            Get
                Return ResourceManager.GetString("DisplayName_ResetCounters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_RPSAdjustment() As String
            Get
                Return ResourceManager.GetString("Displayname_RPSAdjustment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_SearchLikeString() As String
            Get
                Return ResourceManager.GetString("DisplayName_SearchLikeString", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_SearchOnComments() As String
            Get
                Return ResourceManager.GetString("Displayname_SearchOnComments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_StampingCarBody() As String
            Get
                Return ResourceManager.GetString("Displayname_StampingCarBody", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Suchlauf() As String
            Get
                Return ResourceManager.GetString("Displayname_Suchlauf", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_SuchlaufKriterium() As String
            Get
                Return ResourceManager.GetString("Displayname_SuchlaufKriterium", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Suchlauftiefe() As String
            Get
                Return ResourceManager.GetString("Displayname_Suchlauftiefe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_SuchlauftiefeModus() As String
            Get
                Return ResourceManager.GetString("Displayname_SuchlauftiefeModus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_TasterEinfügenJaNein() As String
            Get
                Return ResourceManager.GetString("Displayname_TasterEinfügenJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Threshold_IJK() As String
            Get
                Return ResourceManager.GetString("Displayname_Threshold_IJK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Threshold_Mappen() As String
            Get
                Return ResourceManager.GetString("Displayname_Threshold_Mappen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Threshold_TOL() As String
            Get
                Return ResourceManager.GetString("Displayname_Threshold_TOL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Threshold_VAR() As String
            Get
                Return ResourceManager.GetString("Displayname_Threshold_VAR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_Threshold_XYZ() As String
            Get
                Return ResourceManager.GetString("Displayname_Threshold_XYZ", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_WriteGroups() As String
            Get
                Return ResourceManager.GetString("Displayname_WriteGroups", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_WritePCDAutoFeature() As String
            Get
                Return ResourceManager.GetString("Displayname_WritePCDAutoFeature", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_WriteRMEASReferences() As String
            Get
                Return ResourceManager.GetString("DisplayName_WriteRMEASReferences", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_WriteStructurLabels() As String
            Get
                Return ResourceManager.GetString("Displayname_WriteStructurLabels", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayName_WriteVWToolkitFeatures() As String
            Get
                Return ResourceManager.GetString("DisplayName_WriteVWToolkitFeatures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Displayname_ZweiarmProgrammJaNein() As String
            Get
                Return ResourceManager.GetString("Displayname_ZweiarmProgrammJaNein", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DIST() As String
            Get
                Return ResourceManager.GetString("DIST", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DlgOverwriteFileResult_DoYouWantToOverwrite() As String
            Get
                Return ResourceManager.GetString("DlgOverwriteFileResult_DoYouWantToOverwrite", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DlgOverwriteFileResult_TheXMLFileExistAlready() As String
            Get
                Return ResourceManager.GetString("DlgOverwriteFileResult_TheXMLFileExistAlready", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property dlgXMLExport_Filter() As String
            Get
                Return ResourceManager.GetString("dlgXMLExport_Filter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property dlgXMLExport_Title() As String
            Get
                Return ResourceManager.GetString("dlgXMLExport_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DockableContent_Properties_Title() As String
            Get
                Return ResourceManager.GetString("DockableContent_Properties_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DockableContent_TKFeatures_Title() As String
            Get
                Return ResourceManager.GetString("DockableContent_TKFeatures_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_Alignment_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_Alignment_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_Einstellpunkte_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_Einstellpunkte_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_ErrorWarningMessage_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_ErrorWarningMessage_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_ESFMatchCAD_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_ESFMatchCAD_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_FeaturesAndOperation_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_FeaturesAndOperation_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_FilterBitOnLayerPane_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_FilterBitOnLayerPane_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_InListenSortiert_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_InListenSortiert_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_Normteile_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_Normteile_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_OrderedByFile_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_OrderedByFile_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_OrderedBySets_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_OrderedBySets_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DocumentContent_Prüfplan_Title() As String
            Get
                Return ResourceManager.GetString("DocumentContent_Prüfplan_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditExistingStandardPart_Title() As String
            Get
                Return ResourceManager.GetString("EditExistingStandardPart_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Eigenschaften_Title() As String
            Get
                Return ResourceManager.GetString("Eigenschaften_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EinlesenESFAusMessprogramm_ToolTip() As String
            Get
                Return ResourceManager.GetString("EinlesenESFAusMessprogramm_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EinlesenMessprogramm_ToolTip() As String
            Get
                Return ResourceManager.GetString("EinlesenMessprogramm_ToolTip", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ElementInDatei_Content() As String
            Get
                Return ResourceManager.GetString("ElementInDatei_Content", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ElementInMessprogramm_Content() As String
            Get
                Return ResourceManager.GetString("ElementInMessprogramm_Content", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ELL() As String
            Get
                Return ResourceManager.GetString("ELL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Englisch_ToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("Englisch_ToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_BEREICH_PRESSWERK() As String
            Get
                Return ResourceManager.GetString("ENUM_BEREICH_PRESSWERK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_BEREICH_PRODUKTION() As String
            Get
                Return ResourceManager.GetString("ENUM_BEREICH_PRODUKTION", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_BIT_ON_LAYER_FILTER_SELECTED_BITS() As String
            Get
                Return ResourceManager.GetString("ENUM_BIT_ON_LAYER_FILTER_SELECTED_BITS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_ESFTYPE_CONTOURPOINT() As String
            Get
                Return ResourceManager.GetString("ENUM_ESFTYPE_CONTOURPOINT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_ESFTYPE_HOLE() As String
            Get
                Return ResourceManager.GetString("ENUM_ESFTYPE_HOLE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_ESFTYPE_POINT() As String
            Get
                Return ResourceManager.GetString("ENUM_ESFTYPE_POINT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_ESFTYPE_STANDARDPART() As String
            Get
                Return ResourceManager.GetString("ENUM_ESFTYPE_STANDARDPART", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_ESFTYPE_UNKOWN() As String
            Get
                Return ResourceManager.GetString("ENUM_ESFTYPE_UNKOWN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_FILTER_ANTASTRICHTUNG() As String
            Get
                Return ResourceManager.GetString("ENUM_FILTER_ANTASTRICHTUNG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_FILTER_AUS() As String
            Get
                Return ResourceManager.GetString("ENUM_FILTER_AUS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_FILTER_AUSRICHTUNG() As String
            Get
                Return ResourceManager.GetString("ENUM_FILTER_AUSRICHTUNG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_FILTER_BEREICH() As String
            Get
                Return ResourceManager.GetString("ENUM_FILTER_BEREICH", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ENUM_FILTER_BYCOLOR() As String
            Get
                Return ResourceManager.GetString("ENUM_FILTER_BYCOLOR", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
