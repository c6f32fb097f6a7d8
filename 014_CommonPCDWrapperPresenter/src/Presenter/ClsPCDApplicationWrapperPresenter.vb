' Serves as a dockable pane view model around a WrapperPCDApplication, giving the view two
' commands and the pane state that AvalonDock binds to. Both commands build a message carrying
' this instance and send it through WeakReferenceMessenger.Default, whose Send calls registered
' recipients synchronously. So closing or showing the pane is done by whoever receives the
' message, not here. Every pane property setter except ContentId raises PropertyChanged with its
' own name. The constructor taking a wrapper gives the pane its title and icon; the parameterless
' one leaves wrapper and icon Nothing.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports AvalonDock.Presentation.ViewModel

Imports CommunityToolkit.Mvvm.Messaging

Imports Common.BasisKlassen.DateHelper
Imports Common.Helper
Imports Common.PCDWrapper
Imports Common.PCDWrapperPresenter.Messages

Namespace Presenter
    Public Class ClsPCDApplicationWrapperPresenter
        Implements IAvalonPane, INotifyPropertyChanged

        ''' <summary>
        ''' Defaults to DateTime.MinValue; nothing in this class assigns it, so any other value is
        ''' set from outside.
        ''' </summary>
        Public Property DateTimeAtStart As DateTime = DateTime.MinValue
        ''' <summary>
        ''' Prefixes the captions of error boxes and the trace lines written by the commands.
        ''' </summary>
        Private Const ConstClassName As String = "ClsPCDApplicationWrapperPresenter"

#Region "Klassenvariablen "
        Private _PCDApplicationWrapper As WrapperPCDApplication
#End Region

#Region "Klassenvariablen für Commands"
        Protected _Command_CloseDocument As nRelayCommand.RelayCommand
        Private _Command_ShowPartProgrammsWrapper As nRelayCommand.RelayCommand
#End Region

#Region "Konstruktoren"
        ''' <summary>
        ''' Leaves every field at its default, so PCDApplicationWrapper returns Nothing when this
        ''' constructor was used.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal _ApplicationWrapper As WrapperPCDApplication)
            MyBase.New()
            Dim strSubName As String = String.Format("{0} - Sub New()", ConstClassName)

            ' The steps run in order, so if loading the icon throws, the wrapper and title are
            ' already set and only the icon stays Nothing. The error is shown in a box rather than
            ' rethrown, leaving a usable pane without an icon.
            Try
                _PCDApplicationWrapper = _ApplicationWrapper
                Title = "PC-DMIS Application Presenter Debug"
                ' The pack URI resolves the image as a resource of the CSVToPCDConverter assembly;
                ' a missing resource shows up as an exception caught below.
                IconSource = New BitmapImage(New Uri("pack://application:,,,/CSVToPCDConverter;component/Images/PCDApplication.png"))
            Catch ex As Exception
                MessageBox.Show(ex.Message, strSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try
        End Sub
#End Region

#Region "Properties"
        Public ReadOnly Property PCDApplicationWrapper As WrapperPCDApplication
            Get
                Return _PCDApplicationWrapper
            End Get
        End Property
#End Region

#Region "Commands"
        Public ReadOnly Property Command_CloseDocument As nRelayCommand.RelayCommand
            Get
                ' Created on first read and then cached, so every binding gets the same command
                ' object; CanExecute returns True, so the command is never disabled.
                If _Command_CloseDocument Is Nothing Then
                    _Command_CloseDocument = New nRelayCommand.RelayCommand(Sub() Command_CloseDocument_Execute(), Function() True)
                End If
                Return _Command_CloseDocument
            End Get
        End Property

        Private Sub Command_CloseDocument_Execute()
            Trace.WriteLine(String.Format("{0}- {1}", ConstClassName, "Command_CloseDocument"))
            ' The message carries this instance so the recipient knows which pane is meant;
            ' nothing here removes the pane or reads IsMessageProcessed afterwards.
            Dim message As New MessageClosePCDApplicationWrapperPresenter(Me)
            WeakReferenceMessenger.Default.Send(message)
        End Sub

        Public ReadOnly Property Command_ShowPartProgrammsWrapper As nRelayCommand.RelayCommand
            Get
                If _Command_ShowPartProgrammsWrapper Is Nothing Then
                    _Command_ShowPartProgrammsWrapper = New nRelayCommand.RelayCommand(Sub() Command_ShowPartProgrammsWrapper_Execute(), Function() True)
                End If
                Return _Command_ShowPartProgrammsWrapper
            End Get
        End Property

        ''' <summary>
        ''' Unlike the close command, exceptions thrown by recipients during Send are caught and
        ''' shown, and the trace line after the Try block is written whether Send succeeded or not.
        ''' </summary>
        Private Sub Command_ShowPartProgrammsWrapper_Execute()
            Dim strSubName As String = String.Format("{0} - {1}", ConstClassName, "Command_ShowPartProgrammsWrapper")
            Try

                Dim message As New MessageShowPCDApplicationWrapperPresenter(Me)
                WeakReferenceMessenger.Default.Send(message)

            Catch ex As Exception
                MessageBox.Show(ex.Message, strSubName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try

            Trace.WriteLine($"{NameOf(Command_ShowPartProgrammsWrapper)} Done at : {GetFormattedTime()}")
        End Sub
#End Region

#Region "INotifyPropertyChanged Implementation"
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        ''' <summary>
        ''' Overridable so a subclass can react to each change; the setters pass names as string
        ''' literals, which must match the property names exactly or bound views won't refresh.
        ''' </summary>
        Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
#End Region

#Region "IAvalonPane Properties"
        ''' <summary>
        ''' Plain auto-property, so setting it raises no PropertyChanged.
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
        ''' Replaced by the wrapper constructor's title; only the parameterless constructor keeps
        ''' this value.
        ''' </summary>
        Protected _Title As String = "MessprogrammWrapped Debug"

        Public Property CanClose As Boolean Implements IAvalonPane.CanClose
            Get
                Return Me._CanClose
            End Get
            Set(ByVal value As Boolean)
                Me._CanClose = value
                Me.OnPropertyChanged("CanClose")
            End Set
        End Property
        ''' <summary>
        ''' Defaults to True; CanClose is the only pane property here without Browsable(False), so
        ''' it stays visible in property grids.
        ''' </summary>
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
        Protected _IsVisible As Boolean = False
#End Region

    End Class
End Namespace
