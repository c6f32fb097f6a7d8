' Wraps an Xceed PropertyGrid named InternalPropertyGrid behind dependency properties of its own,
' so callers bind to the wrapper instead of the inner grid. Each change callback copies the new
' value into the inner grid and does nothing while that grid is Nothing. Default values raise no
' callback, so the inner grid keeps its markup settings until a property actually changes. Two
' toggle buttons switch between categorized and alphabetical views and write the choice back into
' IsCategorized, while a filter text box feeds the grid's Filter.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Xceed.Wpf.Toolkit.PropertyGrid

Public Class UcCustomPropertyGrid


#Region "Dependency Properties"

    ''' <summary>
    ''' Gets or sets the object that the PropertyGrid displays and edits.
    ''' </summary>
    Public Shared ReadOnly SelectedObjectProperty As DependencyProperty =
        DependencyProperty.Register("SelectedObject", GetType(Object), GetType(UcCustomPropertyGrid),
            New PropertyMetadata(Nothing, AddressOf OnSelectedObjectChanged))

    Public Property SelectedObject() As Object
        Get
            Return GetValue(SelectedObjectProperty)
        End Get
        Set(value As Object)
            SetValue(SelectedObjectProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Forwards the new object as is, so whatever is bound here decides what the inner grid shows
    ''' and edits.
    ''' </summary>
    Private Shared Sub OnSelectedObjectChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim ctrl = DirectCast(d, UcCustomPropertyGrid)
        If ctrl.InternalPropertyGrid IsNot Nothing Then
            ctrl.InternalPropertyGrid.SelectedObject = e.NewValue
        End If
    End Sub

    ''' <summary>
    ''' Gets or sets whether properties are displayed in categories.
    ''' </summary>
    Public Shared ReadOnly IsCategorizedProperty As DependencyProperty =
        DependencyProperty.Register("IsCategorized", GetType(Boolean), GetType(UcCustomPropertyGrid),
            New PropertyMetadata(True, AddressOf OnIsCategorizedChanged))

    Public Property IsCategorized() As Boolean
        Get
            Return GetValue(IsCategorizedProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsCategorizedProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Besides the grid, both toggle buttons are set to mirror the value, so a change made through
    ''' binding shows the same button state as a click.
    ''' </summary>
    Private Shared Sub OnIsCategorizedChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim ctrl = DirectCast(d, UcCustomPropertyGrid)
        If ctrl.InternalPropertyGrid IsNot Nothing Then
            Dim value = CBool(e.NewValue)
            ctrl.InternalPropertyGrid.IsCategorized = value

            ' Sync the toggle buttons
            ctrl.BtnCategorized.IsChecked = value
            ctrl.BtnAlphabetical.IsChecked = Not value
        End If
    End Sub

    ''' <summary>
    ''' Gets or sets the width of the name column.
    ''' </summary>
    Public Shared ReadOnly NameColumnWidthProperty As DependencyProperty =
        DependencyProperty.Register("NameColumnWidth", GetType(Double), GetType(UcCustomPropertyGrid),
            New PropertyMetadata(150.0, AddressOf OnNameColumnWidthChanged))

    Public Property NameColumnWidth() As Double
        Get
            Return GetValue(NameColumnWidthProperty)
        End Get
        Set(value As Double)
            SetValue(NameColumnWidthProperty, value)
        End Set
    End Property

    Private Shared Sub OnNameColumnWidthChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim ctrl = DirectCast(d, UcCustomPropertyGrid)
        If ctrl.InternalPropertyGrid IsNot Nothing Then
            ' Passed straight through with no range check.
            ctrl.InternalPropertyGrid.NameColumnWidth = CDbl(e.NewValue)
        End If
    End Sub

    ''' <summary>
    ''' Gets or sets whether the title bar is displayed.
    ''' </summary>
    Public Shared ReadOnly ShowTitleProperty As DependencyProperty =
        DependencyProperty.Register("ShowTitle", GetType(Boolean), GetType(UcCustomPropertyGrid),
            New PropertyMetadata(False, AddressOf OnShowTitleChanged))

    Public Property ShowTitle() As Boolean
        Get
            Return GetValue(ShowTitleProperty)
        End Get
        Set(value As Boolean)
            SetValue(ShowTitleProperty, value)
        End Set
    End Property

    Private Shared Sub OnShowTitleChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim ctrl = DirectCast(d, UcCustomPropertyGrid)
        If ctrl.InternalPropertyGrid IsNot Nothing Then
            ctrl.InternalPropertyGrid.ShowTitle = CBool(e.NewValue)
        End If
    End Sub

    ''' <summary>
    ''' Gets or sets the PropertyGrid's read-only state.
    ''' </summary>
    Public Shared ReadOnly IsReadOnlyProperty As DependencyProperty =
        DependencyProperty.Register("IsReadOnly", GetType(Boolean), GetType(UcCustomPropertyGrid),
            New PropertyMetadata(False, AddressOf OnIsReadOnlyChanged))

    Public Property IsReadOnly() As Boolean
        Get
            Return GetValue(IsReadOnlyProperty)
        End Get
        Set(value As Boolean)
            SetValue(IsReadOnlyProperty, value)
        End Set
    End Property

    Private Shared Sub OnIsReadOnlyChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
        Dim ctrl = DirectCast(d, UcCustomPropertyGrid)
        If ctrl.InternalPropertyGrid IsNot Nothing Then
            ctrl.InternalPropertyGrid.IsReadOnly = CBool(e.NewValue)
        End If
    End Sub

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Toolbar Event Handlers"

    ''' <summary>
    ''' A toggle button flips itself before Click runs, so forcing IsChecked keeps exactly one
    ''' button checked even when the active one is clicked again.
    ''' </summary>
    Private Sub OnBtnCategorizedClick(sender As Object, e As RoutedEventArgs)
        ' Ensure exclusivity
        BtnCategorized.IsChecked = True
        ' The grid is set directly and again through SetValue; when the value really changes,
        ' OnIsCategorizedChanged repeats the same assignments, and with a two-way binding SetValue
        ' pushes the choice back to its source.
        BtnAlphabetical.IsChecked = False

        ' Update the PropertyGrid
        InternalPropertyGrid.IsCategorized = True

        ' Update the dependency property for binding consistency
        SetValue(IsCategorizedProperty, True)
    End Sub

    ''' <summary>
    ''' Mirror of the categorized handler with the values inverted.
    ''' </summary>
    Private Sub OnBtnAlphabeticalClick(sender As Object, e As RoutedEventArgs)
        ' Ensure exclusivity
        BtnAlphabetical.IsChecked = True
        BtnCategorized.IsChecked = False

        ' Update the PropertyGrid
        InternalPropertyGrid.IsCategorized = False

        ' Update the dependency property for binding consistency
        SetValue(IsCategorizedProperty, False)
    End Sub

    ''' <summary>
    ''' Runs on every keystroke; trimming means text of only spaces reaches the grid as an empty
    ''' string.
    ''' </summary>
    Private Sub OnFilterTextChanged(sender As Object, e As TextChangedEventArgs)
        InternalPropertyGrid.Filter = TxtFilter.Text.Trim()
    End Sub

    ''' <summary>
    ''' The grid's Filter is not touched here; it follows when the box's text change reaches
    ''' OnFilterTextChanged.
    ''' </summary>
    Private Sub OnClearFilterClick(sender As Object, e As RoutedEventArgs)
        TxtFilter.Clear()
    End Sub

#End Region

End Class
