' Stand-in for Xceed.Wpf.Toolkit.PropertyGrid.PropertyGrid (Extended WPF Toolkit): only the
' properties that 004's UcCustomPropertyGrid sets in code and XAML, stored as given.
<Assembly: System.Windows.Markup.XmlnsDefinition("http://schemas.xceed.com/wpf/xaml/toolkit", "Xceed.Wpf.Toolkit.PropertyGrid")>

Namespace Xceed.Wpf.Toolkit.PropertyGrid

    Public Class PropertyGrid
        Inherits System.Windows.Controls.Control

        Public Property SelectedObject As Object
        Public Property IsCategorized As Boolean = True
        Public Property NameColumnWidth As Double = 150
        Public Property ShowTitle As Boolean = True
        Public Property IsReadOnly As Boolean
        Public Property Filter As String
        Public Property ShowSearchBox As Boolean = True
        Public Property ShowSortOptions As Boolean = True
    End Class

End Namespace
