' Provides a WPF Freezable that carries one bindable Data value. Freezables placed in resources
' receive an inheritance context, so a binding on Data can reach a data context that resource
' consumers lack. CreateInstanceCore lets the framework clone it.
Option Explicit On
Option Strict On

Imports Common.Math.SOLLETIX
Imports System.Windows

Public Class BindingProxy
    Inherits Freezable

#Region "Methoden"

    Protected Overrides Function CreateInstanceCore() As Freezable
        Return New BindingProxy()
    End Function

#End Region 'Methoden

#Region "Eigenschaften"

    Public Shared ReadOnly DataProperty As DependencyProperty =
        DependencyProperty.Register("Data", GetType(Object), GetType(BindingProxy), New UIPropertyMetadata(Nothing))
    Public Property Data As Object
        Get
            Return GetValue(DataProperty)
        End Get
        Set(value As Object)
            SetValue(DataProperty, value)
        End Set
    End Property


#End Region 'Eigenschaften

End Class
