' Abstract base for dockable pane view models, holding the IAvalonPane state that a docking view
' binds to. Each setter stores a private field and raises PropertyChanged through the inherited
' ObservableObject, so bound views update, and most setters skip unchanged values. Every property
' is marked Browsable(False), which hides it from designer property grids.
Imports AvalonDock.Presentation.AvalonBase
Imports CommunityToolkit.Mvvm.Input
Imports System.ComponentModel
Imports System.Windows.Media
Imports AvalonDock.Presentation.Messages


Namespace ViewModel
  
    ''' <summary>
    ''' AvalonDock View: Based on AvalonDock PanelHorizontal
    ''' Base class for Panels. This is a DocumentContent  or Dock Content
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class PaneViewModel
        Inherits BaseViewModel
        Implements IAvalonPane

        ''' <summary>
        ''' Resets the fields to the same values their initializers already give: no title, no
        ''' content id, not selected and not active.
        ''' </summary>
        Sub New()
            _title = Nothing
            _contentId = Nothing
            _isSelected = False
            _isActive = False
        End Sub

        Protected _title As String = Nothing
        <Browsable(False)>
        Public Property Title() As String Implements IAvalonPane.Title
            Get
                Return _title
            End Get
            Set(value As String)
                ' VB string comparison treats Nothing and "" as equal, so changing Title from
                ' Nothing to "" stores nothing and raises no notification.
                If _title <> value Then
                    _title = value
                    OnPropertyChanged("Title")
                End If
            End Set
        End Property

        Private _IconSource As ImageSource
        <Browsable(False)>
        Public Overridable Property IconSource() As ImageSource Implements IAvalonPane.IconSource
            Get
                Return _IconSource
            End Get
            Protected Set(ByVal value As ImageSource)
                ' Only derived classes can set the icon because the setter is Protected. It
                ' notifies on every assignment, even an equal one.
                _IconSource = value
                OnPropertyChanged("IconSource")
            End Set
        End Property

        Private _contentId As String = Nothing
        <Browsable(False)>
        Public Property ContentId() As String Implements IAvalonPane.ContentId
            Get
                Return _contentId
            End Get
            Set(value As String)
                ' Same string rule as Title: Nothing and "" count as equal here.
                If _contentId <> value Then
                    _contentId = value
                    OnPropertyChanged("ContentId")
                End If
            End Set
        End Property

        Private _isSelected As Boolean = False
        <Browsable(False)>
        Public Property IsSelected() As Boolean Implements IAvalonPane.IsSelected
            Get
                Return _isSelected
            End Get
            Set(value As Boolean)
                If _isSelected <> value Then
                    _isSelected = value
                    OnPropertyChanged("IsSelected")
                End If
            End Set
        End Property

        Private _isActive As Boolean = False
        <Browsable(False)>
        Public Property IsActive() As Boolean Implements IAvalonPane.IsActive
            Get
                Return _isActive
            End Get
            Set(value As Boolean)
                If _isActive <> value Then
                    _isActive = value
                    OnPropertyChanged("IsActive")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Has no initializer, so CanClose starts False until a derived class or a binding sets it.
        ''' </summary>
        Private _CanClose As Boolean
        <Browsable(False)>
        Public Property CanClose() As Boolean Implements IAvalonPane.CanClose
            Get
                Return _CanClose
            End Get
            Set(ByVal value As Boolean)
                If _CanClose <> value Then
                    _CanClose = value
                    OnPropertyChanged("CanClose")
                End If
            End Set
        End Property


        ''' <summary>
        ''' Panes start visible.
        ''' </summary>
        Private _IsVisible As Boolean = True
        <Browsable(False)>
        Public Property IsVisible() As Boolean Implements IAvalonPane.IsVisible
            Get
                Return _IsVisible
            End Get
            Set(value As Boolean)
                If _IsVisible <> value Then
                    _IsVisible = value
                End If
                ' Raised outside the If, so every assignment notifies, including one that sets the
                ' same value. The field itself only changes when the value differs.
                OnPropertyChanged("IsVisible")
            End Set
        End Property


    End Class
End Namespace
