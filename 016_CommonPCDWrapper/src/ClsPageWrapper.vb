' Wraps one PCDLRN page behind the same PCDLRN.Page interface and builds a wrapper for the page's
' report controls. ClsPagesWrapper creates one of these for each page and passes in the shared
' application wrapper and itself. Because of that, Application and Parent return wrapper objects
' rather than the underlying ones. Number, Top and Bottom come from values read once in the
' constructor, while the other dimensions and flags are read from the wrapped page on every call.
' An optional BackgroundWorker and its DoWork arguments are passed down so that a long build can
' be cancelled.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Common.Localization
Imports System.Windows

Public Class ClsPageWrapper
Implements PCDLRN.Page

    Private Const ConstClassName = "ClsPageWrapper"

    ''' <summary>
    ''' The wrapped page. Every property that has no cached field forwards to it.
    ''' </summary>
    Private ReadOnly Page As PCDLRN.Page
    Private _WApplication As WrapperPCDApplication
    Private _WPages As ClsPagesWrapper
    Private _WReportControls As ClsReportControlsWrapper

    ''' <summary>
    ''' Top and Bottom are read once in the constructor and never refreshed, so later changes on the
    ''' wrapped page do not show here.
    ''' </summary>
    Private ReadOnly _Top As Integer
    Private ReadOnly _Bottom As Integer
    ''' <summary>
    ''' Backing value for both Number and _Number. It starts as the wrapped page's Number and can be
    ''' overwritten through the _Number setter.
    ''' </summary>
    Private _PageNumber As Integer

    Public ReadOnly Property WApplication As WrapperPCDApplication
        Get
            Return _WApplication
        End Get
    End Property

    Public ReadOnly Property WPages As ClsPagesWrapper
        Get
            Return _WPages
        End Get
    End Property

    Public ReadOnly Property WReportControls As ClsReportControlsWrapper
        Get
            Return _WReportControls
        End Get
    End Property

    Public Sub New(_Page As PCDLRN.Page, _WApplication As WrapperPCDApplication, _WPages As ClsPagesWrapper, Optional _BwAsync As BackgroundWorker = Nothing, Optional _e As DoWorkEventArgs = Nothing)
        Dim StrFunktionName As String = $"{ConstClassName} - Sub New()"
        Try
            Me.Page = _Page
            Me._WApplication = _WApplication
            Me._WPages = _WPages

            _PageNumber = Me.Page.Number
            _Bottom = Me.Page.Bottom
            _Top = Me.Page.Top

            ' Building the controls wrapper walks every report control of the page. The worker and
            ' its arguments go along so that loop can stop early on cancellation.
            _WReportControls = New ClsReportControlsWrapper(Page.ReportControls, Me.WApplication, _BwAsync, _e)

            ' This is checked only after the controls are built. Setting e.Cancel marks the worker
            ' result as cancelled, and the fields already assigned stay as they are. The enclosing
            ' pages loop checks CancellationPending itself and stops after adding this page.
            If _BwAsync IsNot Nothing AndAlso _e IsNot Nothing Then
                If _BwAsync.CancellationPending Then
                    _e.Cancel = True
                    Return
                End If
            End If

        Catch ex As Exception
            ' Any failure is shown in a warning box and then swallowed, so the object is still
            ' created, with fields after the failing step left Nothing or zero.
            MessageBox.Show(ex.Message, StrFunktionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Returns _Number, which is the cached _PageNumber, not the live Page.Number. PageNumber
    ''' below, by contrast, reads the wrapped page's PageNumber on each call.
    ''' </summary>
    Public ReadOnly Property Number As Integer Implements PCDLRN.Page.Number
        Get
            Return _Number
        End Get
    End Property

    Public ReadOnly Property ReportControls As PCDLRN.ReportControls Implements PCDLRN.Page.ReportControls
        Get
            Return WReportControls
        End Get
    End Property

    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.Page.Application
        Get
            Return WApplication
        End Get
    End Property

    Public ReadOnly Property Parent As PCDLRN.Pages Implements PCDLRN.Page.Parent
        Get
            Return WPages
        End Get
    End Property

    Public ReadOnly Property Height As Integer Implements PCDLRN.Page.Height
        Get
            Return Page.Height
        End Get
    End Property

    Public ReadOnly Property Width As Integer Implements PCDLRN.Page.Width
        Get
            Return Page.Width
        End Get
    End Property

    Public ReadOnly Property LandScape As Integer Implements PCDLRN.Page.LandScape
        Get
            Return Page.LandScape
        End Get
    End Property

    Public ReadOnly Property Section As Integer Implements PCDLRN.Page.Section
        Get
            Return Page.Section
        End Get
    End Property

    Public ReadOnly Property Duplicated As Integer Implements PCDLRN.Page.Duplicated
        Get
            Return Page.Duplicated
        End Get
    End Property

    Public ReadOnly Property Custom As Integer Implements PCDLRN.Page.Custom
        Get
            Return Page.Custom
        End Get
    End Property

    Public ReadOnly Property PageNumber As Integer Implements PCDLRN.Page.PageNumber
        Get
            Return Page.PageNumber
        End Get
    End Property

    Public ReadOnly Property Left As Integer Implements PCDLRN.Page.Left
        Get
            Return Page.Left
        End Get
    End Property

    Public ReadOnly Property Right As Integer Implements PCDLRN.Page.Right
        Get
            Return Page.Right
        End Get
    End Property

    Public ReadOnly Property Top As Integer Implements PCDLRN.Page.Top
        Get
            Return _Top
        End Get
    End Property

    Public ReadOnly Property Bottom As Integer Implements PCDLRN.Page.Bottom
        Get
            Return _Bottom
        End Get
    End Property

    ''' <summary>
    ''' The setter changes only the cached value and leaves the wrapped page untouched. For example,
    ''' on a page built with Number 3, setting _Number to 7 makes Number return 7 while the wrapped
    ''' page still reports 3.
    ''' </summary>
    Property _Number As Integer Implements PCDLRN.Page._Number
        Get
            Return _PageNumber
        End Get
        Set(value As Integer)
            _PageNumber = value
        End Set
    End Property
End Class
