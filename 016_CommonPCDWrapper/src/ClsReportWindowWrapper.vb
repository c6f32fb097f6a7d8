' Wraps a PCDLRN report window and serves as the root from which the whole wrapper tree is built.
' Its constructor refreshes the report, creates one WrapperPCDApplication and a ClsPPWrapper for
' the window's parent, and then builds ClsPagesWrapper. That in turn wraps each page and each
' page's report controls. The single application wrapper created here is passed down the tree to
' every page wrapper, and each returns it from Application. Report actions and the window's
' position, size and visibility forward to the underlying window on each call, while Pages returns
' the tree built at construction.
Imports System.ComponentModel
Imports Common.Localization
Imports PCDLRN
Imports System.Windows

Public Class ClsReportWindowWrapper
    Implements PCDLRN.ReportWindow

    Private Const ConstClassName = "ClsReportWindowWrapper"

    ''' <summary>
    ''' The underlying window. Every forwarding member calls it directly, so none of its values are
    ''' cached here.
    ''' </summary>
    Private ReadOnly _ReportWindow As PCDLRN.ReportWindow
    Private ReadOnly _Application As WrapperPCDApplication
    Private ReadOnly _Parent As ClsPPWrapper
    ''' <summary>
    ''' Built once in the constructor and not rebuilt by RefreshReport, so pages or controls that
    ''' appear in the report later are not in this tree.
    ''' </summary>
    Private _WPages As ClsPagesWrapper

    Public ReadOnly Property WPages As ClsPagesWrapper
        Get
            Return _WPages
        End Get
    End Property

    Public Sub New(_ReportWindowCurrent As PCDLRN.ReportWindow, Optional _BwAsync As BackgroundWorker = Nothing, Optional _e As DoWorkEventArgs = Nothing)
        Dim StrFunktionName As String = $"{ConstClassName} - Sub New()"
        Try
            _ReportWindow = _ReportWindowCurrent

            ' The report is refreshed before its pages are read, so the wrapper tree is built from
            ' the refreshed report. The return value is not used.
            _ReportWindow.RefreshReport()
            ' This one application wrapper is shared by the pages and page wrappers created below
            ' and by their control collections.
            _Application = New WrapperPCDApplication(_ReportWindow.Application)
            _Parent = New ClsPPWrapper(_ReportWindow.Parent)
            ' Me is passed as the parent so ClsPagesWrapper.Parent returns this wrapper. The
            ' worker and its arguments are handed down through the pages to every control.
            _WPages = New ClsPagesWrapper(_ReportWindow.Pages, _Application, Me, _BwAsync, _e)

            ' This is checked after the whole tree is built. It still marks e.Cancel when
            ' cancellation was requested only after the nested loops had finished.
            If _BwAsync IsNot Nothing AndAlso _e IsNot Nothing Then
                If _BwAsync.CancellationPending Then
                    _e.Cancel = True
                    Return
                End If
            End If
        Catch ex As Exception
            ' A failure anywhere in construction is shown as a warning and swallowed. Fields not
            ' yet assigned stay Nothing, so Application, Parent or Pages may then return Nothing.
            MessageBox.Show(ex.Message, StrFunktionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public Function LoadReportTemplate(FileName As String) As Integer Implements ReportWindow.LoadReportTemplate
        Return _ReportWindow.LoadReportTemplate(FileName)
    End Function

    Public Function SetCurrentAsDefaultReport() As Integer Implements ReportWindow.SetCurrentAsDefaultReport
        Return _ReportWindow.SetCurrentAsDefaultReport
    End Function

    Public Function PrintReport() As Integer Implements ReportWindow.PrintReport
        Return _ReportWindow.PrintReport
    End Function

    ''' <summary>
    ''' Forwards only; the page and control wrappers built at construction are left unchanged.
    ''' </summary>
    Public Function RefreshReport() As Integer Implements ReportWindow.RefreshReport
        Return _ReportWindow.RefreshReport
    End Function

    Public Function FullReportMode() As Integer Implements ReportWindow.FullReportMode
        Return _ReportWindow.FullReportMode
    End Function

    Public Function LastExecutionReportMode() As Integer Implements ReportWindow.LastExecutionReportMode
        Return _ReportWindow.LastExecutionReportMode
    End Function

    Public Function GetCustomReportName(index As Integer) As String Implements ReportWindow.GetCustomReportName
        Return _ReportWindow.GetCustomReportName(index)
    End Function


    Public Function LoadCustomReport(NameOrNumber As Object) As Integer Implements ReportWindow.LoadCustomReport
        Return _ReportWindow.LoadCustomReport(NameOrNumber)
    End Function

    Public Function GenerateStatusReportBitmapUid(FileName As String, templatename As String, ByRef HiPart As Integer, ByRef LoPart As Integer) As Integer Implements ReportWindow.GenerateStatusReportBitmapUid
        ' HiPart and LoPart are passed ByRef through to the underlying call, so any values it
        ' writes reach the caller's variables.
        Return _ReportWindow.GenerateStatusReportBitmapUid(FileName, templatename, HiPart, LoPart)
    End Function

    Public Function GenerateStatusReportBitmapId(FileName As String, templatename As String, start As String, [end] As String) As Integer Implements ReportWindow.GenerateStatusReportBitmapId
        Return _ReportWindow.GenerateStatusReportBitmapId(FileName, templatename, start, [end])
    End Function

    Public Function GenerateStatusReportBitmap(FileName As String, templatename As String, startCmd As PCDLRN.Command, endCmd As PCDLRN.Command) As Integer Implements ReportWindow.GenerateStatusReportBitmap
        Return _ReportWindow.GenerateStatusReportBitmap(FileName, templatename, startCmd, endCmd)
    End Function

    Public ReadOnly Property Application As PCDLRN.Application Implements ReportWindow.Application
        Get
            Return _Application
        End Get
    End Property

    Public ReadOnly Property Parent As PartProgram Implements ReportWindow.Parent
        Get
            Return _Parent
        End Get
    End Property

    Public Property Visible As Integer Implements ReportWindow.Visible
        Get
            Return _ReportWindow.Visible
        End Get
        Set(value As Integer)
            _ReportWindow.Visible = value
        End Set
    End Property

    Public ReadOnly Property Pages As Pages Implements ReportWindow.Pages
        Get
            ' Returns the wrapper tree built at construction, not the underlying window's current
            ' Pages collection.
            Return WPages
        End Get
    End Property

    Public ReadOnly Property CurrentReport As String Implements ReportWindow.CurrentReport
        Get
            Return _ReportWindow.CurrentReport
        End Get
    End Property

    Public ReadOnly Property CustomReportCount As Integer Implements ReportWindow.CustomReportCount
        Get
            Return _ReportWindow.CustomReportCount
        End Get
    End Property

    Public Property Left As Integer Implements ReportWindow.Left
        Get
            Return _ReportWindow.Left
        End Get
        Set(value As Integer)
            _ReportWindow.Left = value
        End Set
    End Property

    Public Property Width As Integer Implements ReportWindow.Width
        Get
            Return _ReportWindow.Width
        End Get
        Set(value As Integer)
            _ReportWindow.Width = value
        End Set
    End Property

    Public Property Top As Integer Implements ReportWindow.Top
        Get
            Return _ReportWindow.Top
        End Get
        Set(value As Integer)
            _ReportWindow.Top = value
        End Set
    End Property

    Public Property Height As Integer Implements ReportWindow.Height
        Get
            Return _ReportWindow.Height
        End Get
        Set(value As Integer)
            _ReportWindow.Height = value
        End Set
    End Property

End Class
