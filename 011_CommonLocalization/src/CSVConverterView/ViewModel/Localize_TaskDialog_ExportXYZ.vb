' Supplies the localized captions for the notice that the XYZ files were created, which offers to
' open their folder. The constructor copies the captions out of ResourceCSVConverter into the
' inherited properties. The shared CreateInstance adds the same captions for one language to a
' ResX writer that the caller supplies, so both sides depend on identical key names.
Imports System.Resources
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_TaskDialog_ExportXYZ
        Inherits Localize_TaskDialogBase

        ''' <summary>
        ''' Captions are copied once at construction; a later language change reaches this dialog
        ''' only through a new instance, as Localize_TaskDialogs creates on refresh.
        ''' </summary>
        Sub New()

            ' The member names here keep the Localize_ prefix, matching the keys CreateInstance
            ' writes, whereas the other two dialogs use keys starting with TaskDialog_.
            Me.MainInstruction = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_MainInstruction
            Me.Content = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_Content
            Me.ExpandedInfo = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_ExpandedInfo
            ' CommandButtonSecone and CommandButtonThird receive no value and remain Nothing.
            Me.CommandButtonFirst = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_CommandButtonFirst

            Me.ShowDetails = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_ShowDetails
            Me.HideDetails = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_HideDetails
            Me.VerificationText = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_VerificationText
            Me.FooterText = ResourceCSVConverter.Localize_TaskDialog_ExportXYZ_FooterText

        End Sub

        ''' <summary>
        ''' Writes eight entries for the given language code and returns True in every case,
        ''' including codes it does not know.
        ''' </summary>
        Public Shared Function CreateInstance(writer As ResXResourceWriter, SelectedLanguage As String) As Boolean


            ' Matching is on the exact strings "de", "gb" and "cz"; anything else, such as "en",
            ' falls through with nothing written.
            Select Case SelectedLanguage

                Case "de"

                    ' A key changed here must be changed in the ResourceCSVConverter member the
                    ' constructor reads as well, or the two will no longer agree.
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_MainInstruction", "Die XYZ Dateien wurden erstellt")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_Content", "Möchten Sie den XYZ Ordner öffen?")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_ExpandedInfo", "Der Ordner mit den XYZ Dateien kann auf Wunsch geöffnet werden.")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_CommandButtonFirst", "XYZ Ordner öffen")

                    writer.AddResource("Localize_TaskDialog_ExportXYZ_VerificationText", "Nicht mehr anzeigen")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_ShowDetails", "Zeige Details")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_HideDetails", "Verberge Details")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_FooterText", "Weitere Informationen")

                Case "gb"

                    writer.AddResource("Localize_TaskDialog_ExportXYZ_MainInstruction", "The XYZ files have been created")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_Content", "Do you want to open the XYZ folder?")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_ExpandedInfo", "The folder with the XYZ files can be opened if desired.")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_CommandButtonFirst", "Open XYZ folder")

                    writer.AddResource("Localize_TaskDialog_ExportXYZ_VerificationText", "Do not show me again")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_ShowDetails", "Show details")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_HideDetails", "Hide details")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_FooterText", "Further information")

                Case "cz"

                    writer.AddResource("Localize_TaskDialog_ExportXYZ_MainInstruction", "Soubory XYZ byly vytvořeny")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_Content", "Chcete otevřít složku XYZ?")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_ExpandedInfo", "Složku se soubory XYZ lze v případě potřeby otevřít.")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_CommandButtonFirst", "Otevřete složku XYZ")

                    writer.AddResource("Localize_TaskDialog_ExportXYZ_VerificationText", "Již nezobrazovat")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_ShowDetails", "Zobrazit detaily")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_HideDetails", "Skrýt detaily")
                    writer.AddResource("Localize_TaskDialog_ExportXYZ_FooterText", "Další informace")

            End Select


            ' True is fixed, so the result cannot show whether a language was matched.
            Return True
        End Function

    End Class

End Namespace
