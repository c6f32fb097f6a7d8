' Carries the captions of one task dialog as plain settable strings; each derived dialog class
' fills them from ResourceCSVConverter in its constructor, and nothing here announces changes.
Namespace CSVConverterView.ViewModel

    Public Class Localize_TaskDialogBase

#Region "Properties"

        Public Property MainInstruction As String

        Public Property Content As String

        Public Property ExpandedInfo As String

        Public Property CommandButtonFirst As String

        Public Property CommandButtonSecone As String

        Public Property CommandButtonThird As String

        Public Property ShowDetails As String

        Public Property HideDetails As String

        Public Property VerificationText As String

        Public Property FooterText As String

#End Region

    End Class

End Namespace
