' Common base for the project's view models, inheriting change-notification support from
' ObservableObject.
Imports CommunityToolkit.Mvvm.ComponentModel

Namespace AvalonBase
  
    Public Class BaseViewModel
        Inherits ObservableObject
         
    End Class
End Namespace
