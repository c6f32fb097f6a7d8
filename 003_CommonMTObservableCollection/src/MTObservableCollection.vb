Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows.Threading

''' <summary>
''' Provides an observable collection whose CollectionChanged event can be handled on any thread,
''' not just the one that created the instance.
''' </summary>
<Serializable> _
Public Class MTObservableCollection(Of T)
    Inherits ObservableCollection(Of T)
    Implements INotifyCollectionChanged

    ''' <summary>
    ''' Occurs when the collection changes, either by adding or removing an item.
    ''' </summary>
    ''' <remarks>
    ''' see <see cref="INotifyCollectionChanged"/>
    ''' </remarks>
    Public Shadows Event CollectionChanged As NotifyCollectionChangedEventHandler Implements INotifyCollectionChanged.CollectionChanged

    ''' <summary>
    ''' <see cref="ObservableCollection(Of T).OnCollectionChanged"/>
    ''' </summary>
    Protected Overrides Sub OnCollectionChanged(ByVal e As NotifyCollectionChangedEventArgs)
        ' Copying the event's handler list to a local means subscribers added or removed
        ' during the loop do not affect this notification.
        Dim handler As NotifyCollectionChangedEventHandler = CollectionChangedEvent

        ' Only if not nothing then can you procced
        If handler IsNot Nothing Then
            ' Each subscriber is handled on its own so that it can be routed to its own
            ' thread.
            Dim invocationList = handler.GetInvocationList()

            For Each action As NotifyCollectionChangedEventHandler In invocationList

                ' Find the DispatcherObject in this event
                Dim dispatcherObject As DispatcherObject = TryCast(action.Target, DispatcherObject)

                ' The CollectionChanged event raising in on UI thread
                If dispatcherObject IsNot Nothing AndAlso dispatcherObject.Dispatcher IsNot Nothing Then
                    ' A subscriber whose dispatcher is on another thread must not be called
                    ' directly.
                    If Not dispatcherObject.Dispatcher.CheckAccess() Then
                        ' The call is queued and runs later, so the change details may no
                        ' longer match the list. A Reset makes the subscriber re-read
                        ' everything instead.
                        dispatcherObject.Dispatcher.BeginInvoke(DispatcherPriority.DataBind, New Action(Sub() action(Me, New NotifyCollectionChangedEventArgs(Specialized.NotifyCollectionChangedAction.Reset))))
                        ' to tell the collection is changes strongly 
                        Continue For
                    End If

                End If

                ' Default will call here
                ' the event raising is on the same thread just call it for now 
                action(Me, e)
            Next

        End If
    End Sub

End Class
