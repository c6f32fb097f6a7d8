' Stand-in for the measuring software's COM automation library (PCDLRN): edit window, report window, pages and report controls.
' Interfaces only; the in-memory classes live in the *Class.vb files.
Namespace PCDLRN

    Public Interface IEditWindow
        ReadOnly Property Parent As PartProgram
        Property Visible As Boolean
        Property ShowFeatures As Boolean
        Property ShowAlignments As Boolean
        Property ShowMoves As Boolean
        Property ShowComments As Boolean
        Property ShowDimensions As Boolean
        Property ShowHits As Boolean
        Property ShowOutTolOnly As Boolean
        Property ShowTips As Boolean
        Property ShowHeaderFooter As Boolean
        Property _Visible As Boolean
        Property StatusBar As String
        Property Left As Integer
        Property Width As Integer
        Property Top As Integer
        Property Height As Integer
        ReadOnly Property Application As Application
        ReadOnly Property CaretPosition As PointData
        Sub CommandMode()
        Sub ReportMode()
        Sub SetPrintOptions(Location As PCDPRINTLOC, Draft As ENUM_PCD_ON_OFF, Filemode As PCDPRINTFILEMODE, ExtNum As Integer)
        Sub PrintEditWindow()
        Sub SetPrintOptionsEx(Location As PCDPRINTLOC, Draft As ENUM_PCD_ON_OFF, Filemode As PCDPRINTFILEMODE, ExtNum As Integer, FileName As String, format As PCDFILEPRINTFORMAT, bHyperReportsInline As Boolean)
        Sub SetDMISOutputOptions(bEnable As Boolean, FileName As String, bOverwrite As ENUM_DMIS_OVERWRITE, bOutputTheos As ENUM_DMIS_OUTPUT_THEOS, bOutputFeatWithDimensions As Boolean)
        Sub LastExecutionReportMode()
        Sub DMISMode()
        Function GetCommandText(Command As Command) As String
        Sub SummaryMode()
        Sub SelectCommand()
        Sub CopySelectedToClipboard()
        Sub PasteFromClipboard()
        Function SetPasteWithPatternMirror([Type] As Integer) As Integer
        Sub PasteFromClipboardWithPattern()
        Sub UnselectAll()
        Sub CutSelectedToClipboard()
        Sub setPasteWithPatternParameters(offsetNumber As Integer, offsetX As Double, offsetY As Double, offsetZ As Double, offsetAngle As Double, offsetFlip As Integer)
        Sub selectCommands(StartCommand As Command, endCommand As Command)
        Sub createPathLines(StartCommand As Command, endCommand As Command)
    End Interface

    Public Interface EditWindow
        Inherits IEditWindow
    End Interface

    Public Interface ReportWindow
        ReadOnly Property Application As Application
        ReadOnly Property Parent As PartProgram
        Property Visible As Integer
        Property Left As Integer
        Property Width As Integer
        Property Top As Integer
        Property Height As Integer
        ReadOnly Property Pages As Pages
        ReadOnly Property CurrentReport As String
        ReadOnly Property CustomReportCount As Integer
        Function LoadReportTemplate(FileName As String) As Integer
        Function SetCurrentAsDefaultReport() As Integer
        Function PrintReport() As Integer
        Function RefreshReport() As Integer
        Function FullReportMode() As Integer
        Function LastExecutionReportMode() As Integer
        Function GetCustomReportName(index As Integer) As String
        Function LoadCustomReport(NameOrNumber As Object) As Integer
        Function GenerateStatusReportBitmapUid(FileName As String, templatename As String, ByRef HiPart As Integer, ByRef LoPart As Integer) As Integer
        Function GenerateStatusReportBitmapId(FileName As String, templatename As String, start As String, [end] As String) As Integer
        Function GenerateStatusReportBitmap(FileName As String, templatename As String, startCmd As Command, endCmd As Command) As Integer
    End Interface

    Public Interface IPages
        ReadOnly Property Application As Application
        ReadOnly Property Parent As ReportWindow
        ReadOnly Property Count As Integer
        Property NewEnum As Object
        Function Item(Num As Integer) As Page
        Function _Item(Num As Integer) As Page
    End Interface

    Public Interface Pages
        Inherits IPages
    End Interface

    Public Interface Page
        ReadOnly Property Number As Integer
        ReadOnly Property Height As Integer
        ReadOnly Property Width As Integer
        ReadOnly Property LandScape As Integer
        ReadOnly Property Section As Integer
        ReadOnly Property Duplicated As Integer
        ReadOnly Property [Custom] As Integer
        ReadOnly Property PageNumber As Integer
        ReadOnly Property Left As Integer
        ReadOnly Property Right As Integer
        ReadOnly Property Top As Integer
        ReadOnly Property Bottom As Integer
        ReadOnly Property ReportControls As ReportControls
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Pages
        Property _Number As Integer
    End Interface

    Public Interface IReportControls
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Object
        ReadOnly Property Count As Integer
        ReadOnly Property [ReadOnly] As Integer
        Property NewEnum As Object
        Function Item(Num As Object) As Object
        Function Add(ObjectType As ENUM_REPORT_TEMPLATE_OBJECTS, Left As Integer, Top As Integer, Right As Integer, Bottom As Integer) As Object
        Function Remove(Num As Object) As Integer
        Function ItemControl(NameOrNumber As Object) As ReportControl
        Function AddControl(ObjectType As ENUM_REPORT_TEMPLATE_OBJECTS, Left As Integer, Top As Integer, Right As Integer, Bottom As Integer) As ReportControl
        Sub RefreshControls()
        Function _Item(Num As Object) As Object
    End Interface

    Public Interface ReportControls
        Inherits IReportControls
    End Interface

    Public Interface ReportControl
        ReadOnly Property Application As Application
        ReadOnly Property Parent As Object
        ReadOnly Property AnalysisWindow As Object
        Property Top As Integer
        Property Bottom As Integer
        Property Left As Integer
        Property Right As Integer
        Property Selected As Integer
        Property Visible As Integer
        Property Height As Integer
        Property Width As Integer
        Property LeaderLineVisible As Integer
        Property CROGraphicsOptions As Integer
        ReadOnly Property ID As String
        ReadOnly Property [Type] As ENUM_REPORT_TEMPLATE_OBJECTS
        ReadOnly Property Command As Command
        Property LabelTemplateName As String
        Property CADReferenceName As String
        ReadOnly Property IsAnalysisWindow As Integer
        ReadOnly Property IsLabel As Integer
        ReadOnly Property IsLeaderLine As Integer
        Property Offset As PointData
        Property ScaleFactor As Double
        Property Rotation As DmisMatrix
        Function FlipCROView(_isVertical As Integer) As Integer
        Function FlipCROViewByAxis(_axisToUse As Integer) As Integer
    End Interface

End Namespace
