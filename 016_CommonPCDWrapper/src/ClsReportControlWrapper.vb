Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Common.Localization
Imports System.Windows

''' <summary>
''' Wraps one report control. Most members pass straight through to the underlying control, so their
''' setters change the report itself. Application, Parent and Command instead return wrapper objects
''' held by this class.
''' </summary>
Public Class ClsReportControlWrapper
Implements PCDLRN.ReportControl

    ''' <summary>
    ''' Forms the caption of the warning box in New, for example "ClsReportControlWrapper - Sub
    ''' New()", so the box names the class it came from.
    ''' </summary>
    Private Const ConstClassName = "ClsReportControlWrapper"

    ''' <summary>
    ''' Every pass-through member reads or writes this field directly and nothing here caches their
    ''' values, so reads always show the control's current state, changes included.
    ''' </summary>
    Private ReadOnly ReportControl As PCDLRN.ReportControl
    ''' <summary>
    ''' Handed back by Application as given, so callers reach the application wrapper and not the
    ''' control's own application object.
    ''' </summary>
    Private ReadOnly WApplication As WrapperPCDApplication
    Private ReadOnly WCommand As ClsCommandWrapper
    Private ReadOnly WReportControls As ClsReportControlsWrapper

    ''' <summary>
    ''' Copy of the label template name taken at construction. Setting it does not touch the
    ''' control, and setting LabelTemplateName does not update it.
    ''' </summary>
    Public Property WLabelTemplateName As String

    ''' <summary>
    ''' Errors are shown in a warning box and not rethrown. If reading Command throws, WCommand,
    ''' WReportControls and WLabelTemplateName stay unset, so Command and Parent then return
    ''' Nothing.
    ''' </summary>
    Public Sub New(_ReportControl As PCDLRN.ReportControl, _WApplication As WrapperPCDApplication, _WReportControls As ClsReportControlsWrapper, Optional _BwAsync As BackgroundWorker = Nothing, Optional _e As DoWorkEventArgs = Nothing)
        Dim StrFunktionName As String = $"{ConstClassName} - Sub New()"
        Try
            ' These two fields are set before Command is read, so if reading Command throws, the
            ' pass-through members and Application still work.
            Me.ReportControl = _ReportControl
            Me.WApplication = _WApplication
            ' Built once here, so Command always returns this same wrapper rather than rereading
            ' the control's command.
            Me.WCommand = New ClsCommandWrapper(Me.ReportControl.Command)
            Me.WReportControls = _WReportControls

            ' Skipped when the line above throws, since the Try jumps straight to the Catch.
            Me.WLabelTemplateName = Me.ReportControl.LabelTemplateName

            ' Nothing follows this check. It only flags _e.Cancel so the background work ends as
            ' cancelled.
            If _BwAsync IsNot Nothing AndAlso _e IsNot Nothing Then
                If _BwAsync.CancellationPending Then
                    _e.Cancel = True
                    ' This Return only leaves the Try early. No statements follow it, so the
                    ' object ends in the same state whether or not cancellation was pending.
                    Return
                End If
            End If
        Catch ex As Exception
            ' The constructor then finishes normally, so the caller gets the object back with some
            ' fields unset and no exception to show it.
            MessageBox.Show(ex.Message, StrFunktionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The integer flag goes to the control unchanged and the control's integer result comes back
    ''' as is.
    ''' </summary>
    Public Function FlipCROView(_isVertical As Integer) As Integer Implements PCDLRN.ReportControl.FlipCROView
        Return Me.ReportControl.FlipCROView(_isVertical)
    End Function

    ''' <summary>
    ''' Same pattern as FlipCROView: the axis value is not checked here.
    ''' </summary>
    Public Function FlipCROViewByAxis(_axisToUse As Integer) As Integer Implements PCDLRN.ReportControl.FlipCROViewByAxis
        Return Me.ReportControl.FlipCROViewByAxis(_axisToUse)
    End Function

    ''' <summary>
    ''' The WApplication field, not the control's Application property.
    ''' </summary>
    ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.ReportControl.Application
        Get
            Return WApplication
        End Get
    End Property

    ''' <summary>
    ''' Returns the owning ClsReportControlsWrapper, not the underlying control's parent.
    ''' </summary>
    ReadOnly Property Parent As Object Implements PCDLRN.ReportControl.Parent
        Get
            Return WReportControls
        End Get
    End Property

    ''' <summary>
    ''' Top, Bottom, Left and Right each map one-to-one to the control, so a setter moves that edge
    ''' on the report at once.
    ''' </summary>
    Public Property Top As Integer Implements PCDLRN.ReportControl.Top
        Get
            Return ReportControl.Top
        End Get
        Set(ByVal value As Integer)
            ReportControl.Top = value
        End Set
    End Property

    Public Property Bottom As Integer Implements PCDLRN.ReportControl.Bottom
        Get
            Return ReportControl.Bottom
        End Get
        Set(ByVal value As Integer)
            ReportControl.Bottom = value
        End Set
    End Property

    Public Property Left As Integer Implements PCDLRN.ReportControl.Left
        Get
            Return ReportControl.Left
        End Get
        Set(ByVal value As Integer)
            ReportControl.Left = value
        End Set
    End Property

    Public Property Right As Integer Implements PCDLRN.ReportControl.Right
        Get
            Return ReportControl.Right
        End Get
        Set(ByVal value As Integer)
            ReportControl.Right = value
        End Set
    End Property


    ''' <summary>
    ''' Read-only here and on the interface, so a control's ID cannot be changed through this
    ''' wrapper.
    ''' </summary>
    ReadOnly Property ID As String Implements PCDLRN.ReportControl.ID
        Get
            Return ReportControl.ID
        End Get
    End Property

    ''' <summary>
    ''' Selected and Visible are integer flags that pass through as is. This class does not limit
    ''' them to any set of values.
    ''' </summary>
    Public Property Selected As Integer Implements PCDLRN.ReportControl.Selected
        Get
            Return ReportControl.Selected
        End Get
        Set(ByVal value As Integer)
            ReportControl.Selected = value
        End Set
    End Property

    Public Property Visible As Integer Implements PCDLRN.ReportControl.Visible
        Get
            Return ReportControl.Visible
        End Get
        Set(ByVal value As Integer)
            ReportControl.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Height and Width write straight to the control, like the edge properties, with no check on
    ''' the values.
    ''' </summary>
    Public Property Height As Integer Implements PCDLRN.ReportControl.Height
        Get
            Return ReportControl.Height
        End Get
        Set(ByVal value As Integer)
            ReportControl.Height = value
        End Set
    End Property

    Public Property Width As Integer Implements PCDLRN.ReportControl.Width
        Get
            Return ReportControl.Width
        End Get
        Set(ByVal value As Integer)
            ReportControl.Width = value
        End Set
    End Property

    ''' <summary>
    ''' Read on each call, so it always matches the control's present type.
    ''' </summary>
    ReadOnly Property Type As PCDLRN.ENUM_REPORT_TEMPLATE_OBJECTS Implements PCDLRN.ReportControl.Type
        Get
            Return ReportControl.Type
        End Get
    End Property

    ''' <summary>
    ''' The wrapper built in New. It is Nothing if reading the control's Command failed there.
    ''' </summary>
    ReadOnly Property Command As PCDLRN.Command Implements PCDLRN.ReportControl.Command
        Get
            Return WCommand
        End Get
    End Property

    ''' <summary>
    ''' Live value from the control, which can differ from WLabelTemplateName once either one is
    ''' changed.
    ''' </summary>
    Public Property LabelTemplateName As String Implements PCDLRN.ReportControl.LabelTemplateName
        Get
            Return ReportControl.LabelTemplateName
        End Get
        Set(ByVal value As String)
            ReportControl.LabelTemplateName = value
        End Set
    End Property

    ''' <summary>
    ''' The string passes through unchanged. Unlike the label template name, no copy of it is kept
    ''' in this class.
    ''' </summary>
    Public Property CADReferenceName As String Implements PCDLRN.ReportControl.CADReferenceName
        Get
            Return ReportControl.CADReferenceName
        End Get
        Set(ByVal value As String)
            ReportControl.CADReferenceName = value
        End Set
    End Property

    ''' <summary>
    ''' Readable and writable, while the related IsLeaderLine flag below is read-only.
    ''' </summary>
    Public Property LeaderLineVisible As Integer Implements PCDLRN.ReportControl.LeaderLineVisible
        Get
            Return ReportControl.LeaderLineVisible
        End Get
        Set(ByVal value As Integer)
            ReportControl.LeaderLineVisible = value
        End Set
    End Property
    ''' <summary>
    ''' IsAnalysisWindow, IsLabel and IsLeaderLine report the control's kind as integers and have no
    ''' setters.
    ''' </summary>
    ReadOnly Property IsAnalysisWindow As Integer Implements PCDLRN.ReportControl.IsAnalysisWindow
        Get
            Return ReportControl.IsAnalysisWindow
        End Get
    End Property

    ReadOnly Property IsLabel As Integer Implements PCDLRN.ReportControl.IsLabel
        Get
            Return ReportControl.IsLabel
        End Get
    End Property

    ReadOnly Property IsLeaderLine As Integer Implements PCDLRN.ReportControl.IsLeaderLine
        Get
            Return ReportControl.IsLeaderLine
        End Get
    End Property

    ''' <summary>
    ''' Passed on as the control gives it, not wrapped, unlike Command.
    ''' </summary>
    ReadOnly Property AnalysisWindow As Object Implements PCDLRN.ReportControl.AnalysisWindow
        Get
            Return ReportControl.AnalysisWindow
        End Get
    End Property

    ''' <summary>
    ''' The PointData goes to and from the control as it is given, with no wrapper around it.
    ''' </summary>
    Public Property Offset As PCDLRN.PointData Implements PCDLRN.ReportControl.Offset
        Get
            Return ReportControl.Offset
        End Get
        Set(ByVal value As PCDLRN.PointData)
            ReportControl.Offset = value
        End Set
    End Property

    ''' <summary>
    ''' The Double goes through with no range check, so any limit is up to the control.
    ''' </summary>
    Public Property ScaleFactor As Double Implements PCDLRN.ReportControl.ScaleFactor
        Get
            Return ReportControl.ScaleFactor
        End Get
        Set(ByVal value As Double)
            ReportControl.ScaleFactor = value
        End Set
    End Property

    ''' <summary>
    ''' The DmisMatrix passes both ways without a wrapper, in the same way as Offset.
    ''' </summary>
    Public Property Rotation As PCDLRN.DmisMatrix Implements PCDLRN.ReportControl.Rotation
        Get
            Return ReportControl.Rotation
        End Get
        Set(ByVal value As PCDLRN.DmisMatrix)
            ReportControl.Rotation = value
        End Set
    End Property

    ''' <summary>
    ''' The options integer is forwarded as a whole. This class does not read its value.
    ''' </summary>
    Public Property CROGraphicsOptions As Integer Implements PCDLRN.ReportControl.CROGraphicsOptions
        Get
            Return ReportControl.CROGraphicsOptions
        End Get
        Set(ByVal value As Integer)
            ReportControl.CROGraphicsOptions = value
        End Set
    End Property
End Class
