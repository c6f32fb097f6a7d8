' Stores an operation's start, end and duration as text, plus an observable list of entries.
Imports System.Collections.ObjectModel

Public Class ClsTimeItTakes
    Public Property Operation As String
    Public Property StartAt As String
    Public Property EndAt As String
    Public Property TimeItTake As String
    Public Property TimeItTakesList As New ObservableCollection(Of ClsTimeItTakes)
End Class
