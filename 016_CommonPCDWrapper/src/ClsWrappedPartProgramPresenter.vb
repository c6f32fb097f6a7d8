Imports Xceed.Wpf.Toolkit.PropertyGrid
Imports Xceed.Wpf.Toolkit.PropertyGrid.Attributes
Imports PCDLRN
Imports System.Windows
Imports System.ComponentModel

''' <summary>
''' Adapter that shows a ClsPPWrapper in the property grid. Every property reads or writes
''' through to the wrapper on each access, so nothing is cached here.
''' </summary>
Public Class ClsWrappedPartProgramPresenter
    Implements INotifyPropertyChanged

#Region "Constructors"

    ''' <summary>
    ''' Leaves the wrapper Nothing, so every property getter and ToString throw a
    ''' NullReferenceException on such an instance.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The passed wrapper becomes the single source for every property of this presenter.
    ''' </summary>
    Public Sub New(_wrappedPartProgramm As ClsPPWrapper)
        ' The caption is built before the Try so that the Catch block can show which constructor
        ' failed. The constructor never rethrows, so the caller always gets an instance back, even
        ' after the warning box has appeared.
        Dim ClsMethodName As String = $"{NameOf(ClsWrappedPartProgramPresenter)} - Sub New()"
        Try
            ' Initialize
            Me._wrappedPartProgramm = _wrappedPartProgramm
        Catch ex As Exception
            ' The warning box is modal and blocks until the user closes it. The exception is
            ' swallowed at that point, and construction finishes normally.
            MessageBox.Show(ex.Message, ClsMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

#End Region

#Region "INotification"
    ''' <summary>
    ''' Listeners such as a bound property grid subscribe here. They learn of a change only when
    ''' OnPropertyChanged is called with the property's name.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Overridable, so a derived presenter can intercept or extend notification. It should still
    ''' call this base method, because that is where the event is raised.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(propertyName As String)
        ' The presenter itself is the sender. Under the usual INotifyPropertyChanged convention, a
        ' Nothing or empty propertyName tells WPF bindings to re-read every property.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "Properties"

    Private Const ConstClassName As String = NameOf(ClsWrappedPartProgramPresenter)

    ''' <summary>
    ''' The field is assigned only in the parameterized constructor and has no setter. A presenter
    ''' therefore stays bound to one wrapper for its whole lifetime, and showing another part
    ''' program needs a new presenter.
    ''' </summary>
    Private _wrappedPartProgramm As ClsPPWrapper
    ''' <summary>
    ''' Every pass-through property below dereferences this property rather than the field. A
    ''' Nothing wrapper therefore surfaces as a NullReferenceException on the first property the
    ''' grid reads.
    ''' </summary>
    Public ReadOnly Property wrappedPartProgramm As ClsPPWrapper
        Get
            ' The wrapper instance itself is returned, not a copy. Callers that change it change
            ' the same object this presenter reads from.
            Return Me._wrappedPartProgramm
        End Get
    End Property

    ''' <summary>
    ''' Unkown is the first member, so it is also the default value of the enum.
    ''' </summary>
    Public Enum ENUM_STATUS
        Unkown
        ''' <summary>
        ''' Reported when the program is not the active one and its edit window text is empty or
        ''' Nothing.
        ''' </summary>
        AttachedPartProgram
        ''' <summary>
        ''' Reported when the application's active part program has the same FullName as the wrapped
        ''' one. This takes priority over the other two states.
        ''' </summary>
        ActivePartProgram
    End Enum

#Region "Read/Write Props"

    ''' <summary>
    ''' Order 0 puts the status at the top of the grid.
    ''' </summary>
    <PropertyOrder(0)>
    Public ReadOnly Property PartProgramStatus As ENUM_STATUS
        Get
            ' Checked first so the active program is reported as active even when its edit
            ' window text is empty. The full names are compared ordinally and
            ' case-sensitively. A Nothing anywhere in the PP.Parent.Parent chain throws here.
            If String.Equals((wrappedPartProgramm.PP.Parent.Parent.ActivePartProgram?.FullName), wrappedPartProgramm.FullName) Then
                ' The match is by FullName, not by object identity. Two presenters whose wrappers
                ' carry the same FullName therefore both report ActivePartProgram.
                Return ENUM_STATUS.ActivePartProgram
            ElseIf String.IsNullOrEmpty(wrappedPartProgramm.EditWindowTextAll) Then
                ' Example: a program that is not active and whose EditWindowTextAll returns "" is
                ' classed as attached. A single character of text in the window would instead lead
                ' to Unkown.
                Return ENUM_STATUS.AttachedPartProgram
            Else
                ' The fallback for a program that is neither active nor has empty edit window
                ' text. Because Unkown is also the enum's default value, an unset ENUM_STATUS
                ' variable looks the same as this result.
                Return ENUM_STATUS.Unkown
            End If
        End Get
    End Property

    ''' <summary>
    ''' Setters pass the value on unchecked and raise no PropertyChanged. A bound grid shows a
    ''' change made elsewhere only after it reads the property again.
    ''' </summary>
    Public Property PartName As String
        Get
            ' Each grid refresh calls the wrapper again. The value shown is whatever the wrapper
            ' reports at that moment, not a value stored when the presenter was created.
            Return wrappedPartProgramm.PartName
        End Get
        Set(value As String)
            ' Whatever the grid's text editor produces, including an empty string, is handed to
            ' the wrapper as is.
            wrappedPartProgramm.PartName = value
        End Set
    End Property


    ''' <summary>
    ''' With no setter, the property grid shows the path but offers no way to edit it. The same
    ''' applies to every ReadOnly property in this class.
    ''' </summary>
    Public ReadOnly Property Path As String
        Get
            Return wrappedPartProgramm.Path
        End Get
    End Property

    Public Property RevisionNumber As String
        Get
            Return wrappedPartProgramm.RevisionNumber
        End Get
        Set(value As String)
            wrappedPartProgramm.RevisionNumber = value
        End Set
    End Property

    Public Property SerialNumber As String
        Get
            Return wrappedPartProgramm.SerialNumber
        End Get
        Set(value As String)
            wrappedPartProgramm.SerialNumber = value
        End Set
    End Property

    ''' <summary>
    ''' PartProgramStatus compares this same wrapper value with the active program's FullName. If
    ''' the wrapper's FullName changes, the status shown changes with it.
    ''' </summary>
    Public ReadOnly Property FullName As String
        Get
            Return wrappedPartProgramm.FullName
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return wrappedPartProgramm.Name
        End Get
    End Property

    ''' <summary>
    ''' Unlike most flags here, Visible is both shown and editable. ToString also reads it to build
    ''' the display text.
    ''' </summary>
    Public Property Visible As Boolean
        Get
            Return wrappedPartProgramm.Visible
        End Get
        Set(value As Boolean)
            ' A grid edit of the check box is forwarded immediately to the wrapper. There is no
            ' confirmation step and no rollback if the wrapper rejects the value.
            wrappedPartProgramm.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' The application object is returned from the wrapper as is. The grid may expand it and read
    ''' its members, which calls into the wrapper's object again.
    ''' </summary>
    Public ReadOnly Property Application As PCDLRN.Application
        Get
            Return wrappedPartProgramm.Application
        End Get
    End Property

    Public ReadOnly Property Parent As PCDLRN.PartPrograms
        Get
            Return wrappedPartProgramm.Parent
        End Get
    End Property

#End Region
#Region "Read/Write Props - Rasterproperties"
    ''' <summary>
    ''' Within the EditWindow category, orders 999 and 1000 keep EditWindow before
    ''' EditWindowTextAll.
    ''' </summary>
    <PropertyOrder(999)>
    <Category("EditWindow")>
    Public ReadOnly Property EditWindow As PCDLRN.EditWindow
        Get
            ' The EditWindow object itself is exposed. Its text appears separately as
            ' EditWindowTextAll, directly below it in the same category.
            Return wrappedPartProgramm.EditWindow
        End Get
    End Property

    <PropertyOrder(1000)>
    <Category("EditWindow")>
    Public ReadOnly Property EditWindowTextAll As String
        Get
            ' The full edit window text is fetched again on every read. This is also the value
            ' PartProgramStatus tests for emptiness, so a large program means long text on each
            ' grid refresh.
            Return wrappedPartProgramm.EditWindowTextAll
        End Get
    End Property
#End Region
#Region "Read/Write Props - Objects"

    ''' <summary>
    ''' The objects below come straight from the wrapper. The presenter adds no state of its own
    ''' to them.
    ''' </summary>
    Public ReadOnly Property Commands As PCDLRN.Commands
        Get
            Return wrappedPartProgramm.Commands
        End Get
    End Property

    Public ReadOnly Property OldBasic As PCDLRN.OldBasic
        Get
            Return wrappedPartProgramm.OldBasic
        End Get
    End Property

    Public ReadOnly Property CadWindows As PCDLRN.CadWindows
        Get
            Return wrappedPartProgramm.CadWindows
        End Get
    End Property

    Public ReadOnly Property Tools As PCDLRN.Tools
        Get
            Return wrappedPartProgramm.Tools
        End Get
    End Property

    ''' <summary>
    ''' A getter with a side effect, so merely expanding or refreshing the grid changes the probes
    ''' object's visibility.
    ''' </summary>
    Public ReadOnly Property Probes As PCDLRN.Probes
        Get
            ' Every read sets Visible to False first, so each time the grid reads this
            ' property the probes object is hidden again.
            wrappedPartProgramm.Probes.Visible = False
            ' wrappedPartProgramm.Probes is read twice, once for the Visible write and once for
            ' the return. The caller gets whatever the second read yields.
            Return wrappedPartProgramm.Probes
        End Get
    End Property

    Public ReadOnly Property ActiveMachine As PCDLRN.Machine
        Get
            Return wrappedPartProgramm.ActiveMachine
        End Get
    End Property
    ''' <summary>
    ''' Read-only here, so the units cannot be changed from the grid.
    ''' </summary>
    Public ReadOnly Property Units As PCDLRN.UNITTYPE
        Get
            ' The value keeps its PCDLRN.UNITTYPE enum type, so the grid displays the enum member
            ' name rather than a raw number.
            Return wrappedPartProgramm.Units
        End Get
    End Property
    Public ReadOnly Property Speed As Integer
        Get
            Return wrappedPartProgramm.Speed
        End Get
    End Property

    Public Property ExecuteDialogVisible As Boolean
        Get
            Return wrappedPartProgramm.ExecuteDialogVisible
        End Get
        Set(value As Boolean)
            ' The Boolean is passed straight to the wrapper. Whether the dialog actually appears
            ' or disappears is decided there.
            wrappedPartProgramm.ExecuteDialogVisible = value
        End Set
    End Property

    Public ReadOnly Property MasterSlaveDlg As PCDLRN.MasterSlaveDlg
        Get
            ' As with Probes, every read hides the master/slave dialog before returning it.
            wrappedPartProgramm.MasterSlaveDlg.Visible = False
            ' As in Probes, the wrapper property is read once to set Visible and again to produce
            ' the return value.
            Return wrappedPartProgramm.MasterSlaveDlg
        End Get

    End Property
    Public ReadOnly Property ConnectedToSlave As Boolean
        Get
            Return wrappedPartProgramm.ConnectedToSlave
        End Get
    End Property
    Public ReadOnly Property ConnectedToMaster As Boolean
        Get
            Return wrappedPartProgramm.ConnectedToMaster
        End Get
    End Property
    Public ReadOnly Property ExecutionWasCancelled As Boolean
        Get
            Return wrappedPartProgramm.ExecutionWasCancelled
        End Get
    End Property

    Public ReadOnly Property CadModel As PCDLRN.CadModel
        Get
            Return wrappedPartProgramm.CadModel
        End Get
    End Property
    Public ReadOnly Property PartProgramSettings As PCDLRN.PartProgramSettings
        Get
            Return wrappedPartProgramm.PartProgramSettings
        End Get
    End Property
    Public ReadOnly Property ConnectedInDriveMode As Boolean
        Get
            Return wrappedPartProgramm.ConnectedInDriveMode
        End Get
    End Property
    Public ReadOnly Property ConnectedInRelayMode As Boolean
        Get
            Return wrappedPartProgramm.ConnectedInRelayMode
        End Get
    End Property
    Public ReadOnly Property ExecutedCommands As PCDLRN.ExecutedCommands
        Get
            Return wrappedPartProgramm.ExecutedCommands
        End Get
    End Property
    ''' <summary>
    ''' No range check happens here. Any limit on the count is up to the wrapper.
    ''' </summary>
    Public Property StatsCount As Integer
        Get
            ' The count comes from the wrapper on every read. A value typed into the grid is
            ' visible only if the wrapper keeps it.
            Return wrappedPartProgramm.StatsCount
        End Get
        Set(value As Integer)
            wrappedPartProgramm.StatsCount = value
        End Set
    End Property
    Public ReadOnly Property ReportWindow As PCDLRN.ReportWindow
        Get
            Return wrappedPartProgramm.ReportWindow
        End Get
    End Property

    ''' <summary>
    ''' An integer index passed through unchanged in both directions. No mapping to arm names or
    ''' range check happens in this class.
    ''' </summary>
    Public Property CurrentArm As Integer
        Get
            Return wrappedPartProgramm.CurrentArm
        End Get
        Set(value As Integer)
            ' Negative or out-of-range numbers typed into the grid reach the wrapper unchanged.
            wrappedPartProgramm.CurrentArm = value
        End Set
    End Property

    Public ReadOnly Property NoActiveProbesObject As Boolean
        Get
            Return wrappedPartProgramm.NoActiveProbesObject
        End Get
    End Property
    Public ReadOnly Property CurrentProbeName As String
        Get
            Return wrappedPartProgramm.CurrentProbeName
        End Get
    End Property
    Public Property ShowAllIDs As Boolean
        Get
            Return wrappedPartProgramm.ShowAllIDs
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.ShowAllIDs = value
        End Set
    End Property
    Public ReadOnly Property QuickStart As PCDLRN.QuickStart
        Get
            Return wrappedPartProgramm.QuickStart
        End Get
    End Property
    Public Property ReadoutEnabled As Boolean
        Get
            Return wrappedPartProgramm.ReadoutEnabled
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.ReadoutEnabled = value
        End Set
    End Property
    Public ReadOnly Property BundledStations As PCDLRN.BundledStations
        Get
            Return wrappedPartProgramm.BundledStations
        End Get
    End Property


    Public ReadOnly Property OutputFileName As String
        Get
            Return wrappedPartProgramm.OutputFileName
        End Get
    End Property

    Public Property ExecOptStopButtonVisible As Boolean
        Get
            Return wrappedPartProgramm.ExecOptStopButtonVisible
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.ExecOptStopButtonVisible = value
        End Set
    End Property

    Public Property ExecOptSkipButtonVisible As Boolean
        Get
            Return wrappedPartProgramm.ExecOptSkipButtonVisible
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.ExecOptSkipButtonVisible = value
        End Set
    End Property
    Public Property ExecOptContinueButtonVisible As Boolean
        Get
            Return wrappedPartProgramm.ExecOptContinueButtonVisible
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.ExecOptContinueButtonVisible = value
        End Set
    End Property
    Public Property ExecOptJumpButtonVisible As Boolean
        Get
            Return wrappedPartProgramm.ExecOptJumpButtonVisible
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.ExecOptJumpButtonVisible = value
        End Set
    End Property

    Public Property MarkChildMode As Boolean
        Get
            Return wrappedPartProgramm.MarkChildMode
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.MarkChildMode = value
        End Set
    End Property

    Public Property MarkParentMode As Boolean
        Get
            Return wrappedPartProgramm.MarkParentMode
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.MarkParentMode = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike MarkChildMode and MarkParentMode, which are Boolean, this mode is an Integer. The
    ''' grid therefore edits it as a number, not a check box.
    ''' </summary>
    Public Property MarkNewAlignmentMode As Integer
        Get
            Return wrappedPartProgramm.MarkNewAlignmentMode
        End Get
        Set(value As Integer)
            wrappedPartProgramm.MarkNewAlignmentMode = value
        End Set
    End Property

    Public ReadOnly Property ProgramVersionSchema As Integer
        Get
            Return wrappedPartProgramm.ProgramVersionSchema
        End Get
    End Property
    Public ReadOnly Property ProgramVersionName As String
        Get
            Return wrappedPartProgramm.ProgramVersionName
        End Get
    End Property

    Public ReadOnly Property RoutineExecutionTimeManager As PCDLRN.RoutineExecutionTimeManager
        Get
            Return wrappedPartProgramm.RoutineExecutionTimeManager
        End Get
    End Property

    ''' <summary>
    ''' Paired with OutputFileName, which is read-only here. Only the index can be changed through
    ''' the grid, not the name.
    ''' </summary>
    Public Property OutputFileIndex As Integer
        Get
            Return wrappedPartProgramm.OutputFileIndex
        End Get
        Set(value As Integer)
            wrappedPartProgramm.OutputFileIndex = value
        End Set
    End Property

    Public ReadOnly Property ProbeToolBoxPages As PCDLRN.ProbeToolBoxPages
        Get
            Return wrappedPartProgramm.ProbeToolBoxPages
        End Get
    End Property
    Public Property LaserSequentialExecution As Boolean
        Get
            Return wrappedPartProgramm.LaserSequentialExecution
        End Get
        Set(value As Boolean)
            wrappedPartProgramm.LaserSequentialExecution = value
        End Set
    End Property

    Public ReadOnly Property OptimizePath As PCDLRN.OptimizePath
        Get
            Return wrappedPartProgramm.OptimizePath
        End Get
    End Property

    ''' <summary>
    ''' The GUID is taken as a plain string. Its format is not checked here.
    ''' </summary>
    Public Property PartGuid As String
        Get
            Return wrappedPartProgramm.PartGuid
        End Get
        Set(value As String)
            wrappedPartProgramm.PartGuid = value
        End Set
    End Property
    Public ReadOnly Property IsModified As Boolean
        Get
            Return wrappedPartProgramm.IsModified
        End Get
    End Property
    Public ReadOnly Property LIVWindow As PCDLRN.LIVWindow
        Get
            Return wrappedPartProgramm.LIVWindow
        End Get
    End Property
    ''' <summary>
    ''' ExcelFileName, ExcelFileIndex and ExcelFileMethod are three independent pass-throughs.
    ''' Setting one does not update or validate the others in this class.
    ''' </summary>
    Public Property ExcelFileName As String
        Get
            Return wrappedPartProgramm.ExcelFileName
        End Get
        Set(value As String)
            wrappedPartProgramm.ExcelFileName = value
        End Set
    End Property
    Public Property ExcelFileIndex As Integer
        Get
            Return wrappedPartProgramm.ExcelFileIndex
        End Get
        Set(value As Integer)
            wrappedPartProgramm.ExcelFileIndex = value
        End Set
    End Property
    ''' <summary>
    ''' The method is an Integer rather than an enum, so the grid accepts any whole number and the
    ''' wrapper receives it unchecked.
    ''' </summary>
    Public Property ExcelFileMethod As Integer
        Get
            Return wrappedPartProgramm.ExcelFileMethod
        End Get
        Set(value As Integer)
            wrappedPartProgramm.ExcelFileMethod = value
        End Set
    End Property

    Public ReadOnly Property MeshOptoCatHasStarted As Boolean
        Get
            Return wrappedPartProgramm.MeshOptoCatHasStarted
        End Get
    End Property

    ''' <summary>
    ''' Unlike the read-only Name, this is writable and goes to the wrapper's own _Name member.
    ''' </summary>
    Public Property _Name As String
        Get
            Return wrappedPartProgramm._Name
        End Get
        Set(value As String)
            wrappedPartProgramm._Name = value
        End Set
    End Property

    Public ReadOnly Property CNCOutputFileName As String
        Get
            Return wrappedPartProgramm.CNCOutputFileName
        End Get
    End Property

    Public ReadOnly Property CNCLastRoutineName As String
        Get
            Return wrappedPartProgramm.CNCLastRoutineName
        End Get
    End Property

    Public ReadOnly Property CNCMacroNumber As Integer
        Get
            Return wrappedPartProgramm.CNCMacroNumber
        End Get
    End Property

    ''' <summary>
    ''' CNCMachineIndex is the only writable member of the CNC group. CNCMachineName, CNCMachineID
    ''' and CNCMachineListCount are read-only views that the wrapper may derive from it.
    ''' </summary>
    Public Property CNCMachineIndex As Integer
        Get
            Return wrappedPartProgramm.CNCMachineIndex
        End Get
        Set(value As Integer)
            wrappedPartProgramm.CNCMachineIndex = value
        End Set
    End Property

    Public ReadOnly Property CNCMachineName As String
        Get
            Return wrappedPartProgramm.CNCMachineName
        End Get
    End Property

    Public ReadOnly Property CNCMachineID As Integer
        Get
            Return wrappedPartProgramm.CNCMachineID
        End Get
    End Property
    Public ReadOnly Property CNCMachineListCount As Integer
        Get
            Return wrappedPartProgramm.CNCMachineListCount
        End Get
    End Property
    ''' <summary>
    ''' Because the type is the PCDLRN.GDTTYPE enum, the property grid offers the enum's members as
    ''' choices instead of free text.
    ''' </summary>
    Public Property GDTStandard As PCDLRN.GDTTYPE
        Get
            Return wrappedPartProgramm.GDTStandard
        End Get
        Set(value As PCDLRN.GDTTYPE)
            ' The chosen enum value is forwarded without any check that it suits the part program.
            wrappedPartProgramm.GDTStandard = value
        End Set
    End Property

#End Region
#End Region

    ''' <summary>
    ''' A part named "Bracket" gives "Bracket (Visible = True)". An empty or Nothing name falls
    ''' back to Object.ToString, which returns the type name, and Visible is then not read.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' wrappedPartProgramm.Name is read here and again on the next line, so the wrapper is
        ' queried twice for the name.
        If Not String.IsNullOrEmpty(wrappedPartProgramm.Name) Then
            ' Boolean formatting ignores the culture and always yields True or False.
            ' CurrentCulture only affects how the name itself is formatted.
            Return String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} (Visible = {1})", wrappedPartProgramm.Name, wrappedPartProgramm.Visible)
        Else
            ' Object.ToString yields the fully qualified type name of this presenter. An unnamed
            ' program is therefore shown by its type name and not by any wrapper value.
            Return MyBase.ToString()
        End If
    End Function
End Class
