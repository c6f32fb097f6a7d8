' Stand-in for AvalonDock (Xceed.Wpf.AvalonDock): the DockingManager type that 007 checks its
' command parameter against, and the layout deserialization callback arguments that 007's
' ILayoutViewModelParent receives.

Namespace Xceed.Wpf.AvalonDock

    Public Class DockingManager
        Inherits System.Windows.Controls.Control
    End Class

End Namespace

Namespace Xceed.Wpf.AvalonDock.Layout.Serialization

    Public Class LayoutSerializationCallbackEventArgs
        Inherits System.ComponentModel.CancelEventArgs
    End Class

End Namespace
