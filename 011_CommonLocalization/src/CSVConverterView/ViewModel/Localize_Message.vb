' Exposes the CSV converter's user-facing text as read-only instance properties, each forwarding
' to one static member of the ResourceCSVConverter resource type. No state is kept here. Every
' getter does a fresh lookup, so the text returned is whatever that resource member yields at the
' moment of access. Consumers reference these property names, but many of the resource keys they
' read carry different names, prefixes or suffixes. Renaming or tracing a string therefore has to
' follow both sides: the property name used by callers and the key stored in the resource.
Namespace CSVConverterView.ViewModel
''' <summary>
''' Derives from Localize_Base and adds only read-only String properties with no fields of its own.
''' Two instances read the same static members, so at the same moment they return identical text.
''' </summary>
Public Class Localize_Message
    Inherits Localize_Base


    ''' <summary>
    ''' The body is empty, but Visual Basic still calls the parameterless MyBase.New before it
    ''' returns, so any setup lives in Localize_Base. Adding parameters here would break every
    ''' caller that writes New Localize_Message().
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every getter below follows the same pattern: a fully qualified path to one static resource
    ''' member, with no caching, no fallback and no formatting. Whatever that member returns,
    ''' including Nothing, reaches the caller unchanged. With no setter, neither code nor bindings
    ''' can write a value back.
    ''' </summary>
    Public ReadOnly Property Activity_SortingFeaturesAndOPRInExecutionOrder As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_SortingFeaturesAndOPRInExecutionOrder
        End Get
    End Property

    Public ReadOnly Property Activity_MirroringFeaturesAndOPR As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_MirroringFeaturesAndOPR
        End Get
    End Property


    ''' <summary>
    ''' The property name drops the Activity_ prefix that its resource key carries. Callers must use
    ''' OperationWasCancelled, while the entry itself is stored under
    ''' Activity_OperationWasCancelled.
    ''' </summary>
    Public ReadOnly Property OperationWasCancelled As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_OperationWasCancelled
        End Get
    End Property

    ''' <summary>
    ''' Message_Of and Activity_Of further down read two separate resource entries. Editing one
    ''' leaves the other's text unchanged, so they are not interchangeable.
    ''' </summary>
    Public ReadOnly Property Message_Of As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_Of
        End Get
    End Property

    ''' <summary>
    ''' Returns the entry keyed Activity_ReadingCSVFeature, not one named Activity_Read. Search by
    ''' that key when changing the text.
    ''' </summary>
    Public ReadOnly Property Activity_Read As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ReadingCSVFeature
        End Get
    End Property
    ''' <summary>
    ''' Activity_Ready and Ready further down both read Activity_Ready, so they always return the
    ''' same text. Changing that one entry changes both properties.
    ''' </summary>
    Public ReadOnly Property Activity_Ready As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Ready
        End Get
    End Property
    Public ReadOnly Property Activity_Process As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Process
        End Get
    End Property
    Public ReadOnly Property Activity_Close As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Close
        End Get
    End Property
    ''' <summary>
    ''' Returns only the fixed phrase, with nothing appended. Any item name that should follow "For"
    ''' has to be concatenated by the caller.
    ''' </summary>
    Public ReadOnly Property Activity_WritingAutomationCommandsFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_WritingAutomationCommandsFor
        End Get
    End Property
    Public ReadOnly Property Activity_WritingVectorPointFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_WritingVectorPointFor
        End Get
    End Property
    ''' <summary>
    ''' The key read here, Activity_SectionCutPlaneFor, lacks the Writing part of the property name.
    ''' As with the other "For" properties, the caller supplies the trailing item.
    ''' </summary>
    Public ReadOnly Property Activity_WritingSectionCutPlaneFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_SectionCutPlaneFor
        End Get
    End Property
    Public ReadOnly Property Activity_CreateNewMeasurementRoutine As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_CreateNewMeasurementRoutine
        End Get
    End Property
    ''' <summary>
    ''' German-worded property names such as this one map to identically named keys, so the property
    ''' name can be searched directly in the resource.
    ''' </summary>
    Public ReadOnly Property Activity_EinlesenDerDefaultParameter As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_EinlesenDerDefaultParameter
        End Get
    End Property
    Public ReadOnly Property Activity_MapFeatureFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_MapFeatureFor
        End Get
    End Property
    Public ReadOnly Property Activity_UpdatingPPWithMappedFeaturesFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_UpdatingPPWithMappedFeaturesFor
        End Get
    End Property
    Public ReadOnly Property Activity_SearchingPPForVectorPoint As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_SearchingPPForVectorPoint
        End Get
    End Property
    Public ReadOnly Property Activity_ReplacingVectorPointFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ReplacingVectorPointFor
        End Get
    End Property
    Public ReadOnly Property Activity_ExamineVectorPointFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ExamineVectorPointFor
        End Get
    End Property
    Public ReadOnly Property Activity_MirrorAllCSVFeatures As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_MirrorAllCSVFeatures
        End Get
    End Property
    Public ReadOnly Property Activity_CreateListWithMirroredFeatures As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_CreateListWithMirroredFeatures
        End Get
    End Property
    Public ReadOnly Property Activity_ErstellenDerAnsicht As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ErstellenDerAnsicht
        End Get
    End Property
    Public ReadOnly Property Activity_CreatingTheWrappedCommands As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_CreatingTheWrappedCommands
        End Get
    End Property
    ''' <summary>
    ''' From here on, several properties drop the Activity_ prefix while their keys keep it.
    ''' DeletingStructurLabels, for example, reads Activity_DeletingStructurLabels.
    ''' </summary>
    Public ReadOnly Property DeletingStructurLabels As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_DeletingStructurLabels
        End Get
    End Property
    Public ReadOnly Property Activity_SearchingForGroups As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_SearchingForGroups
        End Get
    End Property
    ''' <summary>
    ''' Reads Activity_ExpandingGroup. The bare property name is what consumers reference.
    ''' </summary>
    Public ReadOnly Property ExpandingGroup As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ExpandingGroup
        End Get
    End Property
    Public ReadOnly Property DeletingGroups As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_DeletingGroups
        End Get
    End Property
    ''' <summary>
    ''' Reads Activity_AddingWorkplanes.
    ''' </summary>
    Public ReadOnly Property AddingWorkplanes As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_AddingWorkplanes
        End Get
    End Property
    ''' <summary>
    ''' RemoveEndGroupCommandFor and RemoveStartGroupCommandFor read two distinct entries. Each
    ''' returns only its fixed phrase, and the group it refers to is added by the caller.
    ''' </summary>
    Public ReadOnly Property RemoveEndGroupCommandFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_RemoveEndGroupCommandFor
        End Get
    End Property
    Public ReadOnly Property RemoveStartGroupCommandFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_RemoveStartGroupCommandFor
        End Get
    End Property
    Public ReadOnly Property Activity_WritingGroupCommandsFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_WritingGroupCommandsFor
        End Get
    End Property
    Public ReadOnly Property Activity_ComparingCSVListWithPPFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ComparingCSVListWithPPFor
        End Get
    End Property
    ''' <summary>
    ''' Returns a single stored string, with no spacing or joining done here. How it sits next to
    ''' neighbouring text is up to the code that combines them.
    ''' </summary>
    Public ReadOnly Property Activity_Auf As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Auf
        End Get
    End Property
    ''' <summary>
    ''' Activity_Thread and Activity_Threads are separate entries, and nothing here chooses between
    ''' them by count. A caller reporting 1 thread versus 4 threads must pick the singular or plural
    ''' property itself.
    ''' </summary>
    Public ReadOnly Property Activity_Thread As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Thread
        End Get
    End Property
    Public ReadOnly Property Activity_Threads As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Threads
        End Get
    End Property
    Public ReadOnly Property Activity_VerifyIfFeatureVectorIsFlipped As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_VerifyIfFeatureVectorIsFlipped
        End Get
    End Property
    ''' <summary>
    ''' The property name matches its key exactly, as it does for the neighbouring Activity_Verify
    ''' properties. VerifyThatDISTStatementsAreComplete is the exception.
    ''' </summary>
    Public ReadOnly Property Activity_VerifyIfFeaturesAndOperationsExistsOnlyOnce As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_VerifyIfFeaturesAndOperationsExistsOnlyOnce
        End Get
    End Property
    Public ReadOnly Property Activity_VerifyThatAllOperationsAreDefinedCompletely As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_VerifyThatAllOperationsAreDefinedCompletely
        End Get
    End Property
    Public ReadOnly Property Activity_VerifyThatAllMSTStatementsAreDefinedCompletely As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_VerifyThatAllMSTStatementsAreDefinedCompletely
        End Get
    End Property
    ''' <summary>
    ''' The key read here, Activity_VerifiyingThatDISTStatementsAreComplete, differs in wording from
    ''' the property name. Search for the key exactly as written when tracing the text.
    ''' </summary>
    Public ReadOnly Property VerifyThatDISTStatementsAreComplete As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_VerifiyingThatDISTStatementsAreComplete
        End Get
    End Property
    ''' <summary>
    ''' Reading_Funktionsmasskatalog, Einlesen_Bereich and Writing_FunktionsmassFor all read
    ''' Activity_ keys whose names drop the underscore split used in the property names.
    ''' </summary>
    Public ReadOnly Property Reading_Funktionsmasskatalog As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ReadingFunktionsmasskatalog
        End Get
    End Property
    Public ReadOnly Property Einlesen_Bereich As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_EinlesenBereich
        End Get
    End Property
    Public ReadOnly Property Writing_FunktionsmassFor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_WritingFunktionsmassFor
        End Get
    End Property
    ''' <summary>
    ''' Duplicates Activity_Ready above by reading the same key, so both bindings show identical
    ''' text.
    ''' </summary>
    Public ReadOnly Property Ready As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Ready
        End Get
    End Property
    Public ReadOnly Property ReadingLicense As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ReadingLicense
        End Get
    End Property
    ''' <summary>
    ''' Reads Activity_ExportToCSVFile. The property name and key share no common wording beyond
    ''' CSV, so a search on one will not find the other.
    ''' </summary>
    Public ReadOnly Property ExportInCSVDatei As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ExportToCSVFile
        End Get
    End Property
    Public ReadOnly Property Updating_ThePartProgram As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_UpdatingThePartProgram
        End Get
    End Property
    ''' <summary>
    ''' Fehler_ entries keep the same name on both sides, so renaming one side requires renaming the
    ''' other.
    ''' </summary>
    Public ReadOnly Property Fehler_BeimEinlesenDesMessprogramms As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Fehler_BeimEinlesenDesMessprogramms
        End Get
    End Property
    Public ReadOnly Property Fehler_DerVorgangWirdAbgebrochen As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Fehler_DerVorgangWirdAbgebrochen
        End Get
    End Property
    ''' <summary>
    ''' Reads Activity_AnalyzingCommands. The property name adds an underscore and drops the prefix.
    ''' </summary>
    Public ReadOnly Property Analyzing_Commands As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_AnalyzingCommands
        End Get
    End Property
    Public ReadOnly Property Activity_ÜberprüfeFunktionsmasse As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ÜberprüfeFunktionsmasse
        End Get
    End Property
    Public ReadOnly Property Activity_SucheAngehängteMessprogramme As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_SucheAngehängteMessprogramme
        End Get
    End Property
    Public ReadOnly Property Activity_LeseMessprogramme As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_LeseMessprogramme
        End Get
    End Property
    Public ReadOnly Property Activity_ErstelleListeMitElementenZumVergleich As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ErstelleListeMitElementenZumVergleich
        End Get
    End Property
    Public ReadOnly Property Activity_LeseLizens As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_LeseLizens
        End Get
    End Property
    Public ReadOnly Property Activity_ESFMatchCAD As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ESFMatchCAD
        End Get
    End Property
    Public ReadOnly Property Activity_UpdateESFFromCAD As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_UpdateESFFromCAD
        End Get
    End Property
    Public ReadOnly Property Activity_ImportNORDEVIKIppFileFromComment As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ImportNORDEVIKIppFileFromComment
        End Get
    End Property
    Public ReadOnly Property Activity_ImportNORDEVIKIppFileWithMeasurementResults As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ImportNORDEVIKIppFileWithMeasurementResults
        End Get
    End Property
    Public ReadOnly Property Activity_ExportMeasurementRoutineToNORDEVIKIppFile As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ExportMeasurementRoutineToNORDEVIKIppFile
        End Get
    End Property
    Public ReadOnly Property Activity_ExportMeasurementRoutineToNORDEVIKIppDMSFile As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ExportMeasurementRoutineToNORDEVIKIppDMSFile
        End Get
    End Property
    ''' <summary>
    ''' A separate entry from Message_Of above. Changing one does not change the other.
    ''' </summary>
    Public ReadOnly Property Activity_Of As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_Of
        End Get
    End Property
    Public ReadOnly Property Activity_SucheKandidatenZumLöschen As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_SucheKandidatenZumLöschen
        End Get
    End Property
    Public ReadOnly Property Activity_DerVorgangWurdeBeendet As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_DerVorgangWurdeBeendet
        End Get
    End Property
    Public ReadOnly Property Activity_UnterstützteElementeSuchen As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_UnterstützteElementeSuchen
        End Get
    End Property
    Public ReadOnly Property Activity_ErstelleListMitAnweisungenZumLöschen As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_ErstelleListMitAnweisungenZumLöschen
        End Get
    End Property
    Public ReadOnly Property Activity_DeleteAnweisungenFür As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_DeleteAnweisungenFür
        End Get
    End Property
    Public ReadOnly Property Activity_AnsichtAnzeigen As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_AnsichtAnzeigen
        End Get
    End Property
    ''' <summary>
    ''' The _Message and _Caption properties come in pairs that read separate entries. Here the
    ''' property prefix is Messagbox_ while the keys use Message_, so a search by property name
    ''' alone will miss the resource.
    ''' </summary>
    Public ReadOnly Property Messagbox_SuccessfullyExportedToXYZ_Message As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_SuccessfullyExportedToXYZ_Message
        End Get
    End Property
    ''' <summary>
    ''' The property omits the _Message suffix that its key has, unlike the other Messagbox_
    ''' properties nearby.
    ''' </summary>
    Public ReadOnly Property Messagbox_FeatureWithPOPointIsAlreadyPresentInMR As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_FeatureWithPOPointIsAlreadyPresentInMR_Message
        End Get
    End Property
    Public ReadOnly Property Messagbox_SuccessfullyExportedToXYZ_Caption As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_SuccessfullyExportedToXYZ_Caption
        End Get
    End Property
    ''' <summary>
    ''' This property and its _Caption partner read keys whose middle part differs from the property
    ''' name. Consumers see only the property name, so the mapping lives solely in these two
    ''' getters.
    ''' </summary>
    Public ReadOnly Property Messagbox_SuccessfullyExportedToIXVIVANIpp_Message As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_SuccessfullyExportedToBMWIpp_Message
        End Get
    End Property
    Public ReadOnly Property Messagbox_SuccessfullyExportedToIXVIVANIpp_Caption As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_SuccessfullyExportedToBMWIpp_Caption
        End Get
    End Property
    ''' <summary>
    ''' Same pairing as above: the Messagbox_ property reads a Message_-prefixed key, and the
    ''' caption is a separate entry below.
    ''' </summary>
    Public ReadOnly Property Messagbox_SuccessfullyExportedToCoreView_Message As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_SuccessfullyExportedToCoreView_Message
        End Get
    End Property
    Public ReadOnly Property Messagbox_SuccessfullyExportedToCoreView_Caption As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_SuccessfullyExportedToCoreView_Caption
        End Get
    End Property
    Public ReadOnly Property Messagbox_SuccessfullyExportedToIP_Message As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_SuccessfullyExportedToIP_Message
        End Get
    End Property
    Public ReadOnly Property Messagbox_SuccessfullyExportedToIP_Caption As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_SuccessfullyExportedToIP_Caption
        End Get
    End Property
    Public ReadOnly Property Messagbox_AddLeftFeatures_Caption As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_AddLeftFeatures_Caption
        End Get
    End Property
    ''' <summary>
    ''' The AddLeftFeatures strings are stored as separate pieces, with no placeholders filled here.
    ''' Any count or file name that belongs between them must be inserted by the caller.
    ''' </summary>
    Public ReadOnly Property Messagbox_AddLeftFeatures_Message_LeftFeaturesFound As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_AddLeftFeatures_Message_LeftFeaturesFound
        End Get
    End Property
    Public ReadOnly Property Messagbox_AddLeftFeatures_Message_OperationGetCancelled As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_AddLeftFeatures_Message_OperationGetCancelled
        End Get
    End Property
    ''' <summary>
    ''' _TheFile and _WithTheLeftFeaturesHasBeenCreated are two entries. A caller building one
    ''' sentence would place a file name between them, and no separator is added by these getters.
    ''' </summary>
    Public ReadOnly Property Messagbox_AddLeftFeatures_Message_TheFile As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_AddLeftFeatures_Message_TheFile
        End Get
    End Property
    Public ReadOnly Property Messagbox_AddLeftFeatures_Message_WithTheLeftFeaturesHasBeenCreated As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_AddLeftFeatures_Message_WithTheLeftFeaturesHasBeenCreated
        End Get
    End Property
    ''' <summary>
    ''' Message and caption for the same case come from two entries, so translating one does not
    ''' update the other.
    ''' </summary>
    Public ReadOnly Property Messagbox_COPCommandIsMissing_Message As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_COPCommandIsMissing_Message
        End Get
    End Property
    Public ReadOnly Property Messagbox_COPCommandIsMissing_Caption As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_COPCommandIsMissing_Caption
        End Get
    End Property
    Public ReadOnly Property Messagbox_MissingReferencedFeatureOnOPR_Message As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Messagbox_MissingReferencedFeatureOnOPR_Message
        End Get
    End Property
    ''' <summary>
    ''' Message_EnterFilterName and Message_EnterValidFilterName read different entries. Choosing
    ''' between the first prompt and the retry prompt is left to the caller.
    ''' </summary>
    Public ReadOnly Property Message_EnterFilterName As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_EnterFilterName
        End Get
    End Property
    Public ReadOnly Property Message_EnterValidFilterName As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_EnterValidFilterName
        End Get
    End Property
    Public ReadOnly Property Message_DefineFilterFirst As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_DefineFilterFirst
        End Get
    End Property

    ''' <summary>
    ''' The key starts with a lowercase m. Visual Basic resolves member names without regard to
    ''' case, so this still binds to msgParameterMissingfor.
    ''' </summary>
    Public ReadOnly Property MsgParameterMissingfor As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.msgParameterMissingfor
        End Get
    End Property
    Public ReadOnly Property MsgToMeasureStandardpart As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.MsgToMeasureStandardpart
        End Get
    End Property
    ''' <summary>
    ''' _Text1 and _Text2 are two separate entries with nothing formatted between them. Any numbers
    ''' shown alongside them are joined in by the calling code.
    ''' </summary>
    Public ReadOnly Property MsgMismatchInNumbersOfMSTParameters_Text1 As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.MsgMismatchInNumbersOfMSTParameters_Text1
        End Get
    End Property
    Public ReadOnly Property MsgMismatchInNumbersOfMSTParameters_Text2 As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.MsgMismatchInNumbersOfMSTParameters_Text2
        End Get
    End Property
    Public ReadOnly Property MsgTheseParametersAreMissing As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.MsgTheseParametersAreMissing
        End Get
    End Property
    Public ReadOnly Property MsgPleaseAddParameterOrSelectAnotherStandardpart As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.MsgPleaseAddParameterOrSelectAnotherStandardpart
        End Get
    End Property
    ''' <summary>
    ''' The key read here, Error_FeatureExistsMoreThanOnce, has an extra s compared with the
    ''' property name. Search for the key form when editing the text.
    ''' </summary>
    Public ReadOnly Property Error_FeatureExistMoreThanOnce As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Error_FeatureExistsMoreThanOnce
        End Get
    End Property
    Public ReadOnly Property Error_StandardpartIsMissing As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Error_StandardpartIsMissing
        End Get
    End Property
    Public ReadOnly Property Message_StandardpartDefinedByParameter As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Message_StandardpartDefinedByParameter
        End Get
    End Property
    Public ReadOnly Property Error_FeatureCannotBeWritten As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Error_FeatureCannotBeWritten
        End Get
    End Property

    ''' <summary>
    ''' Caption_ErrorDuringImport and Question_DoYouWantToContinue are independent entries that keep
    ''' the same names on both sides.
    ''' </summary>
    Public ReadOnly Property Caption_ErrorDuringImport As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Caption_ErrorDuringImport
        End Get
    End Property
    Public ReadOnly Property Question_DoYouWantToContinue As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Question_DoYouWantToContinue
        End Get
    End Property
    ''' <summary>
    ''' Like every other getter in the class, it returns the current resource value on each call
    ''' without storing it.
    ''' </summary>
    Public ReadOnly Property Activity_AutoInsertMovesFromCSVConverter As String
        Get
            Return Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.Activity_AutoInsertMovesFromCSVConverter
        End Get
    End Property

End Class
End Namespace
