''' <summary>
''' Declares the control class; it adds no members of its own here.
''' </summary>
Public Class UserControl_PCDInfo

End Class
