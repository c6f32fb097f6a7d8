' Supplies the installed, valid versions as ClsPCDInfo objects for WPF binding, in three forms: an
' observable collection, its first entry, or a CollectionViewSource sorted by PcdDisplayName. Each
' call rebuilds the list from AllInstalledValidPcdVersions, with no caching between calls. Errors
' are shown in a message box, and whatever was built so far, or a default object, is returned.
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Markup

Namespace DataProvider
Public Class DataProviderTest
    Public Property Test As String
End Class

<ContentPropertyAttribute("ContentProperty")> _
<RuntimeNameProperty("RuntimeNamePropertyAttribute")> _
<System.ComponentModel.DesignTimeVisible(True)> _
<AmbientAttribute()> _
Public NotInheritable Class DataProviderPcdVersions

    ''' <summary>
    ''' The private constructor means only the shared members can be used.
    ''' </summary>
    Private Sub New()

    End Sub

    Public Shared Function GetPcdVersions() As ObjectModel.ObservableCollection(Of ClsPCDInfo)
        Dim myPcdVersions As New ObjectModel.ObservableCollection(Of ClsPCDInfo)
        Try
            Dim mypcd As New ClsPCDInfo
            ' This temporary ClsPCDInfo serves only to query the installed version strings.
            Dim PcdVersionStrings As List(Of String) = mypcd.AllInstalledValidPcdVersions()
            For Each aPCDVersionString As String In PcdVersionStrings
                ' Each version string gets its own ClsPCDInfo, in the order the strings were
                ' returned.
                myPcdVersions.Add(New ClsPCDInfo(aPCDVersionString))
            Next
        Catch ex As Exception
            ' After an error the entries added so far stay in the returned collection.
            MessageBox.Show(ex.Message, "DataProviderPCDVersions - GetPcdVersions()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        GetPcdVersions = myPcdVersions
    End Function

    Public Shared Function GetOnePcdVersion() As ClsPCDInfo

        Dim aPcdVersion As New ClsPCDInfo
        Try
            Dim myPcdVersions As ObjectModel.ObservableCollection(Of ClsPCDInfo) = GetPcdVersions()
            ' An empty collection makes this index throw. The error is shown, and a newly
            ' constructed ClsPCDInfo is returned instead.
            aPcdVersion = myPcdVersions(0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DataProviderPCDVersions - GetPCDVersions()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        GetOnePcdVersion = aPcdVersion

    End Function

    Public Shared Function GetSortedPcdVersions() As CollectionViewSource

        Dim mySortedPcdVersionsCollectionSource As New CollectionViewSource
        Try
            Dim mypcd As New ClsPCDInfo
            ' The list is built again here, independent of any earlier GetPcdVersions call.
            Dim myPcdVersions As ObjectModel.ObservableCollection(Of ClsPCDInfo) = GetPcdVersions()

            ' - Sort
            mypcd.AllInstalledValidPcdVersions(myPcdVersions)

            ' - setup bind to CollectionViewSource.
            Dim mySortedPCDVersionsSource As New CollectionViewSource With {.Source = myPcdVersions}
            ' Sorting applies to the view only, by PcdDisplayName as text; the collection keeps
            ' its own order.
            mySortedPCDVersionsSource.SortDescriptions.Add(New System.ComponentModel.SortDescription("PcdDisplayName", System.ComponentModel.ListSortDirection.Ascending))
            ' If anything above throws, the caller gets a CollectionViewSource with no Source set.
            mySortedPcdVersionsCollectionSource = mySortedPCDVersionsSource
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DataProviderPCDVersions - GetSortedPCDVersions()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
        Return mySortedPcdVersionsCollectionSource
    End Function
End Class
End Namespace
