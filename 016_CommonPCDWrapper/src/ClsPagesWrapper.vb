' Wraps a PCDLRN pages collection and, when constructed, builds one ClsPageWrapper per page into
' PageList. The report window wrapper creates it, passing itself as parent along with the shared
' application wrapper, and each page wrapper receives both in turn. Count and Item forward to the
' underlying collection, so they see the live pages rather than PageList.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Common.Localization
Imports System.Windows

Public Class ClsPagesWrapper
Implements PCDLRN.Pages
    Private Const ConstClassName = "ClsPagesWrapper"

    Private ReadOnly _Pages As PCDLRN.Pages
    Private ReadOnly _Application As WrapperPCDApplication
    Private ReadOnly _Parent As ClsReportWindowWrapper
    ''' <summary>
    ''' Filled in collection order by the constructor. Index 0 holds page 1 because the collection
    ''' is walked from index 1.
    ''' </summary>
    Private _PageList As List(Of ClsPageWrapper) = New List(Of ClsPageWrapper)


    Public ReadOnly Property PageList As List(Of ClsPageWrapper)
        Get
            Return _PageList
        End Get
    End Property

    Sub New(_PagesCurrent As PCDLRN.Pages, _WApplication As WrapperPCDApplication, _WParent As ClsReportWindowWrapper, Optional _BwAsync As BackgroundWorker = Nothing, Optional _e As DoWorkEventArgs = Nothing)
        Dim StrFunktionName As String = $"{ConstClassName} - Sub New()"
        Try
            _Pages = _PagesCurrent
            _Application = _WApplication
            _Parent = _WParent

            ' Pages are indexed from 1. When Count is 0 the loop body never runs and PageList
            ' stays empty.
            For i = 1 To _Pages.Count
                Dim _Page As PCDLRN.Page
                _Page = _Pages.Item(i)

                Dim _ClsPage As ClsPageWrapper
                _ClsPage = New ClsPageWrapper(_Page, _Application, Me, _BwAsync, _e)

                ' Each page is added before the cancel check, so the page being built when
                ' cancellation was requested stays in the list. With 3 pages and a cancel
                ' requested during page 2, PageList ends with 2 entries while Count still returns
                ' 3.
                PageList.Add(_ClsPage)

                If _BwAsync IsNot Nothing AndAlso _e IsNot Nothing Then
                    If _BwAsync.CancellationPending Then
                        _e.Cancel = True
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            ' A failure stops the loop, and the pages wrapped so far stay in PageList.
            MessageBox.Show(ex.Message, StrFunktionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Page Item(num)
    ''' </summary>
    ''' <param name="Num"></param>
    ''' <returns></returns>
    Public Function Item(Num As Integer) As PCDLRN.Page Implements PCDLRN.IPages.Item
        ' Returns the wrapped collection's own page object, not the ClsPageWrapper held at
        ' PageList(Num - 1).
        Return _Pages.Item(Num)
    End Function

    ''' <summary>
    ''' Page Item(num)
    ''' </summary>
    ''' <param name="Num"></param>
    ''' <returns></returns>
    Public Function _Item(Num As Integer) As PCDLRN.Page Implements PCDLRN.IPages._Item
        Return _Pages._Item(Num)
    End Function

    ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.IPages.Application
        Get
            Return _Application
        End Get
    End Property

    ReadOnly Property Parent As PCDLRN.ReportWindow Implements PCDLRN.IPages.Parent
        Get
            Return _Parent
        End Get
    End Property

    ReadOnly Property Count As Integer Implements PCDLRN.IPages.Count
        Get
            Return _Pages.Count
        End Get
    End Property

    Public Property NewEnum As Object Implements PCDLRN.IPages.NewEnum
        Get
            Throw New NotImplementedException
        End Get
        Set(ByVal value As Object)
            Throw New NotImplementedException
        End Set
    End Property
End Class
