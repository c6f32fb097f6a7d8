' Wraps one alignment command of a measurement routine so it can be used through the IAlignCommand
' interface, where nearly every member forwards to the AlignCmnd that the Command property looks
' up afresh from the stored ClsUID on each access. For iterative alignments the constructors also
' build a ClsIntIterAlignAttributes holder, which caches the command's end label and can find an
' alignment directly before it in the wrapped command list. Feature lists are read from the
' command's level, rotate and origin fields index by index until an empty entry. The two matrix
' wrappers and the combined input list are built once on first read and then kept.
Option Explicit On


Imports PCDLRN

Public Class ClsAlignmentCommandWrapper
    Implements PCDLRN.IAlignCommand


#Region "Constants"

    Private Const ConstClassName As String = "ClsAlignmentCommandWrapper"
    ''' <summary>
    ''' Holds the extra data kept for an iterative alignment: the uid, its wrapped command and that
    ''' command's WPP, all fixed at construction; WCmd and WPp stay Nothing when the uid or the
    ''' command has none.
    ''' </summary>
    Public Class ClsIntIterAlignAttributes

        Public ReadOnly Uid As ClsUID
        Public ReadOnly WCmd As ClsCommandWrapper
        Public ReadOnly WPp As ClsPPWrapper

        Public Sub New(ByVal _uid As ClsUID)
            Uid = _uid
            If _uid.WrappedCmd IsNot Nothing Then
                WCmd = _uid.WrappedCmd
                If WCmd.WPP IsNot Nothing Then
                    WPp = WCmd.WPP
                End If
                ' A field initializer runs before the constructor body, so this read is not
                ' overwritten; the label comes from the END_LABEL field at index 1.
                _StartLabel = Uid.WrappedCmd.GetText(ENUM_FIELD_TYPES.END_LABEL, 1)
            End If

        End Sub

        Private _StartLabel As String = Nothing
        ''' <summary>
        ''' Returns the text cached at construction; if that was Nothing, for example because the
        ''' uid had no wrapped command then, it retries the END_LABEL read on each access until a
        ''' value is found.
        ''' </summary>
        Public ReadOnly Property StartLabel() As String
            Get
                If _StartLabel Is Nothing Then
                    If Uid.WrappedCmd IsNot Nothing Then
                        _StartLabel = Uid.WrappedCmd.GetText(ENUM_FIELD_TYPES.END_LABEL, 1)
                    End If
                End If
                Return _StartLabel
            End Get

        End Property
        ''' <summary>
        ''' Dictionary<object,ClsCommandWrapper>:
        ''' Key1: - String
        '''   Feature-ID
        ''' Key2: ClsUID
        ''' </summary>
        Public Property DictionaryFeaturesMeasuredInAlignmentLoop As System.Collections.Concurrent.ConcurrentDictionary(Of Object, ClsCommandWrapper)

        Private _ParentAlignment As ClsAlignmentCommandWrapper = Nothing
        Public ReadOnly Property ParentAlignment As ClsAlignmentCommandWrapper
            Get
                If _ParentAlignment Is Nothing Then
                    If WCmd IsNot Nothing Then
                        If WPp IsNot Nothing Then
                            ' The null-conditional operator yields Nothing when WrappedCommands is
                            ' Nothing, which the next check turns into a Nothing result.
                            Dim _WAlignmentCommand As ClsCommandWrapper = WPp.WrappedCommands?.FirstOrDefault(Function(c) c.I = WCmd.I - 1)
                            If _WAlignmentCommand IsNot Nothing Then
                                If (_WAlignmentCommand.Cmd IsNot Nothing) Then
                                    If _WAlignmentCommand.IsAlignment Then
                                        _ParentAlignment = New ClsAlignmentCommandWrapper(_WAlignmentCommand.Uid)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                Return _ParentAlignment
            End Get
        End Property

    End Class

#End Region


    Private _uid As ClsUID

    ''' <summary>
    ''' Builds the wrapper from an existing uid; the attributes holder is created only for
    ''' ITERATALIGN_CMD, so IterAligAttributes is Nothing for any other type. An exception, such as
    ''' a uid without a Cmd, is shown in a message box and leaves the object with whatever was set
    ''' before it.
    ''' </summary>
    Public Sub New(ByRef _uid As ClsUID)
        Dim ConstSubName As String = $"{NameOf(ClsAlignmentCommandWrapper)} - Sub New(1)"
        Try
            Me.uid = _uid
            If Me.uid.Cmd.Type = OBTYPE.ITERATALIGN_CMD Then
                _IterAligAttributes = New ClsIntIterAlignAttributes(uid)
            End If

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ConstSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try


    End Sub

    ''' <summary>
    ''' Same as the uid constructor, but first wraps the command in a new ClsUID; errors are
    ''' reported the same way.
    ''' </summary>
    Public Sub New(ByRef _cmd As PCDLRN.Command)
        Dim ConstSubName As String = String.Format("{0} - Sub New(2)", ConstClassName)
        Try
            Me.uid = New ClsUID(_cmd)
            If Me.uid.Cmd.Type = OBTYPE.ITERATALIGN_CMD Then
                _IterAligAttributes = New ClsIntIterAlignAttributes(uid)
            End If

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ConstSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try

    End Sub


    Private _IterAligAttributes As ClsIntIterAlignAttributes
    ''' <summary>
    ''' Read information only if Cmd is ITER-ALIGN - Command
    ''' </summary>
    Public ReadOnly Property IterAligAttributes() As ClsIntIterAlignAttributes
        Get
            Return _IterAligAttributes
        End Get
    End Property


    Public Property uid() As ClsUID
        Get
            Return _uid
        End Get
        Set
            _uid = Value
        End Set
    End Property


    ''' <summary>
    ''' Resolves the command through the uid on every read instead of keeping it, so AlignCommand
    ''' and every forwarded member below repeat this lookup each time they are used.
    ''' </summary>
    Public ReadOnly Property Command() As Command
        Get
            Return uid.FindCommandFromUid
        End Get
    End Property

    ''' <summary>
    ''' Gives "ID - Type, (Lo,Hi)", using "None" when the ID is empty; an alignment with ID "A1"
    ''' prints "A1", then the command type and the two uid numbers, while a Nothing uid falls back
    ''' to the base text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim res As String
        If Me.uid Is Nothing Then Return MyBase.ToString()
        res = String.Format("{0} - {1}, ({2},{3})", IIf(String.IsNullOrEmpty(Me.ID), "None", Me.ID), Me.Command.Type, Me.uid.Lo, Me.uid.Hi)
        Return res
    End Function

    Private _WCadToPart As ClsDmisMatrixWrapper
    ''' <summary>
    ''' Wraps CadToPartMatrix on the first read and returns that same wrapper afterwards, so the
    ''' matrix is fetched from the command only on that first read.
    ''' </summary>
    Public ReadOnly Property WCadToPart() As ClsDmisMatrixWrapper
        Get
            If _WCadToPart Is Nothing Then
                _WCadToPart = New ClsDmisMatrixWrapper(Me.CadToPartMatrix, "WCadToPart")
            End If
            Return _WCadToPart
        End Get
    End Property

    Private _WMachineToPart As ClsDmisMatrixWrapper
    ''' <summary>
    ''' Same caching as WCadToPart, for MachineToPartMatrix.
    ''' </summary>
    Public ReadOnly Property WMachineToPart() As ClsDmisMatrixWrapper
        Get
            If _WMachineToPart Is Nothing Then
                _WMachineToPart = New ClsDmisMatrixWrapper(Me.MachineToPartMatrix, "WMachineToPart")
            End If
            Return _WMachineToPart
        End Get
    End Property

    Public ReadOnly Property AlignCommand As AlignCmnd
        Get
            Return Command.AlignmentCommand
        End Get
    End Property


    Private _InputFeatures As List(Of String)
    ''' <summary>
    ''' Combines the three feature lists for an iterative alignment; for any other command type it
    ''' stays Nothing, and the type is checked again on each read.
    ''' </summary>
    Public ReadOnly Property InputFeatures As List(Of String)
        Get
            If _InputFeatures Is Nothing Then
                If Me.Command.Type = OBTYPE.ITERATALIGN_CMD Then
                    Dim L1 As List(Of String) = ReadFeaturesByType(ENUM_FIELD_TYPES.LEV_FEAT)
                    Dim L2 As List(Of String) = ReadFeaturesByType(ENUM_FIELD_TYPES.ROT_FEAT)
                    Dim L3 As List(Of String) = ReadFeaturesByType(ENUM_FIELD_TYPES.ORIG_FEAT)
                    ' The order is level, then rotate, then origin features, for example two
                    ' level features, none rotate and one origin give three entries. A list that
                    ' came back as Nothing because of an error is not cached, so the next read
                    ' tries again.
                    If L1 IsNot Nothing AndAlso L2 IsNot Nothing AndAlso L3 IsNot Nothing Then
                        _InputFeatures = L1.Concat(L2).Concat(L3).ToList
                    End If
                End If
            End If
            Return _InputFeatures
        End Get
    End Property


    ''' <summary>
    ''' Collects the entries of one feature field starting at index 1, taking the expression when it
    ''' has one and otherwise the plain text, and stops at the first index where both are empty. If
    ''' index 1 has no expression but text "P1" and index 2 is empty in both, the result is a
    ''' one-item list; no entries gives an empty list, not Nothing.
    ''' </summary>
    Private Function ReadFeaturesByType(ByVal _Fieldtype As ENUM_FIELD_TYPES) As List(Of String)
        Dim Res As List(Of String) = Nothing
        Dim ConstSubName As String = String.Format("{0} - {1}", ConstClassName, NameOf(ReadFeaturesByType))

        Try
            Dim ReadVal As String
            Dim resL As List(Of String) = New List(Of String)
            Dim index As Integer = 0
            Do
                index = index + 1
                Me.Command.Application.Visible = True
                ReadVal = Me.Command.GetExpression(_Fieldtype, index)
                If String.IsNullOrEmpty(ReadVal) Then
                    ReadVal = Me.Command.GetText(_Fieldtype, index)
                    If String.IsNullOrEmpty(ReadVal) Then
                        Exit Do
                    End If
                End If
                resL.Add(ReadVal)
            Loop
            ' Res is set only after the loop finishes, so an error part way through shows a
            ' message box and returns Nothing rather than a partial list.
            Res = resL
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ConstSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try
        Return Res
    End Function


    ''' <summary>
    ''' True when any level feature ID starts with "_" or ends with "_PO", for example "_PLN1" or
    ''' "PLANE_PO"; the checks are case-sensitive, so "plane_po" does not count. A non-iterative
    ''' alignment or one without level features gives False.
    ''' </summary>
    Public ReadOnly Property IsPOAlignmentPresent() As Boolean
        Get
            Dim LevelFeatures As List(Of String) = GetLevelFeature()

            If LevelFeatures IsNot Nothing Then
                If LevelFeatures.Where(Function(x) x.StartsWith("_") _
                                       OrElse x.EndsWith("_PO")).ToList.Count > 0 Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Reads up to ten level-feature entries, preferring the plain text and falling back to the
    ''' expression (the reverse of ReadFeaturesByType), and stops at the first index where both are
    ''' empty. Returns Nothing both for a non-iterative command and when no entry is found, so
    ''' callers must check for Nothing rather than for an empty list.
    ''' </summary>
    Public Function GetLevelFeature() As List(Of String)
        Dim Res As List(Of String)
        Dim ReadVal As String = String.Empty
        Dim ResL As New List(Of String)

        If Me.Command.Type <> PCDLRN.OBTYPE.ITERATALIGN_CMD Then
            Return Nothing
        End If
        Dim dcmdLevelAxis As PCDLRN.AlignCmnd = Me.Command.AlignmentCommand
        Dim DmisCmd As New ClsAlignCmndWrapper(dcmdLevelAxis, Me.Command.Parent)

        For index As Integer = 1 To 10
            ReadVal = Me.Command.GetText(ENUM_FIELD_TYPES.LEV_FEAT, index)
            If String.IsNullOrEmpty(ReadVal) Then
                ReadVal = Me.Command.GetExpression(ENUM_FIELD_TYPES.LEV_FEAT, index)
                If String.IsNullOrEmpty(ReadVal) Then
                    Exit For
                End If
            End If
            ResL.Add(ReadVal)
        Next index
        If ResL.Count > 0 Then
            Res = ResL
        Else
            Res = Nothing
        End If

        Return Res
    End Function


    ''' <summary>
    ''' From here to the end, each IAlignCommand member passes straight through to AlignCommand,
    ''' except Parent, which returns Command; each access resolves the command anew.
    ''' </summary>
    Public Property AboutAxis As ENUM_AXIS_TYPE Implements IAlignCommand.AboutAxis
        Get
            Return Me.AlignCommand.AboutAxis
        End Get
        Set(value As ENUM_AXIS_TYPE)
            Me.AlignCommand.AboutAxis = value
        End Set
    End Property

    Public Property AXIS As ENUM_AXIS_TYPE Implements IAlignCommand.AXIS
        Get
            Return Me.AlignCommand.AXIS
        End Get
        Set(value As ENUM_AXIS_TYPE)
            Me.AlignCommand.AXIS = value
        End Set
    End Property

    Public Property ExternalID As String Implements IAlignCommand.ExternalID
        Get
            Return Me.AlignCommand.ExternalID
        End Get
        Set(value As String)
            Me.AlignCommand.ExternalID = value
        End Set
    End Property

    Public Property FeatID As String Implements IAlignCommand.FeatID
        Get
            Return Me.AlignCommand.FeatID
        End Get
        Set(value As String)
            Me.AlignCommand.FeatID = value
        End Set
    End Property

    Public Property FeatID2 As String Implements IAlignCommand.FeatID2
        Get
            Return Me.AlignCommand.FeatID2
        End Get
        Set(value As String)
            Me.AlignCommand.FeatID2 = value
        End Set
    End Property

    Public Property FindCad As Boolean Implements IAlignCommand.FindCad
        Get
            Return Me.AlignCommand.FindCad
        End Get
        Set(value As Boolean)
            Me.AlignCommand.FindCad = value
        End Set
    End Property

    Public Property ID As String Implements IAlignCommand.ID
        Get
            Return Me.AlignCommand.ID
        End Get
        Set(value As String)
            Me.AlignCommand.ID = value
        End Set
    End Property

    Public Property InitID As String Implements IAlignCommand.InitID
        Get
            Return Me.AlignCommand.InitID
        End Get
        Set(value As String)
            Me.AlignCommand.InitID = value
        End Set
    End Property

    Public Property MeasAllFeat As Boolean Implements IAlignCommand.MeasAllFeat
        Get
            Return Me.AlignCommand.MeasAllFeat
        End Get
        Set(value As Boolean)
            Me.AlignCommand.MeasAllFeat = value
        End Set
    End Property

    Public Property Offset As Double Implements IAlignCommand.Offset
        Get
            Return Me.AlignCommand.Offset
        End Get
        Set(value As Double)
            Me.AlignCommand.Offset = value
        End Set
    End Property

    Public Property PointTolerance As Double Implements IAlignCommand.PointTolerance
        Get
            Return Me.AlignCommand.PointTolerance
        End Get
        Set(value As Double)
            Me.AlignCommand.PointTolerance = value
        End Set
    End Property

    Public Property RepierceCad As Boolean Implements IAlignCommand.RepierceCad
        Get
            Return Me.AlignCommand.RepierceCad
        End Get
        Set(value As Boolean)
            Me.AlignCommand.RepierceCad = value
        End Set
    End Property

    Public Property UseBodyAxis As Boolean Implements IAlignCommand.UseBodyAxis
        Get
            Return Me.AlignCommand.UseBodyAxis
        End Get
        Set(value As Boolean)
            Me.AlignCommand.UseBodyAxis = value
        End Set
    End Property

    Public Property Workplane As ENUM_PLANE_TYPE Implements IAlignCommand.Workplane
        Get
            Return Me.AlignCommand.Workplane
        End Get
        Set(value As ENUM_PLANE_TYPE)
            Me.AlignCommand.Workplane = value
        End Set
    End Property

    Public ReadOnly Property NumInputs As Integer Implements IAlignCommand.NumInputs
        Get
            Return Me.AlignCommand.NumInputs
        End Get
    End Property

    Public Property Angle As PointData Implements IAlignCommand.Angle
        Get
            Return Me.AlignCommand.Angle
        End Get
        Set(value As PointData)
            Me.AlignCommand.Angle = value
        End Set
    End Property

    Public Property BFOffset As PointData Implements IAlignCommand.BFOffset
        Get
            Return Me.AlignCommand.BFOffset
        End Get
        Set(value As PointData)
            Me.AlignCommand.BFOffset = value
        End Set
    End Property

    Public Property AverageError As Boolean Implements IAlignCommand.AverageError
        Get
            Return Me.AlignCommand.AverageError
        End Get
        Set(value As Boolean)
            Me.AlignCommand.AverageError = value
        End Set
    End Property

    Public Property ExternalFileID As String Implements IAlignCommand.ExternalFileID
        Get
            Return Me.AlignCommand.ExternalFileID
        End Get
        Set(value As String)
            Me.AlignCommand.ExternalFileID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the matrix from the command on every read, unlike WMachineToPart, which keeps the
    ''' wrapper built on first use.
    ''' </summary>
    Public ReadOnly Property MachineToPartMatrix As DmisMatrix Implements IAlignCommand.MachineToPartMatrix
        Get
            Return Me.AlignCommand.MachineToPartMatrix
        End Get
    End Property

    Public ReadOnly Property CadToPartMatrix As DmisMatrix Implements IAlignCommand.CadToPartMatrix
        Get
            Return Me.AlignCommand.CadToPartMatrix
        End Get
    End Property

    Public Property MeasAllFeatAlways As Boolean Implements IAlignCommand.MeasAllFeatAlways
        Get
            Return Me.AlignCommand.MeasAllFeatAlways
        End Get
        Set(value As Boolean)
            Me.AlignCommand.MeasAllFeatAlways = value
        End Set
    End Property

    Public Property IterativeLevelAxis As PAXISTYPE Implements IAlignCommand.IterativeLevelAxis
        Get
            Return Me.AlignCommand.IterativeLevelAxis
        End Get
        Set(value As PAXISTYPE)
            Me.AlignCommand.IterativeLevelAxis = value
        End Set
    End Property

    Public Property IterativeRotateAxis As PAXISTYPE Implements IAlignCommand.IterativeRotateAxis
        Get
            Return Me.AlignCommand.IterativeRotateAxis
        End Get
        Set(value As PAXISTYPE)
            Me.AlignCommand.IterativeRotateAxis = value
        End Set
    End Property

    Public Property IterativeOriginAxis As PAXISTYPE Implements IAlignCommand.IterativeOriginAxis
        Get
            Return Me.AlignCommand.IterativeOriginAxis
        End Get
        Set(value As PAXISTYPE)
            Me.AlignCommand.IterativeOriginAxis = value
        End Set
    End Property

    ''' <summary>
    ''' Private, so it is reachable only through an IAlignCommand reference, where it yields the
    ''' same object as Command.
    ''' </summary>
    Private ReadOnly Property Parent() As PCDLRN.Command Implements PCDLRN.IAlignCommand.Parent
        Get
            Return Me.Command
        End Get
    End Property

    ''' <summary>
    ''' The Add...Feat functions return the Boolean result of the underlying call unchanged; nothing
    ''' here resets InputFeatures, so a list already cached keeps its old entries.
    ''' </summary>
    Public Function AddLevelFeat(ByVal ID As String) As Boolean Implements IAlignCommand.AddLevelFeat
        Return Me.AlignCommand.AddLevelFeat(ID)
    End Function

    Public Function AddRotateFeat(ByVal ID As String) As Boolean Implements IAlignCommand.AddRotateFeat
        Return Me.AlignCommand.AddRotateFeat(ID)
    End Function

    Public Function AddOriginFeat(ByVal ID As String) As Boolean Implements IAlignCommand.AddOriginFeat
        Return Me.AlignCommand.AddOriginFeat(ID)
    End Function

    Public Function AddBestFitFeat(ByVal ID As String, ByVal Tolerance As Double) As Boolean Implements IAlignCommand.AddBestFitFeat
        Return Me.AlignCommand.AddBestFitFeat(ID, Tolerance)
    End Function

    ''' <summary>
    ''' Runs on the underlying command; the WCadToPart and WMachineToPart wrappers already built are
    ''' not rebuilt by it.
    ''' </summary>
    Public Sub CalculateMatrices() Implements IAlignCommand.CalculateMatrices
        Me.AlignCommand.CalculateMatrices()
    End Sub

    ''' <summary>
    ''' The ByRef arguments are passed on as they are, so values the underlying call writes into
    ''' them reach the caller; the Boolean result is returned unchanged.
    ''' </summary>
    Public Function CalculateDeviation(ByVal Item As Integer, ByRef deviation_before As Double, ByRef ijk_before As Double, ByRef deviation_after As Double, ByRef ijk_after As Double) As Boolean Implements IAlignCommand.CalculateDeviation
        Return Me.AlignCommand.CalculateDeviation(Item, deviation_before, ijk_before, deviation_after, ijk_after)
    End Function

    Public Sub CalculateStatistics(ByRef MEAN As Double, ByRef STDDEV As Double) Implements IAlignCommand.CalculateStatistics
        Me.AlignCommand.CalculateStatistics(MEAN, STDDEV)
    End Sub

    Public Function GetFeatureIdByIndex(ByVal index As Integer) As String Implements IAlignCommand.GetFeatureIdByIndex
        Return Me.AlignCommand.GetFeatureIdByIndex(index)
    End Function

    ''' <summary>
    ''' Both counts come back through the ByRef arguments.
    ''' </summary>
    Public Sub GetBFIterations(ByRef max_iterations As Integer, ByRef actual_iterations As Integer) Implements IAlignCommand.GetBFIterations
        Me.AlignCommand.GetBFIterations(max_iterations, actual_iterations)
    End Sub

    Public Function CalculateDeviation2(ByVal Item As Integer, ByRef nAxisUsed As Integer, ByRef dTheoXYZAfter As Double, ByRef dMeasXYZAfter As Double, ByRef dDeviationAfter As Double, ByRef dIJKAfter As Double) As Boolean Implements IAlignCommand.CalculateDeviation2
        Return Me.AlignCommand.CalculateDeviation2(Item, nAxisUsed, dTheoXYZAfter, dMeasXYZAfter, dDeviationAfter, dIJKAfter)
    End Function
End Class
