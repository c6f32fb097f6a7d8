' Wraps a PCDLRN collection of CAD points on a surface. The interface members delegate to the
' wrapped collection, and the constructor creates one ClsWrapperCadPointOnSurface per point and
' adds it to this observable collection for binding. Each wrapper gets an ID built from the
' polyline ID and the point's 1-based position, and it also receives the polyline ID and index.
' CreateAsync runs that same constructor on a thread-pool thread.
Imports PCDLRN
Imports System.Collections.ObjectModel
Imports System.Windows

Public Class ClsWrapperCadPointsOnSurface
  Inherits ObservableCollection(Of ClsWrapperCadPointOnSurface)
  Implements CadPointsOnSurface

  Private Const ConstClassName As String = NameOf(ClsWrapperCadPointsOnSurface)
#Region "Contructor"

  Public Sub New()
  End Sub
  Private PolyLineID As String
  ''' <summary>
  ''' Errors are shown in a message box and swallowed. A failure partway through the loop leaves in
  ''' place the wrappers added so far.
  ''' </summary>
  Public Sub New(_CadPointsOnSurface As CadPointsOnSurface, _PolyLineID As String, _I As Integer)
    Dim CSub As String = String.Format("{0} - Sub New()", ConstClassName)
    Try
      Dim Tmp = Now
      CadPointsOnSurface = _CadPointsOnSurface
      PolyLineID = _PolyLineID
      ' Count and Item read the wrapped PCDLRN collection, which is 1-based, so this line depends
      ' on the assignment above. With PolyLineID PL_3, the second point gets ID PL_3_2.
      For i = 1 To Count
        Dim CadPoint As CadPointOnSurface = Item(i)
        Dim CPWrapper As New ClsWrapperCadPointOnSurface(CadPoint) With {
          .ID = $"{_PolyLineID}_{i}",
          .CadPolyLineOnSurfaceID = _PolyLineID,
          .CadPolyLineIndex = _I
        }
        MyBase.Add(CPWrapper)
      Next
    Catch ex As Exception
      MessageBox.Show(ex.Message, CSub, MessageBoxButton.OK, MessageBoxImage.Warning)
    End Try
  End Sub
#End Region

  Public Property CadPointsOnSurface As CadPointsOnSurface

  Public Overrides Function ToString() As String
    Return $"Count={Count}"
  End Function
  ''' <summary>
  ''' Returns the PCDLRN point, not its wrapper, and hides the Item member of the inherited
  ''' collection.
  ''' </summary>
  Public Shadows Function Item(Num As Integer) As CadPointOnSurface Implements PCDLRN.CadPointsOnSurface.Item
    Return CadPointsOnSurface.Item(Num)
  End Function
  Public Overloads Function _Item(Num As Integer) As CadPointOnSurface Implements PCDLRN.CadPointsOnSurface._Item
    Return CadPointsOnSurface._Item(Num)
  End Function
  Public ReadOnly Property Application As PCDLRN.Application Implements CadPointsOnSurface.Application
    Get
      Return CadPointsOnSurface.Application
    End Get
  End Property
  ''' <summary>
  ''' Reports the wrapped collection's count, not the number of wrappers added. ToString shows this
  ''' value.
  ''' </summary>
  Public ReadOnly Property Count As Integer Implements CadPointsOnSurface.Count
    Get
      Return CadPointsOnSurface.Count
    End Get
  End Property
  Public Property NewEnum As Object Implements CadPointsOnSurface.NewEnum
    Get
      Return CadPointsOnSurface.NewEnum
    End Get
    Set(value As Object)
      CadPointsOnSurface.NewEnum = value
    End Set
  End Property
  Public ReadOnly Property Parent As CadPolyLineOnSurface Implements CadPointsOnSurface.Parent
    Get
      Return CadPointsOnSurface.Parent
    End Get
  End Property

  Public Shared Async Function CreateAsync(
    _CadPointsOnSurface As CadPointsOnSurface,
    _PolyLineID As String,
    _I As Integer,
    Optional cancellationToken As System.Threading.CancellationToken = Nothing) As Task(Of ClsWrapperCadPointsOnSurface)

    ' The token only stops the work from starting. The constructor catches its own exceptions, so
    ' a failure inside it does not fault this task.
    Return Await Task.Run(Function() New ClsWrapperCadPointsOnSurface(_CadPointsOnSurface, _PolyLineID, _I), cancellationToken)
  End Function
End Class
