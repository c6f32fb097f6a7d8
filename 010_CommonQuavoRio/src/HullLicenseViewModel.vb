' Holds one license entry, made of a product family, a feature name and whether that feature is
' licensed, and notifies listeners through PropertyChanged when any of the three is set. Each
' setter stores the value in its backing field and then calls OnPropertyChanged with the
' property's name, so a bound WPF view can refresh. The event fires on every set, even when the
' new value equals the old one.
Imports System
Imports System.ComponentModel
Imports System.Windows

Public Class HullLicenseViewModel
    Implements INotifyPropertyChanged
    '*****************************************************************************************************
    '
    '                     PRIVATE VARIABLES
    '
    '*****************************************************************************************************
    Private Const ConstClassName As String = "HullLicenseViewModel"

    Private _ProductFamily As String
    Private _Feature As String
    Private _IsLicensed As Boolean

    '*****************************************************************************************************
    '
    '                     CONSTRUCTOR
    '
    '*****************************************************************************************************
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The parameters share names with the private fields and hide them inside this method, so the
    ''' code uses Me.ProductFamily and the other properties to route each value through its setter.
    ''' </summary>
    Public Sub New(_ProductFamily As String, _Feature As String, _IsLicensed As Boolean)
        Try
            Me.ProductFamily = _ProductFamily
            Me.Feature = _Feature
            Me.IsLicensed = _IsLicensed

        Catch ex As Exception
            ' An exception is shown in a message box instead of being rethrown, so the object is
            ' still created, possibly with some properties left at their defaults; the caption
            ' reads "HullLicenseViewModel - Sub New()".
            Dim strCaption As String = $"{ConstClassName} - Sub New()"
            MessageBox.Show(ex.Message, strCaption, MessageBoxButton.OK, MessageBoxImage.Exclamation)

        End Try

    End Sub

    '*****************************************************************************************************
    '
    '                     PUBLIC PROPERTIES
    '
    '*****************************************************************************************************
    Public Property ProductFamily As String
        Get
            Return Me._ProductFamily
        End Get
        Set(value As String)
            Me._ProductFamily = value
            OnPropertyChanged("ProductFamily")
        End Set
    End Property

    Public Property Feature As String
        Get
            Return Me._Feature
        End Get
        Set(value As String)
            Me._Feature = value
            OnPropertyChanged("Feature")
        End Set
    End Property

    Public Property IsLicensed As Boolean
        Get
            Return Me._IsLicensed
        End Get
        Set(value As Boolean)
            Me._IsLicensed = value
            OnPropertyChanged("IsLicensed")
        End Set
    End Property

    '*****************************************************************************************************
    '
    '                     PUBLIC EVENTS
    '
    '*****************************************************************************************************
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        ' RaiseEvent does nothing when no handler is subscribed, so the setters can run safely
        ' during construction, before any binding attaches.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub


End Class
