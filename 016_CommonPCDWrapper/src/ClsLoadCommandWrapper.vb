' Wraps a PCDLRN load-probe command, found through a ClsUID, for a WPF view. It forwards the probe
' file name, reports which arm the command belongs to, and raises PropertyChanged for selection
' and dialog state. OpenProbeDialog and CloseProbeDialog work as a pair: the first appends a
' temporary load-probe command for the same file at the end of the program and keeps it in
' CommandNewLoadProbe, and the second cancels probe changes and removes that command again.
' OpenAndCloseProbeDialog does both steps in one call, and before any insertion
' ToggleArmEnvironment switches the program's current arm to match this command.
Imports System.ComponentModel
Imports System.Windows
Imports PCDLRN
Imports Common.ProcessThePPCommands

Partial Public Class ClsLoadCommandWrapper
    Implements ILoadProbe
    Implements INotifyPropertyChanged
    ''' <summary>
    ''' Key for Command; every member that needs the command resolves it anew through this uid.
    ''' </summary>
    Public Property uid As ClsUID
    ''' <summary>
    ''' Filled by OpenProbeDialog with a ClsProbeWrapper for the probe named by FileName.
    ''' </summary>
    Public Property wProbe As ClsProbeWrapper
    Public Property DispatcherTimer_CloseProbeDialog As System.Windows.Threading.DispatcherTimer

    ''' <summary>
    ''' Leaves uid Nothing, so it must be assigned before Command or anything built on it is used.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByRef _uid As ClsUID)
        Dim Caption As String = String.Format("{0} - Sub New()", NameOf(ClsLoadCommandWrapper))
        Try

            uid = _uid

        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public Sub New(ByRef _Command As Command)
        Dim Caption As String = String.Format("{0} - Sub New()", NameOf(ClsLoadCommandWrapper))
        Try
            ' Builds a new ClsUID from the given command; if that fails, uid stays Nothing and the
            ' error is only shown in a message box.
            uid = New ClsUID(_Command)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public ReadOnly Property Command As PCDLRN.Command
        Get
            Return uid.FindCommandFromUid()
        End Get
    End Property

    ''' <summary>
    ''' Commands and Pp walk up from the resolved command: first to its parent collection, then to
    ''' that collection's part program.
    ''' </summary>
    Public ReadOnly Property Commands As Commands
        Get
            Return Command.Parent
        End Get
    End Property
    Public ReadOnly Property Pp As PartProgram
        Get
            Return Commands.Parent
        End Get
    End Property
    ''' <summary>
    ''' Every read has side effects: the cursor is placed behind this command and the probes dialog
    ''' is hidden before the collection is returned.
    ''' </summary>
    Public ReadOnly Property Probes As Probes
        Get
            uid.FindCommandAndPositionCursorBehindIt()
            Pp.Probes.Visible = False
            Return Pp.Probes
        End Get
    End Property

    ''' <summary>
    ''' Looks up the probe named by FileName; if the lookup throws, execution stops in the debugger
    ''' and Nothing is returned. The local wProbe hides the property of the same name.
    ''' </summary>
    Public ReadOnly Property Probe As probe
        Get
            Dim wProbe As probe = Nothing
            Try
                wProbe = Probes.Item(FileName)
            Catch ex As Exception
                Debugger.Break()
            End Try

            Return wProbe
        End Get
    End Property

    ''' <summary>
    ''' Close Probe Dialog.
    ''' </summary>
    ''' <returns></returns>

    Public Function CloseProbeDialog() As Boolean
        ' Cancels pending probe changes and releases the Probes COM object. It then forces a full
        ' collection with finalizers to drop remaining COM references, and removes the command
        ' added by OpenProbeDialog, along with the command that becomes current if that one is an
        ' active tip. Returns True only when all of this completes without an exception.
        Dim ret As Boolean = False
        Dim Caption As String = String.Format("{0} - {1}()", NameOf(ClsProbesWrapper), NameOf(CloseProbeDialog))
        Try
            Dim wProbes = New ClsProbesWrapper(Pp.Probes)
            wProbes.CancelChanges()
            ' Reading Probes here repeats its cursor positioning and dialog hiding before the
            ' release.
            Runtime.InteropServices.Marshal.FinalReleaseComObject(Probes)
            GC.Collect(2)
            GC.WaitForPendingFinalizers()
            ' Nothing when OpenProbeDialog has not run on this instance; then only the cancel and
            ' the flag reset take place.
            If CommandNewLoadProbe IsNot Nothing Then
                Dim Commands As Commands = CommandNewLoadProbe.Parent
                CommandNewLoadProbe.Remove()
                Dim Command As Command = Commands.CurrentCommand
                If Command.IsActiveTip Then
                    Command.Remove()
                End If
            End If
            Trace.WriteLine(String.Format("{0} - {1}", Caption, "Remove"))
            ' Clearing the flag raises PropertyChanged for bound views.
            IsInProbeDialogOpenOperation = False
            ret = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return ret
    End Function

    Private CommandNewLoadProbe As PCDLRN.Command
    ''' <summary>
    ''' Opens Probe dialog.
    ''' </summary>
    ''' <returns></returns>
    Public Function OpenProbeDialog() As Boolean
        Dim ret As Boolean = False
        Dim Caption As String = String.Format("{0} - {1}()", NameOf(ClsProbesWrapper), NameOf(OpenProbeDialog))
        Try
            ' The insertion point is set after this command, then the arm is switched, and only
            ' then moved to the end of the program, where the new command goes. If the arm switch
            ' fails, nothing is added and False is returned.
            Dim Commands As Commands = Command.Parent
            Commands.InsertionPointAfter(Command)
            If ToggleArmEnvironment() Then
                Commands.InsertionPointAfter(Commands.LastCommand)
                CommandNewLoadProbe = Commands.Add(OBTYPE.OBTYPE_LDPRB, True)
                CommandNewLoadProbe.LoadProbeCommand.FileName = FileName
                IsInProbeDialogOpenOperation = True
                Dim ProbeItem As probe = Pp.Probes.Item(FileName)
                ' The wrapper is built before the raw probe reference is released; the forced
                ' collections and finalizer wait then clear the remaining COM references.
                wProbe = New ClsProbeWrapper(ProbeItem)
                Runtime.InteropServices.Marshal.FinalReleaseComObject(ProbeItem)
                GC.Collect(2)
                GC.Collect(2, GCCollectionMode.Forced, True)
                GC.WaitForPendingFinalizers()
                ret = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Prepares the same way as OpenProbeDialog, but the temporary command is removed in the
    ''' Finally block, so it does not stay in the program even when cancelling fails. Such a failure
    ''' still reaches the outer handler and gives False.
    ''' </summary>
    Public Function OpenAndCloseProbeDialog() As Boolean
        Dim ret As Boolean = False
        Dim Caption As String = String.Format("{0} - {1}()", NameOf(ClsProbesWrapper), NameOf(OpenAndCloseProbeDialog))
        Try
            Dim Commands As Commands = Command.Parent
            Commands.InsertionPointAfter(Command)
            If ToggleArmEnvironment() Then
                Commands.InsertionPointAfter(Commands.LastCommand)
                Dim cmd As Command = Commands.Add(OBTYPE.OBTYPE_LDPRB, True)
                Try
                    cmd.LoadProbeCommand.FileName = FileName
                    Dim Probes As Probes = Pp.Probes
                    Dim ProbeItem As probe = Probes.Item(FileName)
                    Dim WProbes As ClsProbesWrapper = New ClsProbesWrapper(Probes)
                    Runtime.InteropServices.Marshal.FinalReleaseComObject(ProbeItem)
                    GC.Collect(2)
                    GC.Collect(2, GCCollectionMode.Forced, True)
                    GC.WaitForPendingFinalizers()
                    WProbes.CancelChanges()
                Finally
                    cmd.Remove()
                End Try
                ret = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Sets the current arm to 1 for a master-arm command and to 2 for a slave-arm command,
    ''' checking the value read back after each write. A command with neither flag leaves the arm
    ''' unchanged and returns True; one with both flags ends on arm 2. Failures are shown in a
    ''' message box and give False.
    ''' </summary>
    Public Function ToggleArmEnvironment() As Boolean
        Dim ret As Boolean = False
        Dim Caption As String = String.Format("{0} - {1}()", NameOf(ClsProbesWrapper), NameOf(ToggleArmEnvironment))

        Dim Command As Command = Me.Command
        Try
            Dim PartProg As PartProgram = Command.Parent.Parent
            If Command.MasterArm Then
                PartProg.CurrentArm = 1
                If PartProg.CurrentArm <> 1 Then
                    Throw New Exception("Failed to toggle the arm environment")
                End If
            End If
            If Command.SlaveArm Then
                PartProg.CurrentArm = 2
                If PartProg.CurrentArm <> 2 Then
                    Throw New Exception("Failed to toggle the arm environment")
                End If
            End If
            ret = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return ret
    End Function

    Public Function InsertionPointBehindCommand() As Boolean
        Dim ret As Boolean = False
        Dim Caption As String = String.Format("{0} - {1}()", NameOf(ClsProbesWrapper), NameOf(InsertionPointBehindCommand))
        ' Command.Parent is evaluated before the Try, so an error while resolving the command goes
        ' to the caller instead of a message box. The result of ToggleArmEnvironment is ignored,
        ' so True comes back even when the arm switch failed.
        Dim Commands As Commands = Command.Parent
        Try
            Commands.InsertionPointAfter(Command)
            ToggleArmEnvironment()
            ret = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return ret
    End Function

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
    Dim _IsSelected As Boolean
    Public Property IsSelected As Boolean
        Get
            Return _IsSelected
        End Get
        Set
            _IsSelected = Value
            ' Only selecting moves the insertion point; deselecting just stores the value.
            ' PropertyChanged is raised on every set, even when the value is unchanged.
            If Value Then
                InsertionPointBehindCommand()
            End If
            OnPropertyChanged("IsSelected")
        End Set
    End Property

    Public Property FileName As String Implements ILoadProbe.FileName
        Get
            ' Read from the live load-probe command, so ToString and the dialog methods use the
            ' file name currently stored in the program.
            Return CType(Command.LoadProbeCommand, PCDLRN.ILoadProbe).FileName
        End Get
        Set
            CType(Command.LoadProbeCommand, PCDLRN.ILoadProbe).FileName = value
        End Set
    End Property

    Dim _IsInProbeDialogOpenOperation As Boolean

    Public Property IsInProbeDialogOpenOperation As Boolean
        Get
            Return _IsInProbeDialogOpenOperation
        End Get
        Set(value As Boolean)
            _IsInProbeDialogOpenOperation = value
            OnPropertyChanged("IsInProbeDialogOpenOperation")
        End Set
    End Property


    Public ReadOnly Property IsArm2Probe As Boolean
        Get
            ' With a slave connection the answer is the command's SlaveArm flag; otherwise it is
            ' whether the program is connected to the master arm, whatever the command says.
            ' IsArm1Probe below does the same with MasterArm.
            If Pp.ConnectedToSlave Then
                Return Command.SlaveArm
            Else
                Return Pp.ConnectedToMaster
            End If
        End Get
    End Property
    Public ReadOnly Property IsArm1Probe As Boolean
        Get
            If (Pp.ConnectedToSlave) Then
                Return Command.MasterArm
            Else
                Return Pp.ConnectedToMaster
            End If

        End Get
    End Property
    Public Function GetTipsName() As String Implements ILoadProbe.GetTipsName
        Return CType(Command.LoadProbeCommand, PCDLRN.ILoadProbe).GetTipsName()
    End Function


    Public Overrides Function ToString() As String
        If Not String.IsNullOrEmpty(FileName) Then
            Return String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0}", FileName)
        End If
        ' With no file name, the numeric command type is returned, converted implicitly from
        ' Integer to String.
        Return CInt(Command.Type)
    End Function
End Class
