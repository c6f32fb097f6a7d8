' Keeps an observable list of PCDLRN commands and updates two dictionaries on each insert,
' replace, remove and clear. One dictionary is keyed by the clsUid Hi-Lo pair, the other by
' feature ID. Add, Insert, indexer assignment, Remove and Clear all pass through the overridden
' protected hooks that maintain these dictionaries. FindByFeatureID reads the ID dictionary,
' FindRefFeat1 scans a range of the list, and RemoveFromPartProgram deletes the held commands from
' the part program. Apart from FindRefFeat1, the methods that touch the list or dictionaries catch
' their errors and show them as warning message boxes.
Imports PCDLRN
Imports System.Collections.ObjectModel
Imports System
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Windows

Namespace ProcessThePPCommands
  Public Class PCDCommandClass
    Inherits ObservableCollection(Of Command)
#Region "Propertys"
    ''' <summary>
    ''' InsertItem, SetItem, RemoveItem and bwAsync_DoWork build the key from clsUid as Hi, a dash,
    ''' then Lo. For example, Hi 12 and Lo 7 give "12-7".
    ''' </summary>
    Private ReadOnly i_DataDictionary_Cmds As New Dictionary(Of String, PCDLRN.Command)
    ''' <summary>
    ''' Keyed by Command.ID, not by clsUid, and filled only with commands for which both
    ''' VerifyType.IsFeature and VerifyID.IsVWFeature hold; a later command with the same ID
    ''' replaces the earlier entry.
    ''' </summary>
    Private ReadOnly DataDictionary_FeatureCmdsWithVWID As New Dictionary(Of String, PCDLRN.Command)
    ''' <summary>
    ''' Created anew on each FillClass_FromBackgroundWorker call; its DoWork handler indexes cmdPCD.
    ''' </summary>
    Private i_AsyncWorker As System.ComponentModel.BackgroundWorker
    Public Enum ENUM_VWCMD_TYPE
      IS_DCC_FEATURE
      IS_FEATURE
      IS_CONST_FEATURE
      IS_ALIGNMENT
      IS_GENERIC_CONSTRUCTION
      IS_HIT
      IS_MOVE
      READ_POINT
      MS_END_FEAT
      UNKOWN
    End Enum
    Protected _CommandType As ENUM_VWCMD_TYPE = ENUM_VWCMD_TYPE.UNKOWN
    Protected _IndexInPP As Integer
    Public Sub New()
      ToStringForCommand = Nothing
    End Sub
    Public Sub New(ByVal _Index As Integer)
      ToStringForCommand = Nothing
      Me._IndexInPP = _Index
    End Sub
    Public Property CommandType() As ENUM_VWCMD_TYPE
      Get
        Return _CommandType
      End Get
      Set(ByVal value As ENUM_VWCMD_TYPE)
        _CommandType = value
      End Set
    End Property
    <Browsable(True)>
    Public Property IndexInPP() As Integer
      Get
        Return _IndexInPP
      End Get
      Set(ByVal value As Integer)
        _IndexInPP = value
      End Set
    End Property
    ''' <summary>
    ''' The base insert runs first, so the item stays in the list even if the indexing below fails.
    ''' cmdPCD becomes the inserted command, which bwAsync_DoWork later reads. A second command with
    ''' the same Hi-Lo key or feature ID overwrites the earlier dictionary entry.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Command)
      MyBase.InsertItem(index, item)
      Try
        _cmdPCD = item
        Dim oID As New clsUid(item)
        i_DataDictionary_Cmds(oID.Hi & "-" & oID.Lo) = item
        If VerifyType.IsFeature(item) AndAlso VerifyID.IsVWFeature(item.ID) Then DataDictionary_FeatureCmdsWithVWID(item.ID) = item
      Catch ex As Exception
        Dim sTitle As String = String.Format("{0} - {1}()", NameOf(PCDCommandClass), NameOf(InsertItem))
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, sTitle, System.Windows.MessageBoxButton.OK, image)
      End Try
    End Sub
    Protected Overrides Sub ClearItems()
      ' Handle the base action
      MyBase.ClearItems()
      Try
        i_DataDictionary_Cmds.Clear()
        DataDictionary_FeatureCmdsWithVWID.Clear()
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, "PCDCommandClass  - ClearItems()", System.Windows.MessageBoxButton.OK, image)
      End Try
    End Sub
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
      ' The command and its clsUid are taken before the base removal, because afterwards
      ' Items(index) would be the following command or out of range.
      Dim oCMD As Command = Me.Items(index)
      Dim oID As New clsUid(oCMD)
      MyBase.RemoveItem(index)
      Try
        Dim cmdKey As String = oID.Hi & "-" & oID.Lo
        i_DataDictionary_Cmds.Remove(cmdKey)
        ' Dictionary.Remove returns False for a missing key instead of throwing, so commands that
        ' were never put in the feature dictionary are removed without error.
        DataDictionary_FeatureCmdsWithVWID.Remove(oCMD.ID)
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, "PCDCommandClass  - RemoveItem()", System.Windows.MessageBoxButton.OK, image)
      End Try
    End Sub
    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Command)
      MyBase.SetItem(index, item)
      Try
        ' After MyBase.SetItem, Items(index) is already the replacement, so the key is built from
        ' the new command.
        Dim cmd As Command = Me.Items(index)
        Dim oID As New clsUid(cmd)
        ' Indexer assignment adds or overwrites, so a repeated key replaces the entry and does not
        ' throw.
        i_DataDictionary_Cmds(oID.Hi & "-" & oID.Lo) = item
        If VerifyType.IsFeature(item) AndAlso VerifyID.IsVWFeature(item.ID) Then DataDictionary_FeatureCmdsWithVWID(item.ID) = item
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, "PCDCommandClass  - SetItem()", System.Windows.MessageBoxButton.OK, image)
      End Try
    End Sub
    ''' <summary>
    ''' Handlers are attached before RunWorkerAsync so that DoWork runs when the worker starts;
    ''' DoWork then adds cmdPCD under its Hi-Lo key on a thread-pool thread.
    ''' </summary>
    Private Sub FillClass_FromBackgroundWorker()
      Try
        i_AsyncWorker = New BackgroundWorker()
        '// Initialize the variables
        AddHandler i_AsyncWorker.ProgressChanged, AddressOf bwAsync_ProgressChanged
        AddHandler i_AsyncWorker.RunWorkerCompleted, AddressOf bwAsync_RunWorkerCompleted
        AddHandler i_AsyncWorker.DoWork, AddressOf bwAsync_DoWork
        i_AsyncWorker.WorkerReportsProgress = True
        '// Execute
        If (i_AsyncWorker.IsBusy) Then
          i_AsyncWorker.CancelAsync()
          Return
        End If
        i_AsyncWorker.RunWorkerAsync()
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, "PCDCommandClass - FillClass_FromBackgroundWorker()", System.Windows.MessageBoxButton.OK, image)
      End Try
    End Sub
    Private _cmdPCD As Command
    ''' <summary>
    ''' Holds the command most recently passed to InsertItem unless set directly; bwAsync_DoWork
    ''' takes it as its input.
    ''' </summary>
    Public Property cmdPCD As Command
      Get
        Return _cmdPCD
      End Get
      Set
        _cmdPCD = Value
      End Set
    End Property
    Private _Key As String
    Public Property Key As String
      Get
        Return _Key
      End Get
      Set
        _Key = Value
      End Set
    End Property
    Private _ToStringForCommand As String
    Public Property ToStringForCommand As String
      Get
        Return _ToStringForCommand
      End Get
      Set
        _ToStringForCommand = Value
      End Set
    End Property
    ''' <summary>
    ''' Returns ToStringForCommand when it has text; Nothing or an empty string falls back to the
    ''' base ToString.
    ''' </summary>
    Public Overrides Function ToString() As String
      If Not String.IsNullOrEmpty(ToStringForCommand) Then
        Return ToStringForCommand
      End If
      Return MyBase.ToString()
    End Function
#End Region

#Region "Pattern Functions"
    ''' <summary>
    ''' Each command of Range goes in after the previous one, starting one past insertAt. For
    ''' example, insertAt 4 with three commands fills positions 5, 6 and 7, so insertAt must be
    ''' below Count. MyBase.Insert calls the overridden InsertItem, which keeps both dictionaries
    ''' current. An exception is shown and returns False, and any commands already inserted stay in
    ''' place.
    ''' </summary>
    Public Function InsertCommandRange(ByVal insertAt As Integer, ByVal Range As PCDCommandClass) As Boolean
      Dim bReturnStatus As Boolean = False
      Try
        For Each dts As PCDLRN.Command In Range
          insertAt += 1
          MyBase.Insert(insertAt, dts)
        Next
        bReturnStatus = True
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, "PCDCommandClass  - InsertCommandRange()", System.Windows.MessageBoxButton.OK, image)
      End Try
      Return bReturnStatus
    End Function
    ''' <summary>
    ''' Deletes the held commands from the part program, not from this collection, which stays
    ''' unchanged. An empty collection does nothing but still returns True. A single command is
    ''' removed through its own Remove, and two or more through cmds.RemoveCommandRange from the
    ''' first to the last held command.
    ''' </summary>
    Public Function RemoveFromPartProgram(ByRef cmds As Commands) As Boolean
      Dim bReturnStatus As Boolean = False
      Try
        Dim I As Integer = Me.Items.Count
        Select Case I
          Case 0
          Case 1
            Me.Items(0).Remove()
          Case Else
            cmds.RemoveCommandRange(Me.Items(0), Me.Items(Me.Items.Count - 1))
        End Select
        bReturnStatus = True
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, "PCDCommandClass  - RemoveFromPartProgram()", System.Windows.MessageBoxButton.OK, image)
      End Try
      Return bReturnStatus
    End Function
    ''' <summary>
    ''' Looks only in the feature-ID dictionary, so commands that failed the feature checks on
    ''' insert are never found, and an unknown ID gives Nothing. A Nothing ID makes ContainsKey
    ''' throw; this is caught, shown, and also yields Nothing.
    ''' </summary>
    Public Function FindByFeatureID(ByVal ID As String) As PCDLRN.Command
      Dim oFoundCmd As PCDLRN.Command = Nothing
      Try
        If Me.DataDictionary_FeatureCmdsWithVWID.ContainsKey(ID) Then
          oFoundCmd = Me.DataDictionary_FeatureCmdsWithVWID.Item(ID)
        End If
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message, "PCDCommandClass  - FindByFeatureID()", System.Windows.MessageBoxButton.OK, image)
      End Try
      Return oFoundCmd
    End Function
    ''' <summary>
    ''' Reads the IF1_REF_FEAT1 text of cmd and scans this list from Von to Bis inclusive for the
    ''' first command whose ID equals it. An empty reference, or Von greater than Bis, gives
    ''' Nothing. There is no error handling here, so an index outside the list throws to the caller.
    ''' </summary>
    Public Function FindRefFeat1(ByVal cmd As PCDLRN.Command, ByVal Von As Integer, ByVal Bis As Integer) As PCDLRN.Command
      Dim RetVal As PCDLRN.Command = Nothing
      Dim IDRefFeat1 As String = cmd.GetText(PCDLRN.ENUM_FIELD_TYPES.IF1_REF_FEAT1, 1)
      If String.IsNullOrEmpty(IDRefFeat1) Then
        RetVal = Nothing
      Else
        For ix As Integer = Von To Bis
          Dim cmdFoundByPoint As PCDLRN.Command = Me.Item(ix)
          If cmdFoundByPoint.ID = IDRefFeat1 Then
            RetVal = cmdFoundByPoint
            Exit For
          End If
        Next
      End If
      Return RetVal
    End Function
#End Region
#Region "Async"
    ''' <summary>
    ''' Uses Add rather than indexer assignment, so a Hi-Lo key already present raises an exception.
    ''' This includes the key InsertItem stored for the same cmdPCD. The exception is caught and
    ''' shown together with the command Type.
    ''' </summary>
    Private Sub bwAsync_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
      Try
        Dim oID As New clsUid(cmdPCD)
        Key = oID.Hi & "-" & oID.Lo
        i_DataDictionary_Cmds.Add(Key, cmdPCD)
      Catch ex As System.Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Warning
        MessageBox.Show(ex.Message & " " & cmdPCD.Type, "PCDCommandClass - bwAsync_DoWork()", System.Windows.MessageBoxButton.OK, image)
      End Try
    End Sub
    Private Sub bwAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
      Try
        If (e.Error IsNot Nothing) Then
          MessageBox.Show(e.Error.Message)
        ElseIf e.Cancelled Then
        Else
        End If
      Catch ex As Exception
        Dim image As System.Windows.MessageBoxImage = System.Windows.MessageBoxImage.Error
        MessageBox.Show(ex.Message, "PCDCommandClass - bwAsync_RunWorkerCompleted()", System.Windows.MessageBoxButton.OK, image)
      End Try

    End Sub
    Private Sub bwAsync_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
    End Sub
#End Region
  End Class
End Namespace
