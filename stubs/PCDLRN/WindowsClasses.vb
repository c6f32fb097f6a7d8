' Stand-in for the measuring software's COM automation library (PCDLRN): a part program's edit
' window and report window. Nothing is shown: the window values are kept as set; what no part's
' job needs is not implemented.
Namespace PCDLRN

    Public Class EditWindowClass
        Implements EditWindow

        Private ReadOnly _program As PartProgramClass

        Friend Sub New(program As PartProgramClass)
            _program = program
        End Sub

        Public ReadOnly Property Parent As PartProgram Implements IEditWindow.Parent
            Get
                Return _program
            End Get
        End Property

        Public ReadOnly Property Application As Application Implements IEditWindow.Application
            Get
                Return _program.Application
            End Get
        End Property

        Public Property Visible As Boolean Implements IEditWindow.Visible, IEditWindow._Visible
        Public Property ShowFeatures As Boolean Implements IEditWindow.ShowFeatures
        Public Property ShowAlignments As Boolean Implements IEditWindow.ShowAlignments
        Public Property ShowMoves As Boolean Implements IEditWindow.ShowMoves
        Public Property ShowComments As Boolean Implements IEditWindow.ShowComments
        Public Property ShowDimensions As Boolean Implements IEditWindow.ShowDimensions
        Public Property ShowHits As Boolean Implements IEditWindow.ShowHits
        Public Property ShowOutTolOnly As Boolean Implements IEditWindow.ShowOutTolOnly
        Public Property ShowTips As Boolean Implements IEditWindow.ShowTips
        Public Property ShowHeaderFooter As Boolean Implements IEditWindow.ShowHeaderFooter
        Public Property StatusBar As String Implements IEditWindow.StatusBar
        Public Property Left As Integer Implements IEditWindow.Left
        Public Property Width As Integer Implements IEditWindow.Width
        Public Property Top As Integer Implements IEditWindow.Top
        Public Property Height As Integer Implements IEditWindow.Height
        ''' <summary>
        ''' Unlike the real edit window, which reports where the caret currently is, this stub
        ''' creates CaretPosition once with the window and never moves it.
        ''' </summary>
        Public Property CaretPosition As PointData = New PointDataClass() Implements IEditWindow.CaretPosition

        ''' <summary>
        ''' Every mode switch, print, DMIS, selection and clipboard member of this class throws
        ''' NotImplementedException here, whereas the real edit window carries out the action.
        ''' </summary>
        Public Sub CommandMode() Implements IEditWindow.CommandMode
            Throw New NotImplementedException()
        End Sub
        Public Sub ReportMode() Implements IEditWindow.ReportMode
            Throw New NotImplementedException()
        End Sub
        Public Sub SetPrintOptions(Location As PCDPRINTLOC, Draft As ENUM_PCD_ON_OFF, Filemode As PCDPRINTFILEMODE, ExtNum As Integer) Implements IEditWindow.SetPrintOptions
            Throw New NotImplementedException()
        End Sub
        Public Sub PrintEditWindow() Implements IEditWindow.PrintEditWindow
            Throw New NotImplementedException()
        End Sub
        Public Sub SetPrintOptionsEx(Location As PCDPRINTLOC, Draft As ENUM_PCD_ON_OFF, Filemode As PCDPRINTFILEMODE, ExtNum As Integer, FileName As String, format As PCDFILEPRINTFORMAT, bHyperReportsInline As Boolean) Implements IEditWindow.SetPrintOptionsEx
            Throw New NotImplementedException()
        End Sub
        Public Sub SetDMISOutputOptions(bEnable As Boolean, FileName As String, bOverwrite As ENUM_DMIS_OVERWRITE, bOutputTheos As ENUM_DMIS_OUTPUT_THEOS, bOutputFeatWithDimensions As Boolean) Implements IEditWindow.SetDMISOutputOptions
            Throw New NotImplementedException()
        End Sub
        Public Sub LastExecutionReportMode() Implements IEditWindow.LastExecutionReportMode
            Throw New NotImplementedException()
        End Sub
        Public Sub DMISMode() Implements IEditWindow.DMISMode
            Throw New NotImplementedException()
        End Sub
        Public Function GetCommandText(Command As Command) As String Implements IEditWindow.GetCommandText
            Throw New NotImplementedException()
        End Function
        Public Sub SummaryMode() Implements IEditWindow.SummaryMode
            Throw New NotImplementedException()
        End Sub
        Public Sub SelectCommand() Implements IEditWindow.SelectCommand
            Throw New NotImplementedException()
        End Sub
        Public Sub CopySelectedToClipboard() Implements IEditWindow.CopySelectedToClipboard
            Throw New NotImplementedException()
        End Sub
        Public Sub PasteFromClipboard() Implements IEditWindow.PasteFromClipboard
            Throw New NotImplementedException()
        End Sub
        Public Function SetPasteWithPatternMirror([Type] As Integer) As Integer Implements IEditWindow.SetPasteWithPatternMirror
            Throw New NotImplementedException()
        End Function
        Public Sub PasteFromClipboardWithPattern() Implements IEditWindow.PasteFromClipboardWithPattern
            Throw New NotImplementedException()
        End Sub
        Public Sub UnselectAll() Implements IEditWindow.UnselectAll
            Throw New NotImplementedException()
        End Sub
        Public Sub CutSelectedToClipboard() Implements IEditWindow.CutSelectedToClipboard
            Throw New NotImplementedException()
        End Sub
        Public Sub setPasteWithPatternParameters(offsetNumber As Integer, offsetX As Double, offsetY As Double, offsetZ As Double, offsetAngle As Double, offsetFlip As Integer) Implements IEditWindow.setPasteWithPatternParameters
            Throw New NotImplementedException()
        End Sub
        Public Sub selectCommands(StartCommand As Command, endCommand As Command) Implements IEditWindow.selectCommands
            Throw New NotImplementedException()
        End Sub
        Public Sub createPathLines(StartCommand As Command, endCommand As Command) Implements IEditWindow.createPathLines
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class ReportWindowClass
        Implements ReportWindow

        Private ReadOnly _program As PartProgramClass

        Friend Sub New(program As PartProgramClass)
            _program = program
        End Sub

        Public ReadOnly Property Parent As PartProgram Implements ReportWindow.Parent
            Get
                Return _program
            End Get
        End Property

        Public ReadOnly Property Application As Application Implements ReportWindow.Application
            Get
                Return _program.Application
            End Get
        End Property

        Public Property Visible As Integer Implements ReportWindow.Visible
        Public Property Left As Integer Implements ReportWindow.Left
        Public Property Width As Integer Implements ReportWindow.Width
        Public Property Top As Integer Implements ReportWindow.Top
        Public Property Height As Integer Implements ReportWindow.Height
        ''' <summary>Settable on the stand-in; the interface reads these only.</summary>
        Public Property Pages As Pages Implements ReportWindow.Pages
        Public Property CurrentReport As String = "" Implements ReportWindow.CurrentReport
        Public Property CustomReportCount As Integer Implements ReportWindow.CustomReportCount

        ''' <summary>
        ''' Every report method here throws NotImplementedException, instead of loading, printing,
        ''' refreshing or generating a report as the real report window does.
        ''' </summary>
        Public Function LoadReportTemplate(FileName As String) As Integer Implements ReportWindow.LoadReportTemplate
            Throw New NotImplementedException()
        End Function
        Public Function SetCurrentAsDefaultReport() As Integer Implements ReportWindow.SetCurrentAsDefaultReport
            Throw New NotImplementedException()
        End Function
        Public Function PrintReport() As Integer Implements ReportWindow.PrintReport
            Throw New NotImplementedException()
        End Function
        Public Function RefreshReport() As Integer Implements ReportWindow.RefreshReport
            Throw New NotImplementedException()
        End Function
        Public Function FullReportMode() As Integer Implements ReportWindow.FullReportMode
            Throw New NotImplementedException()
        End Function
        Public Function LastExecutionReportMode() As Integer Implements ReportWindow.LastExecutionReportMode
            Throw New NotImplementedException()
        End Function
        Public Function GetCustomReportName(index As Integer) As String Implements ReportWindow.GetCustomReportName
            Throw New NotImplementedException()
        End Function
        Public Function LoadCustomReport(NameOrNumber As Object) As Integer Implements ReportWindow.LoadCustomReport
            Throw New NotImplementedException()
        End Function
        Public Function GenerateStatusReportBitmapUid(FileName As String, templatename As String, ByRef HiPart As Integer, ByRef LoPart As Integer) As Integer Implements ReportWindow.GenerateStatusReportBitmapUid
            Throw New NotImplementedException()
        End Function
        Public Function GenerateStatusReportBitmapId(FileName As String, templatename As String, start As String, [end] As String) As Integer Implements ReportWindow.GenerateStatusReportBitmapId
            Throw New NotImplementedException()
        End Function
        Public Function GenerateStatusReportBitmap(FileName As String, templatename As String, startCmd As Command, endCmd As Command) As Integer Implements ReportWindow.GenerateStatusReportBitmap
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
