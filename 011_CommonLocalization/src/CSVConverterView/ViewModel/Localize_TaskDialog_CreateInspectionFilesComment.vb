' Supplies the localized captions for the dialog that asks whether selected inspection files
' should be embedded in the measurement routine. The constructor copies the captions from
' ResourceCSVConverter into the inherited properties. The shared CreateInstance writes the same
' keys, with German, English or Czech text, into a ResX writer that the caller supplies. The two
' halves share nothing but the key names, so a key must be spelled identically in both.
Imports System.Resources
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_TaskDialog_CreateInspectionFilesComment
        Inherits Localize_TaskDialogBase

        ''' <summary>
        ''' Captions are read once here and stored, so an existing instance keeps its strings when
        ''' the language changes; Localize_TaskDialogs builds a fresh instance to pick up new ones.
        ''' </summary>
        Sub New()

            Me.MainInstruction = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_MainInstruction
            Me.Content = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_Content
            Me.ExpandedInfo = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_ExpandedInfo
            ' Only eight of the ten base properties are filled; CommandButtonSecone and
            ' CommandButtonThird are left unset here and stay Nothing.
            Me.CommandButtonFirst = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_CommandButtonFirst

            Me.ShowDetails = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_ShowDetails
            Me.HideDetails = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_HideDetails
            Me.VerificationText = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_VerificationText
            Me.FooterText = ResourceCSVConverter.TaskDialog_CreateInspectionFilesComment_FooterText

        End Sub

        ''' <summary>
        ''' Adds the eight captions of this dialog for one language code to the writer and always
        ''' returns True; opening, generating and closing the writer is left to the caller.
        ''' </summary>
        Public Shared Function CreateInstance(writer As ResXResourceWriter, SelectedLanguage As String) As Boolean


            ' Only the exact codes "de", "gb" and "cz" are handled; any other code adds nothing,
            ' yet the result is still True.
            Select Case SelectedLanguage
                Case "de"

                    ' Keys are the dialog name, an underscore and the property name, the key the
                    ' constructor reads through the ResourceCSVConverter member of the same name,
                    ' so a key renamed here must be renamed there too.
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_MainInstruction", "Prüfplan-Dateien einbetten")
                    ' Literal pieces are joined with no separator, so the trailing space in the
                    ' first piece is what keeps the words apart: "... ins " & "Messprogramm ..."
                    ' becomes "... ins Messprogramm ...".
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_Content", "Möchten Sie die ausgewählten Prüfplan-Dateien ins " & "Messprogramm einbetten?")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_ExpandedInfo", "Die ausgewählten Prüfplan-Dateien werden im Messprogramm in einem Kommentar " & "hinterlegt. Das vereinfacht das erneute Einlesen und die Information wird mit dem " & "Messprogramm weitergegeben.")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_CommandButtonFirst", "Prüfplan-Dateien einbetten")

                    ' The call order differs from the constructor's, which is harmless because
                    ' entries are found by key, not by position.
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_VerificationText", "Nicht mehr anzeigen")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_ShowDetails", "Zeige Details")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_HideDetails", "Verberge Details")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_FooterText", "Weitere Informationen")

                Case "gb"

                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_MainInstruction", "Embed the inspection files")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_Content", "Do you want to embed the selected inspection files into the measurement " & "routine?")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_ExpandedInfo", "The selected inspection files will embed to a comment in the measurement " & "routine. This simplifies re-reading and the inspection files are passed on " & "with the measurement routine.")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_CommandButtonFirst", "Embed inspection files")

                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_VerificationText", "Do not show me again")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_ShowDetails", "Show details")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_HideDetails", "Hide details")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_FooterText", "Further information")

                Case "cz"

                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_MainInstruction", "Vložení kontrolních souborů")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_Content", "Chcete vložit vybrané kontrolní soubory do měřicího programu?")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_ExpandedInfo", "Vybrané kontrolní soubory se vloží do komentáře v měřicí rutině. " & "Tím se zjednoduší opětovné čtení a kontrolní soubory se předají spolu s měřicím programem.")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_CommandButtonFirst", "Vložit kontrolní soubory")

                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_VerificationText", "Již nezobrazovat")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_ShowDetails", "Zobrazit detaily")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_HideDetails", "Skrýt detaily")
                    writer.AddResource("TaskDialog_CreateInspectionFilesComment_FooterText", "Další informace")

            End Select


            ' Nothing above can yield False, so the value tells the caller nothing about which
            ' language was written.
            Return True
        End Function

    End Class

End Namespace
