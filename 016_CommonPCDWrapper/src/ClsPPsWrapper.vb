' Keeps one ClsPPWrapper for each open PCDLRN part program, holding each wrapper both in this
' observable collection and in WrappedPPList, and answers queries over all of them, such as
' finding a command by ID or checking for duplicate features. The public constructor builds it
' synchronously in the host's index order. CreateAsync instead uses the private constructor and
' then InitAsync, which wraps the active program first and the others after it, then builds one
' flat command collection with two list views over it. Add and Remove change the host program list
' and both wrapper lists together. Several methods catch exceptions and show them in a warning
' message box instead of passing them on.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Windows
Imports PCDLRN
Imports System.Threading
Imports Common.BasisKlassen

Public Class ClsPPsWrapper
    Inherits ObservableCollection(Of ClsPPWrapper)
    Implements IPartPrograms, INotifyPropertyChanged

    ''' <summary>
    ''' Prefix of the caption used in every warning message box this class shows.
    ''' </summary>
    Private Const ConstClassName As String = "ClsPPsWrapper"

    ''' <summary>
    ''' Indicates whether wrapped commands are created during initialization.
    ''' </summary>
    Private ReadOnly IsCreateWrappedCommands As Boolean

    Private AsyncWorker As BackgroundWorker

    Dim _WPPs As ClsPPsWrapper
    Public Property WPPs() As ClsPPsWrapper
        Get
            Return _WPPs
        End Get
        Set(ByVal value As ClsPPsWrapper)
            _WPPs = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps the programs from 1 to Count, passing Me as parent. If one wrapper throws, the loop
    ''' stops and the wrappers already made stay in both lists. IsCreateWrappedCommands stays False,
    ''' and AllWrappedCommands and the two list views stay Nothing on this path.
    ''' </summary>
    Public Sub New(ByRef _Application As PCDLRN.Application)
        Dim Methode As String = String.Format("{0} - Sub New(ByRef _Application As PCDLRN.MyApplication)", ConstClassName)
        Dim WrappedPP As ClsPPWrapper
        Try
            ' PartPrograms is set before the loop because the shadowing Count and ActiveWrappedPP
            ' both read it.
            Me.PartPrograms = _Application.PartPrograms
            For I = 1 To Me.PartPrograms.Count
                WrappedPP = New ClsPPWrapper(_Application.PartPrograms.Item(I), Me)

                ' *** CREATE EMPTY LIST
                If Me.WrappedPPList Is Nothing Then Me.WrappedPPList = New List(Of ClsPPWrapper)

                ' *** FILL 
                Me.WrappedPPList.Add(WrappedPP)
                ' With one argument this resolves to the inherited collection Add, not the
                ' four-argument IPartPrograms Add, so CollectionChanged is raised for bound views.
                Me.Add(WrappedPP)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, Methode, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Used only by CreateAsync. PartPrograms stays Nothing here and InitAsync never sets it, so on
    ''' an instance built this way Count falls back to the number of wrappers, ActiveWrappedPP
    ''' returns its cached value, and Remove returns False for anything but a wrapper.
    ''' </summary>
    Private Sub New(ByVal _IsCreateWrappedCommands As Boolean)
        IsCreateWrappedCommands = _IsCreateWrappedCommands
    End Sub

#Region "PROPERTY CHANGED"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' In this class only the two list view setters raise this event.
    ''' </summary>
    Protected Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

#End Region

    Dim _ActiveWrappedPP As ClsPPWrapper
    ''' <summary>
    ''' When PartPrograms or WrappedPPList is Nothing, the last cached wrapper is returned. On an
    ''' instance built through CreateAsync, that is the wrapper InitAsync stored for the program
    ''' active at creation.
    ''' </summary>
    Public ReadOnly Property ActiveWrappedPP() As ClsPPWrapper
        Get
            ' *** CHECK IF WRAPPED POSSIBLE
            If Not Me.PartPrograms Is Nothing AndAlso Not Me.WrappedPPList Is Nothing Then
                Dim ActivePP As PCDLRN.PartProgram = Me.PartPrograms.Application.ActivePartProgram
                ' Returns Nothing without clearing the cache, so the Else branch can still return
                ' an older wrapper later.
                If ActivePP Is Nothing Then Return Nothing
                Dim ActiveFullName As String = ActivePP.FullName
                ' SingleOrDefault gives Nothing when no wrapper matches and throws when two share
                ' the active FullName. The result is looked up again on each read, so later
                ' changes of the active program are seen.
                Me._ActiveWrappedPP = (From x In Me.WrappedPPList Where String.Equals(x.FullName, ActiveFullName)).SingleOrDefault
                Return Me._ActiveWrappedPP
            Else
                Return Me._ActiveWrappedPP
            End If
        End Get
    End Property

    ''' <summary>
    ''' Holds the same wrappers as the collection itself. Both constructors, Add and Remove update
    ''' both together.
    ''' </summary>
    Dim _WrappedPPList As List(Of ClsPPWrapper)
    Public Property WrappedPPList() As List(Of ClsPPWrapper)
        Get
            Return _WrappedPPList
        End Get
        Set(ByVal value As List(Of ClsPPWrapper))
            _WrappedPPList = value
        End Set
    End Property

    Dim _PartPrograms As PCDLRN.PartPrograms
    Public Property PartPrograms() As PCDLRN.PartPrograms
        Get
            Return _PartPrograms
        End Get
        Set(ByVal value As PCDLRN.PartPrograms)
            _PartPrograms = value
        End Set
    End Property


    ''' <summary>
    ''' In this class it is set only at the end of InitAsync and is not looked up again, unlike
    ''' ActiveWrappedPP, which follows the host's active program on each read.
    ''' </summary>
    Dim _ActiveMessprogrammWrapper As ClsPPWrapper
    Public Property ActiveMessprogrammWrapper() As ClsPPWrapper
        Get
            Return Me._ActiveMessprogrammWrapper
        End Get
        Set(ByVal value As ClsPPWrapper)
            Me._ActiveMessprogrammWrapper = value
        End Set
    End Property

#Region "WRAPPED COMMANDS"

    ''' <summary>
    ''' Flat view over AllWrappedCommands. The setter raises PropertyChanged so that bindings move
    ''' to a newly assigned view.
    ''' </summary>
    Dim _LCVWrappedCommands As System.Windows.Data.ListCollectionView
    Public Property LCVWrappedCommands() As System.Windows.Data.ListCollectionView
        Get
            Return Me._LCVWrappedCommands
        End Get
        Set(ByVal value As System.Windows.Data.ListCollectionView)
            Me._LCVWrappedCommands = value
            Me.OnPropertyChanged("LCVWrappedCommands")
        End Set
    End Property

    Dim _LCVWrappedCommandsGroupedByMR As System.Windows.Data.ListCollectionView
    ''' <summary>
    ''' Second, independent view over the same commands. InitAsync gives it a grouping that the
    ''' plain view does not have.
    ''' </summary>
    Public Property LCVWrappedCommandsGroupedByMR() As System.Windows.Data.ListCollectionView
        Get
            Return Me._LCVWrappedCommandsGroupedByMR
        End Get
        Set(ByVal value As System.Windows.Data.ListCollectionView)
            Me._LCVWrappedCommandsGroupedByMR = value
            Me.OnPropertyChanged("LCVWrappedCommandsGroupedByMR")
        End Set
    End Property

    ''' <summary>
    ''' Built once at the end of InitAsync. Add and Remove do not update it afterwards.
    ''' </summary>
    Dim _AllWrappedCommands As ObservableCollection(Of ClsCommandWrapper)
    Public Property AllWrappedCommands() As ObservableCollection(Of ClsCommandWrapper)
        Get
            Return Me._AllWrappedCommands
        End Get
        Set(ByVal value As ObservableCollection(Of ClsCommandWrapper))
            Me._AllWrappedCommands = value
        End Set
    End Property

#End Region


#Region "LOCAL UTILITIES"

    ''' <summary>
    ''' Passes the call to each wrapper in collection order. The first exception ends the loop, so
    ''' the remaining wrappers are skipped.
    ''' </summary>
    Public Sub BrowseForAlignmentID()
        Dim Method As String = String.Format("{0} - {1}", ConstClassName, "BrowseForAlignmentID")
        Try
            For Each WPP As ClsPPWrapper In Me
                WPP.BrowseForAlignmentID()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Return for given ID ClsCommandWrapper
    ''' </summary>
    Public Function FindFeatureByID(ByVal _ID As String) As ClsCommandWrapper
        ' Searches the wrappers in collection order and returns the first match. After
        ' CreateAsync, that means the active program's commands are searched first. A Nothing _ID
        ' throws at ToUpper, the message is shown, and Nothing is returned.
        Dim Method As String = String.Format("{0} - {1}", ConstClassName, "FindFeatureByID")
        Dim FWrapped As ClsCommandWrapper = Nothing
        Try
            For Each WPP As ClsPPWrapper In Me
                If Not WPP Is Nothing Then
                    ' The key is upper-cased first, so "pln1" is looked up as "PLN1". On a miss,
                    ' TryGetValue sets FWrapped back to Nothing. When the ?. chain stops at a
                    ' missing WrappedCommands or dictionary, FWrapped keeps its earlier value,
                    ' which is Nothing because any hit has already returned.
                    WPP.WrappedCommands?.CommandIdDictionary?.TryGetValue(_ID.ToUpper, FWrapped)
                    If Not FWrapped Is Nothing Then
                        Return FWrapped
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return FWrapped
    End Function

    ''' <summary>
    ''' Return true if no duplicates exist in the module 
    ''' </summary>
    Public Function IsGoodToExport() As Boolean
        ' Gathers every wrapper's DuplicateFeaturesList and returns True only if the total is
        ' zero. With two programs holding 0 and 1 duplicates, ObjCol.Count is 1 and the result is
        ' False. An empty collection gives True. An exception, such as a wrapper whose
        ' WrappedCommands is Nothing, leaves Check False.
        Dim Method As String = String.Format("{0} - {1}", ConstClassName, "IsGoodToExport")
        Dim ObjCol As List(Of ClsCommandWrapper)
        Dim Check As Boolean = False
        Try
            ObjCol = New List(Of ClsCommandWrapper)
            For Each WPP As ClsPPWrapper In Me
                If Not WPP.WrappedCommands.DuplicateFeaturesList Is Nothing Then
                    ObjCol.AddRange(WPP.WrappedCommands.DuplicateFeaturesList)
                End If
            Next
            If ObjCol.Count = 0 Then
                Check = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return Check
    End Function

#End Region


#Region "INTERFACE IPartPrograms Members"

    Public Sub CloseAll() Implements PCDLRN.IPartPrograms.CloseAll
        Throw New System.NotImplementedException()
    End Sub

    Private Function IPartPrograms_Item(ByVal NameorNum As Object) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.Item
        Throw New System.NotImplementedException()
    End Function

    ''' <summary>
    ''' Accepts either a ClsPPWrapper or anything PartPrograms.Item accepts. Either way, the program
    ''' is closed and its wrapper leaves both lists. It returns False when PartPrograms is Nothing
    ''' or Item gives Nothing, and True otherwise.
    ''' </summary>
    Public Overloads Function Remove(ByVal NameorNum As Object) As Boolean Implements PCDLRN.IPartPrograms.Remove
        Dim Method As String = String.Format("{0} - {1}", ConstClassName, "Remove")
        Try
            ' The exact type is compared, so a subclass of ClsPPWrapper is passed on to
            ' PartPrograms.Item as a name or index.
            If NameorNum.GetType Is GetType(ClsPPWrapper) Then
                Dim PP As PCDLRN.PartProgram = TryCast(NameorNum, ClsPPWrapper).PP
                PP.Close()
                ' The wrapper leaves WrappedPPList and this collection; it stays in
                ' AllWrappedCommands.
                Me.WrappedPPList.Remove(TryCast(NameorNum, ClsPPWrapper))
                MyBase.Remove(TryCast(NameorNum, ClsPPWrapper))
            ElseIf Not Me.PartPrograms Is Nothing Then
                ' This branch needs PartPrograms, which only the public constructor sets.
                Dim PP As PCDLRN.PartProgram = Me.PartPrograms.Item(NameorNum)
                If PP Is Nothing Then Return False
                ' The wrapper is matched by FullName in this collection while the program is still
                ' open, before PP.Close runs. If nothing matches, the program is still closed and
                ' True is returned.
                Dim WPP As ClsPPWrapper = (From x In Me Where String.Equals(x.FullName, PP.FullName)).FirstOrDefault
                PP.Close()
                If Not WPP Is Nothing Then
                    Me.WrappedPPList?.Remove(WPP)
                    MyBase.Remove(WPP)
                End If
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Throw New System.NotImplementedException()
    End Function

    Public Function Open(ByVal FileName As String, ByVal MachineName As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.Open
        Throw New System.NotImplementedException()
    End Function

    ''' <summary>
    ''' Creates the program in the host and wraps it. No exception is caught here. PartPrograms must
    ''' not be Nothing, which rules out an instance built through CreateAsync. The new wrapper's
    ''' commands are not added to AllWrappedCommands or the list views.
    ''' </summary>
    Public Overloads Function Add(ByVal Name As String, ByVal Units As PCDLRN.UNITTYPE, ByVal Machine As String, ByVal ProbeFile As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.Add
        Dim _PP As PCDLRN.PartProgram
        Dim _WPP As ClsPPWrapper
        Me.PartPrograms.Add(Name, Units, Machine, ProbeFile)
        ' The new program is taken as the last item, Item(Count), using the host's 1-based index.
        _PP = Me.PartPrograms.Item(Me.PartPrograms.Count)
        ' This wrapper is built without a parent argument, so WParent is set separately below.
        _WPP = New ClsPPWrapper(_PP)

        ' *** CREATE EMPTY LIST
        If Me.WrappedPPList Is Nothing Then Me.WrappedPPList = New List(Of ClsPPWrapper)

        ' *** FILL 
        _WPP.WParent = Me
        ' The wrapper goes into WrappedPPList and into this collection, so loops over Me, as
        ' in FindFeatureByID and IsGoodToExport, see it.
        Me.WrappedPPList.Add(_WPP)
        MyBase.Add(_WPP)

        Return _PP
    End Function

    Public Function OpenRoutine(ByVal FileName As String, ByVal CadFileName As String, ByVal MachineName As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.OpenRoutine
        Throw New System.NotImplementedException()
    End Function

    Public Function OpenInspectionPlan(ByVal FileName As String, ByVal CadFileName As String, ByVal PlanFileName As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.OpenInspectionPlan
        Throw New System.NotImplementedException()
    End Function

    Public Function CreateRoutine(ByVal FileName As String, ByVal CadFileName As String, ByVal MachineName As String, ByVal ProbeFile As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.CreateRoutine
        Throw New System.NotImplementedException()
    End Function

    Public Function CreateRoutineFromInspectionPlan(ByVal FileName As String, ByVal CadFileName As String, ByVal PlanFileName As String, ByVal MachineName As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.CreateRoutineFromInspectionPlan
        Throw New System.NotImplementedException()
    End Function

    Public Function CreateInspectionPlan(ByVal FileName As String, ByVal CadFileName As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.CreateInspectionPlan
        Throw New System.NotImplementedException()
    End Function

    Public Function CreateInspectionPlanFromPlanXml(ByVal FileName As String, ByVal CadFileName As String, ByVal PlanXmlFile As String) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.CreateInspectionPlanFromPlanXml
        Throw New System.NotImplementedException()
    End Function

    Public Function OpenEx(ByVal FileName As String, ByVal MachineName As String, ByVal IncludeCAD As Boolean, ByRef out_StatusCode As PCDLRN.OpenRoutineStatus) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.OpenEx
        Throw New System.NotImplementedException()
    End Function

    Public Function OpenRoutineEx(ByVal FileName As String, ByVal CadFileName As String, ByVal MachineName As String, ByRef out_StatusCode As PCDLRN.OpenRoutineStatus) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms.OpenRoutineEx
        Throw New System.NotImplementedException()
    End Function

    Public Function GetMiniRoutineInfoList(ByVal RoutineFullPath As String) As PCDLRN.MiniroutineInfoList Implements PCDLRN.IPartPrograms.GetMiniRoutineInfoList
        Throw New System.NotImplementedException()
    End Function

    Public Function GetMarkedSetInfoList(ByVal RoutineFullPath As String) As PCDLRN.MarkedSetInfoList Implements PCDLRN.IPartPrograms.GetMarkedSetInfoList
        Throw New System.NotImplementedException()
    End Function

    Public Function _Item(ByVal NameorNum As Object) As PCDLRN.PartProgram Implements PCDLRN.IPartPrograms._Item
        Return Me.PartPrograms._Item(NameorNum)
    End Function

    ''' <summary>
    ''' Shadows the collection Count. While PartPrograms is set, it reports the host's program
    ''' count, which can differ from the wrappers held. For example, if the constructor stopped
    ''' after two of three programs, Count is 3 while MyBase.Count is 2.
    ''' </summary>
    Public Shadows ReadOnly Property Count() As Integer Implements PCDLRN.IPartPrograms.Count
        Get
            If Me.PartPrograms Is Nothing Then
                Return MyBase.Count
            Else
                Return Me.PartPrograms.Count
            End If
        End Get
    End Property

    Public ReadOnly Property Application() As PCDLRN.Application Implements PCDLRN.IPartPrograms.Application
        Get
            Throw New System.NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property Parent() As PCDLRN.Application Implements PCDLRN.IPartPrograms.Parent
        Get
            Throw New System.NotImplementedException()
        End Get
    End Property

    Public Property NewEnum() As Object Implements PCDLRN.IPartPrograms.NewEnum
        Get
            Throw New System.NotImplementedException()
        End Get
        Set(ByVal value As Object)
            Throw New System.NotImplementedException()
        End Set
    End Property

    Public Function MigrateRoutine(ByVal FileName As String, ByVal MachineName As String, ByVal MigratedWithReportPath As String, ByVal MigratedWithoutReportPath As String, ByRef out_StatusCode As OpenRoutineStatus) As Integer Implements IPartPrograms.MigrateRoutine
        Throw New NotImplementedException()
    End Function

    Public Function Add2(Name As String, Units As UNITTYPE, STANDARD As GDTTYPE, Machine As String, ProbeFile As String) As PartProgram Implements IPartPrograms.Add2
        Throw New NotImplementedException()
    End Function

#End Region

#Region "ASYNC CREATION"

    ''' <summary>
    ''' Returns the new instance even when InitAsync returns False after cancellation or an error.
    ''' In that case it may hold only some of the programs, and AllWrappedCommands and both views
    ''' may be Nothing.
    ''' </summary>
    Public Shared Async Function CreateAsync(ByVal isCreateWrappedCommands As Boolean, ByVal partPrograms As PCDLRN.IPartPrograms, ByVal progress As IProgress(Of ClsStatusBarInfo), ByVal ct As CancellationToken) As Task(Of ClsPPsWrapper)
        Dim NewWrapper As ClsPPsWrapper = New ClsPPsWrapper(isCreateWrappedCommands)
        Await NewWrapper.InitAsync(partPrograms, isCreateWrappedCommands, progress, ct)
        Return NewWrapper
    End Function

    Private Async Function InitAsync(ByVal PPs As PCDLRN.IPartPrograms, ByVal CreateCommands As Boolean, ByVal progress As IProgress(Of ClsStatusBarInfo), ByVal ct As CancellationToken) As Task(Of Boolean)
        Dim Method As String = String.Format("{0} - {1}", ConstClassName, "InitAsync")
        Try
            ' DirectCast throws InvalidCastException when the argument is not a
            ' PCDLRN.PartPrograms. That exception is shown by the general handler below.
            PPs = DirectCast(PPs, PCDLRN.PartPrograms)
            Me.WrappedPPList = New List(Of ClsPPWrapper)
            ' Read once and used for two things: to skip the active program in the loop, and to
            ' choose ActiveMessprogrammWrapper at the end.
            Dim ActiveFullName As String = PPs.Parent.ActivePartProgram?.FullName

            ' *** ACTIVE PART PROGRAM FIRST
            If Not PPs.Parent.ActivePartProgram Is Nothing Then
                ' Wrapping the active program first puts it at the front of both lists and of
                ' AllWrappedCommands. That also stores the wrapper ActiveWrappedPP returns while
                ' PartPrograms is Nothing.
                Dim ActiveWPP As ClsPPWrapper = Await ClsPPWrapper.CreateAsync(Me, CreateCommands, PPs.Parent.ActivePartProgram, progress, ct)
                Me._ActiveWrappedPP = ActiveWPP
                Me.WrappedPPList.Add(ActiveWPP)
                Me.Add(ActiveWPP)
            End If

            ' *** ALL OTHER PART PROGRAMS
            For I = 1 To PPs.Count
                ' Cancellation is checked once before each program. When it fires, the
                ' OperationCanceledException handler returns False, keeps the wrappers already
                ' made, and skips building AllWrappedCommands and the views.
                ct.ThrowIfCancellationRequested()
                Dim PP As PCDLRN.PartProgram = PPs.Item(I)
                ' Every program whose FullName equals the active one is skipped, so no second
                ' wrapper shares that name. With no active program, ActiveFullName is Nothing and
                ' only a program with a Nothing FullName would be skipped.
                If Not String.Equals(PP.FullName, ActiveFullName) Then
                    Dim WrappedPP As ClsPPWrapper = Await ClsPPWrapper.CreateAsync(Me, CreateCommands, PP, progress, ct)
                    Me.WrappedPPList.Add(WrappedPP)
                    Me.Add(WrappedPP)
                End If
            Next

            ' Concatenates the commands of each wrapper in WrappedPPList order, skipping wrappers
            ' whose WrappedCommands is Nothing.
            Me.AllWrappedCommands = New ObservableCollection(Of ClsCommandWrapper)(Me.WrappedPPList.Where(Function(WPP) WPP.WrappedCommands IsNot Nothing).SelectMany(Function(WPP) WPP.WrappedCommands))
            ' Two separate ListCollectionView objects over one collection, so sorting or filtering
            ' one does not change the other.
            Me.LCVWrappedCommands = New System.Windows.Data.ListCollectionView(Me.AllWrappedCommands)
            Me.LCVWrappedCommandsGroupedByMR = New System.Windows.Data.ListCollectionView(Me.AllWrappedCommands)
            ' Groups each command by the Name of the object in its WPP property. All commands of
            ' one program therefore fall into one group.
            Dim GroupPath As String = String.Format("{0}.{1}", "WPP", "Name")
            Me.LCVWrappedCommandsGroupedByMR.GroupDescriptions.Add(New System.Windows.Data.PropertyGroupDescription(GroupPath))
            ' SingleOrDefault cannot meet two matches here, because the loop skipped every program
            ' sharing the active FullName. The result is Nothing when no program was active.
            Me.ActiveMessprogrammWrapper = (From x In Me Where String.Equals(x.FullName, ActiveFullName)).SingleOrDefault
            Return True
        Catch ex As OperationCanceledException
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, Method, MessageBoxButton.OK, MessageBoxImage.Warning)
            Return False
        End Try
    End Function

#End Region

End Class
