' Wraps a PCDLRN CAD polyline on a surface so WPF can bind to it. The interface members are
' answered by the wrapped object. Its points are wrapped by ClsWrapperCadPointsOnSurface and shown
' through a ListCollectionView; when the instance comes from the constructor, they are also the
' items of this collection. CreateAsync builds the same object but wraps the points on a
' thread-pool thread. The write command finds the active part program's current command, opens an
' outer group and an inner group there, writes each point as a vector point into the inner group,
' and closes the groups in reverse order.
Imports Common.Localization.CSVConverterView.ViewModel
Imports PCDLRN
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Input
Imports Common.Helper.nRelayCommand

''' <summary>
''' The point wrappers are kept in WCadPoints. Only the constructor copies them into the inherited
''' collection; CreateAsync leaves the inherited collection empty.
''' </summary>
Public Class ClsWrapperCADPolyLineOnSurface
  Inherits ObservableCollection(Of ClsWrapperCadPointOnSurface)
  Implements CadPolyLineOnSurface, INotifyPropertyChanged


  Private Const ConstClassName As String = NameOf(ClsWrapperCADPolyLineOnSurface)

#Region "Public Properties"
  ''' <summary>
  ''' This is a view over WCadPoints, not over this collection. It is assigned once during
  ''' construction and raises no PropertyChanged, so a binding made before it is assigned will not
  ''' see it.
  ''' </summary>
  Private _LCV_CADPoints As ListCollectionView
  Public ReadOnly Property LCV_CADPoints As ListCollectionView
    Get
      Return _LCV_CADPoints
    End Get
  End Property

  Private _Localize As LocalizeCSV
  ''' <summary>
  ''' Raises PropertyChanged so that a binding to Localize sees a replaced value.
  ''' </summary>
  Public Property Localize As LocalizeCSV
    Get
      Return _Localize
    End Get
    Set(value As LocalizeCSV)
      _Localize = value
      OnPropertyChanged("Localize")
    End Set
  End Property

  Private _CadPolyLineOnSurface As CadPolyLineOnSurface
  ''' <summary>
  ''' Application, CadPoints, Closed and Parent all read through this object. It must be set before
  ''' any of them is used, and the parameterless constructor does not set it.
  ''' </summary>
  Public Property CadPolyLineOnSurface As CadPolyLineOnSurface
    Get
      Return _CadPolyLineOnSurface
    End Get
    Set(value As CadPolyLineOnSurface)
      _CadPolyLineOnSurface = value
    End Set
  End Property

  Private _WCadPoints As ClsWrapperCadPointsOnSurface
  Public Property WCadPoints As ClsWrapperCadPointsOnSurface
    Get
      Return _WCadPoints
    End Get
    Set(value As ClsWrapperCadPointsOnSurface)
      _WCadPoints = value
    End Set
  End Property
  Private _ID As String
  Public Property ID As String
    Get
      Return _ID
    End Get
    Set(value As String)
      _ID = value
    End Set
  End Property
  Private _Index As Integer
  Public Property Index As Integer
    Get
      Return _Index
    End Get
    Set(value As Integer)
      _Index = value
    End Set
  End Property
  Private _SelectedItems As ObservableCollection(Of ClsWrapperCadPointsOnSurface)
  Public Property SelectedItems As ObservableCollection(Of ClsWrapperCadPointsOnSurface)
    Get
      Return _SelectedItems
    End Get
    Set(value As ObservableCollection(Of ClsWrapperCadPointsOnSurface))
      _SelectedItems = value
    End Set
  End Property
#End Region

  ''' <summary>
  ''' Used by CreateAsync together with an object initializer.
  ''' </summary>
  Public Sub New()
  End Sub
#Region "Constructor"
  ''' <summary>
  ''' Any failure is shown in a message box and swallowed, which leaves a partly built instance. For
  ''' example, LCV_CADPoints stays Nothing if an earlier step throws.
  ''' </summary>
  Public Sub New(_CadPolyLineOnSurface As CadPolyLineOnSurface, _I As Integer)
    Try
      Me.CadPolyLineOnSurface = _CadPolyLineOnSurface
      Me.ID = $"PL_{_I}"
      ' CadPoints reads from the polyline assigned above, so the order of these lines matters. _I
      ' is passed on so that each point records its polyline index.
      WCadPoints = New ClsWrapperCadPointsOnSurface(CadPoints, ID, _I)
      For Each item As ClsWrapperCadPointOnSurface In WCadPoints
        MyBase.Add(item)
      Next
      ' TryCast yields Nothing when the resource is missing or is not a LocalizeCSV.
      Localize = TryCast(Windows.Application.Current.TryFindResource("AppLocalize"), LocalizeCSV)
      _LCV_CADPoints = New ListCollectionView(WCadPoints)
    Catch ex As Exception
      MessageBox.Show(ex.Message, "ClsWrapperCADPolyLinesOnSurface", MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
  End Sub
  ''' <summary>
  ''' Shows a message and then returns Nothing when the PCDLRN application or its active part
  ''' program is missing.
  ''' </summary>
  Private Function GetPartProgramm() As PartProgram
    Dim Rslt As PartProgram = Nothing
    Dim CSub As String = $"{ConstClassName} - {NameOf(GetPartProgramm)}"
    Try
      Dim PCD As IApplication = Application
      If PCD Is Nothing Then
        Throw New Exception($"{NameOf(PCD)} Is Nothing")
      Else
        Dim Pp As PartProgram = PCD.ActivePartProgram
        If Pp Is Nothing Then
          Throw New Exception($"{NameOf(Pp)} Is Nothing")
        Else
          Rslt = Pp
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, CSub, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
    Return Rslt
  End Function
  ''' <summary>
  ''' Returns Nothing when no part program is available. Otherwise it returns the program's current
  ''' command, which is where the write command inserts its groups.
  ''' </summary>
  Private Function GetCurrentCommand() As Command
    Dim Rslt As Command = Nothing
    Dim CSub As String = $"{ConstClassName} - {NameOf(GetCurrentCommand)}"
    Try

      Dim PP As PartProgram = GetPartProgramm()
      If PP Is Nothing Then
        Return Nothing
      Else
        Dim curCmd As Command = PP.Commands.CurrentCommand
        Rslt = curCmd
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, CSub, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
    Return Rslt
  End Function
  Public Overrides Function ToString() As String
    ' Example output: "Name=PL_2 Count=5 Closed=False". Count is taken from the wrapped points.
    Return $"Name={ID} Count={CadPoints.Count} Closed={Closed}"
  End Function

  Public ReadOnly Property Application As PCDLRN.Application Implements CadPolyLineOnSurface.Application
    Get
      Return CadPolyLineOnSurface.Application
    End Get
  End Property

  Public ReadOnly Property CadPoints As CadPointsOnSurface Implements CadPolyLineOnSurface.CadPoints
    Get
      Return CadPolyLineOnSurface.CadPoints
    End Get
  End Property

  ''' <summary>
  ''' The setter writes straight through to the wrapped polyline and raises no PropertyChanged.
  ''' </summary>
  Public Property Closed As Boolean Implements CadPolyLineOnSurface.Closed
    Get
      Return CadPolyLineOnSurface.Closed
    End Get
    Set(value As Boolean)
      CadPolyLineOnSurface.Closed = value
    End Set
  End Property

  Public ReadOnly Property Parent As CadPolyLinesOnSurface Implements CadPolyLineOnSurface.Parent
    Get
      Return CadPolyLineOnSurface.Parent
    End Get
  End Property

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  Protected Sub OnPropertyChanged(propertyName As String)
    RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
  End Sub
#End Region


  ''' <summary>
  ''' Unlike the constructor, this lets a failure propagate after the message box is shown, and it
  ''' does not add the point wrappers to the inherited collection.
  ''' </summary>
  Public Shared Async Function CreateAsync(
    _CadPolyLineOnSurface As CadPolyLineOnSurface,
    _I As Integer,
    Optional cancellationToken As System.Threading.CancellationToken = Nothing) As Task(Of ClsWrapperCADPolyLineOnSurface)

    Dim CSub As String = $"{ConstClassName} - {NameOf(CreateAsync)}"
    Try
      Dim CAD As New ClsWrapperCADPolyLineOnSurface With {
        .CadPolyLineOnSurface = _CadPolyLineOnSurface,
        .ID = $"PL_{_I}"
              }
      ' The points are wrapped on a thread-pool thread. The token only prevents that work from
      ' starting.
      CAD.WCadPoints = Await ClsWrapperCadPointsOnSurface.CreateAsync(cad.CadPoints, cad.ID, _I, cancellationToken)
      cad.Localize = TryCast(Windows.Application.Current.TryFindResource("AppLocalize"), LocalizeCSV)
      cad._LCV_CADPoints = New ListCollectionView(cad.WCadPoints)

      Return CAD
    Catch ex As Exception
      MessageBox.Show(ex.Message, CSub, MessageBoxButton.OK, MessageBoxImage.Warning)
      Throw
    End Try

  End Function

#Region "Kommandos"
  Private _Command_WriteCadPolyLineOnSurface As RelayCommand


  ''' <summary>
  ''' Created on first read and then reused.
  ''' </summary>
  Public ReadOnly Property Command_WriteCadPolyLineOnSurface As RelayCommand
    Get
      If _Command_WriteCadPolyLineOnSurface Is Nothing Then
        _Command_WriteCadPolyLineOnSurface = New RelayCommand(
          Async Sub(obj As Object)
            Dim CSub As String = $"{ConstClassName} - {NameOf(Command_WriteCadPolyLineOnSurface)}"
            Dim current As Window = Windows.Application.Current.MainWindow
            Try
              ' The wait cursor stays on the main window for the whole write. The Finally block
              ' restores the arrow even when the write fails.
              current.Cursor = Cursors.Wait
              ' The PCD calls run on a thread-pool thread. An exception thrown there surfaces at
              ' this Await and reaches the Catch below.
              Await Task.Run(
                Sub()
                  Dim curCmd As Command = GetCurrentCommand()
                  If curCmd Is Nothing Then
                    ' A missing current command is turned into an exception so that the Catch
                    ' reports it.
                    Throw New ArgumentNullException("curCmd")
                  Else
                    ' The outer group is named after the polyline; for example, ID PL_3 gives
                    ' PL_3_CadPolyLinesOnSurface. The command returned by the call is the starting
                    ' point for the next write.
                    Dim grpLines As ClsUID = New ClsUID(curCmd)
                    Dim curName = $"{ID}_CadPolyLinesOnSurface"
                    curCmd = grpLines.CreateAndWriteGroupToPCD(curCmd, curName)

                    ' The inner group is created from the command returned by the outer group, and
                    ' it carries the bare ID, such as PL_3.
                    Dim grpPL As ClsUID = New ClsUID(curCmd)
                    Dim curNamePL = ID
                    curCmd = grpPL.CreateAndWriteGroupToPCD(curCmd, curNamePL)
                    ' Each point is written with its own ID, for example PL_3_1.
                    For Each vektorpunkt In WCadPoints
                      vektorpunkt.VP.SchreibeVektorpunkt(curCmd, vektorpunkt.ID)
                    Next
                    ' The inner group is closed before the outer group, so the end-group commands
                    ' close in the reverse order of opening.
                    curCmd = grpPL.Group.CloseGroupAndPositionCursonBehindEndGroupCommand
                    grpLines.Group.CloseGroupAndPositionCursonBehindEndGroupCommand()
                  End If
                End Sub)
            Catch ex As Exception
              MessageBox.Show(ex.Message, CSub, MessageBoxButton.OK, MessageBoxImage.Warning)
            Finally
              current.Cursor = Cursors.Arrow
            End Try
          End Sub,
          Function() True)  ' Standardmäßig wird der Befehl immer ausgeführt
      End If
      Return _Command_WriteCadPolyLineOnSurface
    End Get
  End Property
#End Region

#Region "Sorting"
  Private _SortDirectionD1 As ListSortDirection
  ''' <summary>
  ''' Raises PropertyChanged so that bindings see the new direction.
  ''' </summary>
  Public Property SortDirectionD1 As ListSortDirection
    Get
      Return _SortDirectionD1
    End Get
    Set(value As ListSortDirection)
      _SortDirectionD1 = value
      OnPropertyChanged("SortDirectionD1")
    End Set
  End Property
  Protected _Command_Sorting As RelayCommand
  ''' <summary>
  ''' Created on first read, and its CanExecute always returns True.
  ''' </summary>
  Public ReadOnly Property Command_Sorting As RelayCommand
    Get
      If _Command_Sorting Is Nothing Then
        _Command_Sorting = New RelayCommand(
          Sub(obj)
            Dim CSub As String = $"{ConstClassName} - {NameOf(Command_Sorting)}"
          End Sub, Function() True)
      End If
      Return _Command_Sorting
    End Get
  End Property
#End Region


End Class
