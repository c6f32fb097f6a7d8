' Declares the ViewModel_PCDApplication class, which holds no members.
Namespace ViewModel
Public Class ViewModel_PCDApplication

End Class
End Namespace
