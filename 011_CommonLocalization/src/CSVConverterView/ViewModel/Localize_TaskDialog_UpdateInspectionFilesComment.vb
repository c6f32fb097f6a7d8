' Supplies the localized captions for the dialog that offers to update inspection files already
' embedded in a measurement routine when they differ from the selected ones. The constructor
' copies each caption from ResourceCSVConverter into the inherited properties. The shared
' CreateInstance writes the same keys, in German, English or Czech, to a ResX writer owned by the
' caller. The two halves share nothing but the key names.
Imports System.Resources
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_TaskDialog_UpdateInspectionFilesComment
        Inherits Localize_TaskDialogBase

        ''' <summary>
        ''' Strings are captured at construction time, so this object does not follow a later
        ''' language switch; Localize_TaskDialogs replaces it with a new instance on refresh.
        ''' </summary>
        Sub New()

            Me.MainInstruction = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_MainInstruction
            Me.Content = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_Content
            Me.ExpandedInfo = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_ExpandedInfo
            ' No second or third command button text is assigned, so CommandButtonSecone and
            ' CommandButtonThird stay Nothing for this dialog.
            Me.CommandButtonFirst = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_CommandButtonFirst

            Me.ShowDetails = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_ShowDetails
            Me.HideDetails = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_HideDetails
            Me.VerificationText = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_VerificationText
            Me.FooterText = ResourceCSVConverter.TaskDialog_UpdateInspectionFilesComment_FooterText

        End Sub

        ''' <summary>
        ''' Adds this dialog's eight captions for one language code to the writer; the writer is
        ''' neither created nor closed here, and the result is always True.
        ''' </summary>
        Public Shared Function CreateInstance(writer As ResXResourceWriter, SelectedLanguage As String) As Boolean


            ' Only "de", "gb" and "cz" are recognised; for any other code the Select falls through
            ' and the writer receives nothing from this dialog.
            Select Case SelectedLanguage
                Case "de"

                    ' Each key must match the ResourceCSVConverter member the constructor reads,
                    ' underscore for underscore.
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_MainInstruction", "Eingebettete Prüfplan-Dateien aktualisieren")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_Content", "Möchten Sie die eingebetteten Prüfplan-Dateien im Messprogramm aktualisieren?")
                    ' The two literals are concatenated directly, so the space ending the first
                    ' one separates "Kommentar" from "mit"; dropping it would run the words
                    ' together.
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_ExpandedInfo", "Die ausgewählten und die eingebetteten Prüfplan-Dateien sind unterschiedlich. Der Kommentar " & "mit den eingebetteten Prüfplan-Dateien kann auf Wunsch aktualisiert werden.")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_CommandButtonFirst", "Prüfplan-Dateien akualisieren")

                    ' Entries are added in a different order than the constructor reads them,
                    ' which does not matter since each is looked up by key.
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_VerificationText", "Nicht mehr anzeigen")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_ShowDetails", "Zeige Details")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_HideDetails", "Verberge Details")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_FooterText", "Weitere Informationen")

                Case "gb"

                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_MainInstruction", "Update the emdedded inspection files")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_Content", "Do you want update the embedded inspection files in the measurement routine?")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_ExpandedInfo", "The selected and the embedded inspection files are different. The comment with " & "the embedded inspection files can be updated if desired.")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_CommandButtonFirst", "Update inspection files")

                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_VerificationText", "Do not show me again")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_ShowDetails", "Show details")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_HideDetails", "Hide details")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_FooterText", "Further information")

                Case "cz"

                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_MainInstruction", "Aktualizace vložených kontrolních souborů")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_Content", "Chcete aktualizovat vložené kontrolní soubory v měřicím programu?")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_ExpandedInfo", "Vybrané a vložené kontrolní soubory se liší. Komentář s vloženými kontrolními " & "soubory lze v případě potřeby aktualizovat.")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_CommandButtonFirst", "Aktualizovat kontrolní soubory")

                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_VerificationText", "Již nezobrazovat")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_ShowDetails", "Zobrazit detaily")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_HideDetails", "Skrýt detaily")
                    writer.AddResource("TaskDialog_UpdateInspectionFilesComment_FooterText", "Další informace")

            End Select


            ' Since no path returns False, a caller cannot use the result to detect an unknown
            ' language.
            Return True
        End Function

    End Class

End Namespace
