Imports PCDLRN
Imports System
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows


Namespace ProcessThePPCommands
   ''' <summary>
   ''' Observable list of PCDCommandClass groups, plus the comment and label commands and string
   ''' lists that belong to the whole group.
   ''' </summary>
   Public Class PCDCommandsClass
        Inherits ObservableCollection(Of PCDCommandClass)
        ''' <summary>
        ''' Nothing beyond the base constructor runs, so the collection starts empty, both string
        ''' lists already exist, and the three command properties stay Nothing until they are
        ''' assigned.
        ''' </summary>
        Public Sub New()
   End Sub

    Property ListOfFidesLines As List(Of String)
        Get
            Return _ListOfFidesLines
        End Get
        Set(ByVal value As List(Of String))
            _ListOfFidesLines = value
            ' The notification fires only when a new list is assigned. Adding to or removing from
            ' the current list raises nothing.
            OnPropertyChanged(New PropertyChangedEventArgs("ListOfFidesLines"))
        End Set
    End Property
    Property ListOfIXVIVANIppFeatureComments As List(Of String)
        Get
            Return _ListOfIXVIVANIppFeatureComments
        End Get
        Set(value As List(Of String))
            _ListOfIXVIVANIppFeatureComments = value
            ' Each setter raises PropertyChanged through the base collection's protected
            ' OnPropertyChanged without comparing against the old value, so assigning the same
            ' object again still notifies bindings.
            OnPropertyChanged(New PropertyChangedEventArgs("ListOfIXVIVANIppFeatureComments"))
        End Set
    End Property
    ''' <summary>
    ''' This is one of three command references held for the group as a whole, separate from the
    ''' per-item PCDCommandClass entries in the collection.
    ''' </summary>
    Property FidesComment As PCDLRN.Command
        Get
            Return _FidesComment
        End Get
        Set(value As PCDLRN.Command)
            _FidesComment = value
            OnPropertyChanged(New PropertyChangedEventArgs("FidesComment"))
        End Set
    End Property
    Property IXVIVANIppFeatureComment As PCDLRN.Command
        Get
            Return _IXVIVANIppFeatureComment
        End Get
        Set(value As PCDLRN.Command)
            _IXVIVANIppFeatureComment = value
            OnPropertyChanged(New PropertyChangedEventArgs("IXVIVANIppFeatureComment"))
        End Set
    End Property
    Property IXVIVANIppFeatureLabel As PCDLRN.Command
        Get
            Return _IXVIVANIppFeatureLabel
        End Get
        Set(value As PCDLRN.Command)
            _IXVIVANIppFeatureLabel = value
            OnPropertyChanged(New PropertyChangedEventArgs("IXVIVANIppFeatureLabel"))
        End Set
    End Property
    ''' <summary>
    ''' The backing fields are hidden from debugger variable views so only the notifying properties
    ''' appear there. Because they are Protected, a subclass writing them directly bypasses the
    ''' notification.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _ListOfFidesLines As New List(Of String)
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _ListOfIXVIVANIppFeatureComments As New List(Of String)
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _FidesComment As PCDLRN.Command
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _IXVIVANIppFeatureComment As PCDLRN.Command
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Protected _IXVIVANIppFeatureLabel As PCDLRN.Command
    ''' <summary>
    ''' Passing straight to the base keeps its CollectionChanged Add notification and its reentrancy
    ''' check.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As PCDCommandClass)
        MyBase.InsertItem(index, item)
    End Sub
    ''' <summary>
    ''' The base clear raises a single Reset notification rather than one per removed item.
    ''' </summary>
    Protected Overrides Sub ClearItems()
        ' Handle the base action
        MyBase.ClearItems()
    End Sub
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        Try
            ' The item is read inside Try, so a failure such as an index outside 0 to Count - 1 is
            ' shown as a warning box instead of escaping from this read.
            Dim oCMD As PCDCommandClass = Me.Items(index)
        Catch ex As Exception
            Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
            MessageBox.Show(ex.Message, "PCDCommandsClass  - RemoveItem()", System.Windows.MessageBoxButton.OK, image)
        End Try
        ' Removal runs after the Try block whether or not the read failed, and the base call
        ' raises the Remove notification.
        MyBase.RemoveItem(index)
    End Sub
    ''' <summary>
    ''' Replacing an item raises a Replace notification that carries both the old item and the new
    ''' one.
    ''' </summary>
    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As PCDCommandClass)
        MyBase.SetItem(index, item)
    End Sub
End Class
End Namespace
