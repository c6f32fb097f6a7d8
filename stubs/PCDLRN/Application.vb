' Stand-in for the measuring software's COM automation library (PCDLRN): the application, its part programs and their events.
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    ''' <summary>
    ''' Unlike the interop assembly's interfaces, these carry no ComImport or Guid attributes, so
    ''' they are plain .NET interfaces: only .NET classes can implement them, and a running copy of
    ''' the measuring software cannot be reached through them.
    ''' </summary>
    Public Interface IApplication
        ReadOnly Property PartPrograms As PartPrograms
        Property ActivePartProgram As PartProgram
        Property DefaultFilePath As String
        Property Caption As String
        Property StatusBar As String
        Property CurrentFolder As String
        Property _Name As String
        ReadOnly Property FullName As String
        ReadOnly Property Path As String
        ReadOnly Property Name As String
        ReadOnly Property DefaultMachineName As String
        ReadOnly Property DefaultProbeFile As String
        ReadOnly Property VersionString As String
        ReadOnly Property CurrentUserDirectory As String
        ReadOnly Property GetStringSetting As String
        ReadOnly Property ReleaseTypeName As String
        ReadOnly Property BuildPlatform As String
        ReadOnly Property BuildType As String
        Property Visible As Boolean
        Property OperatorMode As Boolean
        Property UserExit As Boolean
        Property RemotePanelMode As Boolean
        Property MMSInspectConnected As Boolean
        Property Left As Integer
        Property Width As Integer
        Property Top As Integer
        Property Height As Integer
        Property ErrorDialogEnabled As Integer
        Property VerboseDialogs As Integer
        ReadOnly Property Machines As Machines
        Property ApplicationEvents As ApplicationObjectEvents
        ReadOnly Property MajorVersion As Integer
        ReadOnly Property MinorVersion As Integer
        ReadOnly Property LocaleID As Integer
        ReadOnly Property GetIntSetting As Integer
        ReadOnly Property GetDWORDSetting As Integer
        ReadOnly Property BuildNumber As Integer
        ReadOnly Property LockObjectCount As Integer
        ReadOnly Property ConnectedToSlave As Boolean
        ReadOnly Property ConnectedToMaster As Boolean
        ReadOnly Property AdminPrivileges As Boolean
        ReadOnly Property ConnectedInDriveMode As Boolean
        ReadOnly Property ConnectedInRelayMode As Boolean
        ReadOnly Property GetBoolSetting As Boolean
        ReadOnly Property IsClosing As Boolean
        ReadOnly Property IsCNCReloading As Boolean
        ReadOnly Property ApplicationSettings As ApplicationSettings
        ReadOnly Property ReportTemplates As ReportTemplates
        ReadOnly Property LabelTemplates As LabelTemplates
        ReadOnly Property GetDoubleSetting As Double
        ReadOnly Property PortLock As PortLock
        ReadOnly Property ReleaseType As ENUM_RELEASE_TYPE
        ReadOnly Property LmsLicense As LmsLicense
        ReadOnly Property CurrentLanguage As Enum_Language_Type
        ReadOnly Property AutomationSettings As AutomationSettings
        ReadOnly Property HullLicense As HullLicense
        Sub Help(HelpFile As String, HelpContext As Integer, HelpString As String)
        Sub Restore()
        Sub Minimize()
        Sub Maximize()
        Function SetActive() As Boolean
        Function Post(Source As String, Destination As String) As Boolean
        Sub Quit()
        Function SpawnNewInstance() As Application
        Function WaitUntilReady(TimeOutInSeconds As Integer) As Boolean
        Function WriteRegistryString(lpszSection As String, lpszEntry As String, lpszValue As String, bSetVariable As Boolean) As Boolean
        Function GetRegistryString(lpszSection As String, lpszEntry As String, lpszDefault As String) As String
        Function WriteRegistryDouble(lpszSection As String, lpszEntry As String, dValue As Double, bSetVariable As Boolean) As Boolean
        Function GetRegistryDouble(lpszSection As String, lpszEntry As String, dDefault As Double) As Double
        Function WriteRegistryInt(lpszSection As String, lpszEntry As String, nValue As Integer, bSetVariable As Boolean) As Boolean
        Function GetRegistryInt(lpszSection As String, lpszEntry As String, nDefault As Integer) As Integer
        Function WriteRegistryBool(lpszSection As String, lpszEntry As String, bValue As Boolean, bSetVariable As Boolean) As Boolean
        Function GetRegistryBool(lpszSection As String, lpszEntry As String, bDefault As Boolean) As Boolean
        Function WriteRegistryDWORD(lpszSection As String, lpszEntry As String, dwValue As Integer, bSetVariable As Boolean) As Boolean
        Function GetRegistryDWORD(lpszSection As String, lpszEntry As String, dwDefault As Integer) As Integer
        Function WriteRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double, bSetVariable As Boolean) As Boolean
        Function GetRegistryPoint(lpszSection As String, lpszEntry As String, dX As Double, dY As Double, dZ As Double) As PointData
        Function RegistryKeyExists(lpszSection As String) As Boolean
        Function RegistryValueExists(lpszSection As String, lpszEntry As String) As Boolean
        Function DeleteRegistryValue(lpszSection As String, lpszEntry As String) As Boolean
        Function DeleteRegistryKey(lpszSection As String) As Boolean
        Function GetRegistrySettings() As RegistrySettings
        Sub _AddRegistrySetting(szSection As String, szEntry As String, szDefault As String, nType As Integer, nFunction As Integer, bUserAdmin As Boolean, bAutoEnabled As Boolean, bSingleton As Boolean)
        Function ExportRegistrySettings(FilePath As String) As Integer
        Function ImportRegistrySettings(FilePath As String) As Integer
        Function GetHelpMap(MenuId As Integer) As String
        Sub WriteRegistrySettings()
        Sub WinHelp(dwData As Integer, nCmd As Integer)
        Function ModuleEnabled([Module] As Integer) As Integer
        Function GetLabelEditorObjectCreationGuid(data1 As UInteger, data2 As UShort, data3 As UShort, data4 As ULong) As String
        Function GetToolkitIPartProgramManagerInstanceGuid() As String
        Function SwitchLanguageFiles(fromLang As Integer, toLang As Integer) As Integer
        Sub ChangeLanguage(NewLanguage As Integer)
        Function PartProgramMirror(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PAXISTYPE, ReporingMirrorOption As RPT_MIRROR_OPT, MachineMirrorAxis As PAXISTYPE) As Boolean
        Function GetRegistryRoot() As String
        Function GetSystemHiddenFolder(bVersionSpecific As Boolean) As String
        Function GetSystemDocuments(bVersionSpecific As Boolean) As String
        Function GetUserHiddenFolder(bVersionSpecific As Boolean) As String
        Function GetUserVisibleFolder(bVersionSpecific As Boolean) As String
        Function GetSystemReportingFolder(bVersionSpecific As Boolean) As String
        Function PartProgramMirror2(szPartProgramPathName As String, szTargetProgramPathName As String, szReferencePathName As String, PartMirrorAxix As PAXISTYPE, ReporingMirrorOption As RPT_MIRROR_OPT, MachineMirrorAxis As PAXISTYPE, DoNotMirrorCAD As Boolean) As Boolean
        Function GetAvailableLanguages(getDescriptions As Boolean) As Object
        Function GetLanguageDescription(languageID As Enum_Language_Type) As String
        Sub ReadSettings(FileName As String)
        Function DoesProbeExist(FileName As String) As Boolean
        Function OpenRoutinePackage(packageFileName As String) As String
    End Interface

    ''' <summary>
    ''' The interop assembly marks this interface with a CoClass attribute so that New Application
    ''' creates the program object; without that attribute here, New Application does not compile
    ''' and ApplicationClass has to be created instead.
    ''' </summary>
    Public Interface Application
        Inherits IApplication
    End Interface

    Public Interface IPartPrograms
        ReadOnly Property Count As Integer
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Application
        Property NewEnum As Object
        Sub CloseAll()
        Function Item(Num As Object) As PartProgram
        Function Remove(Num As Object) As Boolean
        Function Open(FileName As String, MachineName As String) As PartProgram
        Function Add(Name As String, Units As UNITTYPE, Machine As String, ProbeFile As String) As PartProgram
        Function OpenRoutine(FileName As String, CadFileName As String, MachineName As String) As PartProgram
        Function OpenInspectionPlan(FileName As String, CadFileName As String, PlanFileName As String) As PartProgram
        Function CreateRoutine(FileName As String, CadFileName As String, MachineName As String, ProbeFile As String) As PartProgram
        Function CreateRoutineFromInspectionPlan(FileName As String, CadFileName As String, PlanFileName As String, MachineName As String) As PartProgram
        Function CreateInspectionPlan(FileName As String, CadFileName As String) As PartProgram
        Function CreateInspectionPlanFromPlanXml(FileName As String, CadFileName As String, PlanXmlFile As String) As PartProgram
        Function OpenEx(FileName As String, MachineName As String, IncludeCAD As Boolean, ByRef out_StatusCode As OpenRoutineStatus) As PartProgram
        Function OpenRoutineEx(FileName As String, CadFileName As String, MachineName As String, ByRef out_StatusCode As OpenRoutineStatus) As PartProgram
        Function GetMiniRoutineInfoList(RoutineFullPath As String) As MiniroutineInfoList
        Function GetMarkedSetInfoList(RoutineFullPath As String) As MarkedSetInfoList
        Function _Item(Num As Object) As PartProgram
        Function MigrateRoutine(FileName As String, MachineName As String, MigratedWithReportPath As String, MigratedWithoutReportPath As String, ByRef out_StatusCode As OpenRoutineStatus) As Integer
        Function Add2(Name As String, Units As UNITTYPE, STANDARD As GDTTYPE, Machine As String, ProbeFile As String) As PartProgram
    End Interface

    Public Interface PartPrograms
        Inherits IPartPrograms
    End Interface

    Public Interface IPartProgram
        Property PartName As String
        Property RevisionNumber As String
        Property SerialNumber As String
        Property PartGuid As String
        Property ExcelFileName As String
        Property _Name As String
        ReadOnly Property Path As String
        ReadOnly Property FullName As String
        ReadOnly Property Name As String
        ReadOnly Property EditWindowTextAll As String
        ReadOnly Property CurrentProbeName As String
        ReadOnly Property OutputFileName As String
        ReadOnly Property ProgramVersionName As String
        ReadOnly Property CNCOutputFileName As String
        ReadOnly Property CNCLastRoutineName As String
        ReadOnly Property CNCMachineName As String
        Property Visible As Boolean
        Property ExecuteDialogVisible As Boolean
        Property ShowAllIDs As Boolean
        Property ReadoutEnabled As Boolean
        Property ExecOptStopButtonVisible As Boolean
        Property ExecOptSkipButtonVisible As Boolean
        Property ExecOptContinueButtonVisible As Boolean
        Property ExecOptJumpButtonVisible As Boolean
        Property MarkChildMode As Boolean
        Property MarkParentMode As Boolean
        Property LaserSequentialExecution As Boolean
        Property ExecutionTimeCalibrationMode As Boolean
        ReadOnly Property Application As Application
        ReadOnly Property Parent As PartPrograms
        ReadOnly Property EditWindow As EditWindow
        ReadOnly Property Commands As Commands
        ReadOnly Property OldBasic As OldBasic
        ReadOnly Property CadWindows As CadWindows
        ReadOnly Property Tools As Tools
        ReadOnly Property Probes As Probes
        ReadOnly Property ActiveMachine As Machine
        ReadOnly Property Units As UNITTYPE
        ReadOnly Property Speed As Integer
        ReadOnly Property ProgramVersionSchema As Integer
        ReadOnly Property CNCMacroNumber As Integer
        ReadOnly Property CNCMachineID As Integer
        ReadOnly Property CNCMachineListCount As Integer
        ReadOnly Property MasterSlaveDlg As MasterSlaveDlg
        ReadOnly Property ConnectedToSlave As Boolean
        ReadOnly Property ConnectedToMaster As Boolean
        ReadOnly Property ExecutionWasCancelled As Boolean
        ReadOnly Property ConnectedInDriveMode As Boolean
        ReadOnly Property ConnectedInRelayMode As Boolean
        ReadOnly Property NoActiveProbesObject As Boolean
        ReadOnly Property IsModified As Boolean
        ReadOnly Property MeshOptoCatHasStarted As Boolean
        ReadOnly Property CadModel As CadModel
        ReadOnly Property PartProgramSettings As PartProgramSettings
        ReadOnly Property ExecutedCommands As ExecutedCommands
        Property StatsCount As Integer
        Property CurrentArm As Integer
        Property MarkNewAlignmentMode As Integer
        Property OutputFileIndex As Integer
        Property ExcelFileIndex As Integer
        Property ExcelFileMethod As Integer
        Property CNCMachineIndex As Integer
        ReadOnly Property ReportWindow As ReportWindow
        ReadOnly Property QuickStart As QuickStart
        ReadOnly Property BundledStations As BundledStations
        ReadOnly Property RoutineExecutionTimeManager As RoutineExecutionTimeManager
        ReadOnly Property ProbeToolBoxPages As ProbeToolBoxPages
        ReadOnly Property OptimizePath As OptimizePath
        ReadOnly Property LIVWindow As LIVWindow
        Property GDTStandard As GDTTYPE
        Function Export(Name As String) As Boolean
        Function Import(Name As String) As Boolean
        Function Quit() As Boolean
        Function Save() As Boolean
        Function SaveAs(Name As String) As Boolean
        Sub Activate()
        Function EXECUTE() As Boolean
        Function AsyncExecute() As Boolean
        Function GetVariableValue(VarName As String) As Variable
        Function SetVariableValue(VarName As String, Value As Variable) As Boolean
        Sub RefreshPart()
        Function SetExecutionBlock(StartCommand As Command, endCommand As Command) As Boolean
        Function ExecuteByDynamicInspection(markAlignment As Boolean, markManualAlignmentFeature As Boolean, Mode As Integer) As Boolean
        Function ExecuteByDynamicInspectionEx(miniRoutineName As String, markAlignment As Boolean, markManualAlignmentFeature As Boolean, Mode As Integer) As Boolean
        Sub Close()
        Sub ToggleMasterSlaveMode()
        Sub ClearExecutionBlock()
        Sub EditRulesFile(FileName As String)
        Sub ExternalCommandEvent(CommandId As Integer, EventId As Integer)
        Sub SetIPPlanVersion(UID As String, version As Integer)
        Sub ClearExecutionMarkedSet()
        Sub ExportToXML(FileName As String)
        Sub ImportXML(FileName As String)
        Sub SetupFeatureBasedMeasurement(FileName As String)
        Sub CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings()
        Sub ExportDataToXML(Path As String)
        Sub ImportQuickFeaturesDefaults()
        Sub DoCollisionDetectPath(StartCommand As Command, endCommand As Command)
        Sub InjectRepositoryInfo(pathXml As String, isXml As Boolean)
        Sub HighlightFeature(featureName As String, highlight As Boolean, showlabel As Boolean)
        Sub DoMappedImport(sensorMapping As Boolean)
        Sub DoStandardImportAndResetSensorMapping()
        Sub EditReferredCommandsWarningMessage(NameArray As StringArray, X As Integer, Y As Integer)
        Sub ReadMSEXml(pathFileXml As String, nameFileXml As String)
        Sub StopMeshFromOptoCat()
        Sub CNCSetMachineName(MachineName As String)
        Sub InsertTipCommandIfRequired(insertionBefore As Command)
        Sub SetEquatorPreExecute(isMasterMode As Boolean)
        Sub SetScaleToFitLiveView(isScaleToFit As Boolean)
        Sub SetEquatorMeasureStat(executeStat As Boolean)
        Sub SavePackageSettings(targetFolder As String, FileName As String, requiredPrg As Boolean, requiredCAD As Boolean, requiredProbe As Boolean, requiredAlignment As Boolean, requiredMiniRoutine As Boolean, requiredQdas As Boolean, requiredPointCloud As Boolean, requiredSubRoutine As Boolean, requiredFileIO As Boolean, requiredExternalCommand As Boolean, requiredAttachedPrg As Boolean, requiredBaiscScript As Boolean)
        Sub SaveRoutinePackage()
        Sub SetIlluminationAdjustmentLiveView()
        Sub SetMagnificationOverlayLiveView()
        Sub SetLockHitTargetsLiveView()
        Sub SetAutoShutterLiveView()
        Sub SetShowcompassLiveView()
        Sub SetSnapPointsToEdgeLiveView()
        Sub SetShowHitTargetsLiveView()
        Sub SetShowGrayScaleLiveView()
        Sub SetShowSensiLightLiveView()
        Sub SetShowSensiFocusLiveView()
        Sub SetShowAutoVoidLiveView()
        Sub CalculateUncertainty()
        Function SaveAs2(Name As String, CadAsReference As Boolean) As Boolean
        Function SaveAs3(Name As String, NameOrSchema As Object, CadAsReference As Boolean) As Boolean
        Function Import2(Name As String, MERGE As Boolean) As Boolean
        Function MessageBox(Message As String, TITLE As String, [Type] As ENUM_PCDMSG_TYPES) As ENUM_PCDMSG_RETVALS
        Function DmisOut(bExecOrder As Integer, FileName As String) As Boolean
        Function DmisOut2(bExecOrder As Integer, FileName As String, bOutputLastInstanceOnly As Integer) As Boolean
        Function OverrideExecuteSpeed(NewSpeed As Integer) As Integer
        Function LoadLayout(LayoutFileName As String) As Boolean
        Function IsProbeAnalog(ArmNumber As Integer) As Boolean
        Function IsProbeAnalogByName(probeFile As String) As Boolean
        Function RunJournalFile(lpszJFileName As String) As Boolean
        Function WaitUntilExecuted(Command As Command, timeout As Integer, Arm As Integer) As Boolean
        Function WaitUntilCreatingPathLinesDone(timeout As Integer) As Boolean
        Function ClearTADs() As Boolean
        Function ClearAllTADs() As Boolean
        Function AutoCreateGroupsForBMWMessPrograms(bUseDimensionName As Integer) As Boolean
        Function SetVerifyFeaturesFlag() As Boolean
        Function ClearVerifyFeaturesFlag() As Boolean
        Function IgnoreLearnModeHits(bState As Integer) As Boolean
        Function ImportUGDCI(Name As String) As Boolean
        Function ImportUGDCI2(Name As String, MERGE As Boolean) As Boolean
        Function CalcAdjustTransform(Part1AlignID As String, Part2AlignID As String) As DmisMatrix
        Function Guess(featType As GUESSTYPE, addFeat As Integer) As Command
        Function RemoveLastLearnHit() As Boolean
        Function CreateGuessWithDimension(featType As GUESSTYPE, addFeat As Integer, dimID As String, nom1 As Double, nom2 As Double, Plus As Double, Minus As Double, form As Double, mmUnits As Integer, includeLocation As Integer, refCmd As Command) As Command
        Function GetExecutionWindow(Arm As Integer) As ExecutionWindow
        Function GetReadoutWindow(Arm As Integer) As ReadoutWindow
        Function SetExecutionMarkedSet(NameorNum As Object) As Boolean
        Function GetExecutionMarkedSetIndex() As Integer
        Function GetMarkedSetName(index As Integer, ByRef markedSetName As String) As Integer
        Function GetMarkedSetNumbers(ByRef mazAllowedMarkedSets As Integer, ByRef markedSetCount As Integer) As Integer
        Function GetAvailableSchemasForSaveAs(bSchemaNumbers As Boolean) As Object
        Function ExecuteMiniRoutineByName(Name As String, AlignmentDependencies As Boolean) As Boolean
        Function ExecuteMiniRoutineByUID(UID As String, AlignmentDependencies As Boolean) As Boolean
        Function ExecuteMiniRoutineByNameArray(NameArray As StringArray, AlignmentDependencies As Boolean) As Boolean
        Function ExecuteMiniRoutineByUIDArray(UIDArray As StringArray, AlignmentDependencies As Boolean) As Boolean
        Function SetCadEqualPart(AlignID As String) As Integer
        Function ImportPlanxml(xmlFileName As String) As XMLImport_StatusCode
        Function ImportPlanxmlIntoExisting(xmlFileName As String) As XMLImport_StatusCode
        Function DoAutoInsertMoves(StartCommand As Command, endCommand As Command) As Boolean
        Function GetStringArray() As StringArray
        Function ExportStatsFile(fullFileName As String, useExecutionData As Boolean) As Boolean
        Function StartMeshFromOptoCat(_port As Integer) As Boolean
        Function CNCGetMachineListName(_index As Integer) As String
        Function CNCStartProgram(FileName As String, macroNumber As Integer) As Integer
        Function GetAllTipShankVectors(probeFile As String) As Object
        Function GetLiveViewSettingsStatus() As Object
    End Interface

    Public Interface PartProgram
        Inherits IPartProgram, IPartProgramEvents_Event
    End Interface

    ''' <summary>
    ''' As ordinary .NET events, these can be raised only by the class that implements the
    ''' interface, so handlers run only when that class raises them, not when the measuring software
    ''' executes a command as with the real library.
    ''' </summary>
    Public Interface IPartProgramEvents_Event
        Event OnObjectAboutToExecute(obj As Command, ByRef canExecute As Integer)
        Event OnObjectExecuted(obj As Command, result As Integer)
        Event OnStartExecution(executionType As Integer)
        Event OnEndExecution()
        Event OnAddObject(obj As Object, result As Integer)
        Event OnExecuteDialogErrorMsg(message As String, result As Integer)
        Event OnExecuteDialogStatusMsg(message As String)
        Event OnObjectAboutToExecute2(obj As Command, ByRef canExecute As Integer, ByRef returnMsg As String)
        Event OnObjectExecuted2(obj As Command, result As Integer, errorLevel As Integer)
        Event OnGuess(ByRef _cmd As Command, ByRef _type As Integer)
        Event OnStartCollisionDetect()
        Event OnAddCollisionDetected(_collision As Object)
        Event OnEndCollisionDetect()
        Event OnReportPrintStart()
        Event OnReportPrintEnd()
    End Interface

End Namespace
