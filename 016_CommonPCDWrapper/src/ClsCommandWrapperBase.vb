' Keeps one PCDLRN command reachable through a UID and offers one typed wrapper per kind of
' command (feature, dimension, alignment, flow control, comment, strategies, move, load probe,
' active tip). The command itself is never stored. Command resolves it from Uid on every read.
' Each wrapper property builds its wrapper from that result the first time the command turns out
' to be of the matching kind, and then keeps it. The constructors and the type dispatch catch
' exceptions and show them in a message box, so the caller may get an object that is only partly
' set up.
Imports PCDLRN
Imports UID = Common.PCDWrapper.ClsUID
Imports System.Windows
Imports Common.CommonEnumerations
Imports System.ComponentModel
Imports Xceed.Wpf.Toolkit.PropertyGrid.Attributes
Imports Common.Localization

Public Class ClsCommandWrapperBase

    ''' <summary>
    ''' Wrapper caches: each stays Nothing until its property getter, InitWCommands, PreWarmWFeature
    ''' or a setter fills it. Once set, it is returned as is, even if Uid later resolves to a
    ''' command of another kind.
    ''' </summary>
    Private _WFeature As ClsFeatureCommandWrapper
    Private _WDimension As ClsDimensionCommandWrapperNew
    Private _WAlignment As ClsAlignmentCommandsWrapper
    Private _WFlowControl As ClsFlowControlCommandWrapper
    Private _WComment As ClsCommentWrapper
    Private _WStrategies As ClsPCDStrategiesWrapper
    Private Const ConstClassName As String = "ClsCommandWrapperBase"
    Private _I As Integer = Integer.MaxValue
    Private _ICached As Boolean = False
    Private _WMove As ClsPCDMoveWrapper
    Private _WLoadProbe As ClsLoadCommandWrapper
    Private _WActiveTip As ClsActiveTipWrapper

    Public Sub New(ByRef _Command As Command, ByVal _Commands As Commands)
        Try
            ' A Nothing command leaves Commands and Uid as Nothing, so Command returns Nothing and
            ' every wrapper property stays Nothing.
            If _Command Is Nothing Then Exit Sub
            Commands = _Commands
            Uid = New UID(_Command, _Commands)
        Catch ex As Exception
            Dim strProcedure As String = String.Format("{0} - Sub New(2)", ConstClassName)

            MessageBox.Show(ex.Message, strProcedure, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    Public Sub New(ByVal _Command As Command, Optional _Uid As UID = Nothing)
        Try
            If _Command Is Nothing Then Exit Sub
            Commands = _Command.Parent
            ' Without a supplied UID a new one is built from the command alone. A supplied UID is
            ' reused and, only in that branch, pointed back at this wrapper through WrappedCmd.
            If _Uid Is Nothing Then
                Uid = New UID(_Command)
            Else
                Uid = _Uid

                If TypeOf Me Is ClsCommandWrapper Then
                    Uid.WrappedCmd = CType(Me, ClsCommandWrapper)
                End If
            End If
        Catch ex As Exception
            Dim strProcedure As String = String.Format("{0} - Sub New(1)", ConstClassName)

            MessageBox.Show(ex.Message, strProcedure, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub


    Public Sub New(_Command As Command, _Commands As Commands, _I As Integer, _Uid As UID)
        Dim strProcedure As String = String.Format("{0} - Sub New()", ConstClassName)

        Try
            Me.Commands = _Commands
            Me.I = _I
            Me.Uid = _Uid
            If Uid IsNot Nothing Then
                If TypeOf Me Is ClsCommandWrapper Then
                    Uid.WrappedCmd = CType(Me, ClsCommandWrapper)
                End If
            End If
            ' Only the comment wrapper is created eagerly here, and the others are left to their
            ' lazy properties. A Nothing _Command raises an exception that ends in the message
            ' box.
            If _Command.IsComment Then
                _WComment = New ClsCommentWrapper(Uid)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, strProcedure, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Sub

    Private Sub InitWCommands(_Command As Command)
        Dim procName As String = String.Format("{0} - {1}", ConstClassName, NameOf(InitWCommands))

        Try

            ' One wrapper is created, by the first test that matches in this order. A feature that
            ' also has strategies, for example, gets only the feature wrapper here, though the
            ' lazy properties can still build the others.
            If _Command.IsFeature Then
                _WFeature = New ClsFeatureCommandWrapper(Uid)
            ElseIf _Command.IsDimension Then
                _WDimension = New ClsDimensionCommandWrapperNew(Uid)
            ElseIf _Command.IsLoadProbe Then
                _WLoadProbe = New ClsLoadCommandWrapper(Uid)
                If WLoadProbe.IsArm2Probe Then

                    Dim slaveCmd = WLoadProbe.Command
                    Dim slaveCmds = slaveCmd.Parent
                    Dim PartProg = slaveCmds.Parent
                    Dim PartProgs = PartProg.Parent
                    ' The current command is captured as a UID before the insertion point moves,
                    ' so the cursor can be placed behind it again afterwards.
                    Dim cursorUid As UID = New UID(slaveCmds.CurrentCommand)

                    Dim formerArm = PartProg.CurrentArm
                    ' The part program switches to arm 2 while the load command is marked as slave
                    ' arm. The former arm is restored only after the cursor has been repositioned.
                    PartProg.CurrentArm = 2
                    slaveCmds.InsertionPointAfter(slaveCmd)
                    slaveCmd.SetSlaveArm()

                    cursorUid.FindCommandAndPositionCursorBehindIt()

                    PartProg.CurrentArm = formerArm

                End If
            ElseIf _Command.IsFlowControl Then
                _WFlowControl = New ClsFlowControlCommandWrapper(Uid)
            ElseIf (_Command.IsComment) Then
                _WComment = New ClsCommentWrapper(Uid)
            ElseIf Not _Command.Strategies Is Nothing Then
                _WStrategies = New ClsPCDStrategiesWrapper(Uid)
            ElseIf _Command.IsMove Then
                _WMove = New ClsPCDMoveWrapper(Uid)
            ElseIf _Command.IsActiveTip Then
                _WActiveTip = New ClsActiveTipWrapper(Uid, _Command.ActiveTipCommand)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, procName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

    End Sub

    <Category("Wrapped")>
    <ExpandableObject()>
    Public Property Uid As UID

    Public Property Commands As Commands

    ''' <summary>
    ''' Backreference auf ClsCommandsWrapperPCD
    ''' </summary>
    Public Property WCommandsPCD As ClsCommandsWrapperPCD

    Public Property I As Integer
        Get
            ' The flag is set before the lookup, so a missing command or a failing IndexOf is not
            ' retried. Later reads return the previous value, Integer.MaxValue on a fresh
            ' instance, until the setter assigns one.
            If _ICached Then
                Return _I
            Else
                _ICached = True
                Try
                    Dim cmd = Me.Command
                    If cmd IsNot Nothing Then
                        _I = cmd.Parent.IndexOf(cmd)
                    End If
                Catch
                End Try
                Return _I
            End If
        End Get
        Set(value As Integer)
            _I = value
            _ICached = True
        End Set
    End Property

    Public ReadOnly Property Command As Command
        Get
            If Uid IsNot Nothing Then
                ' Resolved afresh on each read and never cached. The result is Nothing when Uid is
                ' Nothing or the lookup finds nothing.
                Dim cmd = Uid.FindCommandFromUid()
                If cmd IsNot Nothing Then
                    Return cmd
                End If
            End If
            Return Nothing
        End Get
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public ReadOnly Property WFeature As ClsFeatureCommandWrapper
        Get
            If _WFeature Is Nothing Then
                Dim _Command As Command = Me.Command
                If _Command IsNot Nothing Then
                    ' Besides commands reporting IsFeature, a command whose numeric Type is 32000
                    ' also gets a feature wrapper.
                    If _Command.IsFeature OrElse (CInt(_Command.Type) = 32000) Then
                        Dim featureWrapper As New ClsFeatureCommandWrapper(Uid, _Command)
                        ' CType requires this instance to be a ClsCommandWrapper, and the cast
                        ' throws for any other runtime type.
                        featureWrapper.WParent = CType(Me, ClsCommandWrapper)
                        _WFeature = featureWrapper
                    End If
                End If
            End If
            Return _WFeature
        End Get
    End Property

    ''' <summary>
    ''' Prewarming the wrapper to avoid overwriting it after instantiating.
    ''' </summary>
    ''' <param name="value">value to prewarm into _WFeature</param>
    ''' <remarks>
    ''' There is no public setter; for pre-warmed wrappers.
    ''' </remarks>
    Friend Sub PreWarmWFeature(value As ClsFeatureCommandWrapper)
        ' First value wins: an existing wrapper is never replaced, and a pre-warmed one spares the
        ' WFeature getter its command lookup.
        If _WFeature Is Nothing Then
            _WFeature = value
        End If
    End Sub

    <Category("Wrapped")>
    <ExpandableObject>
    Public ReadOnly Property WMove As ClsPCDMoveWrapper
        Get
            ' Each check reads Command again, so the UID may be resolved twice here. The same
            ' holds for the lazy getters below.
            If _WMove Is Nothing AndAlso Command IsNot Nothing AndAlso Command.IsMove Then
                _WMove = New ClsPCDMoveWrapper(Uid)
            End If
            Return _WMove
        End Get
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public ReadOnly Property WDimension As ClsDimensionCommandWrapperNew
        Get
            If _WDimension Is Nothing AndAlso Command IsNot Nothing AndAlso Command.IsDimension Then
                _WDimension = New ClsDimensionCommandWrapperNew(Uid)
            End If
            Return _WDimension
        End Get
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public ReadOnly Property WLoadProbe As ClsLoadCommandWrapper
        Get
            If _WLoadProbe Is Nothing AndAlso Command IsNot Nothing AndAlso Command.IsLoadProbe Then
                _WLoadProbe = New ClsLoadCommandWrapper(Uid)
            End If
            Return _WLoadProbe
        End Get
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public Property WAlignment As ClsAlignmentCommandsWrapper
        Get
            If _WAlignment Is Nothing AndAlso Command IsNot Nothing AndAlso Command.IsAlignment Then
                _WAlignment = New ClsAlignmentCommandsWrapper(Uid)
            End If
            Return _WAlignment
        End Get
        Set(value As ClsAlignmentCommandsWrapper)
            ' The setter skips the IsAlignment check. Assigning Nothing lets the getter rebuild
            ' the wrapper on the next read.
            _WAlignment = value
        End Set
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public ReadOnly Property WFlowControl As ClsFlowControlCommandWrapper
        Get
            If _WFlowControl Is Nothing AndAlso Command IsNot Nothing AndAlso Command.IsFlowControl Then
                _WFlowControl = New ClsFlowControlCommandWrapper(Uid)
            End If
            Return _WFlowControl
        End Get
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public Property WComment As ClsCommentWrapper
        Get
            If _WComment Is Nothing AndAlso Command IsNot Nothing AndAlso Command.IsComment Then
                ' Unlike the other getters, this one passes the resolved command and Commands, so
                ' the comment wrapper builds its own UID instead of sharing Uid.
                _WComment = New ClsCommentWrapper(Command, Commands)
            End If
            Return _WComment
        End Get
        Set(value As ClsCommentWrapper)
            _WComment = value
        End Set
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public ReadOnly Property WStrategies As ClsPCDStrategiesWrapper
        Get
            ' Any command exposing a non-Nothing Strategies object qualifies, whatever its kind.
            If _WStrategies Is Nothing AndAlso Command IsNot Nothing AndAlso Command.Strategies IsNot Nothing Then
                _WStrategies = New ClsPCDStrategiesWrapper(Uid)
            End If
            Return _WStrategies
        End Get
    End Property

    <Category("Wrapped")>
    <ExpandableObject>
    Public ReadOnly Property WActiveTip As ClsActiveTipWrapper
        Get
            If _WActiveTip Is Nothing AndAlso Command IsNot Nothing AndAlso Command.IsActiveTip Then
                _WActiveTip = New ClsActiveTipWrapper(Uid, Command.ActiveTipCommand)
            End If
            Return _WActiveTip
        End Get
    End Property

End Class
