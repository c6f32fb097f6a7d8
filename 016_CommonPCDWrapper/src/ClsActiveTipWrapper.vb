' Wraps a PC-DMIS ActiveTip behind IActiveTip. The tip ID, angle and radius are copied into local
' properties when the wrapper is built, so later reads return those copies rather than live
' values. The wrapped tip is kept only to answer GetShankVector. The identifier passed in lets
' Command look up the owning command again on demand.
Imports System.ComponentModel
Imports Common.Math.SOLLETIX
Imports PCDLRN
Imports System.Windows

Public Class ClsActiveTipWrapper
    Implements IActiveTip
    Implements INotifyPropertyChanged

#Region "Properties"
    ''' <summary>
    ''' Access to Active Styli
    ''' </summary>
    ''' <remarks></remarks>
    ReadOnly ActiveTip As ActiveTip
#End Region 'Properties

#Region "Constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Reaching this parameterless constructor hands control to the debugger; no fields are
        ' set, so the tip, identifier and vector all stay Nothing.
        System.Diagnostics.Debugger.Break()
    End Sub

    ''' <summary>
    ''' Constructor for a new Component
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal _Uid As ClsUID, _ActiveTip As ActiveTip)
        ' Uid is stored first, so even when the tip is Nothing the wrapper can still resolve its
        ' command, while the vector, tip ID, angle and radius keep their defaults. Any failure is
        ' shown in a warning box and not rethrown.
        Dim CurrentProcedureName As String = String.Format("{0} - Sub New()", "ClsActiveTipWrapper")
        Try
            Uid = _Uid
            If _ActiveTip Is Nothing Then Exit Sub
            ActiveTip = _ActiveTip
            ShankVector = New Vektor3
            ' The vector must exist before this call, because GetShankVector writes its I, J and K
            ' components through ByRef parameters.
            GetShankVector(ShankVector.I, ShankVector.J, ShankVector.K)
            TipID = ActiveTip.TipID
            Angle = ActiveTip.Angle
            Radius = ActiveTip.Radius
        Catch ex As Exception
            MessageBox.Show(ex.Message, CurrentProcedureName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

    End Sub

#End Region 'Constructor

#Region "Public Properties"

    Private _Uid As ClsUID

    Public Property Uid() As ClsUID
        Get
            Return _Uid
        End Get
        Set(ByVal Value As ClsUID)
            _Uid = Value
        End Set
    End Property


    Public ReadOnly Property Command() As Command
        Get
            ' Resolved through the identifier on every read rather than cached, so Uid must be
            ' set.
            Return Uid.FindCommandFromUid
        End Get
    End Property

    Private _ShankVector As Vektor3
    Public Property ShankVector() As Vektor3
        Get
            Return _ShankVector
        End Get
        Set(ByVal value As Vektor3)
            _ShankVector = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' For TipID "T1" and Angle 90 the text starts "T1 Angle=90 ", followed by the vector's own
        ' text.
        Return String.Format("{0} Angle={1} {2}",
                             TipID,
                             Angle,
                             ShankVector)
    End Function
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Public Function GetShankVector(ByRef I As Double, ByRef J As Double, ByRef K As Double) As Boolean Implements PCDLRN.IActiveTip.GetShankVector
        Return ActiveTip.GetShankVector(I, J, K)
    End Function

    Public Property TipID As String Implements IActiveTip.TipID

    Public Property Radius As Double Implements IActiveTip.Radius

    Private _Angle As String
    ''' <summary>
    ''' The angle is held as text: the setter converts with CStr and the getter converts back with
    ''' CDbl, and both use the current culture.
    ''' </summary>
    Public Property Angle As Double Implements IActiveTip.Angle
        Get
            Return CDbl(_Angle)
        End Get
        Set(ByVal value As Double)
            _Angle = CStr(value)
        End Set
    End Property

#End Region 'Methods


End Class
