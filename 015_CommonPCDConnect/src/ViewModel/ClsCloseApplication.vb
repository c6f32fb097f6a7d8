Imports System.ComponentModel
Imports System.Windows

Namespace ViewModel

''' <summary>
''' Klasse fur Async-Schliessen der Anwendung (Fertigstellen des Kommando- und Parameter,abgelaufene Kommandos)
''' </summary>
Public Class ClsCloseApplication
    Private Const ConstClassName As String = "ClsCloseApplication"
    Private ReadOnly PCDConnectPresenter As ViewModel_PCDConnect
    ''' <summary>
    ''' A new worker is created on every call to DisconnectFromBackgroundWorker, replacing the
    ''' previous reference.
    ''' </summary>
    Private AsyncWorker As BackgroundWorker

	''' <summary>
	''' Konstruktor
	''' </summary>
	Public Sub New(_PCDConnectPresenter As ViewModel_PCDConnect)
        Dim StrFunctionName As String = String.Format("{0} - {1}", ConstClassName, ConstClassName)
        Try
            ' The constructor only stores the presenter; no worker exists until
            ' DisconnectFromBackgroundWorker is called.
            PCDConnectPresenter = _PCDConnectPresenter

        Catch ex As Exception
            MessageBox.Show(ex.Message, StrFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the disconnect on a new background worker and returns True once it has been started.
    ''' It returns False only if setting up the worker throws; the result of the disconnect itself
    ''' is not reported here.
    ''' </summary>
    Public Function DisconnectFromBackgroundWorker() As Boolean
        'Funktion fertigstellen, Parametrierung, Abgelaufene Kommandos
        Dim DisConnect_ProgressBarResult As Boolean = False
        Dim StrFunctionName As String = String.Format("{0} - {1}", ConstClassName, "DisconnectFromBackgroundWorker")
        Try
            'Async-Worker initialisieren
            AsyncWorker = New BackgroundWorker()
            'Progress-Statusausgaben Handler hinzufügen
            AddHandler AsyncWorker.ProgressChanged, AddressOf BwAsync_ProgressChanged
            'Ausnahmehandler Nebenläufige Funktion zuweisen 
            AddHandler AsyncWorker.RunWorkerCompleted, AddressOf BwAsync_RunWorkerCompleted
            'Nebenläufige Funktion zuweisen 
            AddHandler AsyncWorker.DoWork, AddressOf BwAsync_DoWork
            'Wenn der Worker noch arbeitet
            If AsyncWorker.IsBusy Then
                'Anforderung an Thread stellen zu prüfen ob abgebrochen werden soll
                AsyncWorker.CancelAsync()
            Else
                'Nebenläufigen Task starten
                AsyncWorker.RunWorkerAsync()
            End If
            DisConnect_ProgressBarResult = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, StrFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return DisConnect_ProgressBarResult
    End Function

    ''' <summary>
    ''' Async-Funktion welche die Verbindung zu PC-DMIS trennt
    ''' </summary>
    Private Sub BwAsync_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim StrFunctionName As String = String.Format("{0} - {1}", ConstClassName, "BwAsync_DoWork")
        Try
            ' Cleared before DisconnectFromPCD is called, so the presenter already reads False
            ' while it disconnects.
            PCDConnectPresenter.IsPCDConnectFromSwitch = False
            ' The 1100 ms sleep that follows keeps the worker running after the disconnect call,
            ' so RunWorkerCompleted fires at least that much later.
            PCDConnectPresenter.DisconnectFromPCD()
            ' Wait 1100 milliseconds.
            System.Threading.Thread.Sleep(1100)

        Catch ex As Exception
            ' This runs on the worker thread. Exceptions caught here do not reach
            ' RunWorkerCompleted through e.Error.
            MessageBox.Show(ex.Message, StrFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Async-Funktion welche abgelaufene und offene Kommandos abschliesst
    ''' - Worker Erzeugnis Actualisieren
    ''' </summary>
    Private Sub BwAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

        Dim StrFunctionName As String = String.Format("{0} - {1}", ConstClassName, "BwAsync_RunWorkerCompleted")
        Try
            ' First, handle the case where an exception was thrown.
            'Fehler aufgetreten
            If (e.Error IsNot Nothing) Then
                MessageBox.Show(e.Error.Message)
                Exit Sub
            End If

            ' DoWork never sets e.Cancel, so Cancelled stays False for this worker.
            If (e.Cancelled) Then
                ' Next, handle the case where the user canceled 
                ' the operation.
                ' Note that due to a race condition in 
                ' the DoWork event handler, the Cancelled
                ' flag may not have been set, even though
                ' CancelAsync was called.
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, StrFunctionName, MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Holt Status Information vom BackgroundWorker
    ''' </summary>
    Public Sub BwAsync_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        Dim StrFunctionName As String = String.Format("{0} - {1}", ConstClassName, "BwAsync_ProgressChanged")
    End Sub

End Class
End Namespace
