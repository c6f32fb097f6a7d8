' A user control exposing one Boolean, IsProgressVisible, backed by a registered dependency
' property so XAML can bind to or style it.
Imports System.Windows
Imports System.Windows.Controls

Public Class ProgressView
    Inherits UserControl

    Public Shared ReadOnly IsProgressVisibleProperty As DependencyProperty = DependencyProperty.Register(
        "IsProgressVisible",
        GetType(Boolean),
        GetType(ProgressView),
        New PropertyMetadata(Nothing))

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property IsProgressVisible As Boolean
        Get
            ' GetValue returns a boxed Object, so CBool unboxes it to the Boolean the property
            ' declares.
            Return CBool(GetValue(IsProgressVisibleProperty))
        End Get
        Set(value As Boolean)
            SetValue(IsProgressVisibleProperty, value)
        End Set
    End Property
End Class
