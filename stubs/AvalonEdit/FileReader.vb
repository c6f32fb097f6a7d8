' Stand-in for ICSharpCode.AvalonEdit.Utils.FileReader (AvalonEdit): opens a text stream whose
' encoding comes from its byte order mark, else the given default encoding.

Namespace ICSharpCode.AvalonEdit.Utils

    Public NotInheritable Class FileReader

        Private Sub New()
        End Sub

        Public Shared Function OpenStream(stream As IO.Stream, defaultEncoding As Text.Encoding) As IO.StreamReader
            Return New IO.StreamReader(stream, defaultEncoding, True)
        End Function

    End Class

End Namespace
