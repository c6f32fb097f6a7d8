' Wraps one live PCDLRN.Command so that it can be used through the PCDLRN.Command interface, while
' adding identity, arm handling, comment and toolkit checks, and probe queries. Each data
' constructor first calls the base constructor and then fills the Is* backing fields. It does this
' either through InitWrappedCommand, which takes a fresh ClsCommandSnapshot of the live command,
' or directly from a ClsCommandSnapshot passed in, via InitWrappedCommandFromSnapshot. After that,
' the Is*, MasterArm, SlaveArm and BothArms answers come from those cached fields, apart from
' IsConstructedFeature, while nearly every other member forwards straight to the live command. ID,
' Type, IndexInPP, Equals and GetHashCode are taken from Uid rather than from the command. Most
' failures are reported in a warning MessageBox and turned into a default return value instead of
' being thrown.
Imports System.ComponentModel
Imports System.Windows
Imports PCDLRN
Public Class ClsCommandWrapper
    Inherits ClsCommandWrapperBase
    Implements PCDLRN.Command, INotifyPropertyChanged

#Region "Property Changed"

    ''' <summary>
    ''' Raised only through OnPropertyChanged; nothing in this file calls that method, so any
    ''' notifications come from derived classes or outside callers.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so that a derived wrapper can add behaviour around the notification. Listeners
    ''' receive this wrapper as sender and the given property name unchanged.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

#End Region

#Region "..ctor / initialization ..."

    ''' <summary>
    ''' Used as the first part of every MessageBox caption in this class, so a warning can be traced
    ''' back to the wrapper and the method that raised it.
    ''' </summary>
    Private Const ConstClassName As String = "ClsCommandWrapper"
    ''' <summary>
    ''' Creates an empty wrapper with no command. No snapshot is taken, so _Snapshot stays Nothing
    ''' and every cached Is* and arm flag stays False. The CType on Nothing makes the call bind to
    ''' the base constructor that takes a ClsUID; without it, a bare Nothing could match more than
    ''' one base overload.
    ''' </summary>
    Public Sub New()
        MyBase.New(Nothing, CType(Nothing, ClsUID))
    End Sub

    ''' <summary>
    ''' Constructor for a command taken from a Commands collection. The Nothing check reads Me.Cmd,
    ''' meaning the command as the base constructor stored it, rather than the argument. If it is
    ''' Nothing, the flags keep their False defaults. Exceptions during initialization are shown as
    ''' a warning instead of propagating, so the object is still constructed.
    ''' </summary>
    Public Sub New(_cmd As Command, _cmds As Commands)
        MyBase.New(_cmd, _cmds)
        Try
            If Me.Cmd Is Nothing Then Exit Sub
            InitWrappedCommand(Me.Cmd)
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0} - Sub New(1)", ConstClassName), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Links the Uid back to this wrapper through WrappedCmd before the flags are filled, so code
    ''' that reaches the wrapper from the Uid finds this instance. When Cmd is Nothing the
    ''' constructor exits first, so a Uid passed with a Nothing command is not linked.
    ''' </summary>
    Public Sub New(Cmd As PCDLRN.Command, Optional _Uid As ClsUID = Nothing)
        MyBase.New(Cmd, _Uid)
        Try
            If Cmd Is Nothing Then Exit Sub

            If _Uid IsNot Nothing Then
                _Uid.WrappedCmd = Me
            End If
            InitWrappedCommand(Cmd)
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0} - Sub New(2)", ConstClassName), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

#Region "typical ctor for commands inside the UIDs collection in the PP"

    ''' <summary>
    ''' Constructor used for commands in a Uid collection. Unlike the others it has no Try block and
    ''' no Nothing check. A Nothing command still gives an all-False snapshot, because CreateFrom
    ''' returns an empty snapshot, and InitWrappedCommandFromSnapshot catches its own exceptions.
    ''' </summary>
    Public Sub New(_cmd As PCDLRN.Command, _cmds As PCDLRN.Commands, _I As Integer, _Uid As ClsUID)
        MyBase.New(_cmd, _cmds, _I, _Uid)
        I = _I
        InitWrappedCommand(_cmd)
    End Sub

    ''' <summary>
    ''' Constructor for bulk loading. If the caller passes a prebuilt snapshot, the flags are filled
    ''' from it without reading the live command again. Otherwise a snapshot is created from _cmd
    ''' here. Either way _Snapshot keeps the snapshot that was used.
    ''' </summary>
    Public Sub New(_wPP As ClsPPWrapper, _cmd As PCDLRN.Command, _cmds As PCDLRN.Commands, _I As Integer, _Uid As ClsUID, snapshot As ClsCommandSnapshot)
        MyBase.New(_cmd, _cmds, _I, _Uid)
        I = _I
        Try
            ' WPP is assigned before the flags are filled, so WPPs already resolves once
            ' construction reaches the snapshot step.
            WPP = _wPP
            ' prefer snapshot if provided; otherwise create a full snapshot from the live command
            If snapshot Is Nothing Then
                ' This path costs one read per flag on the live command, plus the comment, toolkit
                ' and alignment reads in CreateFrom.
                _Snapshot = ClsCommandSnapshot.CreateFrom(_cmd)
                InitWrappedCommandFromSnapshot(_Snapshot)
            Else
                _Snapshot = snapshot
                InitWrappedCommandFromSnapshot(_Snapshot)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0} - Sub New( snapshot )", ConstClassName), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub


    ' Callers should construct a ClsCommandSnapshot explicitly (for example by calling
    ' ClsCommandSnapshot.CreateFrom(liveCommand)).
    Private _Snapshot As ClsCommandSnapshot

    ' Nested snapshot class that stores values for the various inquiry properties.
    ' Store-class that holds primitive/settable snapshot values that we can apply via InitWrappedCommandFromSnapshot.

    Public Class ClsCommandSnapshot
        ''' <summary>
        ''' Each Is* field holds the value of the matching Command property at capture time. It
        ''' stays False if the command was Nothing, if that single read failed (IsBlade,
        ''' IsToleranceCommand), or if an earlier read aborted the capture.
        ''' </summary>
        Public IsActiveTip As Boolean
        Public IsAlignment As Boolean
        Public IsArrayIndex As Boolean
        Public IsAttach As Boolean
        Public IsBasicScan As Boolean
        Public IsBlade As Boolean
        Public IsCalibration As Boolean
        Public IsComment As Boolean
        Public IsConstructedFeature As Boolean
        Public IsDCCFeature As Boolean
        Public IsDimension As Boolean
        Public IsDimFormat As Boolean
        Public IsDimInfo As Boolean
        Public IsDisplayMetaFile As Boolean
        Public IsExternalCommand As Boolean
        Public IsFCFCommand As Boolean
        Public IsFeature As Boolean
        Public IsFileIOCommand As Boolean
        Public IsFlowControl As Boolean
        Public IsHit As Boolean
        Public IsLeapfrog As Boolean
        Public IsLoadMachine As Boolean
        Public IsLoadProbe As Boolean
        Public IsMeasuredFeature As Boolean
        Public IsModal As Boolean
        Public IsMove As Boolean
        Public IsOptionProbe As Boolean
        Public IsOptMotion As Boolean
        Public IsScan As Boolean
        Public IsStatistic As Boolean
        Public IsTempComp As Boolean
        Public IsToleranceCommand As Boolean
        Public IsToolkitCommand As Boolean
        Public IsTraceField As Boolean

        ' arm‐assignment flags
        Public MasterArm As Boolean
        ''' <summary>
        ''' The three arm flags are copied together. ToggleArmEnvironmentToGrantReadWriteAccess
        ''' checks them in the order MasterArm, SlaveArm, BothArms, so the first True one decides
        ''' the arm.
        ''' </summary>
        Public SlaveArm As Boolean
        Public BothArms As Boolean

        ' textual attributes
        Public Comment As String
        ''' <summary>
        ''' Holds the command's "VWMP" toolkit value as a string, or Nothing when the key gave
        ''' Nothing or the read failed. InitWrappedCommandFromSnapshot reads it only for commands
        ''' whose Type is 32000.
        ''' </summary>
        Public ToolkitVWMP As String

        ' geometry attributes
        ' vector attributes are computed at runtime by the wrapper and not snapshotted here

        Public AlignmentCommand As PCDLRN.AlignCmnd


        ''' <summary>
        ''' An empty snapshot has every flag False and Comment, ToolkitVWMP and AlignmentCommand set
        ''' to Nothing. Applying it leaves a wrapper that reports no command kind at all.
        ''' </summary>
        Public Sub New()
        End Sub

        ' Factory: create a deterministic stored snapshot from a live command object.
        Public Shared Function CreateFrom(cmd As PCDLRN.Command) As ClsCommandSnapshot
            ' Never returns Nothing. On a Nothing command, or when the outer Catch swallows a
            ' failure, the caller gets whatever was captured up to that point. For example, if
            ' reading IsDimension throws, the fields before it hold real values and every field
            ' after it keeps its default.
            Dim snap As New ClsCommandSnapshot()
            Try
                If cmd Is Nothing Then Return snap

                ' captures state so that object can evaluate property queries later without
                ' requiring the original PCDLRN.Command instance
                ' Capture stable state into the stored snapshot.
                snap.IsActiveTip = cmd.IsActiveTip
                ' The plain reads have no Try of their own, so the first one that fails ends the
                ' whole capture through the outer Catch.
                snap.IsAlignment = cmd.IsAlignment
                snap.IsArrayIndex = cmd.IsArrayIndex
                snap.IsAttach = cmd.IsAttach
                snap.IsBasicScan = cmd.IsBasicScan
                ' IsBlade has its own Try, so if this read throws only this flag stays False and
                ' capture continues with IsCalibration.
                Try
                    snap.IsBlade = cmd.IsBlade
                Catch
                End Try
                snap.IsCalibration = cmd.IsCalibration
                snap.IsComment = cmd.IsComment
                snap.IsConstructedFeature = cmd.IsConstructedFeature
                snap.IsDCCFeature = cmd.IsDCCFeature
                snap.IsDimension = cmd.IsDimension
                snap.IsDimFormat = cmd.IsDimFormat
                snap.IsDimInfo = cmd.IsDimInfo
                snap.IsDisplayMetaFile = cmd.IsDisplayMetaFile
                snap.IsExternalCommand = cmd.IsExternalCommand
                snap.IsFCFCommand = cmd.IsFCFCommand
                snap.IsFeature = cmd.IsFeature
                snap.IsFileIOCommand = cmd.IsFileIOCommand
                snap.IsFlowControl = cmd.IsFlowControl
                snap.IsHit = cmd.IsHit
                snap.IsLeapfrog = cmd.IsLeapfrog
                snap.IsLoadMachine = cmd.IsLoadMachine
                snap.IsLoadProbe = cmd.IsLoadProbe
                snap.IsMeasuredFeature = cmd.IsMeasuredFeature
                snap.IsModal = cmd.IsModal
                snap.IsMove = cmd.IsMove
                snap.IsOptionProbe = cmd.IsOptionProbe
                snap.IsOptMotion = cmd.IsOptMotion
                snap.IsScan = cmd.IsScan
                snap.IsStatistic = cmd.IsStatistic
                snap.IsTempComp = cmd.IsTempComp
                ' As with IsBlade, a failure here leaves only IsToleranceCommand False and does
                ' not stop the arm and text reads that follow.
                Try
                    snap.IsToleranceCommand = cmd.IsToleranceCommand
                Catch
                End Try
                snap.IsToolkitCommand = cmd.IsToolkitCommand
                snap.IsTraceField = cmd.IsTraceField

                ' Captured after all the Is* flags. A failure in any unguarded Is* read above
                ' therefore also leaves all three arm flags False.
                snap.MasterArm = cmd.MasterArm
                snap.SlaveArm = cmd.SlaveArm
                snap.BothArms = cmd.BothArms


                ' Reads the text only for comment commands, and only when CommentCommand is not
                ' Nothing, so other kinds of command keep Comment = Nothing. The IsComment test
                ' uses the value captured just above.
                Try
                    If snap.IsComment Then
                        If cmd.CommentCommand IsNot Nothing Then
                            snap.Comment = cmd.CommentCommand.Comment
                        End If
                    End If
                Catch
                End Try

                Try
                    ' The raw toolkit value is converted with CStr only when it is not Nothing. A
                    ' failing read or a failing conversion leaves ToolkitVWMP Nothing and does not
                    ' stop the capture.
                    Dim vwmp = cmd.GetToolkitData("VWMP")
                    If vwmp IsNot Nothing Then snap.ToolkitVWMP = CStr(vwmp)
                Catch
                End Try


                ' Stores a reference to the live alignment object rather than a copy of its
                ' values, so it still reflects later changes to that object.
                ' InitWrappedCommandFromSnapshot does not transfer it to the wrapper.
                Try
                    snap.AlignmentCommand = cmd.AlignmentCommand
                Catch
                End Try

            Catch
            End Try
            ' Also reached after the outer Catch, so callers always get an object back and do not
            ' need their own exception handling for the capture.
            Return snap
        End Function
    End Class

    ''' <summary>
    ''' initialize mandatory properties: 
    ''' </summary>
    ''' <param name="Cmd"></param>
    ''' <returns></returns>
    Private Function InitWrappedCommand(Cmd As PCDLRN.Command) As Boolean
        ' populate local snapshot from the live command and delegate
        Me._Snapshot = ClsCommandSnapshot.CreateFrom(Cmd)
        ' Each call takes a new snapshot from the live command, so calling it again picks up the
        ' command's current flags. The result is True unless applying the snapshot threw.
        Return InitWrappedCommandFromSnapshot(Me._Snapshot)
    End Function

    ''' <summary>
    ''' Copies the snapshot's values into this wrapper's backing fields and derives
    ''' IsTellerixComment and IsESF. It returns True on success and also when the snapshot is
    ''' Nothing, leaving the fields unchanged in that case. It returns False only when an exception
    ''' was caught and shown.
    ''' </summary>
    Private Function InitWrappedCommandFromSnapshot(snapshot As ClsCommandSnapshot) As Boolean
        ' Assigning the function name sets the default result, so the path through the Catch,
        ' which has no Return, yields False.
        InitWrappedCommandFromSnapshot = False
        Try
            ' --- 2) populate backing fields from the snapshot ---
            If snapshot Is Nothing Then Return True

            ' The fields are plain overwrites with no change notification, so a bound view does
            ' not learn about new values after a repeated initialization.
            Me._IsActiveTip = snapshot.IsActiveTip
            Me._IsAlignment = snapshot.IsAlignment
            Me._IsArrayIndex = snapshot.IsArrayIndex
            Me._IsAttach = snapshot.IsAttach
            Me._IsBasicScan = snapshot.IsBasicScan
            Me._IsBlade = snapshot.IsBlade
            Me._IsCalibration = snapshot.IsCalibration
            Me._IsComment = snapshot.IsComment
            Me._IsConstructedFeature = snapshot.IsConstructedFeature
            Me._IsDCCFeature = snapshot.IsDCCFeature
            Me._IsDimension = snapshot.IsDimension
            Me._IsDimFormat = snapshot.IsDimFormat
            Me._IsDimInfo = snapshot.IsDimInfo
            Me._IsDisplayMetaFile = snapshot.IsDisplayMetaFile
            Me._IsExternalCommand = snapshot.IsExternalCommand
            Me._IsFCFCommand = snapshot.IsFCFCommand
            Me._IsFeature = snapshot.IsFeature
            Me._IsFileIOCommand = snapshot.IsFileIOCommand
            Me._IsFlowControl = snapshot.IsFlowControl
            Me._IsHit = snapshot.IsHit
            Me._IsLeapfrog = snapshot.IsLeapfrog
            Me._IsLoadMachine = snapshot.IsLoadMachine
            Me._IsLoadProbe = snapshot.IsLoadProbe
            Me._IsMeasuredFeature = snapshot.IsMeasuredFeature
            Me._IsModal = snapshot.IsModal
            Me._IsMove = snapshot.IsMove
            Me._IsOptionProbe = snapshot.IsOptionProbe
            Me._IsOptMotion = snapshot.IsOptMotion
            Me._IsScan = snapshot.IsScan
            Me._IsStatistic = snapshot.IsStatistic
            Me._IsTempComp = snapshot.IsTempComp
            Me._IsToleranceCommand = snapshot.IsToleranceCommand
            Me._IsToolkitCommand = snapshot.IsToolkitCommand
            Me._IsTraceField = snapshot.IsTraceField

            ' The arm fields are filled here from the snapshot only. SetMasterArm, SetSlaveArm and
            ' SetBothArms further down change the live command but not these cached values.
            Me._MasterArm = snapshot.MasterArm
            Me._SlaveArm = snapshot.SlaveArm
            Me._BothArms = snapshot.BothArms

            ' comment-specific
            If Me.IsComment AndAlso Not String.IsNullOrEmpty(snapshot.Comment) Then
                ' This must run after _IsComment is copied above, because Me.IsComment reads that
                ' field. The flag is only ever set to True and never reset, so a later call with a
                ' different comment keeps an earlier True. StartsWith(String) compares by the
                ' current culture and is case-sensitive.
                If snapshot.Comment.StartsWith("TELLERIX") Then Me._IsTellerixComment = True
            End If

            ' ESF check
            If CInt(Me.Type) = 32000 Then
                ' Type reads Me.Uid.Type, so this step needs a Uid. If Uid is Nothing the
                ' resulting exception is caught below and the method returns False. All the flags
                ' copied above stay set, but IsESF stays False. As with the comment check, IsESF
                ' is only ever set to True here.
                Dim vwmp As String = snapshot.ToolkitVWMP
                If Not String.IsNullOrEmpty(vwmp) AndAlso vwmp.StartsWith("MELLETOR") Then Me._IsESF = True
            End If

            ' --- 3) lazy resolution (do NOT resolve here) ---
            ' Resolve object references lazily via accessors.

            Return True
        Catch ex As Exception
            ' Reports the failure and falls through to the default False result set at the start.
            ' No flag is rolled back.
            MessageBox.Show(ex.Message, $"{ConstClassName} - {NameOf(InitWrappedCommandFromSnapshot)}", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function
#End Region

#End Region

    ''' <summary>
    ''' Exposes the base class's Command under a shorter name used throughout the forwarding
    ''' members. Browsable(False) hides it from property grids.
    ''' </summary>
    <BrowsableAttribute(False)>
    Public ReadOnly Property Cmd As PCDLRN.Command
        Get
            Return Me.Command
        End Get
    End Property

    ''' <summary>
    ''' Not set anywhere in this file; it stays Nothing unless outside code assigns it.
    ''' </summary>
    Public Property BelongingGroup As ClsCommandWrapper

    ''' <summary>
    ''' Set by the snapshot constructor and otherwise only by outside code. WPPs depends on it.
    ''' </summary>
    Public Property WPP As ClsPPWrapper

    ''' <summary>
    ''' Returns the collection that owns the WPP, or Nothing while WPP is unset, so callers must
    ''' check for Nothing.
    ''' </summary>
    Public ReadOnly Property WPPs As ClsPPsWrapper
        Get
            If Me.WPP IsNot Nothing Then
                Return Me.WPP.WPPs
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The getter reads the ID from Uid, not from the command. The setter writes both Uid and the
    ''' live command so the two stay in step. A Nothing Uid makes both directions throw.
    ''' </summary>
    Public Overloads Property ID As String Implements PCDLRN.ICommand.ID
        Get
            Return Me.Uid.ID
        End Get
        Set(value As String)
            Me.Uid.ID = value
            Me.Command.ID = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing means not yet resolved. The first get asks Uid for the alignment ID and caches it.
    ''' If Uid is missing, or it returns Nothing, the value is asked for again on the next get.
    ''' Assigning Nothing forces a fresh lookup.
    ''' </summary>
    Private _AlignmentID As String = Nothing
    Public Property AlignmentID As String
        Get
            If _AlignmentID Is Nothing Then
                If Me.Uid IsNot Nothing Then
                    _AlignmentID = Me.Uid.GetAlignmentID()
                End If
            End If
            Return _AlignmentID
        End Get
        Set
            _AlignmentID = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the command's own _ID with no caching, unlike ID, which goes through Uid.
    ''' </summary>
    <BrowsableAttribute(False)>
    Public Overloads Property _ID As String Implements PCDLRN.ICommand._ID
        Get
            Return Me.Cmd._ID
        End Get
        Set(value As String)
            Me.Cmd._ID = value
        End Set
    End Property


    ''' <summary>
    ''' Without a Uid it returns Int32.MaxValue, so when wrappers are sorted by this value in
    ''' ascending order, those without a Uid end up after every indexed command.
    ''' </summary>
    Public ReadOnly Property IndexInPP As Integer
        Get
            If Me.Uid IsNot Nothing Then
                Return Me.Uid.IndexInPP
            Else
                Return Int32.MaxValue
            End If
        End Get
    End Property

    ''' <summary>
    ''' Filled only during initialization, so it keeps the value captured then even if the live
    ''' command changes kind later.
    ''' </summary>
    Private _IsFeature As Boolean
    Public Overloads ReadOnly Property IsFeature As Boolean Implements PCDLRN.Command.IsFeature
        Get
            Return Me._IsFeature
        End Get
    End Property

    ''' <summary>
    ''' True exactly when the ID from Uid is neither Nothing nor empty. For example, ID "PNT1" gives
    ''' True and ID "" gives False. It throws when Uid is Nothing, because the ID getter
    ''' dereferences Uid.
    ''' </summary>
    Public ReadOnly Property IsCommandHasID As Boolean
        Get
            If Not String.IsNullOrEmpty(ID) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Set only by InitWrappedCommandFromSnapshot, and only for Type 32000 commands whose VWMP
    ''' toolkit value starts with "MELLETOR". GetTheoSurfaceVector uses it to choose the
    ''' toolkit-data path.
    ''' </summary>
    Private _IsESF As Boolean
    Public ReadOnly Property IsESF As Boolean
        Get
            Return Me._IsESF
        End Get
    End Property

    ''' <summary>
    ''' Set only for comment commands whose captured text starts with "TELLERIX". There is no
    ''' setter, so only a new initialization can change it, and even then only from False to True.
    ''' </summary>
    Private _IsTellerixComment As Boolean
    Public ReadOnly Property IsTellerixComment As Boolean
        Get
            Return Me._IsTellerixComment
        End Get
    End Property

    ''' <summary>
    ''' Reaches Count through the ICommand view of the live command. A Nothing command makes this
    ''' throw instead of returning 0.
    ''' </summary>
    Public ReadOnly Property Count As Integer Implements PCDLRN.ICommand.Count
        Get
            Return TryCast(Me.Cmd, PCDLRN.ICommand).Count
        End Get
    End Property

    ''' <summary>
    ''' Taken from Uid rather than from the command, so it works even when Cmd is Nothing, but not
    ''' without a Uid. The CInt result is converted back to OBTYPE on return.
    ''' </summary>
    Public ReadOnly Property Type As PCDLRN.OBTYPE Implements PCDLRN.ICommand.Type
        Get
            Return CInt(Me.Uid.Type)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same test as IsCommandHasID: a command counts as present only when the ID from Uid
    ''' is neither Nothing nor empty.
    ''' </summary>
    Public ReadOnly Property IsPresentInCollectionView As Boolean
        Get
            If Not String.IsNullOrEmpty(ID) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ' note: must not restart the question (memory overflow, threa abort)
    ' expects that ESF was already run
    Public Property TheoSurfaceVector As Common.Math.SOLLETIX.Vektor3
        Get
            ' Recomputes the vector through GetTheoSurfaceVector on every read, with no caching,
            ' so each access repeats the toolkit or feature-data calls. It returns Nothing when
            ' neither path applies or when reading fails.
            Return GetTheoSurfaceVector()
        End Get
        Set(value As Common.Math.SOLLETIX.Vektor3)
            Throw New NotImplementedException()
        End Set
    End Property


    ''' <summary>
    ''' Evaluates GetSetting("Retract") through the wrapped command's SolveExpression and returns
    ''' its DoubleValue. It returns Double.NaN when evaluation fails, so callers should test with
    ''' Double.IsNaN instead of comparing against a number.
    ''' </summary>
    Public Function GetCurrentRetract() As Double
        GetCurrentRetract = Double.NaN
        Dim Procedure As String = $"{ConstClassName} - {NameOf(GetCurrentRetract)}"
        Try
            GetCurrentRetract = TryCast(Cmd, PCDLRN.ICommand).SolveExpression("GetSetting(""Retract"")").DoubleValue
        Catch ex As Exception
            MessageBox.Show(ex.Message, Procedure, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetCurrentRetract but for the "Prehit" setting. It also returns NaN after showing
    ''' a warning on failure.
    ''' </summary>
    Public Function GetCurrentPrehit() As Double
        GetCurrentPrehit = Double.NaN
        Dim Procedure As String = $"{ConstClassName} - {NameOf(GetCurrentPrehit)}"
        Try
            GetCurrentPrehit = TryCast(Cmd, PCDLRN.ICommand).SolveExpression("GetSetting(""Prehit"")").DoubleValue
        Catch ex As Exception
            MessageBox.Show(ex.Message, Procedure, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Halves the tip diameter returned by PROBEDATA("TDIAM"). For example, a TDIAM of 4.0 gives
    ''' 2.0. A result of zero is treated as an error: it is reported through the Catch and 0 is
    ''' returned, so callers can test for 0 to detect both a failed evaluation and a zero diameter.
    ''' </summary>
    Public Function GetCurrentTheoProbeRad() As Double
        GetCurrentTheoProbeRad = 0
        Dim Procedure As String = $"{ConstClassName} - {NameOf(GetCurrentTheoProbeRad)}"
        Try
            Dim _tdiam As PCDLRN.Variable = TryCast(Cmd, PCDLRN.ICommand).SolveExpression("PROBEDATA(""TDIAM"")")

            Dim wrappedVar As New ClsVariableWrapper(_tdiam)
            GetCurrentTheoProbeRad = _tdiam.DoubleValue / 2.0
            If GetCurrentTheoProbeRad = 0 Then Throw New Exception("GetCurrentTheoProbeRad = 0")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Procedure, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Function

    ''' <summary>
    ''' Returns the PROBEDATA("ID") value as a string, read through ClsVariableWrapper.StringValue.
    ''' It returns String.Empty when the expression or the conversion fails.
    ''' </summary>
    Public Function GetCurrentTipId() As String
        GetCurrentTipId = String.Empty
        Dim Procedure As String = $"{ConstClassName} - {NameOf(GetCurrentTipId)}"
        Try
            Dim _tip As PCDLRN.Variable = TryCast(Cmd, PCDLRN.ICommand).SolveExpression("PROBEDATA(""ID"")")
            Dim wrappedVar As New ClsVariableWrapper(_tip)
            GetCurrentTipId = wrappedVar.StringValue
        Catch ex As Exception
            MessageBox.Show(ex.Message, Procedure, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Function

    ''' <summary>
    ''' Evaluates GETCOMMAND(60,"UP",1) from this command and wraps the command it returns in a new
    ''' ClsCommandWrapper with no Uid. That wrapper takes its own snapshot of the found command. The
    ''' result is Nothing when no command is found or when evaluation fails.
    ''' </summary>
    Public Function GetCurrentTipCommand() As ClsCommandWrapper

        GetCurrentTipCommand = Nothing
        Dim Procedure As String = $"{ConstClassName} - {NameOf(GetCurrentTipCommand)}"
        Try
            Dim _varCMD As PCDLRN.Variable = TryCast(Cmd, PCDLRN.ICommand).SolveExpression("GETCOMMAND(60,""UP"",1)")
            Dim wrappedVar As New ClsVariableWrapper(_varCMD)
            If wrappedVar.CommandValue IsNot Nothing Then
                GetCurrentTipCommand = New ClsCommandWrapper(wrappedVar.CommandValue)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Procedure, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Checks IsESF first, so a command flagged as ESF always uses its TheoVector toolkit values
    ''' even if it is also a feature. Each component is converted from string with CDbl, which
    ''' follows the current culture. Any failure is swallowed silently, with no warning, and the
    ''' result stays Nothing, just as when neither branch applies.
    ''' </summary>
    Public Function GetTheoSurfaceVector() As Common.Math.SOLLETIX.Vektor3
        GetTheoSurfaceVector = Nothing
        Try
            If IsESF Then
                Dim sVecX As String = CStr(Cmd.GetToolkitData("TheoVector.X"))
                Dim sVecY As String = CStr(Cmd.GetToolkitData("TheoVector.Y"))
                Dim sVecZ As String = CStr(Cmd.GetToolkitData("TheoVector.Z"))
                GetTheoSurfaceVector = New Common.Math.SOLLETIX.Vektor3(CDbl(sVecX), CDbl(sVecY), CDbl(sVecZ))

            ElseIf IsFeature Then
                ' The PointData object is created through COM by its ProgID and filled by GetData.
                ' Its I, J and K components become the vector, read relative to the ID of the
                ' parent's current alignment.
                Dim Pt As PCDLRN.PointData = TryCast(CreateObject("PCDLRN.PointData"), PCDLRN.PointData)
                Cmd.FeatureCommand.GetData(Pt, CType(1, PCDLRN.FDATA_TYPES), CType(2, PCDLRN.FDATA_DATASET), CType(13, PCDLRN.FDATA_COORDSYS), Cmd.Parent.CurrentAlignment.ID, 0)
                GetTheoSurfaceVector = New Common.Math.SOLLETIX.Vektor3(Pt.I, Pt.J, Pt.K)
            End If
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Uses the Uid's text when a Uid exists and falls back to the base class's ToString otherwise.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Me.Uid IsNot Nothing Then
            Return Uid.ToString
        Else
            Return MyBase.ToString()
        End If
    End Function

    ''' <summary>
    ''' Makes sure the part program's current arm matches this command's cached arm flags, and only
    ''' writes CurrentArm when it differs. For example, a SlaveArm command with CurrentArm eArm1
    ''' switches the program to eArm2 and writes a trace line. A BothArms command uses eArm1, the
    ''' same as MasterArm. It returns True unless an exception occurs, including when no flag is
    ''' set, in which case _PP is not touched at all.
    ''' </summary>
    Public Function ToggleArmEnvironmentToGrantReadWriteAccess(_PP As PCDLRN.PartProgram) As Boolean
        Dim result As Boolean = False
        Try

            If Me.MasterArm Then
                If _PP.CurrentArm <> PCDLRN.eArmNumber.eArm1 Then
                    Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_PP.CurrentArm} to 1 (MasterArm) for feature {ID}")
                    _PP.CurrentArm = PCDLRN.eArmNumber.eArm1
                End If
            ElseIf Me.SlaveArm Then
                If _PP.CurrentArm <> PCDLRN.eArmNumber.eArm2 Then
                    Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_PP.CurrentArm} to 2 (SlaveArm) for feature {ID}")
                    _PP.CurrentArm = PCDLRN.eArmNumber.eArm2
                End If
            ElseIf Me.BothArms Then
                If _PP.CurrentArm <> PCDLRN.eArmNumber.eArm1 Then
                    Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_PP.CurrentArm} to 1 (MasterArm) for feature {ID}")
                    _PP.CurrentArm = PCDLRN.eArmNumber.eArm1
                End If
            End If
            result = True
        Catch ex As Exception

        End Try
        Return result
    End Function

    ''' <summary>
    ''' NOTDEFINED serves as the "not yet loaded" marker. Reading asks Uid.GetArmAssignment until it
    ''' returns something other than NOTDEFINED, and assigning NOTDEFINED forces a new lookup on the
    ''' next read. A Nothing Uid makes the getter throw.
    ''' </summary>
    Private _ArmAssignment As ClsUidBase.ENUM_ARMASSIGNMENT = ClsUidBase.ENUM_ARMASSIGNMENT.NOTDEFINED
    Public Property ArmAssignment As ClsUidBase.ENUM_ARMASSIGNMENT
        Get
            If _ArmAssignment = ClsUidBase.ENUM_ARMASSIGNMENT.NOTDEFINED Then
                _ArmAssignment = Uid.GetArmAssignment()
            End If
            Return _ArmAssignment
        End Get
        Set(value As ClsUidBase.ENUM_ARMASSIGNMENT)
            _ArmAssignment = value
        End Set
    End Property

    ''' <summary>
    ''' true if both commands are entities of the same feature
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    Public Overrides Function Equals(obj As Object) As Boolean
        ' Two wrappers are equal when their Uid Lo and Hi values match, whatever command objects
        ' they hold. Nothing or any other type gives False, because TypeOf fails for them. A
        ' missing Uid on either side throws a NullReferenceException.
        Equals = False
        If TypeOf obj Is ClsCommandWrapper Then
            Dim otherUid As ClsCommandWrapper = CType(obj, ClsCommandWrapper)
            Equals = (Me.Uid.Lo = otherUid.Uid.Lo) AndAlso (Me.Uid.Hi = otherUid.Uid.Hi)
        End If
        Return Equals
    End Function

    ''' <summary>
    ''' allow the reference of ClsCommandWrapper objects in Collections
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function GetHashCode() As Integer
        ' Uses the same Lo and Hi values as Equals, so wrappers that are equal always hash alike
        ' and behave consistently as dictionary keys or in sets. The Uid must not change Lo or Hi
        ' while the wrapper is stored in a hashed collection, or it can no longer be found there.
        Return Me.Uid.Lo.GetHashCode Xor Me.Uid.Hi.GetHashCode
    End Function

#Region "PCDMisNative RCW"

    ''' <summary>
    ''' The members in this region pass straight through to the live command with no Nothing check,
    ''' except Remove, GetUniqueID, GetToolkitData, PutToolkitData and Compute. Calls that change
    ''' the command do not refresh the cached Is* and arm flags.
    ''' </summary>
    Public Function [Next]() As Boolean Implements Command.[Next]
        Return Me.Cmd.[Next]()
    End Function

    Public Function Prev() As Boolean Implements Command.Prev
        Return Me.Cmd.Prev()
    End Function

    Public Sub Remove() Implements Command.Remove
        ' The null-conditional call makes Remove do nothing on a wrapper without a command instead
        ' of throwing.
        Me.Cmd?.Remove()
    End Sub

    Public Function Dialog() As Boolean Implements Command.Dialog
        Return Me.Cmd.Dialog()
    End Function

    Public Function Item(Num As Integer) As Command Implements Command.Item
        Return Me.Cmd.Item(Num)
    End Function

    Public Function Dialog2(ByRef DialogObject As DmisDialog) As Boolean Implements Command.Dialog2
        Return Me.Cmd.Dialog2(DialogObject)
    End Function

    Public Function SetExpression(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean Implements Command.SetExpression
        ' Goes through Me.Command, which is the same object that Cmd returns.
        Return Me.Command.SetExpression(Expression, FieldType, TypeIndex)
    End Function

    Public Function GetExpression(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As String Implements Command.GetExpression
        Return Me.Cmd.GetExpression(FieldType, TypeIndex)
    End Function

    Public Sub RemoveExpression(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) Implements Command.RemoveExpression
        Me.Cmd.RemoveExpression(FieldType, TypeIndex)
    End Sub

    Public Function EXECUTE() As Boolean Implements Command.Execute
        Return Me.Cmd.EXECUTE()
    End Function

    Public Sub Mark() Implements Command.Mark
        Me.Cmd.Mark()
    End Sub

    Public Function GetText(DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As String Implements Command.GetText
        Return Me.Cmd.GetText(DataType, TypeIndex)
    End Function

    Public Function PutText(NewVal As String, DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Boolean Implements Command.PutText
        Return Me.Cmd.PutText(NewVal, DataType, TypeIndex)
    End Function

    Public Sub ReDraw() Implements Command.ReDraw
        Me.Cmd.ReDraw()
    End Sub

    ''' <summary>
    ''' Throws an explicit exception when there is no command. Callers therefore never get HiPart
    ''' and LoPart left unchanged without being told.
    ''' </summary>
    Public Sub GetUniqueID(ByRef HiPart As Integer, ByRef LoPart As Integer) Implements Command.GetUniqueID
        If Me.Cmd IsNot Nothing Then
            Me.Cmd.GetUniqueID(HiPart, LoPart)
        Else
            Throw New Exception($"Cmd IsNot Nothing in {ConstClassName} - {NameOf(GetUniqueID)}()")
        End If
    End Sub

    Public Function IsExpressionValid(Expression As String) As Boolean Implements Command.IsExpressionValid
        Return Me.Cmd.IsExpressionValid(Expression)
    End Function

    Public Function SolveExpression(Expression As String) As Variable Implements Command.SolveExpression
        Return Me.Cmd.SolveExpression(Expression)
    End Function

    Public Function GetToggleString(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As String Implements Command.GetToggleString
        Return Me.Cmd.GetToggleString(DataType, TypeIndex)
    End Function

    Public Function SetSlaveArm() As Boolean Implements Command.SetSlaveArm
        Return Me.Cmd.SetSlaveArm()
    End Function

    Public Function SetMasterArm() As Boolean Implements Command.SetMasterArm
        Return Me.Cmd.SetMasterArm()
    End Function

    Public Function SetBothArms() As Boolean Implements Command.SetBothArms
        Return Me.Cmd.SetBothArms()
    End Function

    Public Function SetToggleString(ToggleIndex As Integer, DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Boolean Implements Command.SetToggleString
        Return Me.Cmd.SetToggleString(ToggleIndex, DataType, TypeIndex)
    End Function

    Public Function OptimizedSolveExpression(Expression As String) As Variable Implements Command.OptimizedSolveExpression
        Return Me.Cmd.OptimizedSolveExpression(Expression)
    End Function

    Public Function OptimizedSetExpression(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean Implements Command.OptimizedSetExpression
        Return Me.Cmd.OptimizedSetExpression(Expression, FieldType, TypeIndex)
    End Function

    Public Sub CadPointerAdd(sNewValue As String) Implements PCDLRN.Command.CadPointerAdd
        Me.Cmd.CadPointerAdd(sNewValue)
    End Sub

    Public Function CadPointerRemove(index As Integer) As String Implements PCDLRN.Command.CadPointerRemove
        Return Me.Cmd.CadPointerRemove(index)
    End Function

    Public Sub UpdateDimensionNominals(UpdateObjectText As Boolean) Implements PCDLRN.Command.UpdateDimensionNominals
        Me.Cmd.UpdateDimensionNominals(UpdateObjectText)
    End Sub

    Public Function GetToolkitData(sToolkitKey As String) As Object Implements PCDLRN.Command.GetToolkitData
        ' Returns Nothing when there is no command, in the same way as a key that has no data.
        Return Me.Cmd?.GetToolkitData(sToolkitKey)
    End Function

    ''' <summary>
    ''' A Nothing value returns False without calling the command. Failures are shown with this
    ''' command's ID in the caption and also return False.
    ''' </summary>
    Public Function PutToolkitData(Value As Object, sToolkitKey As String) As Boolean Implements PCDLRN.Command.PutToolkitData
        PutToolkitData = False
        Try
            If Value Is Nothing Then Exit Function
            PutToolkitData = Me.Cmd.PutToolkitData(Value, sToolkitKey)
        Catch ex As Exception
            MessageBox.Show(ex.Message, $"{ConstClassName} - {NameOf(PutToolkitData)}  ({ID})", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    ''' <summary>
    ''' Returns the live command that the application gives back, not a wrapper. This wrapper's
    ''' cached flags keep describing the command as it was captured.
    ''' </summary>
    Public Function ToggleCommandType(MinorWordOrToggleIndex As Object) As Command Implements PCDLRN.Command.ToggleCommandType
        Return Me.Cmd.ToggleCommandType(MinorWordOrToggleIndex)
    End Function

    Public Function RemoveBundleInstance(StationIndex As Integer) As Boolean Implements PCDLRN.Command.RemoveBundleInstance
        Return Me.Cmd.RemoveBundleInstance(StationIndex)
    End Function

    Public Function GetBundleInstance(StationIndex As Integer) As Command Implements PCDLRN.Command.GetBundleInstance
        Return Me.Cmd.GetBundleInstance(StationIndex)
    End Function

    Public Function AddBundleInstance(StationIndex As Integer) As Boolean Implements PCDLRN.Command.AddBundleInstance
        Return Me.Cmd.AddBundleInstance(StationIndex)
    End Function

    Public Function CreateBundleFeatures() As Boolean Implements PCDLRN.Command.CreateBundleFeatures
        Return Me.Cmd.CreateBundleFeatures()
    End Function

    Public Function IsBundledCommand() As Boolean Implements PCDLRN.Command.IsBundledCommand
        Return Me.Cmd.IsBundledCommand()
    End Function

    ''' <summary>
    ''' Returns the live Compute result. If Compute throws, the error is shown and the default False
    ''' set at the start is returned.
    ''' </summary>
    Public Function Compute() As Boolean Implements PCDLRN.Command.Compute
        Compute = False
        Try
            Return Me.Cmd.Compute()
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format(System.Globalization.CultureInfo.CurrentUICulture, "{0} - {1}", ConstClassName, NameOf(Compute)), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

    Public Function SetExpressionEx(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements PCDLRN.Command.SetExpressionEx
        Return Me.Cmd.SetExpressionEx(Expression, FieldType, TypeIndex, Content)
    End Function

    Public Function GetExpressionEx(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String Implements PCDLRN.Command.GetExpressionEx
        Return Me.Cmd.GetExpressionEx(FieldType, TypeIndex, Content)
    End Function

    Public Sub RemoveExpressionEx(FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) Implements PCDLRN.Command.RemoveExpressionEx
        Me.Cmd.RemoveExpressionEx(FieldType, TypeIndex, Content)
    End Sub

    Public Function GetTextEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String Implements PCDLRN.Command.GetTextEx
        Return Me.Cmd.GetTextEx(DataType, TypeIndex, Content)
    End Function

    Public Function PutTextEx(NewVal As String, DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements PCDLRN.Command.PutTextEx
        Return Me.Cmd.PutTextEx(NewVal, DataType, TypeIndex, Content)
    End Function

    Public Function GetToggleStringEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As String Implements PCDLRN.Command.GetToggleStringEx
        Return Me.Cmd.GetToggleStringEx(DataType, TypeIndex, Content)
    End Function

    Public Function SetToggleStringEx(ToggleIndex As Integer, DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements PCDLRN.Command.SetToggleStringEx
        Return Me.Cmd.SetToggleStringEx(ToggleIndex, DataType, TypeIndex, Content)
    End Function

    Public Function OptimizedSetExpressionEx(Expression As String, FieldType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements PCDLRN.Command.OptimizedSetExpressionEx
        Return Me.Cmd.OptimizedSetExpressionEx(Expression, FieldType, TypeIndex, Content)
    End Function

    Public Function GetDigitalThreadIDForCharacteristic() As PCDLRN.DigitalThreadID Implements PCDLRN.Command.GetDigitalThreadIDForCharacteristic
        Return Me.Cmd.GetDigitalThreadIDForCharacteristic()
    End Function

    Public Function SetDigitalThreadIDForCharacteristic(CharacteristicID As PCDLRN.DigitalThreadID) As Boolean Implements PCDLRN.Command.SetDigitalThreadIDForCharacteristic
        Return Me.Cmd.SetDigitalThreadIDForCharacteristic(CharacteristicID)
    End Function

    Public Function GetDigitalThreadIDForFeatureByCharacteristic(CharacteristicID As PCDLRN.DigitalThreadID) As PCDLRN.DigitalThreadID Implements PCDLRN.Command.GetDigitalThreadIDForFeatureByCharacteristic
        Return Me.Cmd.GetDigitalThreadIDForFeatureByCharacteristic(CharacteristicID)
    End Function

    Public Function SetDigitalThreadIDForFeatureByCharacteristic(FeatureID As PCDLRN.DigitalThreadID, CharacteristicID As PCDLRN.DigitalThreadID) As Boolean Implements PCDLRN.Command.SetDigitalThreadIDForFeatureByCharacteristic
        Return Me.Cmd.SetDigitalThreadIDForFeatureByCharacteristic(FeatureID, CharacteristicID)
    End Function

    Public Function GetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex As Integer, SegmentIndex As Integer) As PCDLRN.DigitalThreadID Implements PCDLRN.Command.GetDigitalThreadIDForCharacteristicFeatureSegment
        Return Me.Cmd.GetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex, SegmentIndex)
    End Function

    Public Function SetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex As Integer, SegmentIndex As Integer, CharacteristicID As PCDLRN.DigitalThreadID) As Boolean Implements PCDLRN.Command.SetDigitalThreadIDForCharacteristicFeatureSegment
        Return Me.Cmd.SetDigitalThreadIDForCharacteristicFeatureSegment(FeatureIndex, SegmentIndex, CharacteristicID)
    End Function

    Public Function GetDigitalThreadIDForMultiSegmentCharacteristic() As PCDLRN.DigitalThreadIDArray Implements PCDLRN.Command.GetDigitalThreadIDForMultiSegmentCharacteristic
        Return Me.Cmd.GetDigitalThreadIDForMultiSegmentCharacteristic()
    End Function

    Public Function GetDigitalThreadIDsForFeature() As PCDLRN.DigitalThreadIDPairArray Implements PCDLRN.Command.GetDigitalThreadIDsForFeature
        Return Me.Cmd.GetDigitalThreadIDsForFeature()
    End Function

#End Region

#Region "PCDLRN.Command"


    ''' <summary>
    ''' Forwards to the live command, so it throws when Cmd is Nothing. Compare Parent below, which
    ''' checks first.
    ''' </summary>
    Public ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.Command.Application
        Get
            Return Me.Cmd.Application
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when the wrapper holds no command, instead of throwing as most other
    ''' forwarders do.
    ''' </summary>
    Public ReadOnly Property Parent As PCDLRN.Commands Implements PCDLRN.Command.Parent
        Get
            If Me.Cmd IsNot Nothing Then
                Return Me.Cmd.Parent
            Else
                Return Nothing
            End If

        End Get
    End Property

    ''' <summary>
    ''' Reads the live alignment object each time. The reference kept in the snapshot is not used
    ''' here.
    ''' </summary>
    Public ReadOnly Property AlignmentCommand As PCDLRN.AlignCmnd Implements PCDLRN.Command.AlignmentCommand
        Get
            Return Me.Cmd.AlignmentCommand
        End Get
    End Property

    Public ReadOnly Property DimensionCommand As PCDLRN.DimensionCmd Implements PCDLRN.Command.DimensionCommand
        Get
            Return Me.Cmd.DimensionCommand
        End Get
    End Property

    Public ReadOnly Property ModalCommand As PCDLRN.ModalCmd Implements PCDLRN.Command.ModalCommand
        Get
            Return Me.Cmd.ModalCommand
        End Get
    End Property

    Public ReadOnly Property MoveCommand As PCDLRN.MoveCmd Implements PCDLRN.Command.MoveCommand
        Get
            Return Me.Cmd.MoveCommand
        End Get
    End Property

    Public ReadOnly Property FlowControlCommand As PCDLRN.FlowControlCmd Implements PCDLRN.Command.FlowControlCommand
        Get
            Return Me.Cmd.FlowControlCommand
        End Get
    End Property

    Public ReadOnly Property Feature As PCDLRN.ENUM_FEATURE_TYPES Implements PCDLRN.Command.Feature
        Get
            Return Me.Cmd.Feature
        End Get
    End Property

    Public ReadOnly Property FeatureCommand As PCDLRN.FeatCmd Implements PCDLRN.Command.FeatureCommand
        Get
            Return Me.Cmd.FeatureCommand
        End Get
    End Property

    ''' <summary>
    ''' Any exception from the live property is turned into Nothing, so callers cannot tell a failed
    ''' read from a command that has no blade scan.
    ''' </summary>
    Public ReadOnly Property BladeScanCommand As PCDLRN.BladeScanCommand Implements PCDLRN.Command.BladeScanCommand
        Get
            Try
                Return Me.Cmd.BladeScanCommand
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public ReadOnly Property BasicScanCommand As PCDLRN.IBasicScan Implements PCDLRN.Command.BasicScanCommand
        Get
            Return Me.Cmd.BasicScanCommand
        End Get
    End Property

    ''' <summary>
    ''' Like the other cached Is* properties in this region, this returns the value copied from the
    ''' snapshot at initialization, not a fresh query of the live command.
    ''' </summary>
    Private _IsAlignment As Boolean
    Public ReadOnly Property IsAlignment As Boolean Implements PCDLRN.Command.IsAlignment
        Get
            Return Me._IsAlignment
        End Get
    End Property

    Private _IsBasicScan As Boolean
    Public ReadOnly Property IsBasicScan As Boolean Implements PCDLRN.Command.IsBasicScan
        Get
            Return Me._IsBasicScan
        End Get
    End Property

    Private _IsBlade As Boolean
    Public ReadOnly Property IsBlade As Boolean Implements PCDLRN.Command.IsBlade
        Get
            Return Me._IsBlade
        End Get
    End Property

    Private _IsDimension As Boolean
    Public ReadOnly Property IsDimension As Boolean Implements PCDLRN.Command.IsDimension
        Get
            Return Me._IsDimension
        End Get
    End Property

    Private _IsFlowControl As Boolean
    Public ReadOnly Property IsFlowControl As Boolean Implements PCDLRN.Command.IsFlowControl
        Get
            Return Me._IsFlowControl
        End Get
    End Property

    Private _IsModal As Boolean
    Public ReadOnly Property IsModal As Boolean Implements PCDLRN.Command.IsModal
        Get
            Return Me._IsModal
        End Get
    End Property

    Private _IsMove As Boolean
    Public ReadOnly Property IsMove As Boolean Implements PCDLRN.Command.IsMove
        Get
            Return Me._IsMove
        End Get
    End Property

    ''' <summary>
    ''' Read and written directly on the live command; nothing is cached.
    ''' </summary>
    Public Property Marked() As Boolean Implements PCDLRN.Command.Marked
        Get
            Return Me.Cmd.Marked
        End Get
        Set(value As Boolean)
            Me.Cmd.Marked = value
        End Set
    End Property

    Public ReadOnly Property CalibrationCommand As PCDLRN.Calibration Implements PCDLRN.Command.CalibrationCommand
        Get
            Return Me.Cmd.CalibrationCommand
        End Get
    End Property

    Private _IsCalibration As Boolean
    Public ReadOnly Property IsCalibration As Boolean Implements PCDLRN.Command.IsCalibration
        Get
            Return Me._IsCalibration
        End Get
    End Property

    Public ReadOnly Property AttachCommand As PCDLRN.Attach Implements PCDLRN.Command.AttachCommand
        Get
            Return Me.Cmd.AttachCommand
        End Get
    End Property

    Private _IsAttach As Boolean
    Public ReadOnly Property IsAttach As Boolean Implements PCDLRN.Command.IsAttach
        Get
            Return Me._IsAttach
        End Get
    End Property

    Private _IsExternalCommand As Boolean
    Public ReadOnly Property ExternalCommand As PCDLRN.ExternalCommand Implements PCDLRN.Command.ExternalCommand
        Get
            Return Me.Cmd.ExternalCommand
        End Get
    End Property

    ''' <summary>
    ''' Comes from the cached field, while ExternalCommand above reads the live command each time,
    ''' so the two can disagree after the command changes.
    ''' </summary>
    Public ReadOnly Property IsExternalCommand As Boolean Implements PCDLRN.Command.IsExternalCommand
        Get
            Return Me._IsExternalCommand
        End Get
    End Property


    Private _IsOptionProbe As Boolean
    Public ReadOnly Property OptionProbeCommand As PCDLRN.OPTIONPROBE Implements PCDLRN.Command.OptionProbeCommand
        Get
            Return Me.Cmd.OptionProbeCommand
        End Get
    End Property

    Public ReadOnly Property IsOptionProbe As Boolean Implements PCDLRN.Command.IsOptionProbe
        Get
            Return Me._IsOptionProbe
        End Get
    End Property

    Private _IsLeapfrog As Boolean
    Public ReadOnly Property LeapfrogCommand As PCDLRN.LEAPFROG Implements PCDLRN.Command.LeapfrogCommand
        Get
            Return Me.Cmd.LeapfrogCommand
        End Get
    End Property

    Public ReadOnly Property IsLeapfrog As Boolean Implements PCDLRN.Command.IsLeapfrog
        Get
            Return Me._IsLeapfrog
        End Get
    End Property

    Private _IsOptMotion As Boolean
    Public ReadOnly Property OptMotionCommand As PCDLRN.OptMotion Implements PCDLRN.Command.OptMotionCommand
        Get
            Return Me.Cmd.OptMotionCommand
        End Get
    End Property

    Public ReadOnly Property IsOptMotion As Boolean Implements PCDLRN.Command.IsOptMotion
        Get
            Return Me._IsOptMotion
        End Get
    End Property

    Private _IsArrayIndex As Boolean
    Public ReadOnly Property ArrayIndexCommand As PCDLRN.ArrayIndex Implements PCDLRN.Command.ArrayIndexCommand
        Get
            Return Me.Cmd.ArrayIndexCommand
        End Get
    End Property

    Public ReadOnly Property IsArrayIndex As Boolean Implements PCDLRN.Command.IsArrayIndex
        Get
            Return Me._IsArrayIndex
        End Get
    End Property

    Private _IsFileIOCommand As Boolean
    Public ReadOnly Property FileIOCommand As PCDLRN.FileIO Implements PCDLRN.Command.FileIOCommand
        Get
            Return Me.Cmd.FileIOCommand
        End Get
    End Property

    Public ReadOnly Property IsFileIOCommand As Boolean Implements PCDLRN.Command.IsFileIOCommand
        Get
            Return Me._IsFileIOCommand
        End Get
    End Property

    Private _IsTempComp As Boolean
    Public ReadOnly Property TempCompCommand As PCDLRN.TempComp Implements PCDLRN.Command.TempCompCommand
        Get
            Return Me.Cmd.TempCompCommand
        End Get
    End Property

    Public ReadOnly Property IsTempComp As Boolean Implements PCDLRN.Command.IsTempComp
        Get
            Return Me._IsTempComp
        End Get
    End Property

    Private _IsDisplayMetaFile As Boolean
    Public ReadOnly Property DisplayMetaFileCommand As PCDLRN.DispMetaFile Implements PCDLRN.Command.DisplayMetaFileCommand
        Get
            Return Me.Cmd.DisplayMetaFileCommand
        End Get
    End Property

    Public ReadOnly Property IsDisplayMetaFile As Boolean Implements PCDLRN.Command.IsDisplayMetaFile
        Get
            Return Me._IsDisplayMetaFile
        End Get
    End Property

    Private _IsComment As Boolean
    Public ReadOnly Property CommentCommand As PCDLRN.Comment Implements PCDLRN.Command.CommentCommand
        Get
            Return Me.Cmd.CommentCommand
        End Get
    End Property

    ''' <summary>
    ''' Cached at initialization. The TELLERIX check in InitWrappedCommandFromSnapshot depends on
    ''' this value being set before it runs.
    ''' </summary>
    Public ReadOnly Property IsComment As Boolean Implements PCDLRN.Command.IsComment
        Get
            Return Me._IsComment
        End Get
    End Property

    Private _IsStatistic As Boolean
    Public ReadOnly Property StatisticCommand As PCDLRN.STATISTICS Implements PCDLRN.Command.StatisticCommand
        Get
            Return Me.Cmd.StatisticCommand
        End Get
    End Property

    Public ReadOnly Property IsStatistic As Boolean Implements PCDLRN.Command.IsStatistic
        Get
            Return Me._IsStatistic
        End Get
    End Property

    Private _IsTraceField As Boolean
    Public ReadOnly Property TraceFieldCommand As PCDLRN.TRACEFIELD Implements PCDLRN.Command.TraceFieldCommand
        Get
            Return Me.Cmd.TraceFieldCommand
        End Get
    End Property

    Public ReadOnly Property IsTraceField As Boolean Implements PCDLRN.Command.IsTraceField
        Get
            Return Me._IsTraceField
        End Get
    End Property

    Private _IsActiveTip As Boolean
    Public ReadOnly Property ActiveTipCommand As PCDLRN.ActiveTip Implements PCDLRN.Command.ActiveTipCommand
        Get
            Return Me.Cmd.ActiveTipCommand
        End Get
    End Property

    Public ReadOnly Property IsActiveTip As Boolean Implements PCDLRN.Command.IsActiveTip
        Get
            Return Me._IsActiveTip
        End Get
    End Property

    Private _IsLoadProbe As Boolean
    Public ReadOnly Property LoadProbeCommand As PCDLRN.LoadProbe Implements PCDLRN.Command.LoadProbeCommand
        Get
            Return Me.Cmd.LoadProbeCommand
        End Get
    End Property

    Public ReadOnly Property IsLoadProbe As Boolean Implements PCDLRN.Command.IsLoadProbe
        Get
            Return Me._IsLoadProbe
        End Get
    End Property

    Private _IsDimFormat As Boolean
    Public ReadOnly Property DimFormatCommand As PCDLRN.DimFormat Implements PCDLRN.Command.DimFormatCommand
        Get
            Return Me.Cmd.DimFormatCommand
        End Get
    End Property

    Public ReadOnly Property IsDimFormat As Boolean Implements PCDLRN.Command.IsDimFormat
        Get
            Return Me._IsDimFormat
        End Get
    End Property

    Private _IsDimInfo As Boolean
    Public ReadOnly Property DimInfoCommand As PCDLRN.DimInfo Implements PCDLRN.Command.DimInfoCommand
        Get
            Return Me.Cmd.DimInfoCommand
        End Get
    End Property

    Public ReadOnly Property IsDimInfo As Boolean Implements PCDLRN.Command.IsDimInfo
        Get
            Return Me._IsDimInfo
        End Get
    End Property

    Private _IsLoadMachine As Boolean
    Public ReadOnly Property LoadMachineCommand As PCDLRN.LoadMachine Implements PCDLRN.Command.LoadMachineCommand
        Get
            Return Me.Cmd.LoadMachineCommand
        End Get
    End Property

    Public ReadOnly Property IsLoadMachine As Boolean Implements PCDLRN.Command.IsLoadMachine
        Get
            Return Me._IsLoadMachine
        End Get
    End Property

    Private _IsScan As Boolean
    Public ReadOnly Property ScanCommand As PCDLRN.IBasicScan Implements PCDLRN.Command.ScanCommand
        Get
            Return Me.Cmd.ScanCommand
        End Get
    End Property

    Public ReadOnly Property IsScan As Boolean Implements PCDLRN.Command.IsScan
        Get
            Return Me._IsScan
        End Get
    End Property

    Private _IsHit As Boolean
    Public ReadOnly Property IsHit As Boolean Implements PCDLRN.Command.IsHit
        Get
            Return Me._IsHit
        End Get
    End Property

    Private _IsMeasuredFeature As Boolean
    Public ReadOnly Property IsMeasuredFeature As Boolean Implements PCDLRN.Command.IsMeasuredFeature
        Get
            Return Me._IsMeasuredFeature
        End Get
    End Property

    Private _IsConstructedFeature As Boolean
    ''' <summary>
    ''' Unlike the other Is* properties, this reads the live command. The _IsConstructedFeature
    ''' field is filled during initialization but is not returned here.
    ''' </summary>
    Public ReadOnly Property IsConstructedFeature As Boolean Implements PCDLRN.Command.IsConstructedFeature
        Get
            Return Me.Cmd.IsConstructedFeature
        End Get
    End Property

    Private _IsDCCFeature As Boolean
    Public ReadOnly Property IsDCCFeature As Boolean Implements PCDLRN.Command.IsDCCFeature
        Get
            Return Me._IsDCCFeature
        End Get
    End Property

    Private _SlaveArm As Boolean
    ''' <summary>
    ''' Together with MasterArm and BothArms, this is what
    ''' ToggleArmEnvironmentToGrantReadWriteAccess uses to choose an arm.
    ''' </summary>
    Public ReadOnly Property SlaveArm As Boolean Implements PCDLRN.Command.SlaveArm
        Get
            Return Me._SlaveArm
        End Get
    End Property

    Public Property ShowIDOnCad As Boolean Implements PCDLRN.Command.ShowIDOnCad
        Get
            Return Me.Cmd.ShowIDOnCad
        End Get
        Set(value As Boolean)
            Me.Cmd.ShowIDOnCad = value
        End Set
    End Property

    Public Property CopyMeasToNom As Boolean Implements PCDLRN.Command.CopyMeasToNom
        Get
            Return Me.Cmd.CopyMeasToNom
        End Get
        Set(value As Boolean)
            Me.Cmd.CopyMeasToNom = value
        End Set
    End Property

    Public ReadOnly Property TypeDescription As String Implements PCDLRN.Command.TypeDescription
        Get
            Return Me.Cmd.TypeDescription
        End Get
    End Property

    Public ReadOnly Property DataTypes As PCDLRN.DataTypes Implements PCDLRN.Command.DataTypes
        Get
            Return Me.Cmd.DataTypes
        End Get
    End Property

    Private _MasterArm As Boolean
    Public ReadOnly Property MasterArm As Boolean Implements PCDLRN.Command.MasterArm
        Get
            Return Me._MasterArm
        End Get
    End Property

    Private _BothArms As Boolean
    Public ReadOnly Property BothArms As Boolean Implements PCDLRN.Command.BothArms
        Get
            Return Me._BothArms
        End Get
    End Property

    Public Property RecalculateINOUT As Boolean Implements PCDLRN.Command.RecalculateINOUT
        Get
            Return Me.Cmd.RecalculateINOUT
        End Get
        Set(value As Boolean)
            Me.Cmd.RecalculateINOUT = value
        End Set
    End Property

    Public Property HasBreakpoint As Boolean Implements PCDLRN.Command.HasBreakpoint
        Get
            Return Me.Cmd.HasBreakpoint
        End Get
        Set(value As Boolean)
            Me.Cmd.HasBreakpoint = value
        End Set
    End Property

    Public Property IPuid As String Implements PCDLRN.Command.IPuid
        Get
            Return Me.Cmd.IPuid
        End Get
        Set(value As String)
            Me.Cmd.IPuid = value
        End Set
    End Property

    Public Property CadPointerCount As Integer Implements PCDLRN.Command.CadPointerCount
        Get
            Return Me.Cmd.CadPointerCount
        End Get
        Set(value As Integer)
            Me.Cmd.CadPointerCount = value
        End Set
    End Property

    Public Property ItemIndex As Integer Implements PCDLRN.Command.ItemIndex
        Get
            Return Me.Cmd.ItemIndex
        End Get
        Set(value As Integer)
            Me.Cmd.ItemIndex = value
        End Set
    End Property

    Public ReadOnly Property Skipped As Boolean Implements PCDLRN.Command.Skipped
        Get
            Return Me.Cmd.Skipped
        End Get
    End Property

    Public Property TracksErrors As Boolean Implements PCDLRN.Command.TracksErrors
        Get
            Return Me.Cmd.TracksErrors
        End Get
        Set(value As Boolean)
            Me.Cmd.TracksErrors = value
        End Set
    End Property

    Public ReadOnly Property MissedHit As Boolean Implements PCDLRN.Command.MissedHit
        Get
            Return Me.Cmd.MissedHit
        End Get
    End Property

    Public ReadOnly Property UnexpectedHit As Boolean Implements PCDLRN.Command.UnexpectedHit
        Get
            Return Me.Cmd.UnexpectedHit
        End Get
    End Property

    Public Property ExpectsMiss As Boolean Implements PCDLRN.Command.ExpectsMiss
        Get
            Return Me.Cmd.ExpectsMiss
        End Get
        Set(value As Boolean)
            Me.Cmd.ExpectsMiss = value
        End Set
    End Property

    ''' <summary>
    ''' On an exception, Return Nothing for an Integer gives 0, so a failed read looks the same as a
    ''' slot type of 0.
    ''' </summary>
    Public ReadOnly Property SlotType As Integer Implements PCDLRN.Command.SlotType
        Get
            Try
                Return Me.Cmd.SlotType
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public ReadOnly Property DimensionEndCommand As PCDLRN.DimensionCmd Implements PCDLRN.Command.DimensionEndCommand
        Get
            Return Me.Cmd.DimensionEndCommand
        End Get
    End Property

    Public Property UserDefinedUniqueID As Integer Implements PCDLRN.Command.UserDefinedUniqueID
        Get
            Return Me.Cmd.UserDefinedUniqueID
        End Get
        Set(value As Integer)
            Me.Cmd.UserDefinedUniqueID = value
        End Set
    End Property

    Private _IsToolkitCommand As Boolean
    Public ReadOnly Property IsToolkitCommand As Boolean Implements PCDLRN.Command.IsToolkitCommand
        Get
            Return Me._IsToolkitCommand
        End Get
    End Property

    Public ReadOnly Property ToolkitInternalCommands As PCDLRN.ToolkitInternalCommands Implements PCDLRN.Command.ToolkitInternalCommands
        Get
            Return Me.Cmd.ToolkitInternalCommands
        End Get
    End Property

    Public ReadOnly Property DisplayID As String Implements PCDLRN.Command.DisplayID
        Get
            Return Me.Cmd.DisplayID
        End Get
    End Property

    Public ReadOnly Property Strategies As PCDLRN.Strategies Implements PCDLRN.Command.Strategies
        Get
            Return Me.Cmd.Strategies
        End Get
    End Property

    Private _IsFCFCommand As Boolean
    Public ReadOnly Property IsFCFCommand As Boolean Implements PCDLRN.Command.IsFCFCommand
        Get
            Return Me._IsFCFCommand
        End Get
    End Property

    Public ReadOnly Property FCFCommand As PCDLRN.FCFCommand Implements PCDLRN.Command.FCFCommand
        Get
            Return Me.Cmd.FCFCommand
        End Get
    End Property

    Private _IsToleranceCommand As Boolean
    Public ReadOnly Property IsToleranceCommand As Boolean Implements PCDLRN.Command.IsToleranceCommand
        Get
            Return Me._IsToleranceCommand
        End Get
    End Property

    Public ReadOnly Property ToleranceCommand As PCDLRN.ToleranceCommand Implements PCDLRN.Command.ToleranceCommand
        Get
            Return Me.Cmd.ToleranceCommand
        End Get
    End Property

    Public ReadOnly Property ToolkitParentCommand As PCDLRN.Command Implements PCDLRN.Command.ToolkitParentCommand
        Get
            Return Me.Cmd.ToolkitParentCommand
        End Get
    End Property

    Public ReadOnly Property CommandGUIDString As String Implements PCDLRN.Command.CommandGUIDString
        Get
            Return Me.Cmd.CommandGUIDString
        End Get
    End Property

    ''' <summary>
    ''' Indexed access goes straight to the live command. The valid index range is whatever the
    ''' command accepts.
    ''' </summary>
    Public Property CadPointer(index As Integer) As String Implements PCDLRN.Command.CadPointer
        Get
            Return Me.Cmd.CadPointer(index)
        End Get
        Set(value As String)
            Me.Cmd.CadPointer(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the field value as an Object from the live command. Callers must convert it to the
    ''' expected type themselves.
    ''' </summary>
    Public ReadOnly Property GetFieldValue(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Object Implements PCDLRN.Command.GetFieldValue
        Get
            Return Me.Cmd.GetFieldValue(DataType, TypeIndex)
        End Get
    End Property

    Public ReadOnly Property HasField(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Boolean Implements PCDLRN.Command.HasField
        Get
            Return Me.Cmd.HasField(DataType, TypeIndex)
        End Get
    End Property

    Public ReadOnly Property GetToggleValue(DataType As ENUM_FIELD_TYPES, Optional TypeIndex As Integer = 0) As Integer Implements PCDLRN.Command.GetToggleValue
        Get
            Return Me.Cmd.GetToggleValue(DataType, TypeIndex)
        End Get
    End Property

    Public ReadOnly Property GetDataTypeCount(DataType As ENUM_FIELD_TYPES) As Integer Implements PCDLRN.Command.GetDataTypeCount
        Get
            Return Me.Cmd.GetDataTypeCount(DataType)
        End Get
    End Property

    Public ReadOnly Property GetDataTypeCountUniqueIndex(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer) As Integer Implements PCDLRN.Command.GetDataTypeCountUniqueIndex
        Get
            Return Me.Cmd.GetDataTypeCountUniqueIndex(DataType, TypeIndex)
        End Get
    End Property

    Public ReadOnly Property GetFieldValueEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Object Implements PCDLRN.Command.GetFieldValueEx
        Get
            Return Me.Cmd.GetFieldValueEx(DataType, TypeIndex, Content)
        End Get
    End Property

    Public ReadOnly Property HasFieldEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Boolean Implements PCDLRN.Command.HasFieldEx
        Get
            Return Me.Cmd.HasFieldEx(DataType, TypeIndex, Content)
        End Get
    End Property

    Public ReadOnly Property GetToggleValueEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Integer Implements PCDLRN.Command.GetToggleValueEx
        Get
            Return Me.Cmd.GetToggleValueEx(DataType, TypeIndex, Content)
        End Get
    End Property

    Public ReadOnly Property GetDataTypeCountUniqueIndexEx(DataType As ENUM_FIELD_TYPES, TypeIndex As Integer, Content As String) As Integer Implements PCDLRN.Command.GetDataTypeCountUniqueIndexEx
        Get
            Return Me.Cmd.GetDataTypeCountUniqueIndexEx(DataType, TypeIndex, Content)
        End Get
    End Property

    Public ReadOnly Property GetDataTypeCountEx(DataType As ENUM_FIELD_TYPES, Content As String) As Integer Implements PCDLRN.Command.GetDataTypeCountEx
        Get
            Return Me.Cmd.GetDataTypeCountEx(DataType, Content)
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw neighbouring command from the application, not a ClsCommandWrapper. Callers
    ''' that need cached flags or Uid-based identity must wrap it themselves.
    ''' </summary>
    Public Function GetNext() As PCDLRN.Command Implements PCDLRN.Command.GetNext
        Return Me.Cmd.GetNext()
    End Function

    ''' <summary>
    ''' Like GetNext, this returns the unwrapped previous command.
    ''' </summary>
    Public Function GetPrev() As PCDLRN.Command Implements PCDLRN.Command.GetPrev
        Return Me.Cmd.GetPrev()
    End Function

#End Region

End Class
