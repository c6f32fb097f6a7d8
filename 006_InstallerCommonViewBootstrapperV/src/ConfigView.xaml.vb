' A user control whose code only loads its XAML-defined layout.
Imports System.Windows.Controls

Public Class ConfigView
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
