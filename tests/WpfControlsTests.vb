Imports System.ComponentModel
Imports Common.WpfCustomControlLib
Imports Xunit

Public Class WpfControlsTests
    ''' <summary>
    ''' The returned list is filled live by the handler, so it records every notification raised
    ''' after this call.
    ''' </summary>
    Private Shared Function Notified(o As INotifyPropertyChanged) As List(Of String)
        Dim names As New List(Of String)
        AddHandler o.PropertyChanged, Sub(s, e) names.Add(e.PropertyName)
        Return names
    End Function

    <Fact>
    Public Sub BlinkLed_StartAndStop_FollowIsRunning()
        Dim vm As New BlinkLedViewModel()
        Assert.True(vm.StartBlinkingCommand.CanExecute(Nothing))
        Assert.False(vm.StopBlinkingCommand.CanExecute(Nothing))
        Dim changed As New List(Of Object)
        ' The sender is recorded, which proves each command raises its own event.
        AddHandler vm.StartBlinkingCommand.CanExecuteChanged, Sub(s, e) changed.Add(s)
        AddHandler vm.StopBlinkingCommand.CanExecuteChanged, Sub(s, e) changed.Add(s)
        vm.StartBlinkingCommand.Execute(Nothing)
        Assert.True(vm.IsRunning)
        ' Start raises CanExecuteChanged on both commands, start first and then stop.
        Assert.Equal({vm.StartBlinkingCommand, vm.StopBlinkingCommand}, changed)
        Assert.False(vm.StartBlinkingCommand.CanExecute(Nothing))
        Assert.True(vm.StopBlinkingCommand.CanExecute(Nothing))
        vm.StopBlinkingCommand.Execute(Nothing)
        Assert.False(vm.IsRunning)
        ' Stopping also sets IsBlinkOff.
        Assert.True(vm.IsBlinkOff)
        Assert.True(vm.StartBlinkingCommand.CanExecute(Nothing))
    End Sub

    <Fact>
    Public Sub BlinkLed_FlagCommands_SetTheirFlagAndAlwaysNotify()
        Dim vm As New BlinkLedViewModel()
        Dim names = Notified(vm)
        vm.BlinkGreenCommand.Execute(Nothing)
        ' Running the same command twice notifies twice, so no equality check guards these flags.
        vm.BlinkGreenCommand.Execute(Nothing)
        vm.BlinkRedCommand.Execute(Nothing)
        vm.BlinkOffCommand.Execute(Nothing)
        Assert.Equal({"IsBlinkGreen", "IsBlinkGreen", "IsBlinkRed", "IsBlinkOff"}, names)
        ' The flags do not clear each other, so all three end up True.
        Assert.True(vm.IsBlinkGreen AndAlso vm.IsBlinkRed AndAlso vm.IsBlinkOff)
    End Sub

    <Fact>
    Public Sub BlinkLed_IntervalAndToolTip_IgnoreInvalidOrUnchangedValues()
        Dim vm As New BlinkLedViewModel()
        Dim names = Notified(vm)
        ' 0 and -5 are ignored without notifying, and 1000 matches the current value. Only 250
        ' raises BlinkInterval, once.
        vm.BlinkInterval = 0
        vm.BlinkInterval = -5
        vm.BlinkInterval = 1000
        Assert.Equal(1000, vm.BlinkInterval)
        vm.BlinkInterval = 250
        Assert.Equal(250, vm.BlinkInterval)
        vm.ToolTipText = "PCD"
        ' The repeated "PCD" is not notified, while the change to "" is.
        vm.ToolTipText = "PCD"
        vm.ToolTipText = ""
        Assert.Equal({"BlinkInterval", "ToolTipText", "ToolTipText"}, names)
    End Sub

    <Fact>
    Public Sub PCDBlinkLeds_HoldsTwoSeparateLeds_AndNotifies()
        Dim vm As New PCDBlinkLedsViewModel()
        Assert.NotNull(vm.VM_BlinkLedPCD)
        Assert.NotSame(vm.VM_BlinkLedPCD, vm.VM_BlinkLedPP)
        vm.VM_BlinkLedPCD.BlinkRedCommand.Execute(Nothing)
        Assert.False(vm.VM_BlinkLedPP.IsBlinkRed)
        Dim names = Notified(vm)
        ' Assigning the same instance still notifies.
        vm.VM_BlinkLedPCD = vm.VM_BlinkLedPCD
        vm.VM_BlinkLedPP = New BlinkLedViewModel()
        Assert.Equal({"VM_BlinkLedPCD", "VM_BlinkLedPP"}, names)
    End Sub

    <Fact>
    Public Sub BlinkLedRelayCommand_ForwardsToItsDelegates()
        Dim got As Object = Nothing
        ' Without a CanExecute delegate, the command always reports True.
        Dim plain As New BlinkLedRelayCommand.RelayCommand(Sub(p) got = p)
        Assert.True(plain.CanExecute(Nothing))
        plain.Execute(7)
        Assert.Equal(7, got)
        Dim guarded As New BlinkLedRelayCommand.RelayCommand(Sub(p) got = p, Function(p) "go".Equals(p))
        Assert.True(guarded.CanExecute("go"))
        Assert.False(guarded.CanExecute("stop"))
        Dim raised = 0
        AddHandler guarded.CanExecuteChanged, Sub(s, e) raised += 1
        ' Each RaiseCanExecuteChanged call raises the event exactly once.
        guarded.RaiseCanExecuteChanged()
        Assert.Equal(1, raised)
    End Sub
End Class
