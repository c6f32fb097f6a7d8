' Wraps one PCDLRN feature command, found again through a ClsUID, and exposes its data as the
' members of a FeatCmd-derived class. Most members look up the live command through
' Uid.FindCommandFromUid on every access and forward to its FeatureCommand, so little is stored
' here. InitProperties runs from the UID constructors. It sorts the command into measured,
' generic, ESF toolkit or constructed, creates the matching helper object, and either copies the
' ESF values or reads the theoretical approach vector. TheoCenter, the auto-move values,
' AlignmentID, MeasCenter and MeasVector are read on first use and cached, and ComputePrehitMove
' and ComputeRetractMove combine them into points offset along TheoVector.
Imports Common.Math.SOLLETIX

Imports Common.PCDWrapper.ClsCommandWrapper
Imports System.Diagnostics

''' <summary>
''' Inherits FeatCmd but keeps almost no feature data of its own; apart from the cached values
''' below, every member reaches the underlying command through the Command property, so Uid must be
''' set before anything else is used.
''' </summary>
Public Class ClsFeatureCommandWrapper
    Inherits PCDLRN.FeatCmd 'Ableitung der PCDLRN.FeatCmd Klasse

    ''' <summary>
    ''' Combined with each method's name to form the caption of the warning message boxes, so a
    ''' shown error can be traced to its method.
    ''' </summary>
    Private Const ConstClassName As String = "ClsFeatureCommandWrapper"
    ''' <summary>
    ''' Evaluated by AlignmentID through SolveExpression in the context of this feature's command;
    ''' the resulting variable's StringValue is taken as the alignment ID used for measured-data
    ''' reads.
    ''' </summary>
    Private Const sExpression As String = "GETCOMMAND(""1"",""UP"",""1"")"

    ''' <summary>
    ''' Empty means not yet resolved; AlignmentID fills it on first read and then returns it
    ''' unchanged for the lifetime of this object.
    ''' </summary>
    Private _AlignmentID As String = String.Empty
    ''' <summary>
    ''' Backing field of Uid; InitProperties also passes it directly to the ClsMeasuredFeature,
    ''' ClsESFFeature and ClsConstructedFeature it creates, so it must be assigned before
    ''' InitProperties runs.
    ''' </summary>
    Private m_Uid As ClsUID
    Private _MeasuredFeature As ClsMeasuredFeature
    Private _ESFFeature As ClsESFFeature
    Private _WConstructedFeature As ClsConstructedFeature
    Private _WParent As ClsCommandWrapper
    Private _IsGenericLine As Boolean
    Private _IsGenericFeature As Boolean

    ''' <summary>
    ''' False means the TheoCenter getter will query the feature's theoretical center on its next
    ''' read; InitProperties sets it True for ESF items, whose center is copied instead.
    ''' </summary>
    Private _IsTheoCenterInitialized As Boolean = False
    Private _TheoCenter As Math.SOLLETIX.Point
    ''' <summary>
    ''' Nothing means MeasCenter has not been read yet; the getter fills it once and reuses it
    ''' afterwards.
    ''' </summary>
    Private _MeasCenter As Math.SOLLETIX.Point

    ''' <summary>
    ''' Nothing means MeasVector has not been read yet; the getter fills it once through GetData and
    ''' then reuses it.
    ''' </summary>
    Private _MeasVector As Vektor3
    Private _TheoVector As Vektor3

    ''' <summary>
    ''' Set only by InitProperties, for toolkit items whose VWMP data starts with "VW"; it decides
    ''' whether auto-move and theoretical values come from ESFFeature or from the feature command.
    ''' </summary>
    Private _IsESF As Boolean
    Private _AutoMoveType As Common.CommonEnumerations.ENUM_AUTOMOVE
    Private _RetractMove As Math.SOLLETIX.Point
    Private _PrehitMove As Math.SOLLETIX.Point

    ' Helper vars:
    Private _IsMoveBeforeEqualMoveAfter As Boolean
    ''' <summary>
    ''' Cleared by EnsureAutoMoveInitialized only when the auto-move type is MoveBeforeMoveAfter and
    ''' the two distances differ; otherwise it stays True after initialization.
    ''' </summary>
    Private _IsAutoMovesCanBeWrittenToFeature As Boolean
    ''' <summary>
    ''' Guards EnsureAutoMoveInitialized so the feature's auto-move settings are read at most once;
    ''' InitProperties sets it True for ESF items and False for all others.
    ''' </summary>
    Private _IsAutoMoveInitialized As Boolean = False

    Public ReadOnly Property AlignmentID As String
        Get
            ' The cache test is IsNullOrEmpty, so an expression that yields an empty string makes
            ' every later read repeat the whole lookup, arm switch included.
            If String.IsNullOrEmpty(_AlignmentID) Then
                Dim mCmd As PCDLRN.Command = Uid.FindCommandFromUid
                Dim mReturnVar As PCDLRN.Variable

                ' mCmd.Parent is the command collection; InsertionPointAfter moves its insertion
                ' point behind this feature, and that position stays in effect after the getter
                ' returns.
                With mCmd.Parent
                    .InsertionPointAfter(mCmd)

                    ' The collection's Parent is the part program, whose CurrentArm is adjusted
                    ' below before the expression is solved.
                    Dim _PP As PCDLRN.PartProgram = .Parent

                    ' Before solving, the part program's current arm is switched to the arm this
                    ' command belongs to; a command flagged for both arms is solved on the master
                    ' arm. The switch is not undone afterwards, and the branch order means
                    ' MasterArm is tested before SlaveArm.
                    If (mCmd.MasterArm = True) AndAlso (_PP.CurrentArm <> PCDLRN.ENUM_ARM.MASTER_ARM) Then
                        Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_PP.CurrentArm} to 1 (MasterArm) for feature {Me.ID}")
                        _PP.CurrentArm = PCDLRN.ENUM_ARM.MASTER_ARM
                    ElseIf (mCmd.SlaveArm = True) AndAlso (_PP.CurrentArm <> PCDLRN.ENUM_ARM.SLAVE_ARM) Then
                        Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_PP.CurrentArm} to 2 (SlaveArm) for feature {Me.ID}")
                        _PP.CurrentArm = PCDLRN.ENUM_ARM.SLAVE_ARM
                    ElseIf (mCmd.BothArms = True) AndAlso (_PP.CurrentArm <> PCDLRN.ENUM_ARM.MASTER_ARM) Then
                        Trace.WriteLine($"Switch arm environment _PP.CurrentArm from {_PP.CurrentArm} to 1 (MasterArm) for feature {Me.ID}")
                        _PP.CurrentArm = PCDLRN.ENUM_ARM.MASTER_ARM
                    End If

                    ' Solved in the context of this command after the arm switch, so the result
                    ' reflects the arm the command is assigned to.
                    mReturnVar = mCmd.SolveExpression(sExpression)
                    _AlignmentID = mReturnVar.StringValue
                End With

            End If

            Return _AlignmentID
        End Get
    End Property

    ''' <summary>
    ''' An empty instance has no Uid, so any member that goes through Command or Uid fails until Uid
    ''' is assigned.
    ''' </summary>
    Public Sub New()
        ' Parameterloser Konstruktor muss vorhanden sein, da bei InLine Von-Bis Verschachtelung die äussere die innere Klasse auch als FeatureCommand castet ohne diese
        ' mit der Methode For Each abzuholen, der versucht direkt über diesen Konstruktor eine Instance zu bekommen, daher muss dieser vorhanden sein, auch wenn dieser leer ist.
        ' Da der äusserste Feature Cmd direkt über die COM-Interop geholt wird und der darin enthaltende hier mit abgebildet wird, entsteht sonst ein Run-Time Fehler.
    End Sub

    ''' <summary>
    ''' Uid is assigned first because both the command lookup and InitProperties depend on it. _uid
    ''' is passed ByRef but only read. Errors are shown in a warning message box and not rethrown,
    ''' so the caller always gets an object, possibly only partly initialized.
    ''' </summary>
    Public Sub New(ByRef _uid As ClsUID)
        Const SubName As String = "Sub New()"
        Dim ClassAndSubName As String = $"{ConstClassName} - {SubName}"

        Try
            Uid = _uid

            Dim wCommand As PCDLRN.Command = Uid.FindCommandFromUid
            ' When the UID resolves to no command, construction stops here: no helper object is
            ' created, the flags keep their defaults, and Command will return Nothing.
            If wCommand Is Nothing Then Exit Sub

            Call InitProperties(wCommand)

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ClassAndSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The given command is used only for classification in InitProperties; every later member
    ''' still resolves the command through Uid, so both should designate the same command.
    ''' </summary>
    Public Sub New(ByRef _uid As ClsUID, ByVal existingCommand As PCDLRN.Command)
        Const SubName As String = "Sub New(uid, existingCommand)"
        Dim ClassAndSubName As String = $"{ConstClassName} - {SubName}"

        Try
            Uid = _uid

            Dim wCommand As PCDLRN.Command = existingCommand
            ' With no command, InitProperties is skipped and the object keeps only its Uid.
            If wCommand Is Nothing Then Exit Sub

            Call InitProperties(wCommand)

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ClassAndSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Walks forward from this feature to find the command that follows the dimensions reporting on
    ''' it. Only a dimension whose Feat1 is this feature's ID starts the walk. When no such
    ''' dimension appears within the first five commands, the feature's own command is returned.
    ''' </summary>
    Public Function FindFeatureLocationEndDimensionCommand() As PCDLRN.Command
        If Command Is Nothing Then Return Nothing

        Dim mCmd As PCDLRN.Command = Me.Command

        ' Limits the search for the first dimension to the five commands directly following the
        ' feature.
        Const AmountOfIterationsToFindeFeatureEndDimension As Integer = 5
        Dim wReturn As ClsCommandWrapper = Nothing

        For I As Integer = 1 To AmountOfIterationsToFindeFeatureEndDimension
            ' mCmd is used as a cursor: Next() is called for its effect and its result is
            ' discarded, and a fresh ClsCommandWrapper is built at each position to test its type.
            mCmd.Next()
            Dim mCmdWrapper As New ClsCommandWrapper(mCmd)

            ' Only a dimension command whose type is COMMAND_DIM begins the walk; other commands,
            ' including other dimension kinds, just advance the search.
            If mCmdWrapper.IsDimension AndAlso mCmdWrapper.Type = PCDLRN.OBTYPE.COMMAND_DIM Then
                Do While mCmdWrapper.IsDimension
                    If mCmdWrapper.IsDimension OrElse mCmdWrapper.Type <> PCDLRN.OBTYPE.COMMAND_DIM Then
                        Dim mDimCmd As New ClsDimensionCommandWrapper(mCmd, Nothing)
                        ' A dimension that reports on another feature ends the walk at once and
                        ' returns what was found so far, which is Nothing when the very first
                        ' dimension belongs to a different feature.
                        If Not String.Equals(mDimCmd.Feat1, Me.ID) Then
                            Return wReturn
                        End If

                        ' Steps over the remaining lines of the current dimension until a
                        ' non-dimension command is reached.
                        Do While mCmdWrapper.IsDimension
                            ' search until end of dimension
                            mCmd.Next()
                            mCmdWrapper = New ClsCommandWrapper(mCmd)
                        Loop

                        ' Remembers the first command after the run of dimension lines as the
                        ' current candidate result.
                        wReturn = New ClsCommandWrapper(mCmd)
                        ' still another dimension
                        mCmd.Next()
                        mCmdWrapper = New ClsCommandWrapper(mCmd)
                    End If
                Loop

                ' Returns the last candidate found once the chain of dimensions for this feature
                ' has ended.
                Return wReturn.Command
            End If

        Next

        ' Reached only when no COMMAND_DIM dimension appears in five steps; Command is looked up
        ' again through the UID, so it is the feature itself and not the cursor's position.
        Return Command
    End Function

    ''' <summary>
    ''' Sorts the command by its OBTYPE and creates the matching helper from m_Uid, then seeds
    ''' either the ESF values or the theoretical approach vector. Returns True only when every step
    ''' completes; any exception is shown as a warning and yields False. Calling it again resets the
    ''' cached theoretical center and auto-move flags.
    ''' </summary>
    Public Function InitProperties(ByVal cmd As PCDLRN.Command) As Boolean
        Const SubName As String = "InitProperties"
        Dim ClassAndSubName As String = $"{ConstClassName} - {SubName}"
        Dim _Retval As Boolean = False
        Dim toolkitVWMP As String

        Try

            Select Case cmd.Type
                Case PCDLRN.OBTYPE.COMMAND_FEATREC
                    ' Recorded features get a ClsMeasuredFeature; they fall through to the non-ESF
                    ' branch below and have their approach vector read like any other feature.
                    MeasuredFeature = New ClsMeasuredFeature(m_Uid)

                Case PCDLRN.OBTYPE.COMMAND_FEAT
                    'Let's check if it's a genric feat.
                    IsGenericFeature = True

                    ' Only FEAT_LINE sets IsGenericLine; every other generic type leaves it at its
                    ' prior value.
                    Select Case cmd.Feature
                        Case PCDLRN.ENUM_FEATURE_TYPES.FEAT_LINE
                            IsGenericLine = True
                    End Select

                Case PCDLRN.OBTYPE.TOOLKIT_ITEM_HEADER
                    'Get the toolkit command and see if it is a ESF feature.
                    toolkitVWMP = cmd.GetToolkitData("VWMP")
                    ' Only toolkit items whose VWMP data begins with "VW" are treated as ESF;
                    ' other toolkit items continue through the non-ESF branch below.
                    If toolkitVWMP.StartsWith("VW") Then
                        IsESF = True
                        ESFFeature = New ClsESFFeature(m_Uid)
                    End If

                Case Else
                    ' Any remaining type gets a ClsConstructedFeature only when PCDLRN reports it
                    ' as constructed; otherwise no helper object is created.
                    If cmd.IsConstructedFeature Then
                        WConstructedFeature = New ClsConstructedFeature(m_Uid)
                    End If

            End Select

            'Align the commands for ESF vs. Formularfeature.
            If IsESF = True Then
                ' ESF items take all values from ESFFeature. AutoMoveDistance2 is set to NaN,
                ' which is what makes ComputeRetractMove fall back to AutoMoveDistance for these
                ' items.
                AutoMoveType = ESFFeature.AutoMoveType
                AutoMoveDistance = ESFFeature.AutoMoveDistance
                AutoMoveDistance2 = Double.NaN
                TheoCenter = ESFFeature.TheoCenter
                TheoVector = ESFFeature.TheoVector
                ' The TheoCenter setter derives the flag from whether the value is Nothing;
                ' forcing it True here keeps the getter from querying the command even when
                ' ESFFeature has no center.
                _IsTheoCenterInitialized = True
                ' Marking auto-move as loaded keeps EnsureAutoMoveInitialized from overwriting the
                ' ESF values with the toolkit command's own settings; AutoMove therefore stays
                ' False for ESF items.
                _IsAutoMoveInitialized = True
            Else

                ' Non-ESF path, including recorded, generic, constructed and non-VW toolkit
                ' commands, all of which must expose a FeatureCommand.
                Dim mFeatCmd As PCDLRN.FeatCmd = cmd.FeatureCommand

                ' A zero vector is created first so that GetVector has components to fill, and so
                ' the vector is zero rather than Nothing if PCDLRN leaves it unchanged.
                TheoVector = New Vektor3 With {
                    .I = 0.0,
                    .J = 0.0,
                    .K = 0.0
                }
                ' Reads the theoretical approach vector into TheoVector; ComputePrehitMove and
                ' ComputeRetractMove offset along this direction.
                mFeatCmd.GetVector(PCDLRN.FVECTOR_TYPES.FVECTOR_TYPES_ApproachVector, PCDLRN.FDATA_DATASET.FDATA_THEORETICAL, TheoVector.I, TheoVector.J, TheoVector.K)
                ' Both flags are cleared so that the theoretical center and the auto-move settings
                ' are read from the feature on first use instead of here.
                _IsTheoCenterInitialized = False
                _IsAutoMoveInitialized = False
            End If

            _Retval = True

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ClassAndSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try

        Return _Retval
    End Function

    ''' <summary>
    ''' Loads the auto-move settings from the feature command on first demand; AutoMoveType,
    ''' AutoMoveDistance, AutoMoveDistance2, ComputePrehitMove and ComputeRetractMove all call it.
    ''' </summary>
    Private Sub EnsureAutoMoveInitialized()
        If _IsAutoMoveInitialized Then Return

        ' The flag is set before anything is read, because the property reads below call back into
        ' this method; without this the getters would recurse. It also means a failure later in
        ' this method is not retried on the next access.
        _IsAutoMoveInitialized = True

        Dim mFeatCmd As PCDLRN.FeatCmd = Command.FeatureCommand
        AutoMove = mFeatCmd.AutoMove
        ' PCDLRN's toggle value is one higher than the matching ENUM_AUTOMOVE value, so a toggle
        ' reading of 3 becomes enum value 2.
        AutoMoveType = CType(Command.GetToggleValue(CInt(PCDLRN.ENUM_FIELD_TYPES.FIELD_FEAT_FILTER_AUTO_MOVE)) - 1, Common.CommonEnumerations.ENUM_AUTOMOVE)
        AutoMoveDistance = mFeatCmd.AutoMoveDistance

        ' Writable is the default; only the MoveBeforeMoveAfter case with differing distances
        ' below clears it.
        IsAutoMovesCanBeWrittenToFeature = True
        Try
            AutoMoveDistance2 = mFeatCmd.AutoMoveDistance2
            ' Exact Double comparison: distances 5.0 and 5.0 give True, 5.0 and 10.0 give False.
            IsMoveBeforeEqualMoveAfter = (AutoMoveDistance = AutoMoveDistance2)

            ' Condition to enable recognition if the automove2 should be clearplane
            If _AutoMoveType = Common.CommonEnumerations.ENUM_AUTOMOVE.MoveBeforeMoveAfter AndAlso IsMoveBeforeEqualMoveAfter = False Then
                IsAutoMovesCanBeWrittenToFeature = False
            End If

        Catch ex As Exception
            ' When the second distance cannot be read, the first one is used for both moves and
            ' they are treated as equal, so IsAutoMovesCanBeWrittenToFeature stays True.
            AutoMoveDistance2 = AutoMoveDistance
            IsMoveBeforeEqualMoveAfter = True
        End Try
    End Sub
    ''' <summary>
    ''' Returns the approach point in front of the feature: TheoCenter moved along TheoVector by an
    ''' offset chosen from the prehit distance, the diameter and the auto-move settings.
    ''' </summary>
    Public Function ComputePrehitMove(_Prehit As Double, _TDiam As Double) As Math.SOLLETIX.Point
        Const SubName As String = NameOf(ComputePrehitMove)
        Dim ClassAndSubName As String = $"{ConstClassName} - {SubName}"
        Dim _Offset As Double = 0.0
        ' Starts as TheoCenter, so on an exception the caller receives the plain theoretical
        ' center rather than Nothing.
        Dim _RetVal As Math.SOLLETIX.Point = Me.TheoCenter

        Try
            EnsureAutoMoveInitialized()

            ' Default offset is the prehit plus the radius: prehit 2 with diameter 10 gives 2 + 5
            ' = 7.
            _Offset = _Prehit + (_TDiam / 2.0)

            Select Case AutoMoveType
                Case Common.CommonEnumerations.ENUM_AUTOMOVE.MoveBeforeMoveAfter, Common.CommonEnumerations.ENUM_AUTOMOVE.MoveBeforeHitSurface
                    ' For move-before types the radius is ignored and the larger of prehit and
                    ' AutoMoveDistance is used: prehit 2 with AutoMoveDistance 5 gives offset 5
                    ' instead of 7.
                    _Offset = If(_Prehit >= AutoMoveDistance, _Prehit, AutoMoveDistance)
            End Select

            ' The Point and Vektor3 operators come from the SOLLETIX math library; the vector's
            ' length scales the offset, so a non-unit TheoVector changes the distance.
            _RetVal = TheoCenter + (TheoVector * _Offset)


        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ClassAndSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try

        Return _RetVal
    End Function

    ''' <summary>
    ''' Returns the retract point: TheoCenter moved along TheoVector by an offset chosen from the
    ''' retract distance, the diameter and the auto-move settings. On an exception the result is
    ''' Nothing.
    ''' </summary>
    Public Function ComputeRetractMove(_Retract As Double, _TDiam As Double) As Math.SOLLETIX.Point
        Const SubName As String = NameOf(ComputeRetractMove)
        Dim ClassAndSubName As String = $"{ConstClassName} - {SubName}"
        Dim _Offset As Double = 0.0
        Dim _RetVal As Math.SOLLETIX.Point = Nothing

        Try
            EnsureAutoMoveInitialized()

            ' Default offset is retract plus radius: retract 3 with diameter 10 gives 3 + 5 = 8.
            _Offset = _Retract + (_TDiam / 2.0)

            Select Case AutoMoveType
                Case Common.CommonEnumerations.ENUM_AUTOMOVE.MoveBeforeMoveAfter,
                     Common.CommonEnumerations.ENUM_AUTOMOVE.MoveAfterHitSurface

                    'Check if ESF feature has retract distance #1 and 2.
                    If Not Double.IsNaN(AutoMoveDistance2) Then
                        _Offset = If(_Retract >= AutoMoveDistance2, _Retract, AutoMoveDistance2)
                    Else
                        _Offset = If(_Retract >= AutoMoveDistance, _Retract, AutoMoveDistance)
                    End If
            End Select

            _RetVal = TheoCenter + (TheoVector * _Offset)

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ClassAndSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try

        Return _RetVal
    End Function

    ''' <summary>
    ''' This method and the following pass-throughs resolve the command anew on each call and
    ''' forward unchanged; none of them catch errors, so an unresolved UID surfaces as an exception
    ''' in the caller.
    ''' </summary>
    Public Function GenerateHits() As Boolean
        Return Command.FeatureCommand.GenerateHits
    End Function

    ''' <summary>
    ''' Reads feature data into PointData. A ClsPCDPointDataWrapper argument is replaced by a new
    ''' wrapper around a COM PointData filled by PCDLRN; any other PointData goes straight to
    ''' PCDLRN. Errors are shown as warnings and give False.
    ''' </summary>
    Public Function GetData(ByRef PointData As PCDLRN.PointData, ByVal DataType As PCDLRN.FDATA_TYPES, ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal AlignID As String, ByVal Workplane As PCDLRN.ENUM_PLANE_TYPE) As Boolean
        Const SubName As String = "GetData()"
        Dim ClassAndSubName As String = $"{ConstClassName} - {SubName}"
        Dim _RetVal As Boolean = False

        Try
            If TypeOf PointData Is ClsPCDPointDataWrapper Then
                ' CreateObject is used to avoid a cast error exception, when the originat PCDLRN.PointData instance is handed over to GetData() as a COM instance. A direct call to New PCDLRN.PointData would create a standard .NET instance, not a COM instance.
                Dim pd As PCDLRN.PointData = CreateObject("PCDLRN.PointData")
                Command.FeatureCommand.GetData(pd, DataType, TheoMeas, CoordSystem, AlignID, Workplane)
                ' PointData is ByRef, so the caller's variable is replaced by the new wrapper; the
                ' instance originally passed in is not filled.
                PointData = New ClsPCDPointDataWrapper(pd)
                ' In the wrapper path the result becomes True once the call returns without
                ' throwing; the Boolean from the inner GetData is not consulted.
                _RetVal = True
            Else
                _RetVal = Command.FeatureCommand.GetData(PointData, DataType, TheoMeas, CoordSystem, AlignID, Workplane)
            End If
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ClassAndSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
        End Try
        Return _RetVal
    End Function

    Public Function PutData(ByRef Data As PCDLRN.PointData, ByVal DataType As PCDLRN.FDATA_TYPES, ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal AlignID As String, ByVal Workplane As PCDLRN.ENUM_PLANE_TYPE) As Boolean
        Dim _RetVal As Boolean = False
        ' A wrapper is unwrapped so that PCDLRN receives its inner PointData; any other PointData
        ' is passed as is. Unlike GetData, errors are not caught here.
        Dim pwrpdata As ClsPCDPointDataWrapper = TryCast(Data, ClsPCDPointDataWrapper)
        If pwrpdata IsNot Nothing Then
            _RetVal = Command.FeatureCommand.PutData(pwrpdata.PointData, DataType, TheoMeas, CoordSystem, AlignID, Workplane)
        Else
            _RetVal = Command.FeatureCommand.PutData(Data, DataType, TheoMeas, CoordSystem, AlignID, Workplane)
        End If
        Return _RetVal
    End Function

    Public Function SetInputFeat(ByVal ID As String, ByVal index As Integer) As Boolean
        Return Command.FeatureCommand.SetInputFeat(ID, index)
    End Function

    Public Function RemoveInputFeat(ByVal index As Integer) As Boolean
        Return Command.FeatureCommand.RemoveInputFeat(index)
    End Function

    Public Function AddInputFeat(ByVal ID As String) As Boolean
        Return Command.FeatureCommand.AddInputFeat(ID)
    End Function

    Public Function GetInputID(ByVal index As Integer) As String
        Return Command.FeatureCommand.GetInputID(index)
    End Function

    ''' <summary>
    ''' Returns the hit data object straight from PCDLRN; index, data set, coordinate system,
    ''' alignment and workplane are passed unchanged.
    ''' </summary>
    Public Function GetHit(ByVal index As Integer, ByVal DataType As PCDLRN.FHITDATA_TYPES, ByVal MeasOrTheo As PCDLRN.FDATA_DATASET, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal Alignment As String, ByVal Workplane As PCDLRN.ENUM_PLANE_TYPE) As PCDLRN.PointData
        Return Command.FeatureCommand.GetHit(index, DataType, MeasOrTheo, CoordSystem, Alignment, Workplane)
    End Function

    ''' <summary>
    ''' I, J and K are ByRef outputs filled by PCDLRN; the Boolean is PCDLRN's own success result.
    ''' </summary>
    Public Function GetVector(ByVal VectorType As PCDLRN.FVECTOR_TYPES, ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByRef I As Double, ByRef J As Double, ByRef K As Double) As Boolean
        Return Command.FeatureCommand.GetVector(VectorType, TheoMeas, I, J, K)
    End Function

    ''' <summary>
    ''' X, Y and Z are ByRef outputs filled by PCDLRN with the requested point of the chosen data
    ''' set.
    ''' </summary>
    Public Function GetPoint(ByVal PointType As PCDLRN.FPOINT_TYPES, ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByRef X As Double, ByRef Y As Double, ByRef Z As Double) As Boolean
        Return Command.FeatureCommand.GetPoint(PointType, TheoMeas, X, Y, Z)
    End Function

    Public Function PutVector(ByVal VectorType As PCDLRN.FVECTOR_TYPES, ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByVal I As Double, ByVal J As Double, ByVal K As Double) As Boolean
        Return Command.FeatureCommand.PutVector(VectorType, TheoMeas, I, J, K)
    End Function

    Public Function PutPoint(ByVal PointType As PCDLRN.FPOINT_TYPES, ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Boolean
        Return Command.FeatureCommand.PutPoint(PointType, TheoMeas, X, Y, Z)
    End Function

    ''' <summary>
    ''' Two surface vectors are returned through the six ByRef arguments, first I1/J1/K1 then
    ''' I2/J2/K2.
    ''' </summary>
    Public Function GetSurfaceVectors(ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByRef I1 As Double, ByRef J1 As Double, ByRef K1 As Double, ByRef I2 As Double, ByRef J2 As Double, ByRef K2 As Double) As Boolean
        Return Command.FeatureCommand.GetSurfaceVectors(TheoMeas, I1, J1, K1, I2, J2, K2)
    End Function

    Public Function PutSurfaceVectors(ByVal TheoMeas As PCDLRN.FDATA_DATASET, ByVal I1 As Double, ByVal J1 As Double, ByVal K1 As Double, ByVal I2 As Double, ByVal J2 As Double, ByVal K2 As Double) As Boolean
        Return Command.FeatureCommand.PutSurfaceVectors(TheoMeas, I1, J1, K1, I2, J2, K2)
    End Function

    Public Function GetInputOffset(ByVal index As Integer) As Double
        Return Command.FeatureCommand.GetInputOffset(index)
    End Function

    Public Function SetInputOffset(ByVal index As Integer, ByVal Offset As Double) As Boolean
        Return Command.FeatureCommand.SetInputOffset(index, Offset)
    End Function

    Public Function CalculateNominals() As Boolean
        Return Command.FeatureCommand.CalculateNominals
    End Function

    Public Function CountHits() As Boolean
        Return Command.FeatureCommand.CountHits
    End Function

    Public Function SetHit(ByVal index As Integer, ByVal DataType As PCDLRN.FHITDATA_TYPES, ByVal MeasOrTheo As PCDLRN.FDATA_DATASET, ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Boolean
        Return Command.FeatureCommand.SetHit(index, DataType, MeasOrTheo, X, Y, Z)
    End Function

    Public Function SetHit2(ByVal index As Integer, ByVal DataType As PCDLRN.FHITDATA_TYPES, ByVal MeasOrTheo As PCDLRN.FDATA_DATASET, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal Alignment As String, ByVal Workplane As PCDLRN.ENUM_PLANE_TYPE, ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Boolean
        Return Command.FeatureCommand.SetHit2(index, DataType, MeasOrTheo, CoordSystem, Alignment, Workplane, X, Y, Z)
    End Function

    Public Function Evaluate(ByVal MeasNominal As PCDLRN.EVALUATION_TYPES) As Boolean
        Return Command.FeatureCommand.Evaluate(MeasNominal)
    End Function

    Public Function GetHitTValue(ByVal index As Integer, ByRef T As Double) As Boolean
        Return Command.FeatureCommand.GetHitTValue(index, T)
    End Function

    Public Function GetSampleHit(ByVal index As Integer, ByVal DataType As PCDLRN.FHITDATA_TYPES, ByVal MeasOrTheo As PCDLRN.FDATA_DATASET, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal Alignment As String, ByVal Workplane As PCDLRN.ENUM_PLANE_TYPE) As PCDLRN.PointData
        Return Command.FeatureCommand.GetSampleHit(index, DataType, MeasOrTheo, CoordSystem, Alignment, Workplane)
    End Function

    Public Function GetCircMoveItem(ByVal CircMove_Index As Integer, ByVal Move_index As Integer, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal Alignment As String, ByVal Workplane As PCDLRN.ENUM_PLANE_TYPE) As PCDLRN.PointData
        Return Command.FeatureCommand.GetCircMoveItem(CircMove_Index, Move_index, CoordSystem, Alignment, Workplane)
    End Function

    Public Function GetFormError() As Double
        Return Command.FeatureCommand.GetFormError
    End Function

    Public Function GetPoints(ByVal DataType As PCDLRN.FHITDATA_TYPES, ByVal MeasOrTheo As PCDLRN.FDATA_DATASET, ByVal CoordSystem As PCDLRN.FDATA_COORDSYS, ByVal Alignment As String, ByVal Workplane As PCDLRN.ENUM_PLANE_TYPE) As Object
        Return Command.FeatureCommand.GetPoints(DataType, MeasOrTheo, CoordSystem, Alignment, Workplane)
    End Function

    Public Function AddInputFeatures(ByVal IDs As Object) As Integer
        Return Command.FeatureCommand.AddInputFeatures(IDs)
    End Function

    Public Function GetDigitalThreadIDForFeatureByCharacteristic(ByVal CharacteristicID As PCDLRN.DigitalThreadID) As PCDLRN.DigitalThreadID
        Return Command.FeatureCommand.GetDigitalThreadIDForFeatureByCharacteristic(CharacteristicID)
    End Function

    Public Function SetDigitalThreadIDForFeatureByCharacteristic(ByVal FeatureID As PCDLRN.DigitalThreadID, ByVal CharacteristicID As PCDLRN.DigitalThreadID) As Boolean
        Return Command.FeatureCommand.SetDigitalThreadIDForFeatureByCharacteristic(FeatureID, CharacteristicID)
    End Function

    Public Function GetDigitalThreadIDsForFeature() As PCDLRN.DigitalThreadIDPairArray
        Return Command.FeatureCommand.GetDigitalThreadIDsForFeature
    End Function

#Region "Properties: "

    ''' <summary>
    ''' Changing Uid does not re-run InitProperties, so helper objects and cached values keep
    ''' describing the previous command until InitProperties is called again.
    ''' </summary>
    Public Property Uid As ClsUID
        Get
            Return m_Uid
        End Get
        Set(ByVal value As ClsUID)
            m_Uid = value
        End Set
    End Property

    ''' <summary>
    ''' Performs a new UID lookup on every access; Nothing when the UID no longer resolves, which
    ''' most members below do not check.
    ''' </summary>
    Public ReadOnly Property Command As PCDLRN.Command
        Get
            Return Uid.FindCommandFromUid
        End Get
    End Property

    ''' <summary>
    ''' Set by InitProperties only for COMMAND_FEATREC commands; otherwise it stays Nothing.
    ''' </summary>
    Public Property MeasuredFeature As ClsMeasuredFeature
        Get
            Return _MeasuredFeature
        End Get
        Set(ByVal value As ClsMeasuredFeature)
            _MeasuredFeature = value
        End Set
    End Property

    ''' <summary>
    ''' Set by InitProperties only for toolkit items identified as ESF; the ESF branch of
    ''' InitProperties reads its auto-move, center and vector values.
    ''' </summary>
    Public Property ESFFeature As ClsESFFeature
        Get
            Return _ESFFeature
        End Get
        Set(ByVal value As ClsESFFeature)
            _ESFFeature = value
        End Set
    End Property

    ''' <summary>
    ''' Set by InitProperties only for commands PCDLRN reports as constructed.
    ''' </summary>
    Public Property WConstructedFeature As ClsConstructedFeature
        Get
            Return _WConstructedFeature
        End Get
        Set(ByVal value As ClsConstructedFeature)
            _WConstructedFeature = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class assigns or reads it except through this property.
    ''' </summary>
    Public Property WParent As ClsCommandWrapper
        Get
            Return _WParent
        End Get
        Set(ByVal value As ClsCommandWrapper)
            _WParent = value
        End Set
    End Property

    Public Property IsGenericLine As Boolean
        Get
            Return _IsGenericLine
        End Get

        Set(ByVal value As Boolean)
            _IsGenericLine = value
        End Set
    End Property

    Public Property IsGenericFeature As Boolean
        Get
            Return _IsGenericFeature
        End Get

        Set(ByVal value As Boolean)
            _IsGenericFeature = value
        End Set
    End Property

    ''' <summary>
    ''' On first read, fetches the theoretical center point from the feature command unless
    ''' InitProperties or the setter has already supplied one.
    ''' </summary>
    Public Property TheoCenter As Math.SOLLETIX.Point
        Get
            If Not _IsTheoCenterInitialized Then
                ' Set before the read, so a failed read is not retried; the default point from the
                ' Catch is then returned on every later call.
                _IsTheoCenterInitialized = True

                'Try to extract the theo center.
                Try
                    Dim mFeatCmd As PCDLRN.FeatCmd = Command.FeatureCommand
                    Dim _xValue As Double = 0.0
                    Dim _yValue As Double = 0.0
                    Dim _zValue As Double = 0.0

                    mFeatCmd.GetPoint(PCDLRN.FPOINT_TYPES.FPOINT_TYPES_Center, PCDLRN.FDATA_DATASET.FDATA_THEORETICAL, _xValue, _yValue, _zValue)

                    _TheoCenter = New Math.SOLLETIX.Point With {
                        .X = _xValue,
                        .Y = _yValue,
                        .Z = _zValue
                    }
                Catch ex As Exception
                    ' Any failure, including an unresolved command, leaves a default-constructed
                    ' point instead of Nothing.
                    _TheoCenter = New Math.SOLLETIX.Point
                End Try
            End If

            Return _TheoCenter
        End Get
        Set(ByVal value As Math.SOLLETIX.Point)
            _TheoCenter = value
            ' Assigning Nothing clears the flag, so the next read fetches the center from the
            ' feature again.
            _IsTheoCenterInitialized = (value IsNot Nothing)
        End Set
    End Property

    ''' <summary>
    ''' On first read, fetches the measured center in part coordinates for the feature's alignment,
    ''' then caches it.
    ''' </summary>
    Public Property MeasCenter() As Math.SOLLETIX.Point
        Get
            If _MeasCenter Is Nothing Then
                Dim wPointDataWrapper As New ClsPCDPointDataWrapper
                ' Going through AlignmentID may move the insertion point and switch the current
                ' arm as a side effect of this getter.
                Dim _AlignmentID As String = Me.AlignmentID
                Trace.WriteLine($"MeasCenter - ID: {Me.ID} AlignmentID: {_AlignmentID}")
                ' The wrapper argument makes GetData replace wPointDataWrapper with a new wrapper
                ' around the COM data before ToPoint is called on it.
                GetData(wPointDataWrapper, PCDLRN.FDATA_TYPES.FDATA_Center, PCDLRN.FDATA_DATASET.FDATA_MEASURED, PCDLRN.FDATA_COORDSYS.FDATA_PART, _AlignmentID, PCDLRN.ENUM_PLANE_TYPE.MMT_EVAL_PLANE)
                _MeasCenter = wPointDataWrapper.ToPoint
            End If
            Return _MeasCenter
        End Get
        Set(ByVal value As Math.SOLLETIX.Point)
            ' Assigning Nothing makes the next read query the feature again.
            _MeasCenter = value
        End Set
    End Property

    ''' <summary>
    ''' Same lazy pattern as MeasCenter, reading the measured vector instead of the center; the
    ''' value is cached until reset to Nothing.
    ''' </summary>
    Public Property MeasVector As Vektor3
        Get
            If _MeasVector Is Nothing Then
                Dim wPointDataWrapper As New ClsPCDPointDataWrapper
                GetData(wPointDataWrapper, PCDLRN.FDATA_TYPES.FDATA_Vector, PCDLRN.FDATA_DATASET.FDATA_MEASURED, PCDLRN.FDATA_COORDSYS.FDATA_PART, AlignmentID, PCDLRN.ENUM_PLANE_TYPE.MMT_EVAL_PLANE)
                _MeasVector = wPointDataWrapper.ToVector
            End If
            Return _MeasVector
        End Get
        Set(ByVal value As Vektor3)
            _MeasVector = value
        End Set
    End Property

    ''' <summary>
    ''' No lazy read: the value is whatever InitProperties or a caller assigned, and Nothing before
    ''' InitProperties has run.
    ''' </summary>
    Public Property TheoVector As Vektor3
        Get
            Return _TheoVector
        End Get
        Set(ByVal value As Vektor3)
            _TheoVector = value
        End Set
    End Property

    Public Property IsESF As Boolean
        Get
            Return _IsESF
        End Get
        Set(ByVal value As Boolean)
            _IsESF = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the feature comment field; without a resolvable command the comment is empty instead
    ''' of raising an error.
    ''' </summary>
    Public Property FeatureComment As String
        Get
            If Not Me.Command Is Nothing Then
                Return Me.Command.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_FEAT_COMMENT)
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            Try
                ' Writes nothing when the command is not found, and any error from PutText is
                ' silently ignored, so a failed write leaves no trace.
                Me.Command?.PutText(value, PCDLRN.ENUM_FIELD_TYPES.FIELD_FEAT_COMMENT)
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the debugger's variable windows, because evaluating the getter runs
    ''' EnsureAutoMoveInitialized and queries the feature command.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Public Property AutoMoveType() As Common.CommonEnumerations.ENUM_AUTOMOVE
        Get
            EnsureAutoMoveInitialized()
            Return _AutoMoveType
        End Get
        Set(ByVal value As Common.CommonEnumerations.ENUM_AUTOMOVE)
            ' The setter stores only the local value; nothing is written back to the feature's
            ' auto-move toggle.
            _AutoMoveType = value
        End Set
    End Property

    ''' <summary>
    ''' Stored only; ComputeRetractMove returns its point without assigning this property.
    ''' </summary>
    Public Property RetractMove As Math.SOLLETIX.Point
        Get
            Return _RetractMove
        End Get
        Set(ByVal value As Math.SOLLETIX.Point)
            _RetractMove = value
        End Set
    End Property

    ''' <summary>
    ''' Stored only; ComputePrehitMove returns its point without assigning this property.
    ''' </summary>
    Public Property PrehitMove As Math.SOLLETIX.Point
        Get
            Return _PrehitMove
        End Get
        Set(ByVal value As Math.SOLLETIX.Point)
            _PrehitMove = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by EnsureAutoMoveInitialized; not read lazily itself, so it is False until one of the
    ''' auto-move members has been used.
    ''' </summary>
    Public Property IsMoveBeforeEqualMoveAfter As Boolean
        Get
            Return _IsMoveBeforeEqualMoveAfter
        End Get
        Set(ByVal value As Boolean)
            _IsMoveBeforeEqualMoveAfter = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by EnsureAutoMoveInitialized; not read lazily, so it is False until the auto-move
    ''' values have been loaded.
    ''' </summary>
    Public Property IsAutoMovesCanBeWrittenToFeature As Boolean
        Get
            Return _IsAutoMovesCanBeWrittenToFeature
        End Get
        Set(ByVal value As Boolean)
            _IsAutoMovesCanBeWrittenToFeature = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the feature ID, which is empty when the command cannot be found.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ID
    End Function

#End Region

#Region " fields auto converted from old c++ code: "

    ''' <summary>
    ''' Getter resolves the command twice through the UID; the setter writes the ID field and does
    ''' nothing when the command is missing. A changed ID does not refresh the cached AlignmentID.
    ''' </summary>
    Public Property ID As String
        Get
            If Command IsNot Nothing Then
                Return Command.ID
            Else
                Return String.Empty
            End If
        End Get
        Set(value As String)
            Command?.PutText(value, PCDLRN.ENUM_FIELD_TYPES.FIELD_FEAT_ID)
        End Set
    End Property
    ''' <summary>
    ''' This and the following properties pass through to the live FeatureCommand on every get and
    ''' set, with no caching and no error handling.
    ''' </summary>
    Public Property NumHits As Integer
        Get
            Return Command.FeatureCommand.NumHits
        End Get
        Set(value As Integer)
            Command.FeatureCommand.NumHits = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the wrapped command itself, not the command's parent.
    ''' </summary>
    Public ReadOnly Property Parent As PCDLRN.Command
        Get
            Return Command
        End Get
    End Property
    Public Property PermHits As Double
        Get
            Return Command.FeatureCommand.PermHits
        End Get
        Set(value As Double)
            Command.FeatureCommand.PermHits = value
        End Set
    End Property
    Public Property Indent As Double
        Get
            Return Command.FeatureCommand.Indent
        End Get
        Set(value As Double)
            Command.FeatureCommand.Indent = value
        End Set
    End Property
    Public Property Thickness As Double
        Get
            Return Command.FeatureCommand.Thickness
        End Get
        Set(value As Double)
            Command.FeatureCommand.Thickness = value
        End Set
    End Property
    Public Property Spacer As Double
        Get
            Return Command.FeatureCommand.Spacer
        End Get
        Set(value As Double)
            Command.FeatureCommand.Spacer = value
        End Set
    End Property
    ''' <summary>
    ''' Loaded lazily with the other auto-move settings; the setter changes only the local value and
    ''' writes nothing back to the feature.
    ''' </summary>
    Public Property AutoMoveDistance As Double
        Get
            If Not _IsAutoMoveInitialized Then
                EnsureAutoMoveInitialized()
            End If
            Return _AutoMoveDistance
        End Get
        Set(value As Double)
            _AutoMoveDistance = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for AutoMoveDistance; filled by EnsureAutoMoveInitialized or copied from
    ''' ESFFeature in InitProperties.
    ''' </summary>
    Dim _AutoMoveDistance As Double
    Public Property AutoMoveDistance2 As Double
        Get
            If Not _IsAutoMoveInitialized Then
                EnsureAutoMoveInitialized()
            End If
            Return _AutoMoveDistance2
        End Get
        Set(value As Double)
            _AutoMoveDistance2 = value
        End Set
    End Property
    ''' <summary>
    ''' NaN marks that there is no second distance; ComputeRetractMove tests for it, and ESF items
    ''' keep NaN set by InitProperties.
    ''' </summary>
    Dim _AutoMoveDistance2 As Double = Double.NaN
    Public Property Inner As Boolean
        Get
            Return Command.FeatureCommand.Inner
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.Inner = value
        End Set
    End Property
    Public Property UsePin As Boolean
        Get
            Return Command.FeatureCommand.UsePin
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.UsePin = value
        End Set
    End Property
    Public Property AutoReadPos As Boolean
        Get
            Return Command.FeatureCommand.AutoReadPos
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.AutoReadPos = value
        End Set
    End Property
    ''' <summary>
    ''' Filled only by EnsureAutoMoveInitialized from the feature command; for ESF items that step
    ''' is skipped and the value stays False.
    ''' </summary>
    Public Property AutoMove As Boolean = False
    Public Property FindHole As Boolean
        Get
            Return Command.FeatureCommand.FindHole
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.FindHole = value
        End Set
    End Property
    Public Property StartAngle As Double
        Get
            Return Command.FeatureCommand.StartAngle
        End Get
        Set(value As Double)
            Command.FeatureCommand.StartAngle = value
        End Set
    End Property
    Public Property EndAngle As Double
        Get
            Return Command.FeatureCommand.EndAngle
        End Get
        Set(value As Double)
            Command.FeatureCommand.EndAngle = value
        End Set
    End Property
    Public Property StartAngle2 As Double
        Get
            Return Command.FeatureCommand.StartAngle2
        End Get
        Set(value As Double)
            Command.FeatureCommand.StartAngle2 = value
        End Set
    End Property
    Public Property EndAngle2 As Double
        Get
            Return Command.FeatureCommand.EndAngle2
        End Get
        Set(value As Double)
            Command.FeatureCommand.EndAngle2 = value
        End Set
    End Property
    Public Property InitHits As Double
        Get
            Return Command.FeatureCommand.InitHits
        End Get
        Set(value As Double)
            Command.FeatureCommand.InitHits = value
        End Set
    End Property
    Public Property Depth As Double
        Get
            Return Command.FeatureCommand.Depth
        End Get
        Set(value As Double)
            Command.FeatureCommand.Depth = value
        End Set
    End Property
    Public Property TheoDiam As Double
        Get
            Return Command.FeatureCommand.TheoDiam
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoDiam = value
        End Set
    End Property
    Public Property TheoLength As Double
        Get
            Return Command.FeatureCommand.TheoLength
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoLength = value
        End Set
    End Property
    Public Property MeasDiam As Double
        Get
            Return Command.FeatureCommand.MeasDiam
        End Get
        Set(value As Double)
            Command.FeatureCommand.MeasDiam = value
        End Set
    End Property
    Public Property MeasLength As Double
        Get
            Return Command.FeatureCommand.MeasLength
        End Get
        Set(value As Double)
            Command.FeatureCommand.MeasLength = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only because the measured pin diameter comes from the measurement and has no setter
    ''' here.
    ''' </summary>
    Public ReadOnly Property MeasPinDiam As Double
        Get
            Return Command.FeatureCommand.MeasPinDiam
        End Get
    End Property
    Public Property TheoPinDiam As Double
        Get
            Return Command.FeatureCommand.TheoPinDiam
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoPinDiam = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last name accepted by ReadRmeasFeature or assigned through RMeasFeature; Nothing
    ''' until one of them sets it.
    ''' </summary>
    Private _RMeasFeature As String

    ''' <summary>
    ''' Reads the three dimension-feature name fields of the command and accepts the name only when
    ''' all three agree; otherwise the previously stored value is returned unchanged.
    ''' </summary>
    Public Function ReadRmeasFeature() As String

        Dim rmeasfeatureID As String = String.Empty

        ' Locates the command through the UID and moves the cursor behind it as a side effect of
        ' this read.
        Dim cmd As PCDLRN.Command = Uid.FindCommandAndPositionCursorBehindIt()

        Dim ResName1 As String = cmd.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_FEAT_DIM_FEAT1)
        Dim ResName2 As String = cmd.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_FEAT_DIM_FEAT2)
        Dim ResName3 As String = cmd.GetText(PCDLRN.ENUM_FIELD_TYPES.FIELD_FEAT_DIM_FEAT3)

        ' All three must match: "CIR1", "CIR1", "CIR1" stores CIR1, while "CIR1", "CIR1", "PLN1"
        ' keeps the old value, which is Nothing if nothing was stored before.
        If String.Equals(ResName1, ResName2) AndAlso String.Equals(ResName1, ResName3) Then
            _RMeasFeature = ResName1
        End If

        Return _RMeasFeature

    End Function

    ''' <summary>
    ''' Returns the stored value without reading the command; call ReadRmeasFeature to refresh it
    ''' from the feature.
    ''' </summary>
    Public Property RMeasFeature As String
        Get
            Return _RMeasFeature
        End Get
        Set(ByVal value As String)
            _RMeasFeature = value
        End Set
    End Property
    Public Property Indent2 As Double
        Get
            Return Command.FeatureCommand.Indent2
        End Get
        Set(value As Double)
            Command.FeatureCommand.Indent2 = value
        End Set
    End Property
    Public Property MeasAngle As Double
        Get
            Return Command.FeatureCommand.MeasAngle
        End Get
        Set(value As Double)
            Command.FeatureCommand.MeasAngle = value
        End Set
    End Property
    Public Property TheoAngle As Double
        Get
            Return Command.FeatureCommand.TheoAngle
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoAngle = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only measured value; the theoretical counterpart below can be written.
    ''' </summary>
    Public ReadOnly Property MeasSmallLength As Double
        Get
            Return Command.FeatureCommand.MeasSmallLength
        End Get
    End Property
    Public Property TheoSmallLength As Double
        Get
            Return Command.FeatureCommand.TheoSmallLength
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoSmallLength = value
        End Set
    End Property
    Public Property NumRows As Integer
        Get
            Return Command.FeatureCommand.NumRows
        End Get
        Set(value As Integer)
            Command.FeatureCommand.NumRows = value
        End Set
    End Property
    Public Property NumHitsPerRow As Integer
        Get
            Return Command.FeatureCommand.NumHitsPerRow
        End Get
        Set(value As Integer)
            Command.FeatureCommand.NumHitsPerRow = value
        End Set
    End Property
    Public Property EdgeMeasureOrder As PCDLRN.EDGE_MEASURE_TYPES
        Get
            Return Command.FeatureCommand.EdgeMeasureOrder
        End Get
        Set(value As PCDLRN.EDGE_MEASURE_TYPES)
            Command.FeatureCommand.EdgeMeasureOrder = value
        End Set
    End Property
    Public Property EdgeThickness As Double
        Get
            Return Command.FeatureCommand.EdgeThickness
        End Get
        Set(value As Double)
            Command.FeatureCommand.EdgeThickness = value
        End Set
    End Property
    Public Property Indent3 As Double
        Get
            Return Command.FeatureCommand.Indent3
        End Get
        Set(value As Double)
            Command.FeatureCommand.Indent3 = value
        End Set
    End Property
    Public Property TheoMajorAxis As Double
        Get
            Return Command.FeatureCommand.TheoMajorAxis
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoMajorAxis = value
        End Set
    End Property
    Public Property TheoMinorAxis As Double
        Get
            Return Command.FeatureCommand.TheoMinorAxis
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoMinorAxis = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only measured axes; only the theoretical major and minor axes above can be written.
    ''' </summary>
    Public ReadOnly Property MeasMajorAxis As Double
        Get
            Return Command.FeatureCommand.MeasMajorAxis
        End Get
    End Property
    Public ReadOnly Property MeasMinorAxis As Double
        Get
            Return Command.FeatureCommand.MeasMinorAxis
        End Get
    End Property
    Public Property HighPointSearchMode As PCDLRN.HIGH_POINT_SEARCH_MODES
        Get
            Return Command.FeatureCommand.HighPointSearchMode
        End Get
        Set(value As PCDLRN.HIGH_POINT_SEARCH_MODES)
            Command.FeatureCommand.HighPointSearchMode = value
        End Set
    End Property
    Public Property Increment As Double
        Get
            Return Command.FeatureCommand.Increment
        End Get
        Set(value As Double)
            Command.FeatureCommand.Increment = value
        End Set
    End Property
    Public Property Tolerance As Double
        Get
            Return Command.FeatureCommand.Tolerance
        End Get
        Set(value As Double)
            Command.FeatureCommand.Tolerance = value
        End Set
    End Property
    Public Property BoxWidth As Double
        Get
            Return Command.FeatureCommand.BoxWidth
        End Get
        Set(value As Double)
            Command.FeatureCommand.BoxWidth = value
        End Set
    End Property
    Public Property BoxLength As Double
        Get
            Return Command.FeatureCommand.BoxLength
        End Get
        Set(value As Double)
            Command.FeatureCommand.BoxLength = value
        End Set
    End Property
    Public Property CircularRadiusOut As Double
        Get
            Return Command.FeatureCommand.CircularRadiusOut
        End Get
        Set(value As Double)
            Command.FeatureCommand.CircularRadiusOut = value
        End Set
    End Property
    Public Property CircularRadiusIn As Double
        Get
            Return Command.FeatureCommand.CircularRadiusIn
        End Get
        Set(value As Double)
            Command.FeatureCommand.CircularRadiusIn = value
        End Set
    End Property
    Public Property CornerRadius As Double
        Get
            Return Command.FeatureCommand.CornerRadius
        End Get
        Set(value As Double)
            Command.FeatureCommand.CornerRadius = value
        End Set
    End Property
    Public Property TheoHeight As Double
        Get
            Return Command.FeatureCommand.TheoHeight
        End Get
        Set(value As Double)
            Command.FeatureCommand.TheoHeight = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only measured height; TheoHeight above holds the writable theoretical value.
    ''' </summary>
    Public ReadOnly Property MeasHeight As Double
        Get
            Return Command.FeatureCommand.MeasHeight
        End Get
    End Property
    Public Property Deviation As Double
        Get
            Return Command.FeatureCommand.Deviation
        End Get
        Set(value As Double)
            Command.FeatureCommand.Deviation = value
        End Set
    End Property
    Public Property MeasureSlotWidth As Boolean
        Get
            Return Command.FeatureCommand.MeasureSlotWidth
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.MeasureSlotWidth = value
        End Set
    End Property
    Public Property AlignWorkPlane As PCDLRN.ENUM_ALIGN_WORKPLANE
        Get
            Return Command.FeatureCommand.AlignWorkPlane
        End Get
        Set(value As PCDLRN.ENUM_ALIGN_WORKPLANE)
            Command.FeatureCommand.AlignWorkPlane = value
        End Set
    End Property
    Public Property GenericType As PCDLRN.ENUM_GENERIC_TYPES
        Get
            Return Command.FeatureCommand.GenericType
        End Get
        Set(value As PCDLRN.ENUM_GENERIC_TYPES)
            Command.FeatureCommand.GenericType = value
        End Set
    End Property
    Public Property GenericDisplayMode As PCDLRN.ENUM_GENERIC_DISPLAY
        Get
            Return Command.FeatureCommand.GenericDisplayMode
        End Get
        Set(value As PCDLRN.ENUM_GENERIC_DISPLAY)
            Command.FeatureCommand.GenericDisplayMode = value
        End Set
    End Property
    Public Property GenericAlignMode As PCDLRN.ENUM_GENERIC_ALIGN
        Get
            Return Command.FeatureCommand.GenericAlignMode
        End Get
        Set(value As PCDLRN.ENUM_GENERIC_ALIGN)
            Command.FeatureCommand.GenericAlignMode = value
        End Set
    End Property
    Public Property FilterType As PCDLRN.ENUM_FILTER_TYPES
        Get
            Return Command.FeatureCommand.FilterType
        End Get
        Set(value As PCDLRN.ENUM_FILTER_TYPES)
            Command.FeatureCommand.FilterType = value
        End Set
    End Property
    Public Property Polar As Boolean
        Get
            Return Command.FeatureCommand.Polar
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.Polar = value
        End Set
    End Property
    Public Property Bound As Boolean
        Get
            Return Command.FeatureCommand.Bound
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.Bound = value
        End Set
    End Property
    Public Property DisplayConeAngle As Boolean
        Get
            Return Command.FeatureCommand.DisplayConeAngle
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.DisplayConeAngle = value
        End Set
    End Property
    Public Property Line3D As Boolean
        Get
            Return Command.FeatureCommand.Line3D
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.Line3D = value
        End Set
    End Property
    Public Property DCCMeasureInMasterMode As Boolean
        Get
            Return Command.FeatureCommand.DCCMeasureInMasterMode
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.DCCMeasureInMasterMode = value
        End Set
    End Property
    Public Property DCCFindNomsMode As Boolean
        Get
            Return Command.FeatureCommand.DCCFindNomsMode
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.DCCFindNomsMode = value
        End Set
    End Property
    Public Property InteriorHit As Boolean
        Get
            Return Command.FeatureCommand.InteriorHit
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.InteriorHit = value
        End Set
    End Property
    Public Property AutoPH9 As Boolean
        Get
            Return Command.FeatureCommand.AutoPH9
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.AutoPH9 = value
        End Set
    End Property
    Public Property AutoClearPlane As Boolean
        Get
            Return Command.FeatureCommand.AutoClearPlane
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.AutoClearPlane = value
        End Set
    End Property
    Public Property AutoCircularMove As Boolean
        Get
            Return Command.FeatureCommand.AutoCircularMove
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.AutoCircularMove = value
        End Set
    End Property
    Public Property ReferenceType As PCDLRN.ENUM_FEATREF_TYPES
        Get
            Return Command.FeatureCommand.ReferenceType
        End Get
        Set(value As PCDLRN.ENUM_FEATREF_TYPES)
            Command.FeatureCommand.ReferenceType = value
        End Set
    End Property
    Public Property ReferenceID As String
        Get
            Return Command.FeatureCommand.ReferenceID
        End Get
        Set(value As String)
            Command.FeatureCommand.ReferenceID = value
        End Set
    End Property
    Public Property BestFitMathType As PCDLRN.ENUM_BEST_FIT_MATH_TYPES
        Get
            Return Command.FeatureCommand.BestFitMathType
        End Get
        Set(value As PCDLRN.ENUM_BEST_FIT_MATH_TYPES)
            Command.FeatureCommand.BestFitMathType = value
        End Set
    End Property
    Public Property UseTheoValuesForBestfit As Boolean
        Get
            Return Command.FeatureCommand.UseTheoValuesForBestfit
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.UseTheoValuesForBestfit = value
        End Set
    End Property
    Public Property VisionMag As Double
        Get
            Return Command.FeatureCommand.VisionMag
        End Get
        Set(value As Double)
            Command.FeatureCommand.VisionMag = value
        End Set
    End Property
    Public Property VisionTargetColor As Integer
        Get
            Return Command.FeatureCommand.VisionTargetColor
        End Get
        Set(value As Integer)
            Command.FeatureCommand.VisionTargetColor = value
        End Set
    End Property
    Public Property ManualPrePosition As Boolean
        Get
            Return Command.FeatureCommand.ManualPrePosition
        End Get
        Set(value As Boolean)
            Command.FeatureCommand.ManualPrePosition = value
        End Set
    End Property
    Public Property VisionTargetType As PCDLRN.ENUM_VISION_TARGET_TYPE
        Get
            Return Command.FeatureCommand.VisionTargetType
        End Get
        Set(value As PCDLRN.ENUM_VISION_TARGET_TYPE)
            Command.FeatureCommand.VisionTargetType = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the feature's Targets collection straight from PCDLRN; there is no setter.
    ''' </summary>
    Public ReadOnly Property Targets As PCDLRN.Targets
        Get
            Return Command.FeatureCommand.Targets
        End Get
    End Property
    ''' <summary>
    ''' Read-only flag taken from PCDLRN on each access.
    ''' </summary>
    Public ReadOnly Property HasUserDefinedHits As Boolean
        Get
            Return Command.FeatureCommand.HasUserDefinedHits
        End Get
    End Property
    ''' <summary>
    ''' Passed through as a plain Integer, without conversion to an enumeration.
    ''' </summary>
    Public Property OperatorNormType As Integer
        Get
            Return Command.FeatureCommand.OperatorNormType
        End Get
        Set(value As Integer)
            Command.FeatureCommand.OperatorNormType = value
        End Set
    End Property
#End Region

End Class
