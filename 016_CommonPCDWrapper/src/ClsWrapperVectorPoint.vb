' Provides two small coordinate types around PCDLRN.PointData. Point copies X, Y and Z out of a
' PointData and raises PropertyChanged on every coordinate change. It converts back either to a
' new PointData object or to a SOLLETIX point. Vector keeps a reference to its PointData and reads
' I, J and K from it only when formatted.
Option Explicit On
Option Strict On

Imports System.Windows

Public Class Point
    Implements ComponentModel.INotifyPropertyChanged

#Region "Felder"

    ''' <summary>
    ''' These hold NaN until set; the constructor assigns all three through the properties.
    ''' </summary>
    Private _X As Double = Double.NaN
    Private _Y As Double = Double.NaN
    Private _Z As Double = Double.NaN

#End Region 'Felder

#Region "Methoden"

    Public Sub New(_XYZ As PCDLRN.PointData)
        X = _XYZ.X
        Y = _XYZ.Y
        Z = _XYZ.Z
    End Sub

    Public Overrides Function ToString() As String
        ' Each value is right-aligned in 10 characters with four decimals, so X = 2 gives "
        ' 2.0000".
        Return String.Format("XYZ ({0,10:0.0000},{1,10:0.0000},{2,10:0.0000})", X, Y, Z)
    End Function

    Public Function ToPcdPointData() As PCDLRN.PointData
        Dim CallerID As String = $"{NameOf(Point)} - {NameOf(ToPcdPointData)}"
        Dim _PCDPoint As PCDLRN.PointData = Nothing
        Try
            ' CreateObject instantiates the PointData by its COM ProgID. If that or a later
            ' assignment fails, a warning is shown and the method returns Nothing or the partly
            ' filled object.
            _PCDPoint = CType(CreateObject("PCDLRN.PointData"), PCDLRN.PointData)
            _PCDPoint.X = X
            _PCDPoint.Y = Y
            _PCDPoint.Z = Z
            Return _PCDPoint
        Catch ex As Exception
            MessageBox.Show(ex.Message, CallerID, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return _PCDPoint
    End Function

    Public Function ToSolletixPoint() As Common.Math.SOLLETIX.Point
        Dim CallerID As String = $"{NameOf(Point)} - {NameOf(ToSolletixPoint)}"
        Dim _SolletixPoint As Common.Math.SOLLETIX.Point = Nothing
        Try
            ' A failing construction is shown as a warning, and the initial value is returned
            ' instead.
            _SolletixPoint = New Math.SOLLETIX.Point(X, Y, Z)
            Return _SolletixPoint
        Catch ex As Exception
            MessageBox.Show(ex.Message, CallerID, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return _SolletixPoint
    End Function

#End Region 'Methoden

#Region "Eigenschaften"

    Public Property X As Double
        Get
            Return _X
        End Get
        Set(value As Double)
            _X = value
            OnPropertyChanged("X")
        End Set
    End Property
    Public Property Y As Double
        Get
            Return _Y
        End Get
        Set(value As Double)
            _Y = value
            OnPropertyChanged("Y")
        End Set
    End Property
    Public Property Z As Double
        Get
            Return _Z
        End Get
        Set(value As Double)
            _Z = value
            OnPropertyChanged("Z")
        End Set
    End Property

    Public ReadOnly Property Length As Double
        Get
            ' Euclidean distance from the origin, so (3, 4, 0) gives 5; any NaN coordinate makes
            ' the result NaN.
            Return System.Math.Sqrt(X * X + Y * Y + Z * Z)
        End Get
    End Property

#End Region 'Eigenschaften

#Region "Ereignisse"

    Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

#End Region 'Ereignisse

End Class

Public Class Vector
#Region "Felder"

    ''' <summary>
    ''' Held by reference, so ToString shows the current I, J and K of the shared PointData.
    ''' </summary>
    Private IJK As PCDLRN.PointData

#End Region 'Felder

#Region "Methoden"

    Public Sub New(_IJK As PCDLRN.PointData)
        Me.IJK = _IJK
    End Sub

    Public Overrides Function ToString() As String
        Return String.Format("IJK ({0,10:0.0000000},{1,10:0.0000000},{2,10:0.0000000})", IJK.I, IJK.J, IJK.K)
    End Function

#End Region 'Methoden

#Region "Eigenschaften"

#End Region 'Eigenschaften

End Class
