' Wraps one PCDLRN part program so the rest of the program can work with it through a single
' object: every IPartProgram member is forwarded to the wrapped instance held in PP, and the class
' adds its own state such as command wrappers, a WPF collection view and links to the owning
' collection wrapper. The usual path is CreateAsync, which builds the wrapper, assigns PP, flags
' it as active when its full name matches the application's active program and, if asked, awaits
' InitAsync to read the commands and build LCVWrappedCommands. Almost every member needs PP to be
' assigned first; the forwarders cast PP to IPartProgram, so with PP Nothing they fail with a
' NullReferenceException. Several members report exceptions in a message box or swallow them and
' return a fallback value instead of throwing. Close hands the actual close to the nested
' CloseFromAsyncWorker, which runs it on a BackgroundWorker while the calling thread waits for the
' program to disappear from its parent collection.
Option Explicit On
Option Infer Off

Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.Windows
Imports Common.CommonEnumerations
Imports Common.BasisKlassen

Partial Public Class ClsPPWrapper
    Implements PCDLRN.PartProgram, INotifyPropertyChanged

    Private ReadOnly AsyncWorker As BackgroundWorker
    Private ReadOnly DoWorkEventArgs As DoWorkEventArgs

    ''' <summary>
    ''' Prefixes the captions of message boxes and the trace lines, so a warning on screen shows
    ''' which class and method raised it.
    ''' </summary>
    Const ConstClassName As String = "ClsPPWrapper"

#Region "Properties"
    ''' <summary>
    ''' Reference to the owning collection wrapper as set by CreateAsync; the two-argument
    ''' constructor sets WParent instead, and nothing in this file copies one to the other.
    ''' </summary>
    Private _WPPsValue As ClsPPsWrapper
    Public Property WPPs As ClsPPsWrapper
        Get
            Return _WPPsValue
        End Get
        Set(value As ClsPPsWrapper)
            _WPPsValue = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves PP Nothing. CreateAsync uses this constructor and assigns PP right after, and every
    ''' forwarding member fails until that happens.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(ByVal _MeasurementRoutine As PCDLRN.IPartProgram)
        Const ConstFunctionName As String = ConstClassName & " - Sub New(1)"
        ' Any exception is shown as a warning and not rethrown, so the caller always receives an
        ' instance, even when the assignment failed.
        Try
            Me.PP = _MeasurementRoutine

        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub
    ''' <param name="_Parent">Das zugeh?rige Parent-PP-Objekt</param>
    Public Sub New(ByVal _MeasurementRoutine As PCDLRN.IPartProgram,
                   ByVal _Parent As ClsPPsWrapper)
        ' Same as the single-argument constructor, but also records the owning collection wrapper
        ' in WParent.
        Const ConstFunctionName As String = ConstClassName & " - Sub New(2)"
        Try
            Me.PP = _MeasurementRoutine
            Me.WParent = _Parent
        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Command wrappers keyed by arbitrary objects. The class only stores and returns the
    ''' reference, so whoever assigns the dictionary decides its contents; the concurrent type
    ''' allows it to be filled from several threads.
    ''' </summary>
    Private _DictionaryWithFeaturesOfInterest As ConcurrentDictionary(Of Object, ClsCommandWrapper)
    Public Property DictionaryWithFeaturesOfInterest As ConcurrentDictionary(Of Object, ClsCommandWrapper)
        Get
            Return _DictionaryWithFeaturesOfInterest
        End Get
        Set(value As ConcurrentDictionary(Of Object, ClsCommandWrapper))
            _DictionaryWithFeaturesOfInterest = value
        End Set
    End Property

    ''' <summary>
    ''' Liste der Alignment-Commands
    ''' </summary>
    Private _ListOfIterAlignments As List(Of ClsAlignmentCommandWrapper)
    ''' <summary>
    ''' List of alignment command wrappers; like the dictionary above, it is only stored here and is
    ''' Nothing until a caller assigns it.
    ''' </summary>
    Public Property ListOfIterAlignments As List(Of ClsAlignmentCommandWrapper)
        Get
            Return _ListOfIterAlignments
        End Get
        Set(value As List(Of ClsAlignmentCommandWrapper))
            _ListOfIterAlignments = value
        End Set
    End Property

#End Region 'Properties

#Region "Fenster und Panes"

    ''' <summary>
    ''' In this file only the setters of WEditWindow and LCVWrappedCommands raise this event; the
    ''' other setters here do not notify, so a binding to them does not refresh on its own.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region 'Fenster und Panes

    ''' <summary>
    ''' Reaches the application object through PP; CreateAsync reads it to compare the active
    ''' program with the wrapped one.
    ''' </summary>
    Public ReadOnly Property PCD As PCDLRN.Application
        Get
            Return CType(Me.PP, PCDLRN.IPartProgram).Application
        End Get
    End Property

    ''' <summary>
    ''' The wrapped part program. All IPartProgram members below forward to this object, so it must
    ''' be set before any of them is used.
    ''' </summary>
    Private _PP As PCDLRN.PartProgram
    Public Property PP As PCDLRN.PartProgram
        Get
            Return _PP
        End Get
        Set(value As PCDLRN.PartProgram)
            _PP = value
        End Set
    End Property
    Private _WPP As ClsPPWrapper
    Public Property WPP As ClsPPWrapper
        Get
            Return _WPP
        End Get
        Set(value As ClsPPWrapper)
            _WPP = value
        End Set
    End Property

    ''' <summary>
    ''' Same object as Commands, read without the cast to IPartProgram.
    ''' </summary>
    Public ReadOnly Property Cmds As PCDLRN.Commands
        Get
            Return PP.Commands
        End Get
    End Property

    ''' <summary>
    ''' Set once by CreateAsync from a comparison of full names; nothing in this file updates it
    ''' when another program becomes active later.
    ''' </summary>
    Private _IsActivePartProgram As Boolean
    Public Property IsActivePartProgram As Boolean
        Get
            Return _IsActivePartProgram
        End Get
        Set(value As Boolean)
            _IsActivePartProgram = value
        End Set
    End Property

    Private _WrappedCommands As ClsCommandsWrapper
    Public Property WrappedCommands As ClsCommandsWrapper
        Get
            Return _WrappedCommands
        End Get
        Set(value As ClsCommandsWrapper)
            _WrappedCommands = value
        End Set
    End Property

    Private _WrappedCommandsPCD As ClsCommandsWrapperPCD
    Public Property WrappedCommandsPCD As ClsCommandsWrapperPCD
        Get
            ' Created on first read when still empty. InitAsync always assigns a new instance, so
            ' a reference taken before InitAsync runs no longer matches this property afterwards.
            If _WrappedCommandsPCD Is Nothing Then
                _WrappedCommandsPCD = New ClsCommandsWrapperPCD(Me.PP.Commands)
            End If
            Return _WrappedCommandsPCD
        End Get
        Set(value As ClsCommandsWrapperPCD)
            _WrappedCommandsPCD = value
        End Set
    End Property

    Private _WParent As ClsPPsWrapper
    Public Property WParent As ClsPPsWrapper
        Get
            Return _WParent
        End Get
        Set(value As ClsPPsWrapper)
            _WParent = value
        End Set
    End Property

    Private _WEditWindow As ClsEditWindowWrapper
    Public Property WEditWindow As ClsEditWindowWrapper
        Get
            Return _WEditWindow
        End Get
        Set(value As ClsEditWindowWrapper)
            _WEditWindow = value
            ' Notifies bindings so that views attached to the edit window wrapper pick up the new
            ' object.
            OnPropertyChanged("WEditWindow")
        End Set
    End Property

    Private _LCVWrappedCommands As System.Windows.Data.ListCollectionView
    Public Property LCVWrappedCommands As System.Windows.Data.ListCollectionView
        Get
            Return _LCVWrappedCommands
        End Get
        Set(value As System.Windows.Data.ListCollectionView)
            _LCVWrappedCommands = value
            ' Built by InitAsync over WrappedCommands; the notification lets WPF controls switch
            ' to the new view.
            OnPropertyChanged("LCVWrappedCommands")
        End Set
    End Property

    ''' <summary>
    ''' Reports False when PP or its Commands is missing, or when the current command is not a
    ''' load-probe command. Otherwise it returns the Visible flag of PP.Probes, read directly from
    ''' PP rather than through this class's Probes property, because that property sets Visible to
    ''' False before returning.
    ''' </summary>
    Public ReadOnly Property IsProbeDialogOpen As Object
        Get
            If Me.PP Is Nothing OrElse Me.PP.Commands Is Nothing Then
                Return False
            End If
            Dim _CCmd As PCDLRN.Command = Me.PP.Commands.CurrentCommand
            If Not _CCmd.IsLoadProbe Then
                Return False
            End If
            Dim _WCmd As New ClsCommandWrapper(_CCmd)
            With _WCmd.WLoadProbe
                Return Me.PP.Probes.Visible
            End With
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the command wrapper. Before InitAsync has run, WrappedCommands is Nothing, and
    ''' the resulting exception appears as a warning instead of propagating.
    ''' </summary>
    Public Sub BrowseForAlignmentID()
        Const ConstFunctionName As String = "BrowseForAlignmentID"
        Const ConstMethode As String = ConstClassName & " - " & ConstFunctionName
        Try
            WrappedCommands.BrowseForAlignmentID()
        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMethode, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a command wrapper by ID in upper case, for example "cir1" is searched as "CIR1", so
    ''' a match depends on the dictionary keys being stored in upper case. The result is Nothing
    ''' when the ID is absent or the dictionary is Nothing (the null-conditional call skips the
    ''' lookup). It is also Nothing, after a warning, when _ID or WrappedCommands is Nothing.
    ''' </summary>
    Public Function FindFeatureByID(_ID As String) As ClsCommandWrapper
        Dim _WCmd As ClsCommandWrapper = Nothing
        Try
            With WrappedCommands
                .CommandIdDictionary?.TryGetValue(_ID.ToUpper, _WCmd)
            End With
        Catch ex As Exception
            Const ConstFunctionName As String = "FindFeatureByID"
            Const ConstMethode As String = ConstClassName & " - " & ConstFunctionName
            MessageBox.Show(ex.Message, ConstMethode, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return _WCmd
    End Function

    ''' <summary>
    ''' Returns True only after it has confirmed a load-probe command is current and called
    ''' CancelChanges. It returns False when PP, Commands or Probes is missing, when another command
    ''' is current, or after an exception has been shown; the trace lines mark how far it got.
    ''' </summary>
    Public Function CloseProbeDialog() As Boolean
        Dim bRet As Boolean = False
        Const ConstFunctionName As String = "CloseProbeDialog"
        Const ConstMethode As String = ConstClassName & " - " & ConstFunctionName & ")"

        Try
            If Me.PP Is Nothing OrElse Me.PP.Commands Is Nothing OrElse Me.PP.Probes Is Nothing Then
                Return False
            End If
            Trace.WriteLine(ConstMethode & " Step 1")
            Dim _Cmds As PCDLRN.Commands = Me.PP.Commands
            Trace.WriteLine(ConstMethode & " Step 2")

            Dim _CCmd As PCDLRN.Command = _Cmds.CurrentCommand
            Trace.WriteLine(ConstMethode & " Step 3")
            ' Wraps the current command so that the wrapper's IsLoadProbe decides the case; the
            ' trace line below records that value before the check.
            Dim _WCmd As New ClsCommandWrapper(_CCmd)

            Trace.WriteLine(ConstMethode & " Step 4 " & NameOf(_WCmd.IsLoadProbe) & ":" & _WCmd.IsLoadProbe)
            If Not _WCmd.IsLoadProbe Then
                Return False
            End If
            Trace.WriteLine(ConstMethode & " Step 5")
            ' Builds a fresh wrapper over PP.Probes instead of using the cached ProbesWrapper
            ' property, whose first read would go through the Probes getter and set Visible to
            ' False before the cancel.
            Dim _WProbes As New ClsProbesWrapper(PP.Probes)

            _WProbes.CancelChanges()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMethode, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return bRet
    End Function

    Public Overrides Function ToString() As String
        If Not String.IsNullOrEmpty(Me.Name) Then
            ' For a program named "Part1" that is shown, this gives "Part1 (Visible = True)". An
            ' empty name falls back to Object.ToString, which returns the type's full name; with
            ' PP Nothing, reading Name throws.
            Return String.Format(Globalization.CultureInfo.CurrentCulture, "{0} (Visible = {1})", Me.Name, Visible.ToString())
        End If
        Return MyBase.ToString()
    End Function
    ''' <summary>
    ''' Zeitgesteuert schlie?en
    ''' </summary>
    Public Sub Close()
        ' The constructor of CloseFromAsyncWorker does all the work and blocks this call for up to
        ' about 15 seconds while it waits for the close; the instance is not used afterwards.
        Dim tmp As New CloseFromAsyncWorker(Me.PP)
    End Sub

    ''' <summary>
    ''' Each forwarding member from here on casts PP to IPartProgram and calls the same member, so
    ''' results, side effects and exceptions are those of the wrapped program.
    ''' </summary>
    Public Function Export(Name As String) As Boolean Implements PCDLRN.IPartProgram.Export
        Return CType(PP, PCDLRN.IPartProgram).Export(Name)
    End Function

    Public Function Import(Name As String) As Boolean Implements PCDLRN.IPartProgram.Import
        Return CType(PP, PCDLRN.IPartProgram).Import(Name)
    End Function

    Public Function Quit() As Boolean Implements PCDLRN.IPartProgram.Quit
        Return CType(PP, PCDLRN.IPartProgram).Quit()
    End Function

    Public Function Save() As Boolean Implements PCDLRN.IPartProgram.Save
        Return CType(PP, PCDLRN.IPartProgram).Save()
    End Function

    Public Function SaveAs(Name As String) As Boolean Implements PCDLRN.IPartProgram.SaveAs
        Return CType(PP, PCDLRN.IPartProgram).SaveAs(Name)
    End Function

    Public Sub Activate() Implements PCDLRN.IPartProgram.Activate
        CType(PP, PCDLRN.IPartProgram).Activate()
    End Sub

    Public Function EXECUTE() As Boolean Implements PCDLRN.IPartProgram.EXECUTE
        Return CType(PP, PCDLRN.IPartProgram).EXECUTE()
    End Function

    Public Function AsyncExecute() As Boolean Implements PCDLRN.IPartProgram.AsyncExecute
        Return CType(PP, PCDLRN.IPartProgram).AsyncExecute()
    End Function

    Public Function GetVariableValue(VarName As String) As PCDLRN.Variable Implements PCDLRN.IPartProgram.GetVariableValue
        Return CType(PP, PCDLRN.IPartProgram).GetVariableValue(VarName)
    End Function

    Public Function SetVariableValue(VarName As String, Value As PCDLRN.Variable) As Boolean Implements PCDLRN.IPartProgram.SetVariableValue
        Return CType(PP, PCDLRN.IPartProgram).SetVariableValue(VarName, Value)
    End Function

    Public Sub RefreshPart() Implements PCDLRN.IPartProgram.RefreshPart
        CType(PP, PCDLRN.IPartProgram).RefreshPart()
    End Sub

    ''' <summary>
    ''' A ClsCommandWrapper passed in is replaced by the PCDLRN command it holds, so the wrapped
    ''' program receives its own command objects. Any other command is passed through unchanged.
    ''' </summary>
    Public Function SetExecutionBlock(StartCommand As PCDLRN.Command, endCommand As PCDLRN.Command) As Boolean Implements PCDLRN.IPartProgram.SetExecutionBlock
        Dim _StartCommand As PCDLRN.Command = StartCommand
        Dim _endCommand As PCDLRN.Command = endCommand

        If TypeOf StartCommand Is ClsCommandWrapper Then
            _StartCommand = CType(StartCommand, ClsCommandWrapper).Command
        End If
        If TypeOf endCommand Is ClsCommandWrapper Then
            _endCommand = CType(endCommand, ClsCommandWrapper).Command
        End If

        Return CType(PP, PCDLRN.IPartProgram).SetExecutionBlock(_StartCommand, _endCommand)
    End Function

    Public Function ExecuteByDynamicInspection(markAlignment As Boolean, markManualAlignmentFeature As Boolean, Mode As Integer) As Boolean Implements PCDLRN.IPartProgram.ExecuteByDynamicInspection
        Return CType(PP, PCDLRN.IPartProgram).ExecuteByDynamicInspection(markAlignment, markManualAlignmentFeature, Mode)
    End Function

    Public Function ExecuteByDynamicInspectionEx(miniRoutineName As String, markAlignment As Boolean, markManualAlignmentFeature As Boolean, Mode As Integer) As Boolean Implements PCDLRN.IPartProgram.ExecuteByDynamicInspectionEx
        Return CType(PP, PCDLRN.IPartProgram).ExecuteByDynamicInspectionEx(miniRoutineName, markAlignment, markManualAlignmentFeature, Mode)
    End Function

    ''' <summary>
    ''' Declared to satisfy the events interface of IPartProgram. No code in this file raises them
    ''' or subscribes to the events of PP, so handlers attached here receive nothing from this file.
    ''' </summary>
    Public Event OnObjectAboutToExecute(obj As PCDLRN.Command, ByRef canExecute As Integer) Implements PCDLRN.IPartProgramEvents_Event.OnObjectAboutToExecute
    Public Event OnObjectExecuted(obj As PCDLRN.Command, result As Integer) Implements PCDLRN.IPartProgramEvents_Event.OnObjectExecuted
    Public Event OnStartExecution(executionType As Integer) Implements PCDLRN.IPartProgramEvents_Event.OnStartExecution
    Public Event OnEndExecution() Implements PCDLRN.IPartProgramEvents_Event.OnEndExecution
    Public Event OnAddObject(obj As Object, result As Integer) Implements PCDLRN.IPartProgramEvents_Event.OnAddObject
    Public Event OnExecuteDialogErrorMsg(message As String, result As Integer) Implements PCDLRN.IPartProgramEvents_Event.OnExecuteDialogErrorMsg
    Public Event OnExecuteDialogStatusMsg(message As String) Implements PCDLRN.IPartProgramEvents_Event.OnExecuteDialogStatusMsg
    Public Event OnObjectAboutToExecute2(obj As PCDLRN.Command, ByRef canExecute As Integer, ByRef returnMsg As String) Implements PCDLRN.IPartProgramEvents_Event.OnObjectAboutToExecute2
    Public Event OnObjectExecuted2(obj As PCDLRN.Command, result As Integer, errorLevel As Integer) Implements PCDLRN.IPartProgramEvents_Event.OnObjectExecuted2
    Public Event OnGuess(ByRef _cmd As PCDLRN.Command, ByRef _type As Integer) Implements PCDLRN.IPartProgramEvents_Event.OnGuess
    Public Event OnStartCollisionDetect() Implements PCDLRN.IPartProgramEvents_Event.OnStartCollisionDetect
    Public Event OnAddCollisionDetected(_collision As Object) Implements PCDLRN.IPartProgramEvents_Event.OnAddCollisionDetected
    Public Event OnEndCollisionDetect() Implements PCDLRN.IPartProgramEvents_Event.OnEndCollisionDetect
    Public Event OnReportPrintStart() Implements PCDLRN.IPartProgramEvents_Event.OnReportPrintStart
    Public Event OnReportPrintEnd() Implements PCDLRN.IPartProgramEvents_Event.OnReportPrintEnd

    ''' <summary>
    ''' Reads and writes go straight to the wrapped program; the wrapper keeps no copy of the value.
    ''' </summary>
    Public Property PartName As String Implements PCDLRN.IPartProgram.PartName
        Get
            Return CType(PP, PCDLRN.IPartProgram).PartName
        End Get
        Set(value As String)
            CType(PP, PCDLRN.IPartProgram).PartName = value
        End Set
    End Property

    Public ReadOnly Property Path As String Implements PCDLRN.IPartProgram.Path
        Get
            Return CType(PP, PCDLRN.IPartProgram).Path
        End Get
    End Property

    Public Property RevisionNumber As String Implements PCDLRN.IPartProgram.RevisionNumber
        Get
            Return CType(PP, PCDLRN.IPartProgram).RevisionNumber
        End Get
        Set(value As String)
            CType(PP, PCDLRN.IPartProgram).RevisionNumber = value
        End Set
    End Property

    Public Property SerialNumber As String Implements PCDLRN.IPartProgram.SerialNumber
        Get
            Return CType(PP, PCDLRN.IPartProgram).SerialNumber
        End Get
        Set(value As String)
            CType(PP, PCDLRN.IPartProgram).SerialNumber = value
        End Set
    End Property

    Public ReadOnly Property FullName As String Implements PCDLRN.IPartProgram.FullName
        Get
            Return CType(PP, PCDLRN.IPartProgram).FullName
        End Get
    End Property

    Public ReadOnly Property Name As String Implements PCDLRN.IPartProgram.Name
        Get
            Return CType(PP, PCDLRN.IPartProgram).Name
        End Get
    End Property

    Public Property Visible As Boolean Implements PCDLRN.IPartProgram.Visible
        Get
            Return CType(PP, PCDLRN.IPartProgram).Visible
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).Visible = value
        End Set
    End Property

    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.IPartProgram.Application
        Get
            Return CType(PP, PCDLRN.IPartProgram).Application
        End Get
    End Property

    Public ReadOnly Property Parent As PCDLRN.PartPrograms Implements PCDLRN.IPartProgram.Parent
        Get
            Return CType(PP, PCDLRN.IPartProgram).Parent
        End Get
    End Property

    Public ReadOnly Property EditWindow As PCDLRN.EditWindow Implements PCDLRN.IPartProgram.EditWindow
        Get
            Return CType(PP, PCDLRN.IPartProgram).EditWindow
        End Get
    End Property

    Public ReadOnly Property Commands As PCDLRN.Commands Implements PCDLRN.IPartProgram.Commands
        Get
            Return CType(PP, PCDLRN.IPartProgram).Commands
        End Get
    End Property

    Public ReadOnly Property OldBasic As PCDLRN.OldBasic Implements PCDLRN.IPartProgram.OldBasic
        Get
            Return CType(PP, PCDLRN.IPartProgram).OldBasic
        End Get
    End Property

    Public ReadOnly Property CadWindows As PCDLRN.CadWindows Implements PCDLRN.IPartProgram.CadWindows
        Get
            Return CType(PP, PCDLRN.IPartProgram).CadWindows
        End Get
    End Property

    Public ReadOnly Property Tools As PCDLRN.Tools Implements PCDLRN.IPartProgram.Tools
        Get
            Return CType(PP, PCDLRN.IPartProgram).Tools
        End Get
    End Property

    ''' <summary>
    ''' Each read sets the Visible flag of the probes object to False and then reads Probes again
    ''' for the return value, so merely reading this property hides the probe dialog.
    ''' </summary>
    Public ReadOnly Property Probes As PCDLRN.Probes Implements PCDLRN.IPartProgram.Probes
        Get
            With CType(PP, PCDLRN.IPartProgram)
                CType(.Probes, PCDLRN.IProbes).Visible = False
                Return .Probes
            End With
        End Get
    End Property


    Private _ProbesWrapper As ClsProbesWrapper
    ''' <summary>
    ''' Created once through the Probes getter, so the first read also hides the probe dialog. After
    ''' that the cached wrapper is returned, even if PP is replaced later.
    ''' </summary>
    <CategoryAttribute("Dialog opens unwanted")>
    Public ReadOnly Property ProbesWrapper As ClsProbesWrapper
        Get
            If _ProbesWrapper Is Nothing Then
                _ProbesWrapper = New ClsProbesWrapper(Probes)
            End If
            Return _ProbesWrapper
        End Get
    End Property

    Public ReadOnly Property ActiveMachine As PCDLRN.Machine Implements PCDLRN.IPartProgram.ActiveMachine
        Get
            Return CType(PP, PCDLRN.IPartProgram).ActiveMachine
        End Get
    End Property


    Public ReadOnly Property Units As PCDLRN.UNITTYPE Implements PCDLRN.IPartProgram.Units
        Get
            Return CType(PP, PCDLRN.IPartProgram).Units
        End Get
    End Property

    Public ReadOnly Property Speed As Integer Implements PCDLRN.IPartProgram.Speed
        Get
            Return CType(PP, PCDLRN.IPartProgram).Speed
        End Get
    End Property

    Public Property ExecuteDialogVisible As Boolean Implements PCDLRN.IPartProgram.ExecuteDialogVisible
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecuteDialogVisible
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).ExecuteDialogVisible = value
        End Set
    End Property

    Public ReadOnly Property MasterSlaveDlg As PCDLRN.MasterSlaveDlg Implements PCDLRN.IPartProgram.MasterSlaveDlg
        Get
            ' Like Probes, every read sets the dialog's Visible to False first, here through the
            ' IMasterSlaveDialog interface.
            With CType(PP, PCDLRN.IPartProgram)
                DirectCast(.MasterSlaveDlg, PCDLRN.IMasterSlaveDialog).Visible = False
                Return .MasterSlaveDlg
            End With
        End Get
    End Property

    Private _MasterSlaveDlgWrapper As ClsMasterSlaveDlgWrapper
    ''' <summary>
    ''' Cached on first read, which goes through MasterSlaveDlg and so also hides that dialog.
    ''' </summary>
    <CategoryAttribute("Dialog opens unwanted")>
    Public ReadOnly Property MasterSlaveDlgWrapper As ClsMasterSlaveDlgWrapper
        Get
            If _MasterSlaveDlgWrapper Is Nothing Then
                _MasterSlaveDlgWrapper = New ClsMasterSlaveDlgWrapper(MasterSlaveDlg)
            End If
            Return _MasterSlaveDlgWrapper
        End Get
    End Property

    Public ReadOnly Property ConnectedToSlave As Boolean Implements PCDLRN.IPartProgram.ConnectedToSlave
        Get
            Return CType(PP, PCDLRN.IPartProgram).ConnectedToSlave
        End Get
    End Property

    Public ReadOnly Property ConnectedToMaster As Boolean Implements PCDLRN.IPartProgram.ConnectedToMaster
        Get
            Return CType(PP, PCDLRN.IPartProgram).ConnectedToMaster
        End Get
    End Property

    Public ReadOnly Property ExecutionWasCancelled As Boolean Implements PCDLRN.IPartProgram.ExecutionWasCancelled
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecutionWasCancelled
        End Get
    End Property

    Public ReadOnly Property CadModel As PCDLRN.CadModel Implements PCDLRN.IPartProgram.CadModel
        Get
            Return CType(PP, PCDLRN.IPartProgram).CadModel
        End Get
    End Property

    Public ReadOnly Property PartProgramSettings As PCDLRN.PartProgramSettings Implements PCDLRN.IPartProgram.PartProgramSettings
        Get
            Return CType(PP, PCDLRN.IPartProgram).PartProgramSettings
        End Get
    End Property

    Public ReadOnly Property ConnectedInDriveMode As Boolean Implements PCDLRN.IPartProgram.ConnectedInDriveMode
        Get
            Return CType(PP, PCDLRN.IPartProgram).ConnectedInDriveMode
        End Get
    End Property

    Public ReadOnly Property ConnectedInRelayMode As Boolean Implements PCDLRN.IPartProgram.ConnectedInRelayMode
        Get
            Return CType(PP, PCDLRN.IPartProgram).ConnectedInRelayMode
        End Get
    End Property

    Public ReadOnly Property ExecutedCommands As PCDLRN.ExecutedCommands Implements PCDLRN.IPartProgram.ExecutedCommands
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecutedCommands
        End Get
    End Property

    Public ReadOnly Property EditWindowTextAll As String Implements PCDLRN.IPartProgram.EditWindowTextAll
        Get
            Return CType(PP, PCDLRN.IPartProgram).EditWindowTextAll
        End Get
    End Property

    Public Property StatsCount As Integer Implements PCDLRN.IPartProgram.StatsCount
        Get
            Return CType(PP, PCDLRN.IPartProgram).StatsCount
        End Get
        Set(value As Integer)
            CType(PP, PCDLRN.IPartProgram).StatsCount = value
        End Set
    End Property

    Public ReadOnly Property ReportWindow As PCDLRN.ReportWindow Implements PCDLRN.IPartProgram.ReportWindow
        Get
            Return CType(PP, PCDLRN.IPartProgram).ReportWindow
        End Get
    End Property

    Public Property CurrentArm As Integer Implements PCDLRN.IPartProgram.CurrentArm
        Get
            Return CType(PP, PCDLRN.IPartProgram).CurrentArm
        End Get
        Set(value As Integer)
            CType(PP, PCDLRN.IPartProgram).CurrentArm = value
        End Set
    End Property

    Public ReadOnly Property NoActiveProbesObject As Boolean Implements PCDLRN.IPartProgram.NoActiveProbesObject
        Get
            Return CType(PP, PCDLRN.IPartProgram).NoActiveProbesObject
        End Get
    End Property

    Public ReadOnly Property CurrentProbeName As String Implements PCDLRN.IPartProgram.CurrentProbeName
        Get
            Return CType(PP, PCDLRN.IPartProgram).CurrentProbeName
        End Get
    End Property

    Public Property ShowAllIDs As Boolean Implements PCDLRN.IPartProgram.ShowAllIDs
        Get
            Return CType(PP, PCDLRN.IPartProgram).ShowAllIDs
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).ShowAllIDs = value
        End Set
    End Property

    Public ReadOnly Property QuickStart As PCDLRN.QuickStart Implements PCDLRN.IPartProgram.QuickStart
        Get
            Return CType(PP, PCDLRN.IPartProgram).QuickStart
        End Get
    End Property

    Public Property ReadoutEnabled As Boolean Implements PCDLRN.IPartProgram.ReadoutEnabled
        Get
            Return CType(PP, PCDLRN.IPartProgram).ReadoutEnabled
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).ReadoutEnabled = value
        End Set
    End Property

    Public ReadOnly Property BundledStations As PCDLRN.BundledStations Implements PCDLRN.IPartProgram.BundledStations
        Get
            Return CType(PP, PCDLRN.IPartProgram).BundledStations
        End Get
    End Property

    Public ReadOnly Property OutputFileName As String Implements PCDLRN.IPartProgram.OutputFileName
        Get
            Return CType(PP, PCDLRN.IPartProgram).OutputFileName
        End Get
    End Property


    Public Property ExecOptStopButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptStopButtonVisible
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecOptStopButtonVisible
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).ExecOptStopButtonVisible = value
        End Set
    End Property

    Public Property ExecOptSkipButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptSkipButtonVisible
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecOptSkipButtonVisible
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).ExecOptSkipButtonVisible = value
        End Set
    End Property

    Public Property ExecOptContinueButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptContinueButtonVisible
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecOptContinueButtonVisible
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).ExecOptContinueButtonVisible = value
        End Set
    End Property

    Public Property ExecOptJumpButtonVisible As Boolean Implements PCDLRN.IPartProgram.ExecOptJumpButtonVisible
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecOptJumpButtonVisible
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).ExecOptJumpButtonVisible = value
        End Set
    End Property

    Public Property MarkChildMode As Boolean Implements PCDLRN.IPartProgram.MarkChildMode
        Get
            Return CType(PP, PCDLRN.IPartProgram).MarkChildMode
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).MarkChildMode = value
        End Set
    End Property

    Public Property MarkParentMode As Boolean Implements PCDLRN.IPartProgram.MarkParentMode
        Get
            Return CType(PP, PCDLRN.IPartProgram).MarkParentMode
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).MarkParentMode = value
        End Set
    End Property

    Public Property MarkNewAlignmentMode As Integer Implements PCDLRN.IPartProgram.MarkNewAlignmentMode
        Get
            Return CType(PP, PCDLRN.IPartProgram).MarkNewAlignmentMode
        End Get
        Set(value As Integer)
            CType(PP, PCDLRN.IPartProgram).MarkNewAlignmentMode = value
        End Set
    End Property

    Public ReadOnly Property ProgramVersionSchema As Integer Implements PCDLRN.IPartProgram.ProgramVersionSchema
        Get
            Return CType(PP, PCDLRN.IPartProgram).ProgramVersionSchema
        End Get
    End Property

    Public ReadOnly Property ProgramVersionName As String Implements PCDLRN.IPartProgram.ProgramVersionName
        Get
            Return CType(PP, PCDLRN.IPartProgram).ProgramVersionName
        End Get
    End Property

    Public ReadOnly Property RoutineExecutionTimeManager As PCDLRN.RoutineExecutionTimeManager Implements PCDLRN.IPartProgram.RoutineExecutionTimeManager
        Get
            Return CType(PP, PCDLRN.IPartProgram).RoutineExecutionTimeManager
        End Get
    End Property

    Public Property OutputFileIndex As Integer Implements PCDLRN.IPartProgram.OutputFileIndex
        Get
            Return CType(PP, PCDLRN.IPartProgram).OutputFileIndex
        End Get
        Set(value As Integer)
            CType(PP, PCDLRN.IPartProgram).OutputFileIndex = value
        End Set
    End Property

    Public ReadOnly Property ProbeToolBoxPages As PCDLRN.ProbeToolBoxPages Implements PCDLRN.IPartProgram.ProbeToolBoxPages
        Get
            Return CType(PP, PCDLRN.IPartProgram).ProbeToolBoxPages
        End Get
    End Property

    Public Property LaserSequentialExecution As Boolean Implements PCDLRN.IPartProgram.LaserSequentialExecution
        Get
            Return CType(PP, PCDLRN.IPartProgram).LaserSequentialExecution
        End Get
        Set(value As Boolean)
            CType(PP, PCDLRN.IPartProgram).LaserSequentialExecution = value
        End Set
    End Property

    Public ReadOnly Property OptimizePath As PCDLRN.OptimizePath Implements PCDLRN.IPartProgram.OptimizePath
        Get
            Return CType(PP, PCDLRN.IPartProgram).OptimizePath
        End Get
    End Property

    Public Property PartGuid As String Implements PCDLRN.IPartProgram.PartGuid
        Get
            Return CType(PP, PCDLRN.IPartProgram).PartGuid
        End Get
        Set(value As String)
            CType(PP, PCDLRN.IPartProgram).PartGuid = value
        End Set
    End Property

    Public ReadOnly Property IsModified As Boolean Implements PCDLRN.IPartProgram.IsModified
        Get
            Try
                ' Any exception from the wrapped program, including one caused by PP being
                ' Nothing, is swallowed and read as "not modified".
                Return CType(PP, PCDLRN.IPartProgram).IsModified
            Catch ex As Exception

            End Try
            Return False
        End Get
    End Property

    Public ReadOnly Property LIVWindow As PCDLRN.LIVWindow Implements PCDLRN.IPartProgram.LIVWindow
        Get
            Return CType(PP, PCDLRN.IPartProgram).LIVWindow
        End Get
    End Property

    Public Property ExcelFileName As String Implements PCDLRN.IPartProgram.ExcelFileName
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExcelFileName
        End Get
        Set(value As String)
            CType(PP, PCDLRN.IPartProgram).ExcelFileName = value
        End Set
    End Property

    Public Property ExcelFileIndex As Integer Implements PCDLRN.IPartProgram.ExcelFileIndex
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExcelFileIndex
        End Get
        Set(value As Integer)
            CType(PP, PCDLRN.IPartProgram).ExcelFileIndex = value
        End Set
    End Property

    Public Property ExcelFileMethod As Integer Implements PCDLRN.IPartProgram.ExcelFileMethod
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExcelFileMethod
        End Get
        Set(value As Integer)
            CType(PP, PCDLRN.IPartProgram).ExcelFileMethod = value
        End Set
    End Property

    Public ReadOnly Property MeshOptoCatHasStarted As Boolean Implements PCDLRN.IPartProgram.MeshOptoCatHasStarted
        Get
            Try
                ' Failures read as False, just as in IsModified, so a failed query cannot be told
                ' apart from a process that has not started.
                Return CType(PP, PCDLRN.IPartProgram).MeshOptoCatHasStarted
            Catch ex As Exception

            End Try
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Only the getter forwards; the setter has no body, so assignments are ignored.
    ''' </summary>
    Public Property _Name As String Implements PCDLRN.IPartProgram._Name
        Get
            Return CType(PP, PCDLRN.IPartProgram)._Name
        End Get
        Set(value As String)
        End Set
    End Property

    Public ReadOnly Property CNCOutputFileName As String Implements PCDLRN.IPartProgram.CNCOutputFileName
        Get
            ' Starts empty and keeps that value if the wrapped call throws, so an empty string can
            ' mean either no file name or a failed query.
            Dim _ret As String = String.Empty
            Try
                _ret = CType(PP, PCDLRN.IPartProgram).CNCOutputFileName
            Catch ex As Exception

            End Try
            Return _ret
        End Get
    End Property

    Public ReadOnly Property CNCLastRoutineName As String Implements PCDLRN.IPartProgram.CNCLastRoutineName
        Get
            ' Same fallback as CNCOutputFileName: any exception leaves the empty string.
            Dim _Ret As String = String.Empty
            Try
                _Ret = CType(PP, PCDLRN.IPartProgram).CNCLastRoutineName
            Catch ex As Exception

            End Try
            Return _Ret

        End Get
    End Property

    Public ReadOnly Property CNCMacroNumber As Integer Implements PCDLRN.IPartProgram.CNCMacroNumber
        Get
            ' Starts at -1 and keeps it if the call throws, so a caller sees -1 on failure.
            Dim _I As Integer = -1
            Try
                _I = CType(PP, PCDLRN.IPartProgram).CNCMacroNumber

            Catch ex As Exception

            End Try
            Return _I
        End Get
    End Property

    Public Property CNCMachineIndex As Integer Implements PCDLRN.IPartProgram.CNCMachineIndex
        Get
            ' Same -1 fallback on read; the setter below swallows exceptions as well, so a failed
            ' assignment goes unreported.
            Dim _I As Integer = -1
            Try
                _I = CType(PP, PCDLRN.IPartProgram).CNCMachineIndex

            Catch ex As Exception

            End Try
            Return _I
        End Get
        Set(value As Integer)
            Try
                CType(PP, PCDLRN.IPartProgram).CNCMachineIndex = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public ReadOnly Property CNCMachineName As String Implements PCDLRN.IPartProgram.CNCMachineName
        Get
            ' Empty string on any exception, as with the other CNC text properties.
            Dim _Ret As String = String.Empty
            Try
                _Ret = CType(PP, PCDLRN.IPartProgram).CNCMachineName
            Catch ex As Exception

            End Try
            Return _Ret
        End Get
    End Property

    Public ReadOnly Property CNCMachineID As Integer Implements PCDLRN.IPartProgram.CNCMachineID
        Get
            ' Returns -1 when the wrapped call throws.
            Dim _I As Integer = -1
            Try
                _I = CType(PP, PCDLRN.IPartProgram).CNCMachineID

            Catch ex As Exception

            End Try
            Return _I
        End Get
    End Property

    Public ReadOnly Property CNCMachineListCount As Integer Implements PCDLRN.IPartProgram.CNCMachineListCount
        Get
            ' Returns -1 on failure, which a caller can tell apart from a real count because a
            ' count is never negative.
            Dim _I As Integer = -1
            Try
                _I = CType(PP, PCDLRN.IPartProgram).CNCMachineListCount

            Catch ex As Exception

            End Try
            Return _I
        End Get
    End Property

    Public Property GDTStandard As PCDLRN.GDTTYPE Implements PCDLRN.IPartProgram.GDTStandard
        Get
            Dim _GDTTYPE As PCDLRN.GDTTYPE
            Try
                _GDTTYPE = CType(PP, PCDLRN.IPartProgram).GDTStandard
            Catch ex As Exception
                ' On failure it returns -1 cast to the enumeration type, a value the caller has to
                ' check for explicitly; the setter below does not catch.
                _GDTTYPE = CType(-1, PCDLRN.GDTTYPE)
            End Try
            Return _GDTTYPE
        End Get
        Set(value As PCDLRN.GDTTYPE)
            CType(PP, PCDLRN.IPartProgram).GDTStandard = value
        End Set
    End Property

    Public Property ExecutionTimeCalibrationMode As Boolean Implements PCDLRN.IPartProgram.ExecutionTimeCalibrationMode
        Get
            Return CType(PP, PCDLRN.IPartProgram).ExecutionTimeCalibrationMode
        End Get
        Set(value As Boolean)
            ' Forwarded directly with no exception handling, unlike the CNC properties above.
            CType(PP, PCDLRN.IPartProgram).ExecutionTimeCalibrationMode = value
        End Set
    End Property


#Region "Closing in async worker"
    ''' <summary>
    ''' Closes a part program on a BackgroundWorker thread while the constructor waits for it to
    ''' leave the parent collection, for at most 15 seconds.
    ''' </summary>
    Public Class CloseFromAsyncWorker
        Private ReadOnly AsyncWorker As BackgroundWorker
        Private PP As PCDLRN.PartProgram

        Public Sub New(_PP As PCDLRN.PartProgram)
            Const ConstFunctionName As String = NameOf(CloseFromAsyncWorker) & " - Sub New()"
            Try
                ' A new worker per instance, so at the IsBusy check below it has not started yet
                ' and RunWorkerAsync is what begins the close.
                AsyncWorker = New BackgroundWorker()
                Me.PP = _PP
                ' The parent collection and the full name are read before the close starts, so the
                ' polling loop never touches PP after it has been closed.
                Dim _PartPrograms As PCDLRN.PartPrograms = CType(Me.PP, PCDLRN.IPartProgram).Parent
                Dim _Fullname As String = CType(Me.PP, PCDLRN.IPartProgram).FullName

                ' Zuweisung des Ereignishandlers f?r den async Worker
                AddHandler AsyncWorker.ProgressChanged, AddressOf bwAsync_ProgressChanged
                ' The completion handler is raised through the synchronization context captured at
                ' RunWorkerAsync. When this constructor runs on a UI thread, the completion
                ' handler therefore runs only after the constructor has returned.
                AddHandler AsyncWorker.RunWorkerCompleted, AddressOf bwAsync_RunWorkerCompleted
                AddHandler AsyncWorker.DoWork, AddressOf bwAsync_DoWork
                ' Progress reporting is enabled, but DoWork never calls ReportProgress, so the
                ' progress handler is not reached.
                AsyncWorker.WorkerReportsProgress = True

                If AsyncWorker.IsBusy Then
                    AsyncWorker.CancelAsync()
                Else
                    AsyncWorker.RunWorkerAsync()
                End If

                ' The loop ends as soon as the collection no longer returns the program by name,
                ' or once 15000 ms have passed. For example, if the close completes 2.4 s after
                ' the start, the checks at about 0 s, 1 s and 2 s still find it, and the check at
                ' about 3 s ends the loop. If Item throws instead of returning Nothing, the catch
                ' below shows the message and the wait ends.
                Dim bIsActive As Boolean = True
                Dim iTimeOut As Integer = 15000
                Dim _S As Stopwatch = New Stopwatch
                _S.Start()

                ' Each pass sleeps 1000 ms, so there are at most about 16 checks; the calling
                ' thread is blocked for the whole wait.
                While bIsActive And _S.ElapsedMilliseconds < iTimeOut

                    If CType(_PartPrograms, PCDLRN.IPartPrograms).Item(_Fullname) Is Nothing Then
                        bIsActive = False
                    Else
                        System.Threading.Thread.Sleep(1000)
                    End If
                End While
                _S.Stop()

            Catch ex As Exception
                MessageBox.Show(ex.Message, ConstFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub
        ''' <summary>
        ''' Only replaces the stored program; it does not start another close.
        ''' </summary>
        Public Sub Close(_PP As PCDLRN.PartProgram)
            Me.PP = _PP

        End Sub
        ''' <summary>
        ''' Runs on a thread-pool thread. Exceptions from Close are caught and shown here, so they
        ''' never reach e.Error in the completion handler.
        ''' </summary>
        Private Sub bwAsync_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
            Const ConstFunctionName As String = NameOf(CloseFromAsyncWorker) & " - " & NameOf(bwAsync_DoWork) & "()"
            Try
                Trace.WriteLine(ConstFunctionName)
                CType(Me.PP, PCDLRN.IPartProgram).Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, ConstFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Shows an error the worker itself passed on; a cancellation needs no action, and a normal
        ''' completion needs none either.
        ''' </summary>
        Private Sub bwAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
            Const ConstFunctionName As String = NameOf(CloseFromAsyncWorker) & " - " & NameOf(bwAsync_RunWorkerCompleted) & "()"
            Try
                If e.Error IsNot Nothing Then
                    ' ... Although Close may return without throwing an exception if the PP
                    ' doesn't exist, an exception is very likely to be thrown here.
                    MessageBox.Show(e.Error.Message)

                ElseIf e.Cancelled Then

                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, ConstFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Receives progress reports; there is nothing to display, so the handler does no work.
        ''' </summary>
        Private Sub bwAsync_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
            Const ConstFunctionName As String = NameOf(CloseFromAsyncWorker) & " - " & NameOf(bwAsync_ProgressChanged) & "()"
        End Sub

    End Class
#End Region 'Closing in async worker

#Region "Async InitAsyn"
    ''' <summary>
    ''' Builds a wrapper for one part program and returns Nothing when the requested initialisation
    ''' fails or is cancelled. When _IsCreateWrappedCommands is False, the wrapper comes back
    ''' without WrappedCommands or LCVWrappedCommands, and only WrappedCommandsPCD can be created
    ''' lazily on first read.
    ''' </summary>
    Public Shared Async Function CreateAsync(_wPPs As ClsPPsWrapper, _IsCreateWrappedCommands As Boolean,
                                              _MeasurementRoutine As PCDLRN.PartProgram,
                                              progress As IProgress(Of ClsStatusBarInfo), ct As System.Threading.CancellationToken) As _
                                                  Task(Of ClsPPWrapper)
        Dim _ClsPPWrapper As New ClsPPWrapper
        _ClsPPWrapper.WPPs = _wPPs
        _ClsPPWrapper.PP = _MeasurementRoutine
        ' When there is no active program, the null-conditional gives Nothing, and the
        ' case-sensitive comparison is False unless the routine's full name is also Nothing. Two
        ' names that differ only in letter case do not match.
        If String.Equals(CType(_ClsPPWrapper.PCD, PCDLRN.IApplication).ActivePartProgram?.FullName, CType(_MeasurementRoutine, PCDLRN.IPartProgram).FullName) Then
            _ClsPPWrapper.IsActivePartProgram = True
        End If
        If _IsCreateWrappedCommands Then
            Dim bCtrlStatus As Boolean = Await _ClsPPWrapper.InitAsync(progress, ct)
            If Not bCtrlStatus Then
                Return Nothing
            End If
        End If

        Return _ClsPPWrapper
    End Function

    ''' <summary>
    ''' Works in this order: check for cancellation, wrap the raw commands, await
    ''' ClsCommandsWrapper.CreateAsync (which receives this wrapper), check the read result, then
    ''' build the view. True means every step succeeded.
    ''' </summary>
    Public Async Function InitAsync(ByVal progress As IProgress(Of ClsStatusBarInfo), ct As System.Threading.CancellationToken) As Task(Of Boolean)
        Const ConstFunctionName As String = NameOf(InitAsync)
        Const ConstMessage As String = ConstClassName & " - " & ConstFunctionName

        Try
            ct.ThrowIfCancellationRequested()
            Me.WrappedCommandsPCD = New ClsCommandsWrapperPCD(Me.PP.Commands)
            ' WrappedCommands is assigned before its result is checked, so on a failed read it
            ' stays set with whatever was read, while LCVWrappedCommands is not created.
            Me.WrappedCommands = Await ClsCommandsWrapper.CreateAsync(Me, progress, ct)

            If WrappedCommands.ReadResult <> ENUM_MESSPROGRAMME_EINLESEN.OK Then
                Return False
            End If
            ' The view is built over WrappedCommands as a list; its setter raises PropertyChanged
            ' so bound controls change to it.
            Me.LCVWrappedCommands = New System.Windows.Data.ListCollectionView(Me.WrappedCommands)

            Return True

        Catch ex As OperationCanceledException
            ' Cancellation, including the TaskCanceledException of awaited tasks, ends quietly
            ' with False, while any other exception is shown before returning False.
            Return False

        Catch ex As Exception
            MessageBox.Show(ex.Message, ConstMessage, MessageBoxButton.OK, MessageBoxImage.Warning)
            Return False
        End Try
    End Function

#End Region 'Async InitAsyn

End Class 'ClsPPWrapper
