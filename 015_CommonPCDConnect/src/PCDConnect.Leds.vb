Imports System.Windows

''' <summary>
''' The view model's half of PCDConnect: finds the measuring software and shows the result on the
''' view model, its LEDs and tooltips. An LED passed as Nothing is not driven.
''' </summary>
Partial Public Class PCDConnect

    ''' <summary>
    ''' Passes both LEDs from the view model and an empty caller text, so trace lines from this path
    ''' carry no caller name.
    ''' </summary>
    Public Shared Function Get_PCDMISInstanceIfPossibleAndMangeAllErrors(_ViewModel As ViewModel.ViewModel_PCDConnect) As PCDLRN.Application
        Return Get_PCDMISInstanceIfPossibleAndMangeAllErrors(_ViewModel.BlinkLedPCD, _ViewModel.BlinkLedPP, _ViewModel, String.Empty)
    End Function

    ''' <summary>
    ''' Returns the application object or Nothing and never throws: any exception is caught and
    ''' traced with _Caller. _Status starts at None and is filled through ByRef by
    ''' Get_PCDMISInstanceAndStatus before any branch reads it.
    ''' </summary>
    Public Shared Function Get_PCDMISInstanceIfPossibleAndMangeAllErrors(ByRef _BlinkLedPCD As UserControl_BlinkLed, ByRef _BlinkLedPP As UserControl_BlinkLed, _ViewModel As ViewModel.ViewModel_PCDConnect, _Caller As String) As PCDLRN.Application
        Dim _Status As STATUS = STATUS.None
        Dim _PCD As PCDLRN.Application = Nothing
        Try
            _PCD = Get_PCDMISInstanceAndStatus(_Status)
            If _PCD IsNot Nothing Then
                _ViewModel.PCD = _PCD
                _ViewModel.IsPCDAccessible = True
                _ViewModel.TooltipPCDConnect = Localized_Messages.ToolTip_Connected
                _BlinkLedPCD?.RaiseBlinkEvent()
                ' IsFirstConnect is set only while the counter is still 0 and is never reset here.
                ' For example, the first success sees 0, sets the flag and raises the counter to
                ' 1; the next success sees 1, leaves the flag alone and raises the counter to 2.
                If _ViewModel.ConnectedCounter = 0 Then _ViewModel.IsFirstConnect = True
                _ViewModel.ConnectedCounter += 1
                StatusMessages.PCD_HasBeenConnectedAlready = True

                ' Reading ActivePartProgram calls into the application object. If it throws, the
                ' catch below runs after the PCD LED has already blinked, and the object is still
                ' returned.
                Dim _IsPPOpen As Boolean = _PCD.ActivePartProgram IsNot Nothing
                _ViewModel.IsPPAccessible = _IsPPOpen
                If _IsPPOpen Then
                    _ViewModel.TooltipPPConnect = Localized_Messages.ToolTip_PPIsOpen
                    _BlinkLedPP?.RaiseBlinkEvent()
                    StatusMessages.PP_HasBeenOpenedAlready = True
                Else
                    _ViewModel.TooltipPPConnect = Localized_Messages.ToolTip_PPIsNotOpen
                    _BlinkLedPP?.RaiseBlinkEventRed()
                End If
            Else
                ' Only the PCD side is updated in this branch; IsPPAccessible, the PP tooltip and
                ' the PP LED keep their last values.
                _ViewModel.IsPCDAccessible = False
                _BlinkLedPCD?.RaiseBlinkEventRed()
                ' Each warning box appears at most once per process through the Shared
                ' StatusMessages flags, while the tooltip is rewritten on every call.
                Select Case _Status
                    Case STATUS.PCDIs64Bit_ClientIs32Bit
                        _ViewModel.TooltipPCDConnect = Localized_Messages.ToolTip_PCDIs64Bit_ClientIs32Bit
                        If Not StatusMessages.HasBeenShown_PCDIs64Bit_ClientIs32BitMessage Then
                            StatusMessages.HasBeenShown_PCDIs64Bit_ClientIs32BitMessage = True
                            MessageBox.Show(Localized_Messages.PCDIs64Bit_ClientIs32Bit, Localized_Messages.Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
                        End If
                    Case STATUS.PCDIs32Bit_ClientIs64Bit
                        _ViewModel.TooltipPCDConnect = Localized_Messages.ToolTip_PCDIs32Bit_ClientIs64Bit
                        If Not StatusMessages.HasBeenShown_PCDIs32Bit_ClientIs64BitMessage Then
                            StatusMessages.HasBeenShown_PCDIs32Bit_ClientIs64BitMessage = True
                            MessageBox.Show(Localized_Messages.PCDIs32Bit_ClientIs64Bit, Localized_Messages.Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
                        End If
                    Case Else
                        ' Not found, or running with its handle not accessible: the not-found text
                        ' names both cases.
                        _ViewModel.TooltipPCDConnect = If(_Status = STATUS.PCDAndClientCanConnect, Localized_Messages.Message_PCDIsRunningButHandleNotAccessible, Localized_Messages.ToolTip_PCDProcessNotFound)
                        If Not StatusMessages.HasBeenShown_ProcessNotFoundMessage Then
                            StatusMessages.HasBeenShown_ProcessNotFoundMessage = True
                            MessageBox.Show(Localized_Messages.ToolTip_PCDProcessNotFound, Localized_Messages.Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
                        End If
                End Select
            End If
        Catch ex As Exception
            ' _PCD keeps whatever was assigned before the exception, so a found object can still
            ' be returned after a failure in the view-model updates.
            Trace.WriteLine($"PCDConnect - Get_PCDMISInstanceIfPossibleAndMangeAllErrors {_Caller}: {ex.Message}")
        End Try
        Return _PCD
    End Function

    Public Shared Sub TurnLedsOff(ByRef _BlinkLedPCD As UserControl_BlinkLed, ByRef _BlinkLedPP As UserControl_BlinkLed, _ViewModel As ViewModel.ViewModel_PCDConnect, _Caller As String)
        ' Dispatcher.Invoke runs each off event synchronously on that LED's UI thread, so this can
        ' be called from a worker thread; a Nothing LED is skipped.
        _BlinkLedPCD?.Dispatcher.Invoke(AddressOf _BlinkLedPCD.RaiseLedIsOffEvent)
        _BlinkLedPP?.Dispatcher.Invoke(AddressOf _BlinkLedPP.RaiseLedIsOffEvent)
    End Sub

End Class
