''' <summary>
''' Loads this user control's XAML markup and adds no behaviour of its own.
''' </summary>
Public Class UcPCDLeds

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
