' Stand-in for the measuring software's COM automation library (PCDLRN): the remaining members of PartProgramClass,
' written plainly: read/write values are kept; what no part's job needs is not implemented.
Namespace PCDLRN

    Partial Public Class PartProgramClass

        ''' <summary>
        ''' These String properties only keep what is assigned and start as Nothing in this stub,
        ''' whereas the real PCDLRN object reads and writes them on the open part program.
        ''' </summary>
        Public Property PartName As String Implements IPartProgram.PartName
        Public Property RevisionNumber As String Implements IPartProgram.RevisionNumber
        Public Property SerialNumber As String Implements IPartProgram.SerialNumber
        Public Property PartGuid As String Implements IPartProgram.PartGuid
        Public Property ExcelFileName As String Implements IPartProgram.ExcelFileName
        Public Property _Name As String Implements IPartProgram._Name
        ''' <summary>Settable on the stand-in; the interface reads it only.</summary>
        Public Property EditWindowTextAll As String = "" Implements IPartProgram.EditWindowTextAll
        ''' <summary>
        ''' Reading this throws NotImplementedException in this stub, whereas the real PCDLRN object
        ''' returns the name of the probe in use. The same holds for the other getters and methods
        ''' here whose whole body is a throw.
        ''' </summary>
        Public ReadOnly Property CurrentProbeName As String Implements IPartProgram.CurrentProbeName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property OutputFileName As String Implements IPartProgram.OutputFileName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ProgramVersionName As String Implements IPartProgram.ProgramVersionName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CNCOutputFileName As String Implements IPartProgram.CNCOutputFileName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CNCLastRoutineName As String Implements IPartProgram.CNCLastRoutineName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CNCMachineName As String Implements IPartProgram.CNCMachineName
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>
        ''' The Boolean properties from here down only store the assigned value, starting at False,
        ''' and change nothing else in this stub. The real object applies them to the running
        ''' software, for example showing or hiding the part program window for Visible.
        ''' </summary>
        Public Property Visible As Boolean Implements IPartProgram.Visible
        Public Property ExecuteDialogVisible As Boolean Implements IPartProgram.ExecuteDialogVisible
        Public Property ShowAllIDs As Boolean Implements IPartProgram.ShowAllIDs
        Public Property ReadoutEnabled As Boolean Implements IPartProgram.ReadoutEnabled
        Public Property ExecOptStopButtonVisible As Boolean Implements IPartProgram.ExecOptStopButtonVisible
        Public Property ExecOptSkipButtonVisible As Boolean Implements IPartProgram.ExecOptSkipButtonVisible
        Public Property ExecOptContinueButtonVisible As Boolean Implements IPartProgram.ExecOptContinueButtonVisible
        Public Property ExecOptJumpButtonVisible As Boolean Implements IPartProgram.ExecOptJumpButtonVisible
        Public Property MarkChildMode As Boolean Implements IPartProgram.MarkChildMode
        Public Property MarkParentMode As Boolean Implements IPartProgram.MarkParentMode
        Public Property LaserSequentialExecution As Boolean Implements IPartProgram.LaserSequentialExecution
        Public Property ExecutionTimeCalibrationMode As Boolean Implements IPartProgram.ExecutionTimeCalibrationMode
        Private _editWindow As EditWindowClass
        Public ReadOnly Property EditWindow As EditWindow Implements IPartProgram.EditWindow
            Get
                If _editWindow Is Nothing Then _editWindow = New EditWindowClass(Me)
                Return _editWindow
            End Get
        End Property
        Public ReadOnly Property OldBasic As OldBasic Implements IPartProgram.OldBasic
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CadWindows As CadWindows Implements IPartProgram.CadWindows
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property Tools As Tools Implements IPartProgram.Tools
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ActiveMachine As Machine Implements IPartProgram.ActiveMachine
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>As given to PartPrograms.Add.</summary>
        Public Property Units As UNITTYPE Implements IPartProgram.Units
        Public ReadOnly Property Speed As Integer Implements IPartProgram.Speed
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ProgramVersionSchema As Integer Implements IPartProgram.ProgramVersionSchema
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CNCMacroNumber As Integer Implements IPartProgram.CNCMacroNumber
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CNCMachineID As Integer Implements IPartProgram.CNCMachineID
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property CNCMachineListCount As Integer Implements IPartProgram.CNCMachineListCount
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Private _masterSlaveDlg As MasterSlaveDlgClass
        Public ReadOnly Property MasterSlaveDlg As MasterSlaveDlg Implements IPartProgram.MasterSlaveDlg
            Get
                If _masterSlaveDlg Is Nothing Then _masterSlaveDlg = New MasterSlaveDlgClass With {.Application = Application, .Parent = Application}
                Return _masterSlaveDlg
            End Get
        End Property
        Public ReadOnly Property ConnectedToSlave As Boolean Implements IPartProgram.ConnectedToSlave
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectedToMaster As Boolean Implements IPartProgram.ConnectedToMaster
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ExecutionWasCancelled As Boolean Implements IPartProgram.ExecutionWasCancelled
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectedInDriveMode As Boolean Implements IPartProgram.ConnectedInDriveMode
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ConnectedInRelayMode As Boolean Implements IPartProgram.ConnectedInRelayMode
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property NoActiveProbesObject As Boolean Implements IPartProgram.NoActiveProbesObject
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property MeshOptoCatHasStarted As Boolean Implements IPartProgram.MeshOptoCatHasStarted
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Private _cadModel As CadModelClass
        Public ReadOnly Property CadModel As CadModel Implements IPartProgram.CadModel
            Get
                If _cadModel Is Nothing Then _cadModel = New CadModelClass(Me)
                Return _cadModel
            End Get
        End Property
        Public ReadOnly Property PartProgramSettings As PartProgramSettings Implements IPartProgram.PartProgramSettings
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ExecutedCommands As ExecutedCommands Implements IPartProgram.ExecutedCommands
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        ''' <summary>
        ''' Like the Boolean ones, these Integer properties only keep the assigned value, starting
        ''' at 0. They have no effect on anything else in the stub.
        ''' </summary>
        Public Property StatsCount As Integer Implements IPartProgram.StatsCount
        Public Property CurrentArm As Integer Implements IPartProgram.CurrentArm
        Public Property MarkNewAlignmentMode As Integer Implements IPartProgram.MarkNewAlignmentMode
        Public Property OutputFileIndex As Integer Implements IPartProgram.OutputFileIndex
        Public Property ExcelFileIndex As Integer Implements IPartProgram.ExcelFileIndex
        Public Property ExcelFileMethod As Integer Implements IPartProgram.ExcelFileMethod
        Public Property CNCMachineIndex As Integer Implements IPartProgram.CNCMachineIndex
        Private _reportWindow As ReportWindowClass
        Public ReadOnly Property ReportWindow As ReportWindow Implements IPartProgram.ReportWindow
            Get
                If _reportWindow Is Nothing Then _reportWindow = New ReportWindowClass(Me)
                Return _reportWindow
            End Get
        End Property
        Public ReadOnly Property QuickStart As QuickStart Implements IPartProgram.QuickStart
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property BundledStations As BundledStations Implements IPartProgram.BundledStations
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property RoutineExecutionTimeManager As RoutineExecutionTimeManager Implements IPartProgram.RoutineExecutionTimeManager
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property ProbeToolBoxPages As ProbeToolBoxPages Implements IPartProgram.ProbeToolBoxPages
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property OptimizePath As OptimizePath Implements IPartProgram.OptimizePath
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property LIVWindow As LIVWindow Implements IPartProgram.LIVWindow
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property GDTStandard As GDTTYPE Implements IPartProgram.GDTStandard
        Public Function Export(Name As String) As Boolean Implements IPartProgram.Export
            Throw New NotImplementedException()
        End Function
        Public Function Import(Name As String) As Boolean Implements IPartProgram.Import
            Throw New NotImplementedException()
        End Function
        Public Function AsyncExecute() As Boolean Implements IPartProgram.AsyncExecute
            Throw New NotImplementedException()
        End Function
        Public Function GetVariableValue(VarName As String) As Variable Implements IPartProgram.GetVariableValue
            Throw New NotImplementedException()
        End Function
        Public Function SetVariableValue(VarName As String, Value As Variable) As Boolean Implements IPartProgram.SetVariableValue
            Throw New NotImplementedException()
        End Function
        Public Sub RefreshPart() Implements IPartProgram.RefreshPart
            Throw New NotImplementedException()
        End Sub
        ''' <summary>The block's first and last command, found by unique id (016's MarkCommand).</summary>
        Private _blockStart, _blockEnd As CommandData
        ''' <summary>
        ''' This stub only looks up both commands through _commands.DataOf and keeps the results,
        ''' returning False when either is not found. It does not check that the start comes before
        ''' the end. The real method marks that range as the part of the routine to run on the next
        ''' execution.
        ''' </summary>
        Public Function SetExecutionBlock(StartCommand As Command, endCommand As Command) As Boolean Implements IPartProgram.SetExecutionBlock
            _blockStart = _commands.DataOf(StartCommand)
            _blockEnd = _commands.DataOf(endCommand)
            Return _blockStart IsNot Nothing AndAlso _blockEnd IsNot Nothing
        End Function
        Public Function ExecuteByDynamicInspection(markAlignment As Boolean, markManualAlignmentFeature As Boolean, Mode As Integer) As Boolean Implements IPartProgram.ExecuteByDynamicInspection
            Throw New NotImplementedException()
        End Function
        Public Function ExecuteByDynamicInspectionEx(miniRoutineName As String, markAlignment As Boolean, markManualAlignmentFeature As Boolean, Mode As Integer) As Boolean Implements IPartProgram.ExecuteByDynamicInspectionEx
            Throw New NotImplementedException()
        End Function
        Public Sub ToggleMasterSlaveMode() Implements IPartProgram.ToggleMasterSlaveMode
            Throw New NotImplementedException()
        End Sub
        ''' <summary>
        ''' This throws in the stub, so a block stored by SetExecutionBlock can be replaced by
        ''' another call to it but never cleared. The real method removes the execution block.
        ''' </summary>
        Public Sub ClearExecutionBlock() Implements IPartProgram.ClearExecutionBlock
            Throw New NotImplementedException()
        End Sub
        Public Sub EditRulesFile(FileName As String) Implements IPartProgram.EditRulesFile
            Throw New NotImplementedException()
        End Sub
        Public Sub ExternalCommandEvent(CommandId As Integer, EventId As Integer) Implements IPartProgram.ExternalCommandEvent
            Throw New NotImplementedException()
        End Sub
        Public Sub SetIPPlanVersion(UID As String, version As Integer) Implements IPartProgram.SetIPPlanVersion
            Throw New NotImplementedException()
        End Sub
        Public Sub ClearExecutionMarkedSet() Implements IPartProgram.ClearExecutionMarkedSet
            Throw New NotImplementedException()
        End Sub
        Public Sub ExportToXML(FileName As String) Implements IPartProgram.ExportToXML
            Throw New NotImplementedException()
        End Sub
        Public Sub ImportXML(FileName As String) Implements IPartProgram.ImportXML
            Throw New NotImplementedException()
        End Sub
        Public Sub SetupFeatureBasedMeasurement(FileName As String) Implements IPartProgram.SetupFeatureBasedMeasurement
            Throw New NotImplementedException()
        End Sub
        Public Sub CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings() Implements IPartProgram.CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings
            Throw New NotImplementedException()
        End Sub
        Public Sub ExportDataToXML(Path As String) Implements IPartProgram.ExportDataToXML
            Throw New NotImplementedException()
        End Sub
        Public Sub ImportQuickFeaturesDefaults() Implements IPartProgram.ImportQuickFeaturesDefaults
            Throw New NotImplementedException()
        End Sub
        Public Sub DoCollisionDetectPath(StartCommand As Command, endCommand As Command) Implements IPartProgram.DoCollisionDetectPath
            Throw New NotImplementedException()
        End Sub
        Public Sub InjectRepositoryInfo(pathXml As String, isXml As Boolean) Implements IPartProgram.InjectRepositoryInfo
            Throw New NotImplementedException()
        End Sub
        Public Sub HighlightFeature(featureName As String, highlight As Boolean, showlabel As Boolean) Implements IPartProgram.HighlightFeature
            Throw New NotImplementedException()
        End Sub
        Public Sub DoMappedImport(sensorMapping As Boolean) Implements IPartProgram.DoMappedImport
            Throw New NotImplementedException()
        End Sub
        Public Sub DoStandardImportAndResetSensorMapping() Implements IPartProgram.DoStandardImportAndResetSensorMapping
            Throw New NotImplementedException()
        End Sub
        Public Sub EditReferredCommandsWarningMessage(NameArray As StringArray, X As Integer, Y As Integer) Implements IPartProgram.EditReferredCommandsWarningMessage
            Throw New NotImplementedException()
        End Sub
        Public Sub ReadMSEXml(pathFileXml As String, nameFileXml As String) Implements IPartProgram.ReadMSEXml
            Throw New NotImplementedException()
        End Sub
        Public Sub StopMeshFromOptoCat() Implements IPartProgram.StopMeshFromOptoCat
            Throw New NotImplementedException()
        End Sub
        Public Sub CNCSetMachineName(MachineName As String) Implements IPartProgram.CNCSetMachineName
            Throw New NotImplementedException()
        End Sub
        Public Sub InsertTipCommandIfRequired(insertionBefore As Command) Implements IPartProgram.InsertTipCommandIfRequired
            Throw New NotImplementedException()
        End Sub
        Public Sub SetEquatorPreExecute(isMasterMode As Boolean) Implements IPartProgram.SetEquatorPreExecute
            Throw New NotImplementedException()
        End Sub
        Public Sub SetScaleToFitLiveView(isScaleToFit As Boolean) Implements IPartProgram.SetScaleToFitLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetEquatorMeasureStat(executeStat As Boolean) Implements IPartProgram.SetEquatorMeasureStat
            Throw New NotImplementedException()
        End Sub
        Public Sub SavePackageSettings(targetFolder As String, FileName As String, requiredPrg As Boolean, requiredCAD As Boolean, requiredProbe As Boolean, requiredAlignment As Boolean, requiredMiniRoutine As Boolean, requiredQdas As Boolean, requiredPointCloud As Boolean, requiredSubRoutine As Boolean, requiredFileIO As Boolean, requiredExternalCommand As Boolean, requiredAttachedPrg As Boolean, requiredBaiscScript As Boolean) Implements IPartProgram.SavePackageSettings
            Throw New NotImplementedException()
        End Sub
        Public Sub SaveRoutinePackage() Implements IPartProgram.SaveRoutinePackage
            Throw New NotImplementedException()
        End Sub
        Public Sub SetIlluminationAdjustmentLiveView() Implements IPartProgram.SetIlluminationAdjustmentLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetMagnificationOverlayLiveView() Implements IPartProgram.SetMagnificationOverlayLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetLockHitTargetsLiveView() Implements IPartProgram.SetLockHitTargetsLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetAutoShutterLiveView() Implements IPartProgram.SetAutoShutterLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetShowcompassLiveView() Implements IPartProgram.SetShowcompassLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetSnapPointsToEdgeLiveView() Implements IPartProgram.SetSnapPointsToEdgeLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetShowHitTargetsLiveView() Implements IPartProgram.SetShowHitTargetsLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetShowGrayScaleLiveView() Implements IPartProgram.SetShowGrayScaleLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetShowSensiLightLiveView() Implements IPartProgram.SetShowSensiLightLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetShowSensiFocusLiveView() Implements IPartProgram.SetShowSensiFocusLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub SetShowAutoVoidLiveView() Implements IPartProgram.SetShowAutoVoidLiveView
            Throw New NotImplementedException()
        End Sub
        Public Sub CalculateUncertainty() Implements IPartProgram.CalculateUncertainty
            Throw New NotImplementedException()
        End Sub
        Public Function SaveAs2(Name As String, CadAsReference As Boolean) As Boolean Implements IPartProgram.SaveAs2
            Throw New NotImplementedException()
        End Function
        Public Function SaveAs3(Name As String, NameOrSchema As Object, CadAsReference As Boolean) As Boolean Implements IPartProgram.SaveAs3
            Throw New NotImplementedException()
        End Function
        Public Function Import2(Name As String, MERGE As Boolean) As Boolean Implements IPartProgram.Import2
            Throw New NotImplementedException()
        End Function
        Public Function MessageBox(Message As String, TITLE As String, [Type] As ENUM_PCDMSG_TYPES) As ENUM_PCDMSG_RETVALS Implements IPartProgram.MessageBox
            Throw New NotImplementedException()
        End Function
        Public Function DmisOut(bExecOrder As Integer, FileName As String) As Boolean Implements IPartProgram.DmisOut
            Throw New NotImplementedException()
        End Function
        Public Function DmisOut2(bExecOrder As Integer, FileName As String, bOutputLastInstanceOnly As Integer) As Boolean Implements IPartProgram.DmisOut2
            Throw New NotImplementedException()
        End Function
        Public Function OverrideExecuteSpeed(NewSpeed As Integer) As Integer Implements IPartProgram.OverrideExecuteSpeed
            Throw New NotImplementedException()
        End Function
        Public Function LoadLayout(LayoutFileName As String) As Boolean Implements IPartProgram.LoadLayout
            Throw New NotImplementedException()
        End Function
        Public Function IsProbeAnalog(ArmNumber As Integer) As Boolean Implements IPartProgram.IsProbeAnalog
            Throw New NotImplementedException()
        End Function
        Public Function IsProbeAnalogByName(probeFile As String) As Boolean Implements IPartProgram.IsProbeAnalogByName
            Throw New NotImplementedException()
        End Function
        Public Function RunJournalFile(lpszJFileName As String) As Boolean Implements IPartProgram.RunJournalFile
            Throw New NotImplementedException()
        End Function
        Public Function WaitUntilExecuted(Command As Command, timeout As Integer, Arm As Integer) As Boolean Implements IPartProgram.WaitUntilExecuted
            Throw New NotImplementedException()
        End Function
        Public Function WaitUntilCreatingPathLinesDone(timeout As Integer) As Boolean Implements IPartProgram.WaitUntilCreatingPathLinesDone
            Throw New NotImplementedException()
        End Function
        Public Function ClearTADs() As Boolean Implements IPartProgram.ClearTADs
            Throw New NotImplementedException()
        End Function
        Public Function ClearAllTADs() As Boolean Implements IPartProgram.ClearAllTADs
            Throw New NotImplementedException()
        End Function
        Public Function AutoCreateGroupsForBMWMessPrograms(bUseDimensionName As Integer) As Boolean Implements IPartProgram.AutoCreateGroupsForBMWMessPrograms
            Throw New NotImplementedException()
        End Function
        Public Function SetVerifyFeaturesFlag() As Boolean Implements IPartProgram.SetVerifyFeaturesFlag
            Throw New NotImplementedException()
        End Function
        Public Function ClearVerifyFeaturesFlag() As Boolean Implements IPartProgram.ClearVerifyFeaturesFlag
            Throw New NotImplementedException()
        End Function
        Public Function IgnoreLearnModeHits(bState As Integer) As Boolean Implements IPartProgram.IgnoreLearnModeHits
            Throw New NotImplementedException()
        End Function
        Public Function ImportUGDCI(Name As String) As Boolean Implements IPartProgram.ImportUGDCI
            Throw New NotImplementedException()
        End Function
        Public Function ImportUGDCI2(Name As String, MERGE As Boolean) As Boolean Implements IPartProgram.ImportUGDCI2
            Throw New NotImplementedException()
        End Function
        Public Function CalcAdjustTransform(Part1AlignID As String, Part2AlignID As String) As DmisMatrix Implements IPartProgram.CalcAdjustTransform
            Throw New NotImplementedException()
        End Function
        Public Function Guess(featType As GUESSTYPE, addFeat As Integer) As Command Implements IPartProgram.Guess
            Throw New NotImplementedException()
        End Function
        Public Function RemoveLastLearnHit() As Boolean Implements IPartProgram.RemoveLastLearnHit
            Throw New NotImplementedException()
        End Function
        Public Function CreateGuessWithDimension(featType As GUESSTYPE, addFeat As Integer, dimID As String, nom1 As Double, nom2 As Double, Plus As Double, Minus As Double, form As Double, mmUnits As Integer, includeLocation As Integer, refCmd As Command) As Command Implements IPartProgram.CreateGuessWithDimension
            Throw New NotImplementedException()
        End Function
        Public Function GetExecutionWindow(Arm As Integer) As ExecutionWindow Implements IPartProgram.GetExecutionWindow
            Throw New NotImplementedException()
        End Function
        Public Function GetReadoutWindow(Arm As Integer) As ReadoutWindow Implements IPartProgram.GetReadoutWindow
            Throw New NotImplementedException()
        End Function
        Public Function SetExecutionMarkedSet(NameorNum As Object) As Boolean Implements IPartProgram.SetExecutionMarkedSet
            Throw New NotImplementedException()
        End Function
        Public Function GetExecutionMarkedSetIndex() As Integer Implements IPartProgram.GetExecutionMarkedSetIndex
            Throw New NotImplementedException()
        End Function
        Public Function GetMarkedSetName(index As Integer, ByRef markedSetName As String) As Integer Implements IPartProgram.GetMarkedSetName
            Throw New NotImplementedException()
        End Function
        Public Function GetMarkedSetNumbers(ByRef mazAllowedMarkedSets As Integer, ByRef markedSetCount As Integer) As Integer Implements IPartProgram.GetMarkedSetNumbers
            Throw New NotImplementedException()
        End Function
        Public Function GetAvailableSchemasForSaveAs(bSchemaNumbers As Boolean) As Object Implements IPartProgram.GetAvailableSchemasForSaveAs
            Throw New NotImplementedException()
        End Function
        Public Function ExecuteMiniRoutineByName(Name As String, AlignmentDependencies As Boolean) As Boolean Implements IPartProgram.ExecuteMiniRoutineByName
            Throw New NotImplementedException()
        End Function
        Public Function ExecuteMiniRoutineByUID(UID As String, AlignmentDependencies As Boolean) As Boolean Implements IPartProgram.ExecuteMiniRoutineByUID
            Throw New NotImplementedException()
        End Function
        Public Function ExecuteMiniRoutineByNameArray(NameArray As StringArray, AlignmentDependencies As Boolean) As Boolean Implements IPartProgram.ExecuteMiniRoutineByNameArray
            Throw New NotImplementedException()
        End Function
        Public Function ExecuteMiniRoutineByUIDArray(UIDArray As StringArray, AlignmentDependencies As Boolean) As Boolean Implements IPartProgram.ExecuteMiniRoutineByUIDArray
            Throw New NotImplementedException()
        End Function
        Public Function SetCadEqualPart(AlignID As String) As Integer Implements IPartProgram.SetCadEqualPart
            Throw New NotImplementedException()
        End Function
        Public Function ImportPlanxml(xmlFileName As String) As XMLImport_StatusCode Implements IPartProgram.ImportPlanxml
            Throw New NotImplementedException()
        End Function
        Public Function ImportPlanxmlIntoExisting(xmlFileName As String) As XMLImport_StatusCode Implements IPartProgram.ImportPlanxmlIntoExisting
            Throw New NotImplementedException()
        End Function
        Public Function DoAutoInsertMoves(StartCommand As Command, endCommand As Command) As Boolean Implements IPartProgram.DoAutoInsertMoves
            Throw New NotImplementedException()
        End Function
        Public Function GetStringArray() As StringArray Implements IPartProgram.GetStringArray
            Throw New NotImplementedException()
        End Function
        Public Function ExportStatsFile(fullFileName As String, useExecutionData As Boolean) As Boolean Implements IPartProgram.ExportStatsFile
            Throw New NotImplementedException()
        End Function
        Public Function StartMeshFromOptoCat(_port As Integer) As Boolean Implements IPartProgram.StartMeshFromOptoCat
            Throw New NotImplementedException()
        End Function
        Public Function CNCGetMachineListName(_index As Integer) As String Implements IPartProgram.CNCGetMachineListName
            Throw New NotImplementedException()
        End Function
        Public Function CNCStartProgram(FileName As String, macroNumber As Integer) As Integer Implements IPartProgram.CNCStartProgram
            Throw New NotImplementedException()
        End Function
        Public Function GetAllTipShankVectors(probeFile As String) As Object Implements IPartProgram.GetAllTipShankVectors
            Throw New NotImplementedException()
        End Function
        Public Function GetLiveViewSettingsStatus() As Object Implements IPartProgram.GetLiveViewSettingsStatus
            Throw New NotImplementedException()
        End Function
        Public Event OnObjectAboutToExecute(obj As Command, ByRef canExecute As Integer) Implements IPartProgramEvents_Event.OnObjectAboutToExecute
        Public Event OnObjectExecuted(obj As Command, result As Integer) Implements IPartProgramEvents_Event.OnObjectExecuted
        Public Event OnStartExecution(executionType As Integer) Implements IPartProgramEvents_Event.OnStartExecution
        Public Event OnEndExecution() Implements IPartProgramEvents_Event.OnEndExecution
        Public Event OnAddObject(obj As Object, result As Integer) Implements IPartProgramEvents_Event.OnAddObject
        Public Event OnExecuteDialogErrorMsg(message As String, result As Integer) Implements IPartProgramEvents_Event.OnExecuteDialogErrorMsg
        Public Event OnExecuteDialogStatusMsg(message As String) Implements IPartProgramEvents_Event.OnExecuteDialogStatusMsg
        Public Event OnObjectAboutToExecute2(obj As Command, ByRef canExecute As Integer, ByRef returnMsg As String) Implements IPartProgramEvents_Event.OnObjectAboutToExecute2
        Public Event OnObjectExecuted2(obj As Command, result As Integer, errorLevel As Integer) Implements IPartProgramEvents_Event.OnObjectExecuted2
        Public Event OnGuess(ByRef _cmd As Command, ByRef _type As Integer) Implements IPartProgramEvents_Event.OnGuess
        Public Event OnStartCollisionDetect() Implements IPartProgramEvents_Event.OnStartCollisionDetect
        Public Event OnAddCollisionDetected(_collision As Object) Implements IPartProgramEvents_Event.OnAddCollisionDetected
        Public Event OnEndCollisionDetect() Implements IPartProgramEvents_Event.OnEndCollisionDetect
        Public Event OnReportPrintStart() Implements IPartProgramEvents_Event.OnReportPrintStart
        Public Event OnReportPrintEnd() Implements IPartProgramEvents_Event.OnReportPrintEnd

    End Class

End Namespace
