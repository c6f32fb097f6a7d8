' Builds a list of WrapperPCDTip objects, one per tip of a PCDLRN.Tips collection, while reporting
' progress through a status bar object, and otherwise forwards each ITips member to that
' collection. The constructor stores the collection in Tips first; Item, Remove, Add, Count,
' Parent, Application and NewEnum all read it afterwards, and each wrapper is given it too.
' Progress goes to the background worker when one is set, otherwise to the IProgress reporter.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows
Public Class WrapperPCDTips
    Implements PCDLRN.ITips, System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Filled only by the constructor; later Add or Remove calls change Tips but not this list.
    ''' </summary>
    Private _WrappedTipList As List(Of WrapperPCDTip)
    Property WrappedTipList As List(Of WrapperPCDTip)
        Set(ByVal value As List(Of WrapperPCDTip))
            _WrappedTipList = value
        End Set
        Get
            Return _WrappedTipList
        End Get
    End Property

    ''' <summary>
    ''' Erstellt die Liste der gekapselten Spitzen und meldet den Fortschritt
    ''' </summary>
    ''' <param name="_Tips"></param>
    ''' <param name="_StatusBarInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef _Tips As PCDLRN.Tips,
                   ByVal _StatusBarInfo As Common.BasisKlassen.ClsStatusBarInfo)
        ' On any exception a message box is shown and the list keeps the wrappers built so far.
        Try
            Tips = _Tips
            WrappedTipList = New List(Of WrapperPCDTip)

            ' For up to 200 tips the step stays 1 and every tip is reported; above that about 100
            ' reports are sent.
            Dim intStepSize As Integer = 1

            Dim objTip As PCDLRN.Tip
            Dim objTipWrapper As WrapperPCDTip
            ' Tips are addressed by index from 1 through Count.
            For i = 1 To Tips.Count
                objTip = Tips.Item(i)
                objTipWrapper = New WrapperPCDTip(objTip, False)
                WrappedTipList.Add(objTipWrapper)

                If Tips.Count > 200 Then
                    ' Example: 450 tips give 4.5, which CInt rounds to the even 4, so every 4th
                    ' tip is reported.
                    intStepSize = CInt(Tips.Count / 100)
                End If

                If (i Mod intStepSize = 0) Then

                    With _StatusBarInfo
                        .ForProgressbar = Common.BasisKlassen.ClsStatusBarInfo.ENUM_PROGRESSBAR.TWO
                        .ProgressbarTwo.Visibility = Visibility.Visible
                        ' Maximum and Value are set on each report so the bar shows tip i of
                        ' Count, labelled with that tip's ID.
                        .ProgressbarTwo.Maximum = Tips.Count
                        .ProgressbarTwo.Value = i
                        .ProgressbarTwo.Text = objTipWrapper.ID
                        .AnyKindOfObject = objTipWrapper
                        ' With neither worker nor reporter set, the status bar fields still change
                        ' but no report is sent.
                        If _StatusBarInfo.AsyncWorker IsNot Nothing Then
                            _StatusBarInfo.AsyncWorker.ReportProgress(i, _StatusBarInfo)
                        ElseIf _StatusBarInfo.IProgress IsNot Nothing Then
                            _StatusBarInfo.IProgress.Report(_StatusBarInfo)
                        End If
                    End With
                End If
                ' Memory release
                Marshal.FinalReleaseComObject(objTip)
                ' Erzwinge die Speicherfreigabe
                GC.Collect(2)
                ' This forced, blocking, compacting collection and the wait below run once per
                ' tip, so their cost grows with the tip count.
                GC.Collect(2, GCCollectionMode.Forced, True)
                GC.WaitForPendingFinalizers()
                ' Verweis setzen
                objTipWrapper.Tips = Tips
            Next
            ' Schleife ist zu Ende, ProgressBar verstecken:
            With _StatusBarInfo
                .ForProgressbar = Common.BasisKlassen.ClsStatusBarInfo.ENUM_PROGRESSBAR.TWO
                .ProgressbarTwo.Visibility = Visibility.Hidden
                .ProgressbarTwo.Text = String.Empty
                If _StatusBarInfo.AsyncWorker IsNot Nothing Then
                    ' The closing report carries 0 with a hidden bar and empty text so listeners
                    ' can clear the display.
                    _StatusBarInfo.AsyncWorker.ReportProgress(0, _StatusBarInfo)
                ElseIf _StatusBarInfo.IProgress IsNot Nothing Then
                    _StatusBarInfo.IProgress.Report(_StatusBarInfo)
                End If
            End With
            ' Erzwinge die Speicherfreigabe
            GC.Collect(2)
            GC.Collect(2, GCCollectionMode.Forced, True)
            GC.WaitForPendingFinalizers()

        Catch ex As Exception
            MessageBox.Show(ex.Message, NameOf(WrapperPCDTips), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises PropertyChanged with the given property name for bound views.
    ''' </summary>
    Protected Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Public Property Tips As PCDLRN.Tips

    Public Function Item(ByVal NameorNum As Object) As PCDLRN.Tip Implements PCDLRN.ITips.Item
        Return Tips.Item(NameorNum)
    End Function

    Public Sub Remove(ByVal Num As Integer) Implements PCDLRN.ITips.Remove
        Tips.Remove(Num)
    End Sub

    Public Function Add(ByVal a As Double, ByVal b As Double) As Integer Implements PCDLRN.ITips.Add
        Return Tips.Add(a, b)
    End Function

    Public Function _Item(ByVal NameorNum As Object) As PCDLRN.Tip Implements PCDLRN.ITips._Item
        Return Tips._Item(NameorNum)
    End Function

    Public ReadOnly Property Count As Integer Implements PCDLRN.ITips.Count
        Get
            Return Tips.Count
        End Get
    End Property

    Public ReadOnly Property Parent As PCDLRN.probe Implements PCDLRN.ITips.Parent
        Get
            Return Tips.Parent
        End Get
    End Property

    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.ITips.Application
        Get
            Return Tips.Application
        End Get
    End Property

    Public Property NewEnum As Object Implements PCDLRN.ITips.NewEnum
        Get
            Return Tips.NewEnum
        End Get
        Set(ByVal value As Object)
            Tips.NewEnum = value
        End Set
    End Property

End Class
