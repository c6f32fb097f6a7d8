' Wraps the report controls of one page, building a ClsReportControlWrapper for each control at
' construction and keeping them in WReportControlList. ClsPageWrapper creates one instance per
' page and passes in the shared application wrapper and the optional BackgroundWorker. Both are
' handed on to every control wrapper, together with this collection as its parent. Count, Parent,
' Application and ReadOnly read through to the underlying collection. Application here therefore
' returns the underlying application rather than WApplication.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Common.Localization
Imports PCDLRN
Imports System.Windows

Public Class ClsReportControlsWrapper
Implements PCDLRN.ReportControls

    Private Const ConstClassName = "ClsReportControlsWrapper"
    ''' <summary>
    ''' The underlying collection. Every read-through property queries it on each call, so it
    ''' reflects the current state rather than the list built at construction.
    ''' </summary>
    Private ReadOnly ReportControls As PCDLRN.ReportControls
    Private _WApplication As WrapperPCDApplication
    ''' <summary>
    ''' Holds one wrapper per control, in the order ItemControl returned them, so position k holds
    ''' control k + 1.
    ''' </summary>
    Private _WReportControlList As List(Of ClsReportControlWrapper) = New List(Of ClsReportControlWrapper)

    Public ReadOnly Property WApplication As WrapperPCDApplication
        Get
            Return _WApplication
        End Get
    End Property

    Public ReadOnly Property WReportControlList As List(Of ClsReportControlWrapper)
        Get
            Return _WReportControlList
        End Get
    End Property

    Public Sub New(_ReportControls As PCDLRN.ReportControls, _WApplication As WrapperPCDApplication, Optional _BwAsync As BackgroundWorker = Nothing, Optional _e As DoWorkEventArgs = Nothing)
        Dim StrFunktionName As String = $"{ConstClassName} - Sub New()"
        Try
            Me.ReportControls = _ReportControls
            Me._WApplication = _WApplication

            ' Controls are fetched by their index from 1 through ItemControl, which returns the
            ' typed ReportControl. A page with no controls gives no iterations and an empty list.
            For i = 1 To ReportControls.Count
                Dim _ReportControl As PCDLRN.ReportControl
                _ReportControl = ReportControls.ItemControl(i)

                Dim _ClsReportControl As ClsReportControlWrapper
                ' Me is passed as the parent so each control wrapper can reach this collection.
                ' The worker and its arguments let each control's own construction see a
                ' cancellation.
                _ClsReportControl = New ClsReportControlWrapper(_ReportControl, WApplication, Me, _BwAsync, _e)

                ' Each control is added before the cancel check, so the one being built when
                ' cancellation was requested is kept. With 5 controls and a cancel pending after
                ' the second, the list ends with 2 entries while Count returns 5.
                WReportControlList.Add(_ClsReportControl)

                ' Cancellation is honoured only when both the worker and its arguments are
                ' supplied. A caller that passes only one of them gets a full build.
                If _BwAsync IsNot Nothing AndAlso _e IsNot Nothing Then
                    If _BwAsync.CancellationPending Then
                        _e.Cancel = True
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            ' A failing control stops the loop. The warning box is shown, the exception is
            ' swallowed and the list keeps the controls built so far.
            MessageBox.Show(ex.Message, StrFunktionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Item(Dim NameOrNumber As Object) As Object
    ''' </summary>
    ''' <param name="NameOrNumber"></param>
    ''' <returns></returns>
    Public Function Item(NameOrNumber As Object) As Object Implements IReportControls.Item
        Throw New NotImplementedException
    End Function


    ''' <summary>
    ''' Add(ObjectType As ENUM_REPORT_TEMPLATE_OBJECTS, Left As Integer, Top As Integer, Right As Integer, Bottom As Integer) As Object
    ''' </summary>
    ''' <param name="ObjectType"></param>
    ''' <param name="Left"></param>
    ''' <param name="Top"></param>
    ''' <param name="Right"></param>
    ''' <param name="Bottom"></param>
    ''' <returns></returns>
    Public Function Add(ObjectType As PCDLRN.ENUM_REPORT_TEMPLATE_OBJECTS, Left As Integer, Top As Integer, Right As Integer, Bottom As Integer) As Object Implements IReportControls.Add
        Throw New NotImplementedException
    End Function

    ''' <summary>
    ''' Remove(Dim NameOrNumber As Object) As Integer
    ''' </summary>
    ''' <param name="NameOrNumber"></param>
    ''' <returns></returns>
    Public Function Remove(NameOrNumber As Object) As Integer Implements IReportControls.Remove
        Throw New NotImplementedException
    End Function

    ''' <summary>
    ''' ItemControl(Dim NameOrNumber As Object) As ReportControl
    ''' </summary>
    ''' <param name="NameOrNumber"></param>
    ''' <returns></returns>
    Public Function ItemControl(NameOrNumber As Object) As PCDLRN.ReportControl Implements IReportControls.ItemControl
        Throw New NotImplementedException
    End Function

    ''' <summary>
    ''' AddControl(ObjectType As ENUM_REPORT_TEMPLATE_OBJECTS, Left As Integer, Top As Integer, Right As Integer, Bottom As Integer) As ReportControl
    ''' </summary>
    ''' <param name="ObjectType"></param>
    ''' <param name="Left"></param>
    ''' <param name="Top"></param>
    ''' <param name="Right"></param>
    ''' <param name="Bottom"></param>
    ''' <returns></returns>
    Public Function AddControl(ObjectType As ENUM_REPORT_TEMPLATE_OBJECTS, Left As Integer, Top As Integer, Right As Integer, Bottom As Integer) As ReportControl Implements IReportControls.AddControl
        Throw New NotImplementedException
    End Function

    ''' <summary>
    ''' Sub RefreshControls()
    ''' </summary>
    Public Sub RefreshControls() Implements IReportControls.RefreshControls
        Throw New NotImplementedException
    End Sub

    Public Function _Item(NameOrNumber As Object) As Object Implements IReportControls._Item
        Throw New NotImplementedException
    End Function

    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.IReportControls.Application
        Get
            Return ReportControls.Application
        End Get
    End Property

    Public ReadOnly Property Parent As Object Implements PCDLRN.IReportControls.Parent
        Get
            Return ReportControls.Parent
        End Get
    End Property

    ''' <summary>
    ''' A live count from the underlying collection, which can differ from WReportControlList.Count
    ''' after a cancelled or failed build.
    ''' </summary>
    Public ReadOnly Property Count As Integer Implements PCDLRN.IReportControls.Count
        Get
            Return ReportControls.Count
        End Get
    End Property

    Public Property NewEnum As Object Implements PCDLRN.IReportControls.NewEnum
        Get
            Throw New NotImplementedException
        End Get
        Set(value As Object)
            Throw New NotImplementedException
        End Set
    End Property

    ''' <summary>
    ''' Bracketed because ReadOnly is a Visual Basic keyword. The value comes straight from the
    ''' underlying collection.
    ''' </summary>
    Public ReadOnly Property [ReadOnly] As Integer Implements PCDLRN.IReportControls.ReadOnly
        Get
            Return ReportControls.ReadOnly
        End Get
    End Property
End Class
