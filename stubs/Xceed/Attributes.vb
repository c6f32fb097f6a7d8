' Stand-in for the Extended WPF Toolkit's property grid attributes
' (Xceed.Wpf.Toolkit.PropertyGrid.Attributes) that 016 puts on its wrapper properties.

Namespace Xceed.Wpf.Toolkit.PropertyGrid.Attributes

    ''' <summary>Marks a property whose value the grid shows as an expandable sub-object.</summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Class, AllowMultiple:=False)>
    Public Class ExpandableObjectAttribute
        Inherits Attribute
    End Class

    ''' <summary>Gives the position of a property in the grid.</summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
    Public Class PropertyOrderAttribute
        Inherits Attribute

        Public Sub New(order As Integer)
            Me.Order = order
        End Sub

        Public ReadOnly Property Order As Integer
    End Class

End Namespace
