''' <summary>
''' Only wraps a Button labelled Search. No click event or command is exposed.
''' </summary>
Public Class UcSearchButton
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub
End Class
