' Wraps a PCDLRN.EditWindow and exposes it again as an EditWindow, so callers can hold this class
' wherever the interface is expected while every method and property passes straight to the
' wrapped instance. No member adds checks, caching or conversion; each getter reads the wrapped
' window at call time and each setter writes to it at once. The wrapped window is set only by the
' constructor that receives it, and every forwarding member relies on it being there. The class
' also offers INotifyPropertyChanged, raised only through OnPropertyChanged.
Imports System.ComponentModel
Imports System.Windows

Public Class ClsEditWindowWrapper
    Implements PCDLRN.EditWindow, INotifyPropertyChanged

    ''' <summary>
    ''' Assigned only in the constructor because it is ReadOnly; while it stays Nothing, any
    ''' forwarding member or ToString throws a NullReferenceException on first use.
    ''' </summary>
    Private ReadOnly EditWindow As PCDLRN.EditWindow
    Private Const ConstClassName As String = "ClsAlignCmndWrapper"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Leaves the wrapped window Nothing, so an instance built this way can't forward any call;
    ''' only the event and OnPropertyChanged work without a window.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal _EditWindow As PCDLRN.EditWindow)
        ' Used only as the caption of the warning box if the assignment fails.
        Dim MethodName As String = $"{ConstClassName} - Sub New()"

        Try
            ' A Nothing argument is skipped without a message, leaving the same state as the
            ' parameterless constructor.
            If _EditWindow Is Nothing Then
                Return
            End If
            EditWindow = _EditWindow

        Catch ex As Exception

            ' The exception is shown and swallowed, so the constructor still returns an object
            ' whose window may be unset.
            MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    Public Overrides Function ToString() As String
        ' Reports the runtime type name of the wrapped object, not any window content, and needs
        ' the window to be set.
        Return EditWindow.GetType().ToString()
    End Function

    ''' <summary>
    ''' Sends the given name with this wrapper as sender; being Overridable, a derived class can add
    ''' work around the notification.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Mode switches such as this one, ReportMode, LastExecutionReportMode, DMISMode and
    ''' SummaryMode each make one call on the wrapped window, so a failure comes back as the wrapped
    ''' window's exception rather than a message box.
    ''' </summary>
    Public Sub CommandMode() Implements PCDLRN.IEditWindow.CommandMode
        EditWindow.CommandMode()
    End Sub

    Public Sub ReportMode() Implements PCDLRN.IEditWindow.ReportMode
        EditWindow.ReportMode()
    End Sub

    ''' <summary>
    ''' Print options pass through unchanged, ExtNum included; their valid ranges are whatever the
    ''' wrapped window accepts, as no value is checked here.
    ''' </summary>
    Public Sub SetPrintOptions(ByVal Location As PCDLRN.PCDPRINTLOC, ByVal Draft As PCDLRN.ENUM_PCD_ON_OFF, ByVal Filemode As PCDLRN.PCDPRINTFILEMODE, ByVal ExtNum As Integer) Implements PCDLRN.IEditWindow.SetPrintOptions
        EditWindow.SetPrintOptions(Location, Draft, Filemode, ExtNum)
    End Sub

    Public Sub PrintEditWindow() Implements PCDLRN.IEditWindow.PrintEditWindow
        EditWindow.PrintEditWindow()
    End Sub

    ''' <summary>
    ''' Extends the options above with a file name, a file format and an inline hyper report flag,
    ''' all handed on in the order received.
    ''' </summary>
    Public Sub SetPrintOptionsEx(ByVal Location As PCDLRN.PCDPRINTLOC, ByVal Draft As PCDLRN.ENUM_PCD_ON_OFF, ByVal Filemode As PCDLRN.PCDPRINTFILEMODE, ByVal ExtNum As Integer, ByVal FileName As String, ByVal format As PCDLRN.PCDFILEPRINTFORMAT, ByVal bHyperReportsInline As Boolean) Implements PCDLRN.IEditWindow.SetPrintOptionsEx
        EditWindow.SetPrintOptionsEx(Location, Draft, Filemode, ExtNum, FileName, format, bHyperReportsInline)
    End Sub

    ''' <summary>
    ''' The five DMIS output settings go through in the order received; neither the file name nor
    ''' the enum values are validated by the wrapper.
    ''' </summary>
    Public Sub SetDMISOutputOptions(ByVal bEnable As Boolean, ByVal FileName As String, ByVal bOverwrite As PCDLRN.ENUM_DMIS_OVERWRITE, ByVal bOutputTheos As PCDLRN.ENUM_DMIS_OUTPUT_THEOS, ByVal bOutputFeatWithDimensions As Boolean) Implements PCDLRN.IEditWindow.SetDMISOutputOptions
        EditWindow.SetDMISOutputOptions(bEnable, FileName, bOverwrite, bOutputTheos, bOutputFeatWithDimensions)
    End Sub

    Public Sub LastExecutionReportMode() Implements PCDLRN.IEditWindow.LastExecutionReportMode
        EditWindow.LastExecutionReportMode()
    End Sub

    Public Sub DMISMode() Implements PCDLRN.IEditWindow.DMISMode
        EditWindow.DMISMode()
    End Sub

    ''' <summary>
    ''' Returns whatever string the wrapped window yields for the command, unchanged.
    ''' </summary>
    Public Function GetCommandText(ByVal Command As PCDLRN.Command) As String Implements PCDLRN.IEditWindow.GetCommandText
        Return EditWindow.GetCommandText(Command)
    End Function

    Public Sub SummaryMode() Implements PCDLRN.IEditWindow.SummaryMode
        EditWindow.SummaryMode()
    End Sub

    Public Sub SelectCommand() Implements PCDLRN.IEditWindow.SelectCommand
        EditWindow.SelectCommand()
    End Sub

    ''' <summary>
    ''' No selection or clipboard state is kept in this class; each clipboard call relies wholly on
    ''' the wrapped window.
    ''' </summary>
    Public Sub CopySelectedToClipboard() Implements PCDLRN.IEditWindow.CopySelectedToClipboard
        EditWindow.CopySelectedToClipboard()
    End Sub

    Public Sub PasteFromClipboard() Implements PCDLRN.IEditWindow.PasteFromClipboard
        EditWindow.PasteFromClipboard()
    End Sub

    ''' <summary>
    ''' The Integer result of the wrapped call is returned untouched, so its meaning is whatever the
    ''' wrapped window defines.
    ''' </summary>
    Public Function SetPasteWithPatternMirror(ByVal [Type] As Integer) As Integer Implements PCDLRN.IEditWindow.SetPasteWithPatternMirror
        Return EditWindow.SetPasteWithPatternMirror([Type])
    End Function

    Public Sub PasteFromClipboardWithPattern() Implements PCDLRN.IEditWindow.PasteFromClipboardWithPattern
        EditWindow.PasteFromClipboardWithPattern()
    End Sub

    Public Sub UnselectAll() Implements PCDLRN.IEditWindow.UnselectAll
        EditWindow.UnselectAll()
    End Sub

    Public Sub CutSelectedToClipboard() Implements PCDLRN.IEditWindow.CutSelectedToClipboard
        EditWindow.CutSelectedToClipboard()
    End Sub

    ''' <summary>
    ''' The six pattern offsets are passed in declared order, count first, then X, Y, Z, angle and
    ''' flip; swapping two Double arguments would still compile but send wrong offsets.
    ''' </summary>
    Public Sub setPasteWithPatternParameters(ByVal offsetNumber As Integer, ByVal offsetX As Double, ByVal offsetY As Double, ByVal offsetZ As Double, ByVal offsetAngle As Double, ByVal offsetFlip As Integer) Implements PCDLRN.IEditWindow.setPasteWithPatternParameters
        EditWindow.setPasteWithPatternParameters(offsetNumber, offsetX, offsetY, offsetZ, offsetAngle, offsetFlip)
    End Sub

    ''' <summary>
    ''' Both command objects reach the wrapped window as given; the wrapper checks neither their
    ''' order nor where they come from.
    ''' </summary>
    Public Sub selectCommands(ByVal StartCommand As PCDLRN.Command, ByVal endCommand As PCDLRN.Command) Implements PCDLRN.IEditWindow.selectCommands
        EditWindow.selectCommands(StartCommand, endCommand)
    End Sub

    ''' <summary>
    ''' Takes the same start and end pair as selectCommands and forwards it the same way.
    ''' </summary>
    Public Sub createPathLines(ByVal StartCommand As PCDLRN.Command, ByVal endCommand As PCDLRN.Command) Implements PCDLRN.IEditWindow.createPathLines
        EditWindow.createPathLines(StartCommand, endCommand)
    End Sub

    ''' <summary>
    ''' Read-only pass-throughs such as Parent, Application and CaretPosition hand back the wrapped
    ''' window's objects directly, without wrapping them in further wrapper classes.
    ''' </summary>
    Public ReadOnly Property Parent As PCDLRN.PartProgram Implements PCDLRN.IEditWindow.Parent
        Get
            Return EditWindow.Parent
        End Get
    End Property

    ''' <summary>
    ''' Each read-write property reads and writes the wrapped window on every access, so a value set
    ''' elsewhere on the same window is seen here at once.
    ''' </summary>
    Public Property Visible As Boolean Implements PCDLRN.IEditWindow.Visible
        Get
            Return EditWindow.Visible
        End Get
        Set(value As Boolean)
            EditWindow.Visible = value
        End Set
    End Property

    Public Property StatusBar As String Implements PCDLRN.IEditWindow.StatusBar
        Get
            Return EditWindow.StatusBar
        End Get
        Set(value As String)
            EditWindow.StatusBar = value
        End Set
    End Property

    ''' <summary>
    ''' Left, Width, Top and Height are separate calls, so moving and resizing takes four writes
    ''' with nothing grouping them.
    ''' </summary>
    Public Property Left As Integer Implements PCDLRN.IEditWindow.Left
        Get
            Return EditWindow.Left
        End Get
        Set(value As Integer)
            EditWindow.Left = value
        End Set
    End Property

    Public Property Width As Integer Implements PCDLRN.IEditWindow.Width
        Get
            Return EditWindow.Width
        End Get
        Set(value As Integer)
            EditWindow.Width = value
        End Set
    End Property

    Public Property Top As Integer Implements PCDLRN.IEditWindow.Top
        Get
            Return EditWindow.Top
        End Get
        Set(value As Integer)
            EditWindow.Top = value
        End Set
    End Property

    Public Property Height As Integer Implements PCDLRN.IEditWindow.Height
        Get
            Return EditWindow.Height
        End Get
        Set(value As Integer)
            EditWindow.Height = value
        End Set
    End Property

    Public Property ShowFeatures As Boolean Implements PCDLRN.IEditWindow.ShowFeatures
        Get
            Return EditWindow.ShowFeatures
        End Get
        Set(value As Boolean)
            EditWindow.ShowFeatures = value
        End Set
    End Property

    Public Property ShowAlignments As Boolean Implements PCDLRN.IEditWindow.ShowAlignments
        Get
            Return EditWindow.ShowAlignments
        End Get
        Set(value As Boolean)
            EditWindow.ShowAlignments = value
        End Set
    End Property

    Public Property ShowMoves As Boolean Implements PCDLRN.IEditWindow.ShowMoves
        Get
            Return EditWindow.ShowMoves
        End Get
        Set(value As Boolean)
            EditWindow.ShowMoves = value
        End Set
    End Property

    Public Property ShowComments As Boolean Implements PCDLRN.IEditWindow.ShowComments
        Get
            Return EditWindow.ShowComments
        End Get
        Set(value As Boolean)
            EditWindow.ShowComments = value
        End Set
    End Property

    Public Property ShowDimensions As Boolean Implements PCDLRN.IEditWindow.ShowDimensions
        Get
            Return EditWindow.ShowDimensions
        End Get
        Set(value As Boolean)
            EditWindow.ShowDimensions = value
        End Set
    End Property

    Public Property ShowHits As Boolean Implements PCDLRN.IEditWindow.ShowHits
        Get
            Return EditWindow.ShowHits
        End Get
        Set(value As Boolean)
            EditWindow.ShowHits = value
        End Set
    End Property

    Public Property ShowOutTolOnly As Boolean Implements PCDLRN.IEditWindow.ShowOutTolOnly
        Get
            Return EditWindow.ShowOutTolOnly
        End Get
        Set(value As Boolean)
            EditWindow.ShowOutTolOnly = value
        End Set
    End Property

    Public Property ShowTips As Boolean Implements PCDLRN.IEditWindow.ShowTips
        Get
            Return EditWindow.ShowTips
        End Get
        Set(value As Boolean)
            EditWindow.ShowTips = value
        End Set
    End Property

    Public Property ShowHeaderFooter As Boolean Implements PCDLRN.IEditWindow.ShowHeaderFooter
        Get
            Return EditWindow.ShowHeaderFooter
        End Get
        Set(value As Boolean)
            EditWindow.ShowHeaderFooter = value
        End Set
    End Property

    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.IEditWindow.Application
        Get
            Return EditWindow.Application
        End Get
    End Property

    Public ReadOnly Property CaretPosition As PCDLRN.PointData Implements PCDLRN.IEditWindow.CaretPosition
        Get
            Return EditWindow.CaretPosition
        End Get
    End Property

    ''' <summary>
    ''' Kept apart from Visible and mapped to the interface's own _Visible member, so each reads and
    ''' writes its own wrapped property.
    ''' </summary>
    Public Property _Visible As Boolean Implements PCDLRN.IEditWindow._Visible
        Get
            Return EditWindow._Visible
        End Get
        Set(value As Boolean)
            EditWindow._Visible = value
        End Set
    End Property

End Class
