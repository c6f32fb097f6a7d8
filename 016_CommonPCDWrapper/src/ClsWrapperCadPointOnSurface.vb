' Wraps one PCDLRN.CadPointOnSurface for use in WPF. The constructor copies the point's
' coordinates and normal once into local fields and builds Point, Vector and VP from them, so
' later changes on the source point are not reflected. Around those values the class keeps
' per-point analysis state that outside code fills in: ids and indexes, auto-line and retract
' geometry, final-move flags, the distances D1 to D4 and several classification flags. Only some
' setters raise PropertyChanged, so bound views refresh for those alone. Application and Parent
' still read through to the wrapped object.
Option Explicit On
Option Strict On

Imports System.Windows

<DebuggerDisplay("{ToString}")>
Public Class ClsWrapperCadPointOnSurface

    Implements PCDLRN.CadPointOnSurface, ComponentModel.INotifyPropertyChanged

#Region "Felder"

    ''' <summary>
    ''' Source object that Application and Parent read through, so both throw when the parameterless
    ''' constructor left it Nothing.
    ''' </summary>
    Private CadPointOnSurface As PCDLRN.CadPointOnSurface

    Private _ID As String
    Private _IndexInAllPoints As Integer = -1, _CadPolyLineOnSurfaceID As String, _CadPolyLineIndex As Integer = -1
    ''' <summary>
    ''' These start as empty instances rather than Nothing, so callers can read them before any
    ''' geometry is assigned.
    ''' </summary>
    Private _OnAutoLine As Math.SOLLETIX.VectorPoint = New Math.SOLLETIX.VectorPoint(), _OnRetractPrehitLine As Math.SOLLETIX.VectorPoint = New Math.SOLLETIX.VectorPoint()
    Private _LineMovePFPrehitToOnAutoLine As Math.SOLLETIX.Line = New Math.SOLLETIX.Line(), _LineMoveCFRetractToOnAutoLine As Math.SOLLETIX.Line = New Math.SOLLETIX.Line(), _LineCADPointToPointOnAutoLine As Math.SOLLETIX.Line = New Math.SOLLETIX.Line()
    Private _IsFinalMoveUpPossible As Boolean, _IsFinalMoveDownPossible As Boolean
    Private _CADPointAttribute As ENUM_CADPOINT_ATTRIBUTE = ENUM_CADPOINT_ATTRIBUTE.UNDEFINED
    Private _VP As Math.SOLLETIX.VectorPoint, _Point As Math.SOLLETIX.Point, _Vector As Math.SOLLETIX.Vektor3
    ''' <summary>
    ''' D1 to D4 hold NaN until assigned, so any arithmetic on an unassigned distance yields NaN.
    ''' </summary>
    Private _IsSelected As Boolean, _D1 As Double = Double.NaN
    Private _CADHandle As ClsCadHandleWrapper = Nothing
    Private _D2 As Double = Double.NaN, _D3 As Double = Double.NaN, _D4 As Double = Double.NaN

    Private _IsPointOnLine As Boolean, _IsHighestPoint As Boolean, _IsPointOnLineOfInterest As Boolean
    ''' <summary>
    ''' Copies of the coordinates and normal taken in the constructor; the matching interface
    ''' setters discard writes, so these values do not change afterwards.
    ''' </summary>
    Shadows _X As Double, _Y As Double, _Z As Double, _I As Double, _J As Double, _K As Double

#End Region 'Felder

#Region "Methoden"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The six fields must be filled before Point and Vector are built, because those read them
    ''' back through the X to K properties; VP then pairs the two.
    ''' </summary>
    Public Sub New(_CadPointOnSurface As PCDLRN.CadPointOnSurface)
        Try
            Me.CadPointOnSurface = _CadPointOnSurface

            _X = _CadPointOnSurface.X
            _Y = _CadPointOnSurface.Y
            _Z = _CadPointOnSurface.Z
            _I = _CadPointOnSurface.I
            _J = _CadPointOnSurface.J
            _K = _CadPointOnSurface.K

            _Point = New Math.SOLLETIX.Point(X, Y, Z)
            _Vector = New Math.SOLLETIX.Vektor3(I, J, K)

            _VP = New Math.SOLLETIX.VectorPoint(_Point, _Vector)

        Catch ex As Exception
            ' A failing read from the source is shown as a warning and swallowed, which leaves the
            ' remaining fields at 0 and Point, Vector and VP unset.
            MessageBox.Show(ex.Message, NameOf(ClsWrapperCADPolyLinesOnSurface), MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public Overrides Function ToString() As String
        ' Right-aligns the ID in 12 characters, the coordinates with three decimals in 8 and the
        ' normal with seven decimals in 10, so X = 1.5 shows as "   1.500" and rows line up in
        ' lists.
        Return $"{ID,12} - {"XYZ"}=[{X,8:F3},{Y,8:F3},{Z,8:F3}], {"IJK"}=[{I,10:F7},{J,10:F7},{K,10:F7}]"
    End Function

    Shadows Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Called by the notifying setters after the field is stored, so handlers already see the new
    ''' value.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

#End Region 'Methoden

#Region "Eigenschaften"

#Region "Eigene"

    Public Enum ENUM_CADPOINT_ATTRIBUTE
        UNDEFINED
        IS_POINT_ON_CIRCLE
        CIRCLE_POINT
    End Enum

    ''' <summary>
    ''' Eindeutige ID
    ''' </summary>
    Public Property ID As String
        Get
            Return _ID
        End Get
        Set(value As String)
            _ID = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to -1, as CadPolyLineIndex does, until outside code assigns a position.
    ''' </summary>
    Public Property IndexInAllPoints As Integer
        Get
            Return _IndexInAllPoints
        End Get
        Set(value As Integer)
            _IndexInAllPoints = value
        End Set
    End Property

    ''' <summary>
    ''' ID, IndexInAllPoints, this property, CadPolyLineIndex, the line and auto-line geometry and
    ''' the final-move flags raise no PropertyChanged, so a bound view does not refresh when they
    ''' change.
    ''' </summary>
    Public Property CadPolyLineOnSurfaceID As String
        Get
            Return _CadPolyLineOnSurfaceID
        End Get
        Set(value As String)
            _CadPolyLineOnSurfaceID = value
        End Set
    End Property

    Public Property CadPolyLineIndex As Integer
        Get
            Return _CadPolyLineIndex
        End Get
        Set(value As Integer)
            _CadPolyLineIndex = value
        End Set
    End Property

    Public Property OnAutoLine As Math.SOLLETIX.VectorPoint
        Get
            Return _OnAutoLine
        End Get
        Set(value As Math.SOLLETIX.VectorPoint)
            _OnAutoLine = value
        End Set
    End Property

    Public Property OnRetractPrehitLine As Math.SOLLETIX.VectorPoint
        Get
            Return _OnRetractPrehitLine
        End Get
        Set(value As Math.SOLLETIX.VectorPoint)
            _OnRetractPrehitLine = value
        End Set
    End Property

    Public Property LineMovePFPrehitToOnAutoLine As Math.SOLLETIX.Line
        Get
            Return _LineMovePFPrehitToOnAutoLine
        End Get
        Set(value As Math.SOLLETIX.Line)
            _LineMovePFPrehitToOnAutoLine = value
        End Set
    End Property

    Public Property LineMoveCFRetractToOnAutoLine As Math.SOLLETIX.Line
        Get
            Return _LineMoveCFRetractToOnAutoLine
        End Get
        Set(value As Math.SOLLETIX.Line)
            _LineMoveCFRetractToOnAutoLine = value
        End Set
    End Property

    Public Property LineCADPointToPointOnAutoLine As Math.SOLLETIX.Line
        Get
            Return _LineCADPointToPointOnAutoLine
        End Get
        Set(value As Math.SOLLETIX.Line)
            _LineCADPointToPointOnAutoLine = value
        End Set
    End Property

    Public Property IsFinalMoveUpPossible As Boolean
        Get
            Return _IsFinalMoveUpPossible
        End Get
        Set(value As Boolean)
            _IsFinalMoveUpPossible = value
        End Set
    End Property

    Public Property IsFinalMoveDownPossible As Boolean
        Get
            Return _IsFinalMoveDownPossible
        End Get
        Set(value As Boolean)
            _IsFinalMoveDownPossible = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to UNDEFINED until a caller classifies the point; each change is announced so bound
    ''' views update.
    ''' </summary>
    Public Property CADPointAttribute As ENUM_CADPOINT_ATTRIBUTE
        Get
            Return _CADPointAttribute
        End Get
        Set(value As ENUM_CADPOINT_ATTRIBUTE)
            _CADPointAttribute = value
            OnPropertyChanged(NameOf(CADPointAttribute))
        End Set
    End Property

    ''' <summary>
    ''' VP, Point and Vector have no setters; the constructor fixes them from the copied
    ''' coordinates.
    ''' </summary>
    Public ReadOnly Property VP As Math.SOLLETIX.VectorPoint
        Get
            Return _VP
        End Get
    End Property

    ''' <summary>
    ''' Bestehend aus X,Y,Z
    ''' </summary>
    Public ReadOnly Property Point As Math.SOLLETIX.Point
        Get
            Return _Point
        End Get
    End Property

    ''' <summary>
    ''' Bestehend aus I,J,K
    ''' </summary>
    Public ReadOnly Property Vector As Math.SOLLETIX.Vektor3
        Get
            Return _Vector
        End Get
    End Property

    ''' <summary>
    ''' Raises PropertyChanged under the literal name "IsSelected", while the other setters use
    ''' NameOf, so a rename must update this string by hand.
    ''' </summary>
    Public Property IsSelected As Boolean
        Get
            Return _IsSelected
        End Get
        Set(value As Boolean)
            _IsSelected = value
            OnPropertyChanged("IsSelected")
        End Set
    End Property

    Public Delegate Sub IsSelectedHasChangedEventHandler(ID As String)
    Public Event IsSelectedHasChanged As IsSelectedHasChangedEventHandler

    ''' <summary>
    ''' Abstand von der Basis des Constraint Peak aus zum aktuellen Ego
    ''' </summary>
    Public Property D1 As Double
        Get
            Return _D1
        End Get
        Set(value As Double)
            ' There is no equality check, so assigning the same value, including NaN, still raises
            ' PropertyChanged.
            _D1 = value
            OnPropertyChanged(NameOf(D1))
        End Set
    End Property

    ''' <summary>
    ''' Holds a wrapper around the point's CAD handle and stays Nothing until it is assigned from
    ''' outside.
    ''' </summary>
    Public Property CADHandle As ClsCadHandleWrapper
        Get
            Return _CADHandle
        End Get
        Set(value As ClsCadHandleWrapper)
            _CADHandle = value
            OnPropertyChanged(NameOf(CADHandle))
        End Set
    End Property

    ''' <summary>
    ''' Distanz zu Spline TL 1
    ''' </summary>
    Public Property D2 As Double
        Get
            Return _D2
        End Get
        Set(value As Double)
            _D2 = value
            OnPropertyChanged(NameOf(D2))
        End Set
    End Property

    ''' <summary>
    ''' Distanz zu Spline TL 2
    ''' </summary>
    Public Property D3 As Double
        Get
            Return _D3
        End Get
        Set(value As Double)
            _D3 = value
            OnPropertyChanged(NameOf(D3))
        End Set
    End Property

    ''' <summary>
    ''' Distanz zu Spline TL 3
    ''' </summary>
    Public Property D4 As Double
        Get
            Return _D4
        End Get
        Set(value As Double)
            _D4 = value
            OnPropertyChanged(NameOf(D4))
        End Set
    End Property

    Public Property IsPointOnLine As Boolean
        Get
            Return _IsPointOnLine
        End Get
        Set(value As Boolean)
            _IsPointOnLine = value
            OnPropertyChanged(NameOf(IsPointOnLine))
        End Set
    End Property

    ''' <summary>
    ''' IsPointOnLine, IsHighestPoint and IsPointOnLineOfInterest are independent flags; nothing
    ''' here keeps them consistent with one another or with CADPointAttribute.
    ''' </summary>
    Public Property IsHighestPoint As Boolean
        Get
            Return _IsHighestPoint
        End Get
        Set(value As Boolean)
            _IsHighestPoint = value
            OnPropertyChanged(NameOf(IsHighestPoint))
        End Set
    End Property

    Public Property IsPointOnLineOfInterest As Boolean
        Get
            Return _IsPointOnLineOfInterest
        End Get
        Set(value As Boolean)
            _IsPointOnLineOfInterest = value
            OnPropertyChanged(NameOf(IsPointOnLineOfInterest))
        End Set
    End Property

#End Region 'Eigene

    ''' <summary>
    ''' The setter body is empty, so assigning X through this class or through the
    ''' ICadPointOnSurface interface has no effect; the same holds for Y, Z, I, J and K.
    ''' </summary>
    Public Shadows Property X As Double Implements PCDLRN.ICadPointOnSurface.X
        Get
            Return _X
        End Get
        Set(value As Double)
        End Set
    End Property

    Public Shadows Property Y As Double Implements PCDLRN.ICadPointOnSurface.Y
        Get
            Return _Y
        End Get
        Set(value As Double)
        End Set
    End Property

    Public Shadows Property Z As Double Implements PCDLRN.ICadPointOnSurface.Z
        Get
            Return _Z
        End Get
        Set(value As Double)
        End Set
    End Property

    Public Shadows Property I As Double Implements PCDLRN.ICadPointOnSurface.I
        Get
            Return _I
        End Get
        Set(value As Double)
        End Set
    End Property

    Public Shadows Property J As Double Implements PCDLRN.ICadPointOnSurface.J
        Get
            Return _J
        End Get
        Set(value As Double)
        End Set
    End Property

    Public Shadows Property K As Double Implements PCDLRN.ICadPointOnSurface.K
        Get
            Return _K
        End Get
        Set(value As Double)
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the wrapped source on each read instead of using a copy taken in the
    ''' constructor.
    ''' </summary>
    Public Shadows ReadOnly Property Application As PCDLRN.Application Implements PCDLRN.ICadPointOnSurface.Application
        Get
            Return CadPointOnSurface.Application
        End Get
    End Property

    ''' <summary>
    ''' Like Application, this throws when no source was supplied.
    ''' </summary>
    Public Shadows ReadOnly Property Parent As PCDLRN.CadPointsOnSurface Implements PCDLRN.ICadPointOnSurface.Parent
        Get
            Return CadPointOnSurface.Parent
        End Get
    End Property

#End Region 'Eigenschaften

End Class
