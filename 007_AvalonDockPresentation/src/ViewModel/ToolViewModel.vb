' Abstract base for tool panes that can be anchored, extending PaneViewModel with the
' IAvalonAnchorable settings. These cover whether the pane may be hidden, its auto-hide minimum
' width and height, and a close command. Values are stored in fields and announced through
' PropertyChanged.
Imports AvalonDock.Presentation.AvalonBase
Imports CommunityToolkit.Mvvm.Input
Imports System.ComponentModel

Namespace ViewModel
    ''' <summary>
    ''' Viewmodel for Tool
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class ToolViewModel
        Inherits PaneViewModel
        Implements IAvalonAnchorable

#Region "Constructors"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Goes through the Title setter, so a non-empty name raises a Title notification during
        ''' construction.
        ''' </summary>
        Public Sub New(name__1 As String)
            Title = name__1
        End Sub

#End Region

#Region "Properties"

        Private _CanHide As Boolean

        <Browsable(False)>
        Public Overridable Property CanHide() As Boolean Implements IAvalonAnchorable.CanHide
            Get
                Return _CanHide
            End Get
            Set(value As Boolean)
                ' Equal values return early, so no notification is raised.
                If _CanHide = value Then
                    Return
                End If

                _CanHide = value
                OnPropertyChanged("CanHide")
            End Set
        End Property



        Private _AutoHideMinWidth As Double


        <Browsable(False)>
        Public Overridable Property AutoHideMinWidth() As Double Implements IAvalonAnchorable.AutoHideMinWidth
            Get
                Return _AutoHideMinWidth
            End Get
            Set(value As Double)
                ' Unlike CanHide, both auto-hide sizes notify on every assignment, whether the
                ' value changed or not. Both default to 0.
                _AutoHideMinWidth = value
                OnPropertyChanged("AutoHideMinWidth")
            End Set
        End Property

        Private _AutoHideMinHeight As Double


        <Browsable(False)>
        Public Overridable Property AutoHideMinHeight() As Double Implements IAvalonAnchorable.AutoHideMinHeight
            Get
                Return _AutoHideMinHeight
            End Get
            Set(value As Double)
                _AutoHideMinHeight = value
                OnPropertyChanged("AutoHideMinHeight")
            End Set
        End Property

        ''' <summary>
        ''' Read-only to outside code: the property has no setter, so only this class can assign the
        ''' backing field.
        ''' </summary>
        Private _Command_CloseAnchrorable As CommunityToolkit.Mvvm.Input.RelayCommand
        <Browsable(False)>
        Public ReadOnly Property Command_CloseAnchrorable As CommunityToolkit.Mvvm.Input.RelayCommand
            Get
                Return _Command_CloseAnchrorable
            End Get
        End Property

#End Region

    End Class

End Namespace
