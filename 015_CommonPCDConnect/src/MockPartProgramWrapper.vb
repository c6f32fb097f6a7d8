' Adapts a MockPartProgram model to the PCDLRN.IPartProgram interface, so code that expects a part
' program can run against an in-memory model. FullName, Name, PartName, _Name, IsModified, Path,
' Save, the SaveAs variants, Close, Quit, EXECUTE and AsyncExecute forward to the single wrapped
' model. The constructor requires that model, and the ReadOnly field keeps it for the wrapper's
' lifetime. Apart from the MockPartProgram accessor, every other member is inert: object getters
' give Nothing, flags and numbers give fixed constants, auto-implemented properties hold whatever
' was last assigned, and commands do nothing. Because SaveAs2 and SaveAs3 go through SaveAs,
' AsyncExecute through EXECUTE, and Quit through Close, changing a base member changes every
' member that chains to it.
Imports PCDLRN
Imports IPartProgram = PCDLRN.IPartProgram
Imports System.IO

''' <summary>
''' Keeps this class out of any COM type library the assembly exports, so only .NET code can reach
''' it; being Friend also limits it to this assembly and its friend assemblies.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Friend Class MockPartProgramWrapper
    Implements PCDLRN.IPartProgram

    ''' <summary> 
    ''' Model to mock 
    ''' </summary>
    Private ReadOnly _mockPartProgram As MockPartProgram

    ''' <summary>
    ''' Rejects Nothing up front, so every forwarding member below can dereference _mockPartProgram
    ''' without its own null check.
    ''' </summary>
    Public Sub New(ByVal mockPartProgram As MockPartProgram)
        If mockPartProgram Is Nothing Then Throw New ArgumentNullException(NameOf(mockPartProgram))
        _mockPartProgram = mockPartProgram
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Returned unchanged from the model; Path derives its value from this same string on each
    ''' read, so the two stay consistent.
    ''' </summary>
    Public ReadOnly Property FullName As String Implements PCDLRN.IPartProgram.FullName
        Get
            Return _mockPartProgram.FullName
        End Get
    End Property

    Public ReadOnly Property Name As String Implements PCDLRN.IPartProgram.Name
        Get
            Return _mockPartProgram.Name
        End Get
    End Property

    ''' <summary>
    ''' Reads return the model's Name, not a separate part name, so PartName, Name and _Name all
    ''' report the same value. The setter is empty, so assignments are discarded and the next read
    ''' still shows the model's Name.
    ''' </summary>
    Public Property PartName As String Implements PCDLRN.IPartProgram.PartName
        Get
            Return _mockPartProgram.Name
        End Get
        Set(value As String)
        End Set
    End Property

    ''' <summary>
    ''' Reads the model's flag directly on every access; nothing here caches it, so it follows
    ''' whatever the model's Save or edits do to it.
    ''' </summary>
    Public ReadOnly Property IsModified As Boolean Implements PCDLRN.IPartProgram.IsModified
        Get
            Return _mockPartProgram.IsModified
        End Get
    End Property

    ''' <summary>
    ''' Always Nothing, so callers that walk the command list must cope with a null collection when
    ''' they run against this wrapper.
    ''' </summary>
    Public ReadOnly Property Commands As Commands Implements PCDLRN.IPartProgram.Commands
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Calls the model and then reports success unconditionally; a failure in the model can reach
    ''' the caller only as an exception, never as a False return.
    ''' </summary>
    Public Function Save() As Boolean Implements PCDLRN.IPartProgram.Save
        _mockPartProgram.Save()
        Return True
    End Function

    ''' <summary>
    ''' Passes Name straight to the model with no validation or path handling here, and returns True
    ''' once the model call returns.
    ''' </summary>
    Public Function SaveAs(ByVal Name As String) As Boolean Implements PCDLRN.IPartProgram.SaveAs
        _mockPartProgram.SaveAs(Name)
        Return True
    End Function

    ''' <summary>
    ''' CadAsReference is ignored; the call reduces to SaveAs, so any change to SaveAs applies here
    ''' too.
    ''' </summary>
    Public Function SaveAs2(Name As String, CadAsReference As Boolean) As Boolean Implements PCDLRN.IPartProgram.SaveAs2
        Return SaveAs(Name)
    End Function

    ''' <summary>
    ''' NameOrSchema and CadAsReference are both ignored; only Name reaches the model, by way of
    ''' SaveAs.
    ''' </summary>
    Public Function SaveAs3(Name As String, NameOrSchema As Object, CadAsReference As Boolean) As Boolean Implements PCDLRN.IPartProgram.SaveAs3
        Return SaveAs(Name)
    End Function

    ''' <summary>
    ''' Forwards to the model; Quit also ends up here, so the model sees the same call from either
    ''' entry point.
    ''' </summary>
    Public Sub Close() Implements PCDLRN.IPartProgram.Close
        _mockPartProgram.Close()
    End Sub

    ''' <summary>
    ''' Runs the model's Execute and reports True regardless of outcome. ExecutionWasCancelled stays
    ''' False, so callers see every run as completed.
    ''' </summary>
    Public Function EXECUTE() As Boolean Implements PCDLRN.IPartProgram.EXECUTE
        _mockPartProgram.Execute()
        Return True
    End Function

    ''' <summary>
    ''' Starts no background work. It blocks until EXECUTE finishes and returns its True, so a
    ''' caller that waits or polls afterwards finds the run already done.
    ''' </summary>
    Public Function AsyncExecute() As Boolean Implements PCDLRN.IPartProgram.AsyncExecute
        Return EXECUTE()
    End Function

    ''' <summary>
    ''' Has no effect; the wrapper keeps no window or active-program state to change.
    ''' </summary>
    Public Sub Activate() Implements PCDLRN.IPartProgram.Activate
    End Sub

    Public ReadOnly Property Application As Application Implements PCDLRN.IPartProgram.Application
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Auto-implemented: it stores whatever collection a caller assigns and returns Nothing until
    ''' then; no other member reads it.
    ''' </summary>
    Public Property Parent As PartPrograms Implements PCDLRN.IPartProgram.Parent

    ''' <summary>
    ''' Nothing converts to the enum's zero value here, not to a null, so callers always receive
    ''' that one value.
    ''' </summary>
    Public ReadOnly Property Units As UNITTYPE Implements PCDLRN.IPartProgram.Units
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Computed from the model's FullName on each read. For example, a FullName of
    ''' C:\Parts\Bracket.prg gives C:\Parts, and a FullName of Nothing gives Nothing.
    ''' </summary>
    Public ReadOnly Property Path As String Implements PCDLRN.IPartProgram.Path
        Get
            Return System.IO.Path.GetDirectoryName(_mockPartProgram.FullName)
        End Get
    End Property

    ''' <summary>
    ''' This and the auto-implemented properties that follow are plain storage: each returns its
    ''' type's default until set, then the last value assigned, with no effect on the model.
    ''' </summary>
    Public Property RevisionNumber As String Implements PCDLRN.IPartProgram.RevisionNumber

    Public Property SerialNumber As String Implements PCDLRN.IPartProgram.SerialNumber

    Public Property Visible As Boolean Implements PCDLRN.IPartProgram.Visible

    Public Property StatsCount As Integer Implements PCDLRN.IPartProgram.StatsCount

    Public Property CurrentArm As Integer Implements PCDLRN.IPartProgram.CurrentArm

    Public Property ShowAllIDs As Boolean Implements PCDLRN.IPartProgram.ShowAllIDs

    Public Property ReadoutEnabled As Boolean Implements PCDLRN.IPartProgram.ReadoutEnabled

    ''' <summary>
    ''' The four ExecOpt button-visibility flags are independent storage; setting one changes no
    ''' other member.
    ''' </summary>
    Public Property ExecOptStopButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptStopButtonVisible

    Public Property ExecOptSkipButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptSkipButtonVisible

    Public Property ExecOptContinueButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptContinueButtonVisible

    Public Property ExecOptJumpButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptJumpButtonVisible

    Public Property MarkChildMode As Boolean Implements PCDLRN.IPartProgram.MarkChildMode

    Public Property MarkParentMode As Boolean Implements PCDLRN.IPartProgram.MarkParentMode

    Public Property ExecuteDialogVisible As Boolean Implements PCDLRN.IPartProgram.ExecuteDialogVisible

    ''' <summary>
    ''' Window and subsystem objects such as this one, OldBasic, CadWindows, Tools, Probes and
    ''' ActiveMachine all come back as Nothing, so code that chains calls off them raises
    ''' NullReferenceException under this wrapper.
    ''' </summary>
    Public ReadOnly Property EditWindow As EditWindow Implements PCDLRN.IPartProgram.EditWindow
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property OldBasic As OldBasic Implements PCDLRN.IPartProgram.OldBasic
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property CadWindows As CadWindows Implements PCDLRN.IPartProgram.CadWindows
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Tools As Tools Implements PCDLRN.IPartProgram.Tools
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Probes As Probes Implements PCDLRN.IPartProgram.Probes
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ActiveMachine As Machine Implements PCDLRN.IPartProgram.ActiveMachine
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Fixed at 100 and not tied to OverrideExecuteSpeed, which also returns 100 without storing
    ''' its argument.
    ''' </summary>
    Public ReadOnly Property Speed As Integer Implements PCDLRN.IPartProgram.Speed
        Get
            Return 100
        End Get
    End Property

    Public ReadOnly Property MasterSlaveDlg As MasterSlaveDlg Implements PCDLRN.IPartProgram.MasterSlaveDlg
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The master, slave, drive and relay connection flags and the cancellation flag are constant
    ''' False, so no branch that needs one of them True can be reached through this wrapper.
    ''' </summary>
    Public ReadOnly Property ConnectedToSlave As Boolean Implements PCDLRN.IPartProgram.ConnectedToSlave
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ConnectedToMaster As Boolean Implements PCDLRN.IPartProgram.ConnectedToMaster
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ExecutionWasCancelled As Boolean Implements PCDLRN.IPartProgram.ExecutionWasCancelled
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property CadModel As CadModel Implements PCDLRN.IPartProgram.CadModel
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property PartProgramSettings As PartProgramSettings Implements PCDLRN.IPartProgram.PartProgramSettings
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ConnectedInDriveMode As Boolean Implements PCDLRN.IPartProgram.ConnectedInDriveMode
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ConnectedInRelayMode As Boolean Implements PCDLRN.IPartProgram.ConnectedInRelayMode
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ExecutedCommands As ExecutedCommands Implements PCDLRN.IPartProgram.ExecutedCommands
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string instead of Nothing, so callers can measure or split it without a
    ''' null check.
    ''' </summary>
    Public ReadOnly Property EditWindowTextAll As String Implements PCDLRN.IPartProgram.EditWindowTextAll
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property ReportWindow As ReportWindow Implements PCDLRN.IPartProgram.ReportWindow
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Constant True, which agrees with Probes returning Nothing and CurrentProbeName being empty.
    ''' </summary>
    Public ReadOnly Property NoActiveProbesObject As Boolean Implements PCDLRN.IPartProgram.NoActiveProbesObject
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property CurrentProbeName As String Implements PCDLRN.IPartProgram.CurrentProbeName
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property QuickStart As QuickStart Implements PCDLRN.IPartProgram.QuickStart
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property BundledStations As BundledStations Implements PCDLRN.IPartProgram.BundledStations
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Empty, like the CNC name strings further down; their numeric counterparts, such as
    ''' CNCMacroNumber and CNCMachineID, are 0.
    ''' </summary>
    Public ReadOnly Property OutputFileName As String Implements PCDLRN.IPartProgram.OutputFileName
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Auto-implemented, unlike the constant getters around it, so it keeps the last value
    ''' assigned.
    ''' </summary>
    Public Property MarkNewAlignmentMode As Integer Implements PCDLRN.IPartProgram.MarkNewAlignmentMode
    ''' <summary>
    ''' Fixed at 0 and paired with an empty ProgramVersionName, so no version information is ever
    ''' reported.
    ''' </summary>
    Public ReadOnly Property ProgramVersionSchema As Integer Implements PCDLRN.IPartProgram.ProgramVersionSchema
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property ProgramVersionName As String Implements PCDLRN.IPartProgram.ProgramVersionName
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property RoutineExecutionTimeManager As RoutineExecutionTimeManager Implements PCDLRN.IPartProgram.RoutineExecutionTimeManager
        Get
            Return Nothing
        End Get
    End Property

    Public Property OutputFileIndex As Integer Implements PCDLRN.IPartProgram.OutputFileIndex
    Public ReadOnly Property ProbeToolBoxPages As ProbeToolBoxPages Implements PCDLRN.IPartProgram.ProbeToolBoxPages
        Get
            Return Nothing
        End Get
    End Property

    Public Property LaserSequentialExecution As Boolean Implements PCDLRN.IPartProgram.LaserSequentialExecution
    Public ReadOnly Property OptimizePath As OptimizePath Implements PCDLRN.IPartProgram.OptimizePath
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Holds whatever string is assigned and starts as Nothing; it is not derived from the model's
    ''' name or path.
    ''' </summary>
    Public Property PartGuid As String Implements PCDLRN.IPartProgram.PartGuid
    Public ReadOnly Property LIVWindow As LIVWindow Implements PCDLRN.IPartProgram.LIVWindow
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The three Excel settings are independent storage; Export and the other members never consult
    ''' them.
    ''' </summary>
    Public Property ExcelFileName As String Implements PCDLRN.IPartProgram.ExcelFileName
    Public Property ExcelFileIndex As Integer Implements PCDLRN.IPartProgram.ExcelFileIndex
    Public Property ExcelFileMethod As Integer Implements PCDLRN.IPartProgram.ExcelFileMethod
    Public ReadOnly Property MeshOptoCatHasStarted As Boolean Implements PCDLRN.IPartProgram.MeshOptoCatHasStarted
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property CNCOutputFileName As String Implements PCDLRN.IPartProgram.CNCOutputFileName
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CNCLastRoutineName As String Implements PCDLRN.IPartProgram.CNCLastRoutineName
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CNCMacroNumber As Integer Implements PCDLRN.IPartProgram.CNCMacroNumber
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Writable storage, but CNCMachineName, CNCMachineID and CNCMachineListCount do not read it,
    ''' so setting an index leaves them unchanged.
    ''' </summary>
    Public Property CNCMachineIndex As Integer Implements PCDLRN.IPartProgram.CNCMachineIndex
    Public ReadOnly Property CNCMachineName As String Implements PCDLRN.IPartProgram.CNCMachineName
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CNCMachineID As Integer Implements PCDLRN.IPartProgram.CNCMachineID
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property CNCMachineListCount As Integer Implements PCDLRN.IPartProgram.CNCMachineListCount
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Starts at the enum's zero value and afterwards returns whatever was last assigned.
    ''' </summary>
    Public Property GDTStandard As GDTTYPE Implements PCDLRN.IPartProgram.GDTStandard
    Public Property ExecutionTimeCalibrationMode As Boolean Implements PCDLRN.IPartProgram.ExecutionTimeCalibrationMode

#End Region

#Region "Methods"
    ''' <summary>
    ''' Mirrors PartName: reads come from the model's Name and writes are dropped.
    ''' </summary>
    Public Property _Name As String Implements PCDLRN.IPartProgram._Name
        Get
            Return _mockPartProgram.Name
        End Get
        Set(value As String)
        End Set
    End Property

    ''' <summary>
    ''' Export and the import methods below do nothing and report False, so callers take their
    ''' failure path.
    ''' </summary>
    Public Function Export(ByVal Name As String) As Boolean Implements PCDLRN.IPartProgram.Export
        Return False
    End Function

    Public Function Import(ByVal Name As String) As Boolean Implements PCDLRN.IPartProgram.Import
        Return False
    End Function

    Public Function Import2(ByVal Name As String, ByVal MERGE As Boolean) As Boolean Implements PCDLRN.IPartProgram.Import2
        Return False
    End Function

    ''' <summary>
    ''' Routes through Close, so the model sees exactly what a direct Close would send, and then
    ''' reports True.
    ''' </summary>
    Public Function Quit() As Boolean Implements PCDLRN.IPartProgram.Quit
        Close()
        Return True
    End Function

    ''' <summary>
    ''' Shows nothing and returns the enum value whose underlying number is 1 for every message,
    ''' title and type, so a caller that branches on the answer always follows the same branch.
    ''' </summary>
    Public Function MessageBox(ByVal Message As String, ByVal TITLE As String, ByVal Type As ENUM_PCDMSG_TYPES) As ENUM_PCDMSG_RETVALS Implements PCDLRN.IPartProgram.MessageBox
        Return 1
    End Function

    ''' <summary>
    ''' No variables are stored: reads give Nothing and SetVariableValue returns False, so a value
    ''' that is set can never be read back.
    ''' </summary>
    Public Function GetVariableValue(ByVal VarName As String) As Variable Implements PCDLRN.IPartProgram.GetVariableValue
        Return Nothing
    End Function

    Public Function SetVariableValue(ByVal VarName As String, ByVal Value As Variable) As Boolean Implements PCDLRN.IPartProgram.SetVariableValue
        Return False
    End Function

    ''' <summary>
    ''' Both DMIS output forms write no file and return False for any order flag or file name.
    ''' </summary>
    Public Function DmisOut(ByVal bExecOrder As Integer, ByVal FileName As String) As Boolean Implements PCDLRN.IPartProgram.DmisOut
        Return False
    End Function

    Public Function DmisOut2(ByVal bExecOrder As Integer, ByVal FileName As String, ByVal bOutputLastInstanceOnly As Integer) As Boolean Implements PCDLRN.IPartProgram.DmisOut2
        Return False
    End Function

    Public Sub RefreshPart() Implements PCDLRN.IPartProgram.RefreshPart
    End Sub

    ''' <summary>
    ''' Ignores NewSpeed and returns 100 each time; Speed is not changed by the call.
    ''' </summary>
    Public Function OverrideExecuteSpeed(ByVal NewSpeed As Integer) As Integer Implements PCDLRN.IPartProgram.OverrideExecuteSpeed
        Return 100
    End Function

    Public Sub ToggleMasterSlaveMode() Implements PCDLRN.IPartProgram.ToggleMasterSlaveMode
    End Sub

    Public Function LoadLayout(ByVal LayoutFileName As String) As Boolean Implements PCDLRN.IPartProgram.LoadLayout
        Return False
    End Function

    ''' <summary>
    ''' Both probe checks report False for any arm number or probe file.
    ''' </summary>
    Public Function IsProbeAnalog(ByVal ArmNumber As Integer) As Boolean Implements PCDLRN.IPartProgram.IsProbeAnalog
        Return False
    End Function

    Public Function IsProbeAnalogByName(ByVal probeFile As String) As Boolean Implements PCDLRN.IPartProgram.IsProbeAnalogByName
        Return False
    End Function

    ''' <summary>
    ''' Returns False without recording the block, so ClearExecutionBlock has nothing to clear and
    ''' EXECUTE still calls the model's Execute with no range.
    ''' </summary>
    Public Function SetExecutionBlock(ByVal StartCommand As Command, ByVal endCommand As Command) As Boolean Implements PCDLRN.IPartProgram.SetExecutionBlock
        Return False
    End Function

    Public Sub ClearExecutionBlock() Implements PCDLRN.IPartProgram.ClearExecutionBlock
    End Sub

    Public Function RunJournalFile(ByVal lpszJFileName As String) As Boolean Implements PCDLRN.IPartProgram.RunJournalFile
        Return False
    End Function

    ''' <summary>
    ''' Returns True at once for any command, timeout or arm, so waits never block; this agrees with
    ''' EXECUTE having already finished synchronously.
    ''' </summary>
    Public Function WaitUntilExecuted(ByVal Command As Command, ByVal timeout As Integer, ByVal Arm As Integer) As Boolean Implements PCDLRN.IPartProgram.WaitUntilExecuted
        Return True
    End Function

    Public Function WaitUntilCreatingPathLinesDone(ByVal timeout As Integer) As Boolean Implements PCDLRN.IPartProgram.WaitUntilCreatingPathLinesDone
        Return True
    End Function

    Public Sub EditRulesFile(ByVal FileName As String) Implements PCDLRN.IPartProgram.EditRulesFile
    End Sub

    ''' <summary>
    ''' Reports success without doing anything, as do ClearAllTADs, SetVerifyFeaturesFlag and
    ''' ClearVerifyFeaturesFlag.
    ''' </summary>
    Public Function ClearTADs() As Boolean Implements PCDLRN.IPartProgram.ClearTADs
        Return True
    End Function

    Public Function ClearAllTADs() As Boolean Implements PCDLRN.IPartProgram.ClearAllTADs
        Return True
    End Function

    Public Function AutoCreateGroupsForBMWMessPrograms(ByVal bUseDimensionName As Integer) As Boolean Implements PCDLRN.IPartProgram.AutoCreateGroupsForBMWMessPrograms
        Return False
    End Function

    Public Function SetVerifyFeaturesFlag() As Boolean Implements PCDLRN.IPartProgram.SetVerifyFeaturesFlag
        Return True
    End Function

    Public Function ClearVerifyFeaturesFlag() As Boolean Implements PCDLRN.IPartProgram.ClearVerifyFeaturesFlag
        Return True
    End Function

    ''' <summary>
    ''' Returns False for any state and records nothing, as RemoveLastLearnHit also does.
    ''' </summary>
    Public Function IgnoreLearnModeHits(ByVal bState As Integer) As Boolean Implements PCDLRN.IPartProgram.IgnoreLearnModeHits
        Return False
    End Function

    Public Function ImportUGDCI(ByVal Name As String) As Boolean Implements PCDLRN.IPartProgram.ImportUGDCI
        Return False
    End Function

    Public Function ImportUGDCI2(ByVal Name As String, ByVal MERGE As Boolean) As Boolean Implements PCDLRN.IPartProgram.ImportUGDCI2
        Return False
    End Function

    Public Sub ExternalCommandEvent(ByVal CommandId As Integer, ByVal EventId As Integer) Implements PCDLRN.IPartProgram.ExternalCommandEvent
    End Sub

    ''' <summary>
    ''' Computes no transform; callers get Nothing for any pair of alignment IDs.
    ''' </summary>
    Public Function CalcAdjustTransform(ByVal Part1AlignID As String, ByVal Part2AlignID As String) As DmisMatrix Implements PCDLRN.IPartProgram.CalcAdjustTransform
        Return Nothing
    End Function

    ''' <summary>
    ''' Neither Guess nor CreateGuessWithDimension creates a command; both return Nothing whatever
    ''' their arguments.
    ''' </summary>
    Public Function Guess(ByVal featType As GUESSTYPE, ByVal addFeat As Integer) As Command Implements PCDLRN.IPartProgram.Guess
        Return Nothing
    End Function

    Public Function RemoveLastLearnHit() As Boolean Implements PCDLRN.IPartProgram.RemoveLastLearnHit
        Return False
    End Function

    Public Function CreateGuessWithDimension(featType As GUESSTYPE, addFeat As Integer, dimID As String, nom1 As Double, nom2 As Double, Plus As Double, Minus As Double, form As Double, mmUnits As Integer, includeLocation As Integer, refCmd As Command) As Command Implements PCDLRN.IPartProgram.CreateGuessWithDimension
        Return Nothing
    End Function

    ''' <summary>
    ''' No execution or readout window exists for any arm, so both getters give Nothing.
    ''' </summary>
    Public Function GetExecutionWindow(ByVal Arm As Integer) As ExecutionWindow Implements PCDLRN.IPartProgram.GetExecutionWindow
        Return Nothing
    End Function

    Public Function GetReadoutWindow(ByVal Arm As Integer) As ReadoutWindow Implements PCDLRN.IPartProgram.GetReadoutWindow
        Return Nothing
    End Function

    Public Sub SetIPPlanVersion(ByVal UID As String, ByVal version As Integer) Implements PCDLRN.IPartProgram.SetIPPlanVersion
    End Sub

    ''' <summary>
    ''' Returns False and records nothing, so GetExecutionMarkedSetIndex reports the same value
    ''' whether or not this was called.
    ''' </summary>
    Public Function SetExecutionMarkedSet(ByVal NameorNum As Object) As Boolean Implements PCDLRN.IPartProgram.SetExecutionMarkedSet
        Return False
    End Function

    Public Sub ClearExecutionMarkedSet() Implements PCDLRN.IPartProgram.ClearExecutionMarkedSet
    End Sub

    ''' <summary>
    ''' Nothing converts to 0 for an Integer return, so this always reports index 0.
    ''' </summary>
    Public Function GetExecutionMarkedSetIndex() As Integer Implements PCDLRN.IPartProgram.GetExecutionMarkedSetIndex
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the ByRef name to an empty string rather than Nothing, and returns 0 through the
    ''' Nothing-to-Integer conversion.
    ''' </summary>
    Public Function GetMarkedSetName(ByVal index As Integer, ByRef markedSetName As String) As Integer Implements PCDLRN.IPartProgram.GetMarkedSetName
        markedSetName = ""
        Return Nothing
    End Function

    ''' <summary>
    ''' Both ByRef outputs and the return value become 0, because Nothing converts to 0 for Integer,
    ''' so callers see no marked sets either allowed or present.
    ''' </summary>
    Public Function GetMarkedSetNumbers(ByRef mazAllowedMarkedSets As Integer, ByRef markedSetCount As Integer) As Integer Implements PCDLRN.IPartProgram.GetMarkedSetNumbers
        mazAllowedMarkedSets = Nothing
        markedSetCount = Nothing
        Return Nothing
    End Function

    Public Sub ExportToXML(ByVal FileName As String) Implements PCDLRN.IPartProgram.ExportToXML
    End Sub

    Public Sub ImportXML(ByVal FileName As String) Implements PCDLRN.IPartProgram.ImportXML
    End Sub

    Public Sub SetupFeatureBasedMeasurement(ByVal FileName As String) Implements PCDLRN.IPartProgram.SetupFeatureBasedMeasurement
    End Sub

    ''' <summary>
    ''' Offers no schema list, which agrees with SaveAs3 ignoring NameOrSchema.
    ''' </summary>
    Public Function GetAvailableSchemasForSaveAs(ByVal bSchemaNumbers As Boolean) As Object Implements PCDLRN.IPartProgram.GetAvailableSchemasForSaveAs
        Return Nothing
    End Function

    ''' <summary>
    ''' None of the mini-routine runners touches the model; the name and UID forms return False.
    ''' </summary>
    Public Function ExecuteMiniRoutineByName(ByVal Name As String, ByVal AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByName
        Return False
    End Function

    Public Function ExecuteMiniRoutineByUID(ByVal UID As String, ByVal AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByUID
        Return False
    End Function

    Public Function ExecuteMiniRoutineByNameArray(ByVal NameArray As StringArray, ByVal AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByNameArray
        Return False
    End Function

    ''' <summary>
    ''' Nothing converts to False for a Boolean return, so this gives the same result as the other
    ''' three runners.
    ''' </summary>
    Public Function ExecuteMiniRoutineByUIDArray(ByVal UIDArray As StringArray, ByVal AlignmentDependencies As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExecuteMiniRoutineByUIDArray
        Return Nothing
    End Function

    Public Sub CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings() Implements PCDLRN.IPartProgram.CopyAutoFeatureInspectionPlannerSettingsIntoRegistryDefaultSettings
    End Sub

    ''' <summary>
    ''' Returns 0 for any alignment ID, through the Nothing-to-Integer conversion.
    ''' </summary>
    Public Function SetCadEqualPart(ByVal AlignID As String) As Integer Implements PCDLRN.IPartProgram.SetCadEqualPart
        Return Nothing
    End Function

    Public Sub ExportDataToXML(ByVal Path As String) Implements PCDLRN.IPartProgram.ExportDataToXML
    End Sub

    ''' <summary>
    ''' Nothing gives the status enum's zero value rather than a null, and ImportPlanxmlIntoExisting
    ''' does the same.
    ''' </summary>
    Public Function ImportPlanxml(ByVal xmlFileName As String) As XMLImport_StatusCode Implements PCDLRN.IPartProgram.ImportPlanxml
        Return Nothing
    End Function

    Public Function ImportPlanxmlIntoExisting(ByVal xmlFileName As String) As XMLImport_StatusCode Implements PCDLRN.IPartProgram.ImportPlanxmlIntoExisting
        Return Nothing
    End Function

    Public Sub ImportQuickFeaturesDefaults() Implements PCDLRN.IPartProgram.ImportQuickFeaturesDefaults
    End Sub

    ''' <summary>
    ''' Inserts no moves and returns False for any start and end commands; DoCollisionDetectPath
    ''' below likewise does nothing.
    ''' </summary>
    Public Function DoAutoInsertMoves(ByVal StartCommand As Command, ByVal endCommand As Command) As Boolean Implements PCDLRN.IPartProgram.DoAutoInsertMoves
        Return False
    End Function

    Public Sub DoCollisionDetectPath(ByVal StartCommand As Command, ByVal endCommand As Command) Implements PCDLRN.IPartProgram.DoCollisionDetectPath
    End Sub

    Public Sub InjectRepositoryInfo(ByVal pathXml As String, ByVal isXml As Boolean) Implements PCDLRN.IPartProgram.InjectRepositoryInfo
    End Sub

    Public Sub HighlightFeature(ByVal featureName As String, ByVal highlight As Boolean, ByVal showlabel As Boolean) Implements PCDLRN.IPartProgram.HighlightFeature
    End Sub

    ''' <summary>
    ''' Gives Nothing, so it cannot supply an array to ExecuteMiniRoutineByNameArray or
    ''' EditReferredCommandsWarningMessage.
    ''' </summary>
    Public Function GetStringArray() As StringArray Implements PCDLRN.IPartProgram.GetStringArray
        Return Nothing
    End Function

    Public Sub DoMappedImport(ByVal sensorMapping As Boolean) Implements PCDLRN.IPartProgram.DoMappedImport
    End Sub

    Public Sub DoStandardImportAndResetSensorMapping() Implements PCDLRN.IPartProgram.DoStandardImportAndResetSensorMapping
    End Sub

    Public Sub EditReferredCommandsWarningMessage(ByVal NameArray As StringArray, ByVal X As Integer, ByVal Y As Integer) Implements PCDLRN.IPartProgram.EditReferredCommandsWarningMessage
    End Sub

    Public Sub ReadMSEXml(ByVal pathFileXml As String, ByVal nameFileXml As String) Implements PCDLRN.IPartProgram.ReadMSEXml
    End Sub

    ''' <summary>
    ''' Writes no stats file and returns False, whether or not execution data is requested.
    ''' </summary>
    Public Function ExportStatsFile(ByVal fullFileName As String, ByVal useExecutionData As Boolean) As Boolean Implements PCDLRN.IPartProgram.ExportStatsFile
        Return False
    End Function

    Public Function StartMeshFromOptoCat(ByVal _port As Integer) As Boolean Implements PCDLRN.IPartProgram.StartMeshFromOptoCat
        Return False
    End Function

    Public Sub StopMeshFromOptoCat() Implements PCDLRN.IPartProgram.StopMeshFromOptoCat
    End Sub

    Public Sub CNCSetMachineName(ByVal MachineName As String) Implements PCDLRN.IPartProgram.CNCSetMachineName
    End Sub

    ''' <summary>
    ''' Returns an empty name for any index, which agrees with CNCMachineListCount being 0.
    ''' </summary>
    Public Function CNCGetMachineListName(ByVal _index As Integer) As String Implements PCDLRN.IPartProgram.CNCGetMachineListName
        Return ""
    End Function

    ''' <summary>
    ''' Starts nothing and returns 0 for any file and macro number.
    ''' </summary>
    Public Function CNCStartProgram(ByVal FileName As String, ByVal macroNumber As Integer) As Integer Implements PCDLRN.IPartProgram.CNCStartProgram
        Return 0
    End Function

    Public Sub InsertTipCommandIfRequired(ByVal insertionBefore As Command) Implements PCDLRN.IPartProgram.InsertTipCommandIfRequired
    End Sub

    ''' <summary>
    ''' Both dynamic-inspection runs return False without calling the model, unlike EXECUTE.
    ''' </summary>
    Public Function ExecuteByDynamicInspection(ByVal markAlignment As Boolean, ByVal markManualAlignmentFeature As Boolean, ByVal Mode As Integer) As Boolean Implements PCDLRN.IPartProgram.ExecuteByDynamicInspection
        Return False
    End Function

    Public Function ExecuteByDynamicInspectionEx(ByVal miniRoutineName As String, ByVal markAlignment As Boolean, ByVal markManualAlignmentFeature As Boolean, ByVal Mode As Integer) As Boolean Implements PCDLRN.IPartProgram.ExecuteByDynamicInspectionEx
        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing for any probe file, which agrees with the wrapper exposing no probes.
    ''' </summary>
    Public Function GetAllTipShankVectors(ByVal probeFile As String) As Object Implements PCDLRN.IPartProgram.GetAllTipShankVectors
        Return Nothing
    End Function

    Public Sub SetEquatorPreExecute(ByVal isMasterMode As Boolean) Implements PCDLRN.IPartProgram.SetEquatorPreExecute
    End Sub

    Public Sub SetScaleToFitLiveView(ByVal isScaleToFit As Boolean) Implements PCDLRN.IPartProgram.SetScaleToFitLiveView
    End Sub

    Public Sub SetEquatorMeasureStat(ByVal executeStat As Boolean) Implements PCDLRN.IPartProgram.SetEquatorMeasureStat
    End Sub

    ''' <summary>
    ''' Ignores every required flag and writes nothing to targetFolder; SaveRoutinePackage is
    ''' equally empty.
    ''' </summary>
    Public Sub SavePackageSettings(ByVal targetFolder As String, ByVal FileName As String, ByVal requiredPrg As Boolean, ByVal requiredCAD As Boolean, ByVal requiredProbe As Boolean, ByVal requiredAlignment As Boolean, ByVal requiredMiniRoutine As Boolean, ByVal requiredQdas As Boolean, ByVal requiredPointCloud As Boolean, ByVal requiredSubRoutine As Boolean, ByVal requiredFileIO As Boolean, ByVal requiredExternalCommand As Boolean, ByVal requiredAttachedPrg As Boolean, ByVal requiredBaiscScript As Boolean) Implements PCDLRN.IPartProgram.SavePackageSettings
    End Sub

    Public Sub SaveRoutinePackage() Implements PCDLRN.IPartProgram.SaveRoutinePackage
    End Sub

    ''' <summary>
    ''' The Live View setters below take no arguments and change nothing, and
    ''' GetLiveViewSettingsStatus returns Nothing, so no setting can be observed.
    ''' </summary>
    Public Sub SetIlluminationAdjustmentLiveView() Implements PCDLRN.IPartProgram.SetIlluminationAdjustmentLiveView
    End Sub

    Public Sub SetMagnificationOverlayLiveView() Implements PCDLRN.IPartProgram.SetMagnificationOverlayLiveView
    End Sub

    Public Sub SetLockHitTargetsLiveView() Implements PCDLRN.IPartProgram.SetLockHitTargetsLiveView
    End Sub

    Public Sub SetAutoShutterLiveView() Implements PCDLRN.IPartProgram.SetAutoShutterLiveView
    End Sub

    Public Sub SetShowcompassLiveView() Implements PCDLRN.IPartProgram.SetShowcompassLiveView
    End Sub

    Public Sub SetSnapPointsToEdgeLiveView() Implements PCDLRN.IPartProgram.SetSnapPointsToEdgeLiveView
    End Sub

    Public Sub SetShowHitTargetsLiveView() Implements PCDLRN.IPartProgram.SetShowHitTargetsLiveView
    End Sub

    Public Sub SetShowGrayScaleLiveView() Implements PCDLRN.IPartProgram.SetShowGrayScaleLiveView
    End Sub

    Public Sub SetShowSensiLightLiveView() Implements PCDLRN.IPartProgram.SetShowSensiLightLiveView
    End Sub

    Public Sub SetShowSensiFocusLiveView() Implements PCDLRN.IPartProgram.SetShowSensiFocusLiveView
    End Sub

    Public Sub SetShowAutoVoidLiveView() Implements PCDLRN.IPartProgram.SetShowAutoVoidLiveView
    End Sub

    Public Function GetLiveViewSettingsStatus() As Object Implements PCDLRN.IPartProgram.GetLiveViewSettingsStatus
        Return Nothing
    End Function

    ''' <summary>
    ''' Does nothing and exposes no result, so callers cannot read an uncertainty value afterwards.
    ''' </summary>
    Public Sub CalculateUncertainty() Implements PCDLRN.IPartProgram.CalculateUncertainty
    End Sub

#End Region

    ''' <summary>
    ''' Gives code in this assembly direct access to the wrapped model, so it can inspect or drive
    ''' the model after calls through IPartProgram; it returns the same instance the constructor
    ''' received.
    ''' </summary>
    Friend ReadOnly Property MockPartProgram As MockPartProgram
        Get
            Return _mockPartProgram
        End Get
    End Property

End Class
