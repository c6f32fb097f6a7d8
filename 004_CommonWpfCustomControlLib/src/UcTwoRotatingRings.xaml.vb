' Declares two Brush dependency properties, AussenBrush and InnenBrush, for this control's markup
' to bind to; beyond InitializeComponent the class adds no behaviour.
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports System.Windows.Media


Public Class UcTwoRotatingRings

    ''' <summary>
    ''' The default brush is created once in shared metadata, so every instance that leaves the
    ''' property unset uses the same SolidColorBrush object, RGB 90, 255, 0 here and 253, 255, 30
    ''' for InnenBrush.
    ''' </summary>
    Public Shared ReadOnly AussenBrushProperty As DependencyProperty = DependencyProperty.Register(
                "AussenBrush",
                GetType(Brush),
                GetType(UcTwoRotatingRings),
                New PropertyMetadata(New SolidColorBrush(Color.FromRgb(90, 255, 0))))

    Public Shared ReadOnly InnenBrushProperty As DependencyProperty = DependencyProperty.Register(
                "InnenBrush",
                GetType(Brush),
                GetType(UcTwoRotatingRings),
                New PropertyMetadata(New SolidColorBrush(Color.FromRgb(253, 255, 30))))


    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property AussenBrush() As Brush
        Get
            Return DirectCast(GetValue(AussenBrushProperty), Brush)
        End Get
        Set(value As Brush)
            SetValue(AussenBrushProperty, value)
        End Set
    End Property

    Public Property InnenBrush() As Brush
        Get
            Return DirectCast(GetValue(InnenBrushProperty), Brush)
        End Get
        Set(value As Brush)
            SetValue(InnenBrushProperty, value)
        End Set
    End Property

End Class
