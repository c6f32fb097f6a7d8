Imports System.Collections.Specialized
Imports System.Threading
Imports System.Windows.Threading
Imports Common.MTObservableCollection
Imports Xunit

Public Class MTObservableCollectionTests
    Private Class Owner
        Inherits DispatcherObject
        Public Actions As New List(Of NotifyCollectionChangedAction)
        Public ThreadIds As New List(Of Integer)
        Public ReadOnly Received As New ManualResetEventSlim()
        Public Sub OnChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
            Actions.Add(e.Action)
            ThreadIds.Add(Thread.CurrentThread.ManagedThreadId)
            Received.Set()
        End Sub
    End Class

    <Fact>
    Public Sub Subscribers_GetTheChange_DirectlyAndThroughTheInterface()
        Dim c As New MTObservableCollection(Of Integer)
        Dim direct As New List(Of NotifyCollectionChangedEventArgs)
        Dim viaInterface As New List(Of NotifyCollectionChangedEventArgs)
        AddHandler c.CollectionChanged, Sub(s, e) direct.Add(e)
        AddHandler CType(c, INotifyCollectionChanged).CollectionChanged, Sub(s, e) viaInterface.Add(e)
        c.Add(5)
        c.Remove(5)
        c.Clear()
        For Each seen In {direct, viaInterface}
            Assert.Equal("Add,Remove,Reset", String.Join(",", seen.Select(Function(e) e.Action)))
            Assert.Equal(5, seen(0).NewItems(0))
            Assert.Equal(0, seen(0).NewStartingIndex)
        Next
    End Sub

    <Fact>
    Public Sub SubscriberOnAnotherDispatcher_GetsAResetOnItsThread()
        Dim owner As Owner = Nothing
        Dim ready As New ManualResetEventSlim()
        Dim uiThread As New Thread(Sub()
                                       ' The thread's dispatcher exists before the owner, and ready is signalled from
                                       ' inside its loop: Mono's dispatcher table is not thread-safe.
                                       Dim uiDispatcher = Dispatcher.CurrentDispatcher
                                       owner = New Owner()
                                       uiDispatcher.BeginInvoke(DispatcherPriority.Normal, New Action(AddressOf ready.Set))
                                       Dispatcher.Run()
                                   End Sub)
        uiThread.IsBackground = True
        uiThread.Start()
        Assert.True(ready.Wait(5000))
        Dim c As New MTObservableCollection(Of String)
        AddHandler c.CollectionChanged, AddressOf owner.OnChanged
        c.Add("x")
        Assert.True(owner.Received.Wait(5000))
        owner.Dispatcher.InvokeShutdown()
        Assert.Equal("Reset", String.Join(",", owner.Actions))
        Assert.Equal(uiThread.ManagedThreadId, owner.ThreadIds(0))
    End Sub
End Class
