' Gives every localization view model a way to tell WPF bindings that all of its strings must be
' re-read. On construction it announces a full refresh. It also subscribes to the application's
' merged resource dictionaries, so any change to that collection triggers RefreshAllStrings again.
' Notifications are posted to the dispatcher whenever an application exists.
Imports System.ComponentModel
Imports System.Collections.Specialized

Namespace CSVConverterView.ViewModel
    Public MustInherit Class Localize_Base
        Implements INotifyPropertyChanged

        Public Sub New()
            Try
                ' 2. Alle übersetzten Strings neu laden
                RefreshAllStrings()

                ' 1. Beim Sprachumschalten einmalig neu laden
                If System.Windows.Application.Current IsNot Nothing Then
                    ' The cast succeeds only when the collection reports changes; otherwise no
                    ' automatic refresh is wired up.
                    Dim merged = TryCast(System.Windows.Application.Current.Resources.MergedDictionaries, INotifyCollectionChanged)
                    If merged IsNot Nothing Then
                        AddHandler merged.CollectionChanged, AddressOf MergedDictionaries_CollectionChanged
                    End If
                End If

            Catch ex As System.Exception
                System.Windows.MessageBox.Show(ex.Message, "Localize_Base - Sub New()", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try
        End Sub


        'Connect PropertyChanged with RaisePropertyChangedOnUIThread
        Private Sub MergedDictionaries_CollectionChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
            RefreshAllStrings()
        End Sub

        'Raises the PropertyChanged-Event on the UI-Thread
        Protected Sub RaisePropertyChangedOnUIThread(propertyName As String)
            If System.Windows.Application.Current IsNot Nothing Then
                ' BeginInvoke queues the event asynchronously, so handlers run later on the
                ' dispatcher thread rather than before this call returns.
                System.Windows.Application.Current.Dispatcher.BeginInvoke(
                    Sub() OnPropertyChanged(propertyName)
                )
            Else
                OnPropertyChanged(propertyName)
            End If
        End Sub

        'Reloads all translated strings from the resx-classes
        Public Overridable Sub RefreshAllStrings()
            ' An empty property name is the standard signal that every property of the object
            ' changed, so one event covers all string getters.
            RaisePropertyChangedOnUIThread(String.Empty)
        End Sub

        'Implements the Interface INotifyPropertyChanged
        Public Shadows Event PropertyChanged(obj As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

        'Trigger PropertyChanged-Event
        Protected Overridable Sub OnPropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

    End Class
End Namespace
