' Serves as a dockable pane view model around a ClsPPWrapper, exposing it through a notifying
' property alongside the pane state that AvalonDock binds to. It has no commands and sends no
' messages of its own. Each pane property setter except ContentId raises PropertyChanged with its
' own name, keeping bound views current. The constructor taking a ClsPPWrapper sets the wrapped
' program, the title and the icon. The parameterless one leaves the wrapped program and the icon
' Nothing.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports AvalonDock.Presentation.ViewModel
Imports Common.PCDWrapper

Namespace Presenter
    Public Class ClsWrappedMessprogrammPresenter
        Implements IAvalonPane, INotifyPropertyChanged

        ''' <summary>
        ''' Defaults to DateTime.MinValue and is not assigned anywhere in this class.
        ''' </summary>
        Public Property DateTimeAtStart As DateTime = DateTime.MinValue
        Private Const ConstClassName As String = "ClsWrappedMessprogrammPresenter"

#Region "Klassenvariablen "
        Private _MessprogrammWrapped As ClsPPWrapper
#End Region

#Region "Konstruktoren"
        Public Sub New()
        End Sub

        Public Sub New(ByVal _Messprogramm As ClsPPWrapper)
            MyBase.New()
            Dim strSubName As String = String.Format("{0} - Sub New()", ConstClassName)


            ' The wrapped program is assigned before the icon, so a failing icon load still leaves
            ' a pane with its program and title. The exception is shown in a box rather than
            ' rethrown.
            Try
                ' Goes through the property, so PropertyChanged is raised, though during
                ' construction no handler can be attached yet.
                MessprogrammWrapped = _Messprogramm
                Title = "MessprogrammWrapped Debug"
                IconSource = New BitmapImage(New Uri("pack://application:,,,/CSVToPCDConverter;component/Images/PCD_MeasurementRoutine.png"))
            Catch ex As Exception
                MessageBox.Show(ex.Message, strSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try
        End Sub
#End Region

#Region "Properties"
        Public Property MessprogrammWrapped As ClsPPWrapper
            Get
                Return _MessprogrammWrapped
            End Get
            Set(value As ClsPPWrapper)
                ' Setting the same object again still raises PropertyChanged, because old and new
                ' values are not compared.
                _MessprogrammWrapped = value
                OnPropertyChanged("MessprogrammWrapped")
            End Set
        End Property
#End Region

#Region "Commands"
#End Region

#Region "INotifyPropertyChanged Implementation"
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        ''' <summary>
        ''' Subclasses may override to react to every property change; the string names passed in
        ''' must match the property names exactly, or bound views won't refresh.
        ''' </summary>
        Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
#End Region

#Region "IAvalonPane Properties"
        ''' <summary>
        ''' Auto-property without change notification, unlike the other pane properties.
        ''' </summary>
        Public Property ContentId As String Implements IAvalonPane.ContentId

        <Browsable(False)>
        Public Property IconSource As ImageSource Implements IAvalonPane.IconSource
            Get
                Return Me._IconSource
            End Get
            Set(ByVal value As ImageSource)
                Me._IconSource = value
                Me.OnPropertyChanged("IconSource")
            End Set
        End Property
        Protected _IconSource As ImageSource

        <Browsable(False)>
        Public Property IsSelected As Boolean Implements IAvalonPane.IsSelected
            Get
                Return Me._IsSelected
            End Get
            Set(ByVal value As Boolean)
                Me._IsSelected = value
                Me.OnPropertyChanged("IsSelected")
            End Set
        End Property
        Protected _IsSelected As Boolean

        <Browsable(False)>
        Public Property IsActive As Boolean Implements IAvalonPane.IsActive
            Get
                Return Me._IsActive
            End Get
            Set(ByVal value As Boolean)
                Me._IsActive = value
                Me.OnPropertyChanged("IsActive")
            End Set
        End Property
        Protected _IsActive As Boolean

        <Browsable(False)>
        Public Property Title As String Implements IAvalonPane.Title
            Get
                Return Me._Title
            End Get
            Set(ByVal value As String)
                Me._Title = value
                Me.OnPropertyChanged("Title")
            End Set
        End Property
        ''' <summary>
        ''' Same text the constructor assigns, so Title is identical whichever constructor is used.
        ''' </summary>
        Protected _Title As String = "MessprogrammWrapped Debug"

        <Browsable(False)>
        Public Property CanClose As Boolean Implements IAvalonPane.CanClose
            Get
                Return Me._CanClose
            End Get
            Set(ByVal value As Boolean)
                Me._CanClose = value
                Me.OnPropertyChanged("CanClose")
            End Set
        End Property
        Protected _CanClose As Boolean = True

        <Browsable(False)>
        Public Property IsVisible As Boolean Implements IAvalonPane.IsVisible
            Get
                Return Me._IsVisible
            End Get
            Set(ByVal value As Boolean)
                Me._IsVisible = value
                Me.OnPropertyChanged("IsVisible")
            End Set
        End Property
        ''' <summary>
        ''' Starts False; nothing in this class sets it to True.
        ''' </summary>
        Protected _IsVisible As Boolean = False
#End Region

    End Class
End Namespace
