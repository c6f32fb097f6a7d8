Option Explicit On
Option Infer Off

''' <summary>
''' The other part of ClsPPWrapper: the IPartProgram members not written in ClsPPWrapper.vb, each
''' forwarding to the wrapped routine PP like the members there. Close and MessageBox carry other
''' names: Close is the timed close in ClsPPWrapper.vb, and a member named MessageBox would hide
''' System.Windows.MessageBox in the whole class.
''' </summary>
Partial Public Class ClsPPWrapper

    ''' <summary>
    ''' Every member in this part has the same shape: PP is read on each call, cast to
    ''' PCDLRN.IPartProgram, and the call is forwarded with its arguments untouched. Results, ByRef
    ''' values and exceptions therefore come back exactly as PP produces them. If PP does not
    ''' implement the interface, CType throws InvalidCastException. If PP is Nothing, the cast
    ''' succeeds and the call then fails with NullReferenceException.
    ''' </summary>
    Public Function SaveAs2(Name As String, CadAsReference As Boolean) As Boolean Implements PCDLRN.IPartProgram.SaveAs2
        Return CType(PP, PCDLRN.IPartProgram).SaveAs2(Name, CadAsReference)
    End Function

    ''' <summary>
    ''' NameOrSchema is an Object that is passed on without any check or conversion, so PP receives
    ''' whatever type the caller supplies.
    ''' </summary>
    Public Function SaveAs3(Name As String, NameOrSchema As Object, CadAsReference As Boolean) As Boolean Implements PCDLRN.IPartProgram.SaveAs3
        Return CType(PP, PCDLRN.IPartProgram).SaveAs3(Name, NameOrSchema, CadAsReference)
    End Function

    ''' <summary>
    ''' This is Private, so it runs only when the wrapper is used through an IPartProgram reference.
    ''' That path calls PP.Close at once and does not go through the class's own Close.
    ''' </summary>
    Private Sub IPartProgram_Close() Implements PCDLRN.IPartProgram.Close
        CType(PP, PCDLRN.IPartProgram).Close()
    End Sub

    ''' <summary>
    ''' MERGE reaches PP unchanged. The Boolean result is PP's own and is not checked here, so a
    ''' failed import shows up for the caller only as False.
    ''' </summary>
    Public Function Import2(Name As String, MERGE As Boolean) As Boolean Implements PCDLRN.IPartProgram.Import2
        Return CType(PP, PCDLRN.IPartProgram).Import2(Name, MERGE)
    End Function

    ''' <summary>
    ''' This is reachable only through an IPartProgram reference. The caller gets PP's
    ''' ENUM_PCDMSG_RETVALS value back unchanged, with no mapping to any other dialog result type.
    ''' </summary>
    Private Function IPartProgram_MessageBox(Message As String, TITLE As String, Type As PCDLRN.ENUM_PCDMSG_TYPES) As PCDLRN.ENUM_PCDMSG_RETVALS Implements PCDLRN.IPartProgram.MessageBox
        Return CType(PP, PCDLRN.IPartProgram).MessageBox(Message, TITLE, Type)
    End Function

    ''' <summary>
    ''' bExecOrder is an Integer rather than a Boolean and is handed on as given. The wrapper does
    ''' not map nonzero values to 1.
    ''' </summary>
    Public Function DmisOut(bExecOrder As Integer, FileName As String) As Boolean Implements PCDLRN.IPartProgram.DmisOut
        Return CType(PP, PCDLRN.IPartProgram).DmisOut(bExecOrder, FileName)
    End Function

    ''' <summary>
    ''' This forwards the same way as DmisOut, with one more Integer flag, bOutputLastInstanceOnly,
    ''' which also passes through unmapped.
    ''' </summary>
    Public Function DmisOut2(bExecOrder As Integer, FileName As String, bOutputLastInstanceOnly As Integer) As Boolean Implements PCDLRN.IPartProgram.DmisOut2
        Return CType(PP, PCDLRN.IPartProgram).DmisOut2(bExecOrder, FileName, bOutputLastInstanceOnly)
    End Function

    ''' <summary>
    ''' NewSpeed goes to PP without any range check. The Integer returned is PP's value and is not
    ''' computed here.
    ''' </summary>
    Public Function OverrideExecuteSpeed(NewSpeed As Integer) As Integer Implements PCDLRN.IPartProgram.OverrideExecuteSpeed
        Return CType(PP, PCDLRN.IPartProgram).OverrideExecuteSpeed(NewSpeed)
    End Function

    ''' <summary>
    ''' This is a Sub with no result, so success is never reported. Only an exception from PP
    ''' signals a problem to the caller.
    ''' </summary>
    Public Sub ToggleMasterSlaveMode() Implements PCDLRN.IPartProgram.ToggleMasterSlaveMode
        CType(PP, PCDLRN.IPartProgram).ToggleMasterSlaveMode()
    End Sub

    ''' <summary>
    ''' LayoutFileName reaches PP as typed. The wrapper neither checks that the file exists nor
    ''' resolves a relative path.
    ''' </summary>
    Public Function LoadLayout(LayoutFileName As String) As Boolean Implements PCDLRN.IPartProgram.LoadLayout
        Return CType(PP, PCDLRN.IPartProgram).LoadLayout(LayoutFileName)
    End Function

    ''' <summary>
    ''' ArmNumber is not validated against any arm count, so an out-of-range value is left for PP to
    ''' handle.
    ''' </summary>
    Public Function IsProbeAnalog(ArmNumber As Integer) As Boolean Implements PCDLRN.IPartProgram.IsProbeAnalog
        Return CType(PP, PCDLRN.IPartProgram).IsProbeAnalog(ArmNumber)
    End Function

    ''' <summary>
    ''' This queries by probe file name instead of by arm number, and the string is passed on
    ''' verbatim.
    ''' </summary>
    Public Function IsProbeAnalogByName(probeFile As String) As Boolean Implements PCDLRN.IPartProgram.IsProbeAnalogByName
        Return CType(PP, PCDLRN.IPartProgram).IsProbeAnalogByName(probeFile)
    End Function

    ''' <summary>
    ''' Nothing is returned, so a caller cannot tell from this call whether there was an execution
    ''' block to clear.
    ''' </summary>
    Public Sub ClearExecutionBlock() Implements PCDLRN.IPartProgram.ClearExecutionBlock
        CType(PP, PCDLRN.IPartProgram).ClearExecutionBlock()
    End Sub

    ''' <summary>
    ''' lpszJFileName is forwarded unchanged, and PP's Boolean result is returned as it is.
    ''' </summary>
    Public Function RunJournalFile(lpszJFileName As String) As Boolean Implements PCDLRN.IPartProgram.RunJournalFile
        Return CType(PP, PCDLRN.IPartProgram).RunJournalFile(lpszJFileName)
    End Function

    ''' <summary>
    ''' This blocks for as long as PP's WaitUntilExecuted blocks. timeout is passed on in whatever
    ''' unit PP expects, with no conversion here. Command must be an object PP itself accepts,
    ''' because the wrapper does not unwrap or substitute it.
    ''' </summary>
    Public Function WaitUntilExecuted(Command As PCDLRN.Command, timeout As Integer, Arm As Integer) As Boolean Implements PCDLRN.IPartProgram.WaitUntilExecuted
        Return CType(PP, PCDLRN.IPartProgram).WaitUntilExecuted(Command, timeout, Arm)
    End Function

    ''' <summary>
    ''' This is the same pass-through wait as WaitUntilExecuted, with only the timeout forwarded.
    ''' The Boolean comes straight from PP.
    ''' </summary>
    Public Function WaitUntilCreatingPathLinesDone(timeout As Integer) As Boolean Implements PCDLRN.IPartProgram.WaitUntilCreatingPathLinesDone
        Return CType(PP, PCDLRN.IPartProgram).WaitUntilCreatingPathLinesDone(timeout)
    End Function

    ''' <summary>
    ''' This returns nothing, so any error with FileName surfaces only as an exception from PP.
    ''' </summary>
    Public Sub EditRulesFile(FileName As String) Implements PCDLRN.IPartProgram.EditRulesFile
        CType(PP, PCDLRN.IPartProgram).EditRulesFile(FileName)
    End Sub

    ''' <summary>
    ''' ClearTADs and ClearAllTADs are separate calls on PP. The wrapper adds no link between them,
    ''' and each returns PP's own Boolean.
    ''' </summary>
    Public Function ClearTADs() As Boolean Implements PCDLRN.IPartProgram.ClearTADs
        Return CType(PP, PCDLRN.IPartProgram).ClearTADs()
    End Function

    Public Function ClearAllTADs() As Boolean Implements PCDLRN.IPartProgram.ClearAllTADs
        Return CType(PP, PCDLRN.IPartProgram).ClearAllTADs()
    End Function

    ''' <summary>
    ''' bUseDimensionName is an Integer flag that is passed on without conversion.
    ''' </summary>
    Public Function AutoCreateGroupsForBMWMessPrograms(bUseDimensionName As Integer) As Boolean Implements PCDLRN.IPartProgram.AutoCreateGroupsForBMWMessPrograms
        Return CType(PP, PCDLRN.IPartProgram).AutoCreateGroupsForBMWMessPrograms(bUseDimensionName)
    End Function

    ''' <summary>
    ''' SetVerifyFeaturesFlag and ClearVerifyFeaturesFlag keep no state in the wrapper. The flag
    ''' lives only in PP, so the wrapper cannot report its current value.
    ''' </summary>
    Public Function SetVerifyFeaturesFlag() As Boolean Implements PCDLRN.IPartProgram.SetVerifyFeaturesFlag
        Return CType(PP, PCDLRN.IPartProgram).SetVerifyFeaturesFlag()
    End Function

    Public Function ClearVerifyFeaturesFlag() As Boolean Implements PCDLRN.IPartProgram.ClearVerifyFeaturesFlag
        Return CType(PP, PCDLRN.IPartProgram).ClearVerifyFeaturesFlag()
    End Function

    ''' <summary>
    ''' Like the other Integer flags here, bState is not normalised before it reaches PP.
    ''' </summary>
    Public Function IgnoreLearnModeHits(bState As Integer) As Boolean Implements PCDLRN.IPartProgram.IgnoreLearnModeHits
        Return CType(PP, PCDLRN.IPartProgram).IgnoreLearnModeHits(bState)
    End Function

    ''' <summary>
    ''' ImportUGDCI and ImportUGDCI2 forward independently. This one takes no merge choice, and the
    ''' wrapper does not supply one.
    ''' </summary>
    Public Function ImportUGDCI(Name As String) As Boolean Implements PCDLRN.IPartProgram.ImportUGDCI
        Return CType(PP, PCDLRN.IPartProgram).ImportUGDCI(Name)
    End Function

    Public Function ImportUGDCI2(Name As String, MERGE As Boolean) As Boolean Implements PCDLRN.IPartProgram.ImportUGDCI2
        Return CType(PP, PCDLRN.IPartProgram).ImportUGDCI2(Name, MERGE)
    End Function

    ''' <summary>
    ''' This forwards an event by its two Integer ids. The wrapper does not check that CommandId
    ''' refers to an existing command.
    ''' </summary>
    Public Sub ExternalCommandEvent(CommandId As Integer, EventId As Integer) Implements PCDLRN.IPartProgram.ExternalCommandEvent
        CType(PP, PCDLRN.IPartProgram).ExternalCommandEvent(CommandId, EventId)
    End Sub

    ''' <summary>
    ''' The wrapper returns the DmisMatrix reference exactly as PP gives it, neither copying nor
    ''' wrapping it.
    ''' </summary>
    Public Function CalcAdjustTransform(Part1AlignID As String, Part2AlignID As String) As PCDLRN.DmisMatrix Implements PCDLRN.IPartProgram.CalcAdjustTransform
        Return CType(PP, PCDLRN.IPartProgram).CalcAdjustTransform(Part1AlignID, Part2AlignID)
    End Function

    ''' <summary>
    ''' The returned Command comes straight from PP and is not wrapped, so members called on it
    ''' bypass this class entirely.
    ''' </summary>
    Public Function Guess(featType As PCDLRN.GUESSTYPE, addFeat As Integer) As PCDLRN.Command Implements PCDLRN.IPartProgram.Guess
        Return CType(PP, PCDLRN.IPartProgram).Guess(featType, addFeat)
    End Function

    ''' <summary>
    ''' PP's Boolean is returned unchanged. The wrapper keeps no record of learn hits of its own.
    ''' </summary>
    Public Function RemoveLastLearnHit() As Boolean Implements PCDLRN.IPartProgram.RemoveLastLearnHit
        Return CType(PP, PCDLRN.IPartProgram).RemoveLastLearnHit()
    End Function

    ''' <summary>
    ''' All eleven arguments pass to PP in their original order. refCmd must be a Command that PP
    ''' accepts, and the Command that comes back is PP's object, not a wrapper.
    ''' </summary>
    Public Function CreateGuessWithDimension(featType As PCDLRN.GUESSTYPE, addFeat As Integer, dimID As String, nom1 As Double, nom2 As Double, Plus As Double, Minus As Double, form As Double, mmUnits As Integer, includeLocation As Integer, refCmd As PCDLRN.Command) As PCDLRN.Command Implements PCDLRN.IPartProgram.CreateGuessWithDimension
        Return CType(PP, PCDLRN.IPartProgram).CreateGuessWithDimension(featType, addFeat, dimID, nom1, nom2, Plus, Minus, form, mmUnits, includeLocation, refCmd)
    End Function

    ''' <summary>
    ''' Arm goes to PP unchecked, and the ExecutionWindow object is returned as PP gives it.
    ''' </summary>
    Public Function GetExecutionWindow(Arm As Integer) As PCDLRN.ExecutionWindow Implements PCDLRN.IPartProgram.GetExecutionWindow
        Return CType(PP, PCDLRN.IPartProgram).GetExecutionWindow(Arm)
    End Function

    Public Function GetReadoutWindow(Arm As Integer) As PCDLRN.ReadoutWindow Implements PCDLRN.IPartProgram.GetReadoutWindow
        Return CType(PP, PCDLRN.IPartProgram).GetReadoutWindow(Arm)
    End Function

    ''' <summary>
    ''' UID and version are forwarded as given, and the wrapper keeps no record of the version.
    ''' </summary>
    Public Sub SetIPPlanVersion(UID As String, version As Integer) Implements PCDLRN.IPartProgram.SetIPPlanVersion
        CType(PP, PCDLRN.IPartProgram).SetIPPlanVersion(UID, version)
    End Sub

    ''' <summary>
    ''' NameorNum is an Object, so the caller may pass whatever type PP accepts. The wrapper neither
    ''' inspects nor converts it.
    ''' </summary>
    Public Function SetExecutionMarkedSet(NameorNum As Object) As Boolean Implements PCDLRN.IPartProgram.SetExecutionMarkedSet
        Return CType(PP, PCDLRN.IPartProgram).SetExecutionMarkedSet(NameorNum)
    End Function

    ''' <summary>
    ''' This clears the marked set on PP only. Because the wrapper caches nothing,
    ''' GetExecutionMarkedSetIndex afterwards reports whatever PP then holds.
    ''' </summary>
    Public Sub ClearExecutionMarkedSet() Implements PCDLRN.IPartProgram.ClearExecutionMarkedSet
        CType(PP, PCDLRN.IPartProgram).ClearExecutionMarkedSet()
    End Sub

    Public Function GetExecutionMarkedSetIndex() As Integer Implements PCDLRN.IPartProgram.GetExecutionMarkedSetIndex
        Return CType(PP, PCDLRN.IPartProgram).GetExecutionMarkedSetIndex()
    End Function

    ''' <summary>
    ''' markedSetName is ByRef here and is passed ByRef to PP, so the string PP writes reaches the
    ''' caller's variable. The Integer result is likewise PP's.
    ''' </summary>
    Public Function GetMarkedSetName(index As Integer, ByRef markedSetName As String) As Integer Implements PCDLRN.IPartProgram.GetMarkedSetName
        Return CType(PP, PCDLRN.IPartProgram).GetMarkedSetName(index, markedSetName)
    End Function

    ''' <summary>
    ''' Both parameters are ByRef and are passed straight through to PP. The wrapper never writes to
    ''' them itself, so their values after the call are whatever PP left in them.
    ''' </summary>
    Public Function GetMarkedSetNumbers(ByRef mazAllowedMarkedSets As Integer, ByRef markedSetCount As Integer) As Integer Implements PCDLRN.IPartProgram.GetMarkedSetNumbers
        Return CType(PP, PCDLRN.IPartProgram).GetMarkedSetNumbers(mazAllowedMarkedSets, markedSetCount)
    End Function

    ''' <summary>
    ''' This returns nothing, so the wrapper does not confirm that the file was written.
    ''' </summary>
    Public Sub ExportToXML(FileName As String) Implements PCDLRN.IPartProgram.ExportToXML
        CType(PP, PCDLRN.IPartProgram).ExportToXML(FileName)
    End Sub

    ''' <summary>
    ''' This imports from FileName with no result to check, so errors arrive only as exceptions from
    ''' PP.
    ''' </summary>
    Public Sub ImportXML(FileName As String) Implements PCDLRN.IPartProgram.ImportXML
        CType(PP, PCDLRN.IPartProgram).ImportXML(FileName)
    End Sub

    Public Sub SetupFeatureBasedMeasurement(FileName As String) Implements PCDLRN.IPartProgram.SetupFeatureBasedMeasurement
        CType(PP, PCDLRN.IPartProgram).SetupFeatureBasedMeasurement(FileName)
    End Sub

    ''' <summary>
    ''' PP's result is returned as an untyped Object. Callers must cast it themselves, because the
    ''' wrapper does not convert it.
    ''' </summary>
    Public Function GetAvailableSchemasForSaveAs(bSchemaNumbers As Boolean) As Object Implements PCDLRN.IPartProgram.GetAvailableSchemasForSaveAs
        Return CType(PP, PCDLRN.IPartProgram).GetAvailableSchemasForSaveAs(bSchemaNumbers)
    End Function

    ''' <summary>
    ''' The four ExecuteMiniRoutine members differ only in how the routine is named: by Name, by
    ''' UID, or by a StringArray of either. Each forwards AlignmentDependencies unchanged and
    ''' returns PP's Boolean.
    ''' </summary>
    Public Function ExecuteMiniRoutineByName(Name As String, AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByName
        Return CType(PP, PCDLRN.IPartProgram).ExecuteMiniRoutineByName(Name, AlignmentDependencies)
    End Function

    Public Function ExecuteMiniRoutineByUID(UID As String, AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByUID
        Return CType(PP, PCDLRN.IPartProgram).ExecuteMiniRoutineByUID(UID, AlignmentDependencies)
    End Function

    ''' <summary>
    ''' NameArray is a PCDLRN.StringArray, and GetStringArray further down obtains one from PP.
    ''' </summary>
    Public Function ExecuteMiniRoutineByNameArray(NameArray As PCDLRN.StringArray, AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByNameArray
        Return CType(PP, PCDLRN.IPartProgram).ExecuteMiniRoutineByNameArray(NameArray, AlignmentDependencies)
    End Function

    Public Function ExecuteMiniRoutineByUIDArray(UIDArray As PCDLRN.StringArray, AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByUIDArray
        Return CType(PP, PCDLRN.IPartProgram).ExecuteMiniRoutineByUIDArray(UIDArray, AlignmentDependencies)
    End Function

    ''' <summary>
    ''' This takes no arguments and returns no result. What gets copied is decided entirely by PP.
    ''' </summary>
    Public Sub CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings() Implements PCDLRN.IPartProgram.CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings
        CType(PP, PCDLRN.IPartProgram).CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings()
    End Sub

    ''' <summary>
    ''' AlignID is forwarded unchanged. The Integer returned is PP's and is not interpreted here.
    ''' </summary>
    Public Function SetCadEqualPart(AlignID As String) As Integer Implements PCDLRN.IPartProgram.SetCadEqualPart
        Return CType(PP, PCDLRN.IPartProgram).SetCadEqualPart(AlignID)
    End Function

    Public Sub ExportDataToXML(Path As String) Implements PCDLRN.IPartProgram.ExportDataToXML
        CType(PP, PCDLRN.IPartProgram).ExportDataToXML(Path)
    End Sub

    ''' <summary>
    ''' PP's XMLImport_StatusCode is returned directly, so callers must test that value. No
    ''' exception is raised here for a non-success code.
    ''' </summary>
    Public Function ImportPlanxml(xmlFileName As String) As PCDLRN.XMLImport_StatusCode Implements PCDLRN.IPartProgram.ImportPlanxml
        Return CType(PP, PCDLRN.IPartProgram).ImportPlanxml(xmlFileName)
    End Function

    ''' <summary>
    ''' This differs from ImportPlanxml only in which PP method is called, and the status code is
    ''' returned the same way.
    ''' </summary>
    Public Function ImportPlanxmlIntoExisting(xmlFileName As String) As PCDLRN.XMLImport_StatusCode Implements PCDLRN.IPartProgram.ImportPlanxmlIntoExisting
        Return CType(PP, PCDLRN.IPartProgram).ImportPlanxmlIntoExisting(xmlFileName)
    End Function

    Public Sub ImportQuickFeaturesDefaults() Implements PCDLRN.IPartProgram.ImportQuickFeaturesDefaults
        CType(PP, PCDLRN.IPartProgram).ImportQuickFeaturesDefaults()
    End Sub

    ''' <summary>
    ''' StartCommand and endCommand are handed to PP as given. The wrapper does not check that they
    ''' belong to this program or that they are in order.
    ''' </summary>
    Public Function DoAutoInsertMoves(StartCommand As PCDLRN.Command, endCommand As PCDLRN.Command) As Boolean Implements PCDLRN.IPartProgram.DoAutoInsertMoves
        Return CType(PP, PCDLRN.IPartProgram).DoAutoInsertMoves(StartCommand, endCommand)
    End Function

    ''' <summary>
    ''' This uses the same command range as DoAutoInsertMoves but is a Sub, so no result reports
    ''' what PP did.
    ''' </summary>
    Public Sub DoCollisionDetectPath(StartCommand As PCDLRN.Command, endCommand As PCDLRN.Command) Implements PCDLRN.IPartProgram.DoCollisionDetectPath
        CType(PP, PCDLRN.IPartProgram).DoCollisionDetectPath(StartCommand, endCommand)
    End Sub

    Public Sub InjectRepositoryInfo(pathXml As String, isXml As Boolean) Implements PCDLRN.IPartProgram.InjectRepositoryInfo
        CType(PP, PCDLRN.IPartProgram).InjectRepositoryInfo(pathXml, isXml)
    End Sub

    ''' <summary>
    ''' featureName is matched by PP, not here. highlight and showlabel pass through as two
    ''' independent Booleans.
    ''' </summary>
    Public Sub HighlightFeature(featureName As String, highlight As Boolean, showlabel As Boolean) Implements PCDLRN.IPartProgram.HighlightFeature
        CType(PP, PCDLRN.IPartProgram).HighlightFeature(featureName, highlight, showlabel)
    End Sub

    ''' <summary>
    ''' This obtains a PCDLRN.StringArray from PP that can serve as the NameArray or UIDArray
    ''' arguments above.
    ''' </summary>
    Public Function GetStringArray() As PCDLRN.StringArray Implements PCDLRN.IPartProgram.GetStringArray
        Return CType(PP, PCDLRN.IPartProgram).GetStringArray()
    End Function

    ''' <summary>
    ''' DoMappedImport and DoStandardImportAndResetSensorMapping forward separately, and the wrapper
    ''' enforces no order between them.
    ''' </summary>
    Public Sub DoMappedImport(sensorMapping As Boolean) Implements PCDLRN.IPartProgram.DoMappedImport
        CType(PP, PCDLRN.IPartProgram).DoMappedImport(sensorMapping)
    End Sub

    Public Sub DoStandardImportAndResetSensorMapping() Implements PCDLRN.IPartProgram.DoStandardImportAndResetSensorMapping
        CType(PP, PCDLRN.IPartProgram).DoStandardImportAndResetSensorMapping()
    End Sub

    Public Sub EditReferredCommandsWarningMessage(NameArray As PCDLRN.StringArray, X As Integer, Y As Integer) Implements PCDLRN.IPartProgram.EditReferredCommandsWarningMessage
        CType(PP, PCDLRN.IPartProgram).EditReferredCommandsWarningMessage(NameArray, X, Y)
    End Sub

    ''' <summary>
    ''' The path and the file name travel as two separate strings, and the wrapper does not join
    ''' them.
    ''' </summary>
    Public Sub ReadMSEXml(pathFileXml As String, nameFileXml As String) Implements PCDLRN.IPartProgram.ReadMSEXml
        CType(PP, PCDLRN.IPartProgram).ReadMSEXml(pathFileXml, nameFileXml)
    End Sub

    Public Function ExportStatsFile(fullFileName As String, useExecutionData As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExportStatsFile
        Return CType(PP, PCDLRN.IPartProgram).ExportStatsFile(fullFileName, useExecutionData)
    End Function

    ''' <summary>
    ''' _port is forwarded without any range check. StartMeshFromOptoCat and StopMeshFromOptoCat
    ''' share no state in the wrapper, so pairing them is up to the caller.
    ''' </summary>
    Public Function StartMeshFromOptoCat(_port As Integer) As Boolean Implements PCDLRN.IPartProgram.StartMeshFromOptoCat
        Return CType(PP, PCDLRN.IPartProgram).StartMeshFromOptoCat(_port)
    End Function

    Public Sub StopMeshFromOptoCat() Implements PCDLRN.IPartProgram.StopMeshFromOptoCat
        CType(PP, PCDLRN.IPartProgram).StopMeshFromOptoCat()
    End Sub

    ''' <summary>
    ''' CNCSetMachineName, CNCGetMachineListName and CNCStartProgram forward independently. The
    ''' wrapper keeps no selected machine between these calls.
    ''' </summary>
    Public Sub CNCSetMachineName(MachineName As String) Implements PCDLRN.IPartProgram.CNCSetMachineName
        CType(PP, PCDLRN.IPartProgram).CNCSetMachineName(MachineName)
    End Sub

    ''' <summary>
    ''' _index is not bounds-checked here, and the string returned is PP's.
    ''' </summary>
    Public Function CNCGetMachineListName(_index As Integer) As String Implements PCDLRN.IPartProgram.CNCGetMachineListName
        Return CType(PP, PCDLRN.IPartProgram).CNCGetMachineListName(_index)
    End Function

    ''' <summary>
    ''' FileName and macroNumber go to PP unchanged, and the Integer result is PP's.
    ''' </summary>
    Public Function CNCStartProgram(FileName As String, macroNumber As Integer) As Integer Implements PCDLRN.IPartProgram.CNCStartProgram
        Return CType(PP, PCDLRN.IPartProgram).CNCStartProgram(FileName, macroNumber)
    End Function

    ''' <summary>
    ''' insertionBefore is a Command passed to PP as given. Any insertion happens in PP's own
    ''' command list.
    ''' </summary>
    Public Sub InsertTipCommandIfRequired(insertionBefore As PCDLRN.Command) Implements PCDLRN.IPartProgram.InsertTipCommandIfRequired
        CType(PP, PCDLRN.IPartProgram).InsertTipCommandIfRequired(insertionBefore)
    End Sub

    ''' <summary>
    ''' Like GetAvailableSchemasForSaveAs, this returns PP's Object untyped, and the caller must
    ''' cast it.
    ''' </summary>
    Public Function GetAllTipShankVectors(probeFile As String) As Object Implements PCDLRN.IPartProgram.GetAllTipShankVectors
        Return CType(PP, PCDLRN.IPartProgram).GetAllTipShankVectors(probeFile)
    End Function

    ''' <summary>
    ''' SetEquatorPreExecute and SetEquatorMeasureStat each forward one Boolean, and neither value
    ''' is stored in the wrapper.
    ''' </summary>
    Public Sub SetEquatorPreExecute(isMasterMode As Boolean) Implements PCDLRN.IPartProgram.SetEquatorPreExecute
        CType(PP, PCDLRN.IPartProgram).SetEquatorPreExecute(isMasterMode)
    End Sub

    Public Sub SetScaleToFitLiveView(isScaleToFit As Boolean) Implements PCDLRN.IPartProgram.SetScaleToFitLiveView
        CType(PP, PCDLRN.IPartProgram).SetScaleToFitLiveView(isScaleToFit)
    End Sub

    Public Sub SetEquatorMeasureStat(executeStat As Boolean) Implements PCDLRN.IPartProgram.SetEquatorMeasureStat
        CType(PP, PCDLRN.IPartProgram).SetEquatorMeasureStat(executeStat)
    End Sub

    ''' <summary>
    ''' All fourteen arguments go to PP in the same order. The twelve Boolean flags are positional,
    ''' so swapping two of them at a call site is not caught by the compiler.
    ''' </summary>
    Public Sub SavePackageSettings(targetFolder As String, FileName As String, requiredPrg As Boolean, requiredCAD As Boolean, requiredProbe As Boolean, requiredAlignment As Boolean, requiredMiniRoutine As Boolean, requiredQdas As Boolean, requiredPointCloud As Boolean, requiredSubRoutine As Boolean, requiredFileIO As Boolean, requiredExternalCommand As Boolean, requiredAttachedPrg As Boolean, requiredBaiscScript As Boolean) Implements PCDLRN.IPartProgram.SavePackageSettings
        CType(PP, PCDLRN.IPartProgram).SavePackageSettings(targetFolder, FileName, requiredPrg, requiredCAD, requiredProbe, requiredAlignment, requiredMiniRoutine, requiredQdas, requiredPointCloud, requiredSubRoutine, requiredFileIO, requiredExternalCommand, requiredAttachedPrg, requiredBaiscScript)
    End Sub

    ''' <summary>
    ''' The wrapper keeps none of the values passed to SavePackageSettings. Anything this call
    ''' relies on must already be held by PP.
    ''' </summary>
    Public Sub SaveRoutinePackage() Implements PCDLRN.IPartProgram.SaveRoutinePackage
        CType(PP, PCDLRN.IPartProgram).SaveRoutinePackage()
    End Sub

    ''' <summary>
    ''' The live-view setters from here through SetShowAutoVoidLiveView take no argument and return
    ''' nothing. The wrapper records none of them, so their effect can be read back only from PP,
    ''' for example through GetLiveViewSettingsStatus.
    ''' </summary>
    Public Sub SetIlluminationAdjustmentLiveView() Implements PCDLRN.IPartProgram.SetIlluminationAdjustmentLiveView
        CType(PP, PCDLRN.IPartProgram).SetIlluminationAdjustmentLiveView()
    End Sub

    Public Sub SetMagnificationOverlayLiveView() Implements PCDLRN.IPartProgram.SetMagnificationOverlayLiveView
        CType(PP, PCDLRN.IPartProgram).SetMagnificationOverlayLiveView()
    End Sub

    Public Sub SetLockHitTargetsLiveView() Implements PCDLRN.IPartProgram.SetLockHitTargetsLiveView
        CType(PP, PCDLRN.IPartProgram).SetLockHitTargetsLiveView()
    End Sub

    Public Sub SetAutoShutterLiveView() Implements PCDLRN.IPartProgram.SetAutoShutterLiveView
        CType(PP, PCDLRN.IPartProgram).SetAutoShutterLiveView()
    End Sub

    Public Sub SetShowcompassLiveView() Implements PCDLRN.IPartProgram.SetShowcompassLiveView
        CType(PP, PCDLRN.IPartProgram).SetShowcompassLiveView()
    End Sub

    Public Sub SetSnapPointsToEdgeLiveView() Implements PCDLRN.IPartProgram.SetSnapPointsToEdgeLiveView
        CType(PP, PCDLRN.IPartProgram).SetSnapPointsToEdgeLiveView()
    End Sub

    Public Sub SetShowHitTargetsLiveView() Implements PCDLRN.IPartProgram.SetShowHitTargetsLiveView
        CType(PP, PCDLRN.IPartProgram).SetShowHitTargetsLiveView()
    End Sub

    Public Sub SetShowGrayScaleLiveView() Implements PCDLRN.IPartProgram.SetShowGrayScaleLiveView
        CType(PP, PCDLRN.IPartProgram).SetShowGrayScaleLiveView()
    End Sub

    Public Sub SetShowSensiLightLiveView() Implements PCDLRN.IPartProgram.SetShowSensiLightLiveView
        CType(PP, PCDLRN.IPartProgram).SetShowSensiLightLiveView()
    End Sub

    Public Sub SetShowSensiFocusLiveView() Implements PCDLRN.IPartProgram.SetShowSensiFocusLiveView
        CType(PP, PCDLRN.IPartProgram).SetShowSensiFocusLiveView()
    End Sub

    Public Sub SetShowAutoVoidLiveView() Implements PCDLRN.IPartProgram.SetShowAutoVoidLiveView
        CType(PP, PCDLRN.IPartProgram).SetShowAutoVoidLiveView()
    End Sub

    ''' <summary>
    ''' PP's result is returned as an untyped Object, and the wrapper does not interpret it.
    ''' </summary>
    Public Function GetLiveViewSettingsStatus() As Object Implements PCDLRN.IPartProgram.GetLiveViewSettingsStatus
        Return CType(PP, PCDLRN.IPartProgram).GetLiveViewSettingsStatus()
    End Function

    ''' <summary>
    ''' This is a Sub, so any result of the calculation stays in PP and nothing is returned here.
    ''' </summary>
    Public Sub CalculateUncertainty() Implements PCDLRN.IPartProgram.CalculateUncertainty
        CType(PP, PCDLRN.IPartProgram).CalculateUncertainty()
    End Sub
End Class
