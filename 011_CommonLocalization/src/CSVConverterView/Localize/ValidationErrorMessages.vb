Namespace CSVConverterView.Localize
    Friend Class ValidationErrorMessages

        ''' <summary>
        ''' Writes two validation texts for the codes "de", "gb" or "cz"; other codes add nothing.
        ''' Keys carry the "_ErrorMessage" suffix and must be identical in all three branches. On
        ''' failure a warning is shown and the remaining keys are skipped.
        ''' </summary>
        Public Shared Sub Create(ByRef w As System.Resources.ResXResourceWriter, ByVal sLanguage As String)
            Dim sERROR_MSG As String = String.Format("{0} - Sub New()", "ValidationErrorMessages")
            Try
                Select Case sLanguage
                    Case "de"
                        w.AddResource("SternIstKeinGültigesZeichen_ErrorMessage", "'*' ist kein gültiges Zeichen")
                        w.AddResource("DiesesNormteilIstBereitsVorhanden_ErrorMessage", "Diese Normteil ist bereits vorhanden")
                    Case "gb"
                        w.AddResource("SternIstKeinGültigesZeichen_ErrorMessage", "'*' is not a valid character")
                        w.AddResource("DiesesNormteilIstBereitsVorhanden_ErrorMessage", "This standard part alsready exists")
                    Case "cz"
                        w.AddResource("SternIstKeinGültigesZeichen_ErrorMessage", "'*' není platný znak")
                        w.AddResource("DiesesNormteilIstBereitsVorhanden_ErrorMessage", "Tato standardní část již existuje")
                End Select
            Catch ex As System.Exception
                System.Windows.MessageBox.Show(ex.Message, sERROR_MSG, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try
        End Sub

    End Class
End Namespace
