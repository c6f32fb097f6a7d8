' Links the view model to the running application's event stream and tears the connection down
' again. EventsPCD events are traced. The open, close and application-closing events are re-raised
' as this class's own events. InitializeViewModel subscribes ReleasePartProgramm and
' OnClosingApplication to two of these, so a closed part program has its COM object released and
' application shutdown is handed to ClsCloseApplication. DisconnectFromPCD resets the connection
' flags, releases the application's COM objects, detaches the events and forces garbage
' collection. Errors are shown in warning boxes rather than thrown.
Imports CommunityToolkit.Mvvm.ComponentModel

Imports System.Windows
Imports System.Windows.Threading
Imports System.Resources
Imports System.Runtime.InteropServices

Imports Common.PCDInfo
Imports Common.Helper
Imports Common.PCDConnect.PCDConnect
Imports Common.WpfCustomControlLib
Imports Common.PCDConnect.SplitAndCombineCodeFiles.PCDConnect

Namespace ViewModel 'Development
    Partial Public Class ViewModel_PCDConnect
        Inherits ViewModel_PCDConnectBase

#Region "Fields"
        'Declaration
        Private Const ConstClassName As String = "ViewModel_PCDConnect"
        ''' <summary>
        ''' Each assignment moves every Handles method below to the new events object, and Nothing
        ''' detaches them all.
        ''' </summary>
        Public WithEvents EventsPCD As PCDLRN.ApplicationObjectEvents
        Private IsDisconnectedFromBW As Boolean = False
        Public Blink As System.Windows.RoutedEvent

        Public Event ClosePartProgramEvent(PP As PCDLRN.PartProgram)
        Public Event OnClosingApplicationEvent(UserExit As Boolean, LockObjectCount As Integer)
        Public Delegate Sub IsPPAccessibleEventDelegate(_IsPPAccessible As Boolean)
        ''' <summary>
        ''' Shared, so the IsPPAccessible setter of any instance reaches all subscribers.
        ''' </summary>
        Public Shared Event IsPPAccessibleEvent As IsPPAccessibleEventDelegate
#End Region

#Region "Methods"

        Public Function Get_PCDMISInstanceIfPossibleAndMangeAllErrors(ByRef _BlinkLedPCD As UserControl_BlinkLed, ByRef _BlinkLedPP As UserControl_BlinkLed) As PCDLRN.Application
            Get_PCDMISInstanceIfPossibleAndMangeAllErrors = Nothing
            Try
                ' Delegates to PCDConnect, passing this view model and an empty string. The result
                ' is Nothing when no application is reachable or the call throws; the PCD tick
                ' treats that as disconnected.
                Get_PCDMISInstanceIfPossibleAndMangeAllErrors = PCDConnect.Get_PCDMISInstanceIfPossibleAndMangeAllErrors(_BlinkLedPCD, _BlinkLedPP, Me, String.Empty)
            Catch ex As Exception
                MessageBox.Show(ex.Message, $"{ConstClassName} - {NameOf(Get_PCDMISInstanceIfPossibleAndMangeAllErrors)}", MessageBoxButton.OK, MessageBoxImage.Warning)
                Get_PCDMISInstanceIfPossibleAndMangeAllErrors = Nothing
            End Try
        End Function

        Public Sub DisconnectFromPCD()
            Dim Method As String = $"{ConstClassName} - {NameOf(DisconnectFromPCD)}"
            Try

                ' Setting IsPPAccessible also raises the shared IsPPAccessibleEvent with False.
                IsPCDAccessible = False ': Hier aus WKSAlignmenCheck
                IsPPAccessible = False
                IsCOPPresentInPP = False
                PCDApplicationWrapper = Nothing

                ' Resetting the counter to 0 lets the IsPCDConnectFromSwitch setter connect
                ' immediately on its next True.
                ConnectedCounter = 0
                VersionString = String.Empty

                'Um spätere Connect Status Messages ausgeben zu können 
                StatusMessages.HasBeenShown_ProcessNotFoundMessage = False

                ' Written to the backing fields, so bound views are not notified of this reset.
                _TooltipPCDConnect = Localized_Messages.ToolTip_NotConnected
                _TooltipPPConnect = Localized_Messages.ToolTip_PPIsNotOpen

                CollectAndWaitForPendingFinalizers()

                'Blink Ready Led aus
                TurnLedsOff(BlinkLedPCD, BlinkLedPP)

                ' Releases in order: part programs, then the active program, then the application
                ' itself. ClsPPWrapper and WrapperPCDApplication are unwrapped so the COM object
                ' they hold is released rather than the managed wrapper. Each traced number is the
                ' count the release call returns.
                If Not PCD Is Nothing Then
                    If Not PCD.PartPrograms Is Nothing Then
                        If Marshal.IsComObject(PCD.PartPrograms) Then
                            Trace.WriteLine(Marshal.FinalReleaseComObject(PCD.PartPrograms))
                            Marshal.FinalReleaseComObject(PCD.PartPrograms)
                        End If
                    End If
                    If Not PCD.ActivePartProgram Is Nothing Then
                        If TypeOf PCD.ActivePartProgram Is Common.PCDWrapper.ClsPPWrapper Then
                            Dim wClsPPWrapper As Common.PCDWrapper.ClsPPWrapper = TryCast(PCD.ActivePartProgram, Common.PCDWrapper.ClsPPWrapper)
                            If Marshal.IsComObject(wClsPPWrapper.PP) Then
                                Trace.WriteLine(Marshal.FinalReleaseComObject(wClsPPWrapper.PP))
                                Marshal.FinalReleaseComObject(wClsPPWrapper.PP)
                            End If
                        Else
                            If Marshal.IsComObject(PCD.ActivePartProgram) Then
                                Trace.WriteLine(Marshal.FinalReleaseComObject(PCD.ActivePartProgram))
                                Marshal.FinalReleaseComObject(PCD.ActivePartProgram)
                            End If
                        End If
                    End If
                    If TypeOf PCD Is Common.PCDWrapper.WrapperPCDApplication Then
                        Dim wWrapperPCDApplication As Common.PCDWrapper.WrapperPCDApplication = TryCast(PCD, Common.PCDWrapper.WrapperPCDApplication)
                        If Marshal.IsComObject(wWrapperPCDApplication.Application) Then
                            Trace.WriteLine(Marshal.FinalReleaseComObject(wWrapperPCDApplication.Application))
                            Marshal.FinalReleaseComObject(wWrapperPCDApplication.Application)
                        End If
                    Else
                        If Marshal.IsComObject(PCD) Then
                            Trace.WriteLine(Marshal.FinalReleaseComObject(PCD))
                            Marshal.FinalReleaseComObject(PCD)
                        End If
                    End If
                    ReleaseCOMObjectsAndCargageCollection(PCD)
                    ' Clearing PCD lets the next tick or switch start with no held application.
                    PCD = Nothing
                End If

                ' Assigning Nothing to the WithEvents field detaches every Handles method from the
                ' old events object.
                If Not EventsPCD Is Nothing Then
                    EventsPCD = Nothing
                End If

                ' Two collect-then-wait rounds, the default one and then generation 2 explicitly,
                ' so objects whose finalizers ran in one round are reclaimed in the next.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()
                GC.WaitForPendingFinalizers()

                GC.Collect(2)
                GC.WaitForPendingFinalizers()
                GC.Collect(2)
                GC.WaitForPendingFinalizers()

                Trace.WriteLine("GC.Collect()")
                Trace.WriteLine("GC.WaitForPendingFinalizers()")
                Trace.WriteLine("GC.Collect()")
                Trace.WriteLine("GC.WaitForPendingFinalizers()")
                Trace.WriteLine("GC.Collect(2)")
                Trace.WriteLine("GC.WaitForPendingFinalizers()")
                Trace.WriteLine("GC.Collect(2)")
                Trace.WriteLine("GC.WaitForPendingFinalizers()")

                Trace.WriteLine("IsPCDConnectFromSwitch (Done): " & Common.BasisKlassen.DateHelper.GetFormattedTime)

            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' The second collection reclaims objects finalized during the first wait. Used by the PCD
        ''' tick when LockObjectCount changes and by DisconnectFromPCD.
        ''' </summary>
        Public Sub CollectAndWaitForPendingFinalizers()
            Dim Method As String = $"{ConstClassName} - {NameOf(CollectAndWaitForPendingFinalizers)}"
            Try
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Returns True once PCDConnect.TurnLedsOff completes, and False after showing the error
        ''' box.
        ''' </summary>
        Public Function TurnLedsOff(ByRef _BlinkLedPCD As UserControl_BlinkLed, ByRef _BlinkLedPP As UserControl_BlinkLed) As Boolean
            TurnLedsOff = False
            Try
                PCDConnect.TurnLedsOff(_BlinkLedPCD, _BlinkLedPP, Me, String.Empty)
                TurnLedsOff = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, $"{ConstClassName} - {NameOf(TurnLedsOff)}", MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Function

        ''' <summary>
        ''' Handler for ClosePartProgramEvent. The object released is the closed program PP, which
        ''' need not be the active one.
        ''' </summary>
        Private Sub ReleasePartProgramm(ByVal PP As PCDLRN.PartProgram)
            Dim Method As String = $"{ConstClassName} - {NameOf(ReleasePartProgramm)}"
            Try
                ' A Nothing program is ignored, and a ClsPPWrapper is unwrapped so its inner PP is
                ' the object released.
                If Not PP Is Nothing Then
                    If TypeOf PP Is Common.PCDWrapper.ClsPPWrapper Then
                        Dim wClsPPWrapper As Common.PCDWrapper.ClsPPWrapper = TryCast(PP, Common.PCDWrapper.ClsPPWrapper)
                        If Marshal.IsComObject(wClsPPWrapper.PP) Then
                            Trace.WriteLine(Marshal.FinalReleaseComObject(wClsPPWrapper.PP))
                            Marshal.FinalReleaseComObject(wClsPPWrapper.PP)
                        End If
                    Else
                        If Marshal.IsComObject(PP) Then
                            Trace.WriteLine(Marshal.FinalReleaseComObject(PP))
                            Marshal.FinalReleaseComObject(PP)
                        End If
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Private Sub OnClosingApplication(ByVal UserExit As Boolean, ByVal LockObjectCount As Integer)
            Dim Method As String = $"{ConstClassName} - {NameOf(OnClosingApplication)}"
            Try
                ' Runs via OnClosingApplicationEvent, which EventsPCD_OnClosingApplication raises
                ' when the application reports it is closing.
                Dim _ClsCloseApp As ClsCloseApplication = New ClsCloseApplication(Me)
                _ClsCloseApp.DisconnectFromBackgroundWorker()
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Public Event OpenPartProgramEvent()
        ''' <summary>
        ''' OpenPartProgramEvent fires before IsChangeOnPPDetected is set, so its subscribers still
        ''' see the previous flag value.
        ''' </summary>
        Public Sub PP_Events(PP As PCDLRN.PartProgram) Handles EventsPCD.OnOpenPartProgram
            Dim Method As String = $"{ConstClassName} - {NameOf(PP_Events)}.OnOpenPartProgram"
            Try
                Trace.WriteLine(Method)
                Trace.WriteLine(PP.FullName)

                RaiseEvent OpenPartProgramEvent()

                IsChangeOnPPDetected = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Forwards to ClosePartProgramEvent, whose subscriber ReleasePartProgramm releases PP. The
        ''' FullName trace comes first, so a failure reading it ends in the warning box and the
        ''' event is not raised.
        ''' </summary>
        Public Sub OnClosePartProgram(PP As PCDLRN.PartProgram) Handles EventsPCD.OnClosePartProgram
            Dim Method As String = $"{ConstClassName} - {NameOf(OnClosePartProgram)}"
            Try
                Trace.WriteLine(Method)
                Trace.WriteLine(PP.FullName)

                RaiseEvent ClosePartProgramEvent(PP)

            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Private Sub EventsPCD_OnClosingApplication(ByVal UserExit As Boolean, ByVal LockObjectCount As Integer) Handles EventsPCD.OnClosingApplication
            Dim Method As String = $"{ConstClassName} - {NameOf(EventsPCD_OnClosingApplication)}.OnClosingApplication"
            Try
                ' Exceptions thrown by subscribers of the re-raised event are swallowed here
                ' without a message.
                RaiseEvent OnClosingApplicationEvent(UserExit, LockObjectCount)
            Catch ex As Exception
            End Try
        End Sub

        Public Sub OnUpdateStatusMessage(_msg As String) Handles EventsPCD.OnUpdateStatusMessage
            Dim Method As String = $"{ConstClassName} - {NameOf(PCDLRN.ApplicationObjectEvents)}.{NameOf(OnUpdateStatusMessage)}"
            Try
            Catch ex As Exception
            End Try
        End Sub

        Public Sub OnDialogOpen(ByVal _DmisDialog As PCDLRN.DmisDialog) Handles EventsPCD.OnDialogOpen
            Dim Method As String = $"{ConstClassName} - {NameOf(PCDLRN.ApplicationObjectEvents)}.{NameOf(OnDialogOpen)}"
            Try
                ' Only traces that a dialog opened; the dialog object is not used.
                Trace.WriteLine(Method)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        Public Sub OnOpenRemotePanelDialog(ByVal PartProg As PCDLRN.PartProgram, ByVal DialogId As Integer, ByVal hWnd As Integer, ByVal Message As String, ByVal BtnId1 As Integer, ByVal BtnId2 As Integer, ByVal BtnId3 As Integer, ByVal BtnId4 As Integer, ByVal DefaultBtn As Integer) Handles EventsPCD.OnOpenRemotePanelDialog
            Dim Method As String = $"{ConstClassName} - {NameOf(PCDLRN.ApplicationObjectEvents)}.{NameOf(OnOpenRemotePanelDialog)}"
            Try
                Trace.WriteLine(Method)
                ' Logs the dialog id and message only; no button is pressed and the dialog is left
                ' to the application.
                Trace.WriteLine($"Dialog ID: {DialogId}, Message: {Message}")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Has no Handles clause, so EventsPCD never calls it.
        ''' </summary>
        Private Sub EventsPCD_OnQuickFeatureSelection(ByVal QuickFeatureSelection As PCDLRN.QuickFeatureSelection)
            System.Diagnostics.Debugger.Break()
        End Sub

        Private Sub EventsPCD_OnObjectAboutToExecute(ByVal PartProg As PCDLRN.PartProgram, ByVal Cmmd As PCDLRN.Command) Handles EventsPCD.OnObjectAboutToExecute
            Dim Method As String = $"{ConstClassName} - {NameOf(PCDLRN.ApplicationObjectEvents)}.OnObjectAboutToExecute"
            Try
                Trace.WriteLine(Method)
                ' Traces the type of each command about to execute; the part program argument is
                ' not read.
                Trace.WriteLine($"Command: {Cmmd.Type}")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            End Try
        End Sub

#End Region

    End Class

End Namespace 'Development
