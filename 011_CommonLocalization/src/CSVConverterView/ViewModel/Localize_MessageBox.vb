' Builds a fixed set of message box texts, each pairing a message with a caption read from
' ResourceCSVConverter, so a view can take both halves of one dialog from a single property. The
' constructor fills every property through InitializeLocalizedStrings. RefreshAllStrings runs the
' base refresh first and then the same initializer again. The strings are copied into new
' LocalizedMessageBox objects when that runs, so a change of resource language reaches callers
' only after a refresh. It reaches them only through the properties, not through objects they took
' earlier.
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_MessageBox
        Inherits Localize_Base

        ''' <summary>
        ''' Plain holder for one dialog's text. Both members are writable, so a caller that edits
        ''' one changes the shared instance that the property returns, until the next refresh
        ''' replaces it.
        ''' </summary>
        Public Class LocalizedMessageBox
            Public Property Message As String
            Public Property Caption As String
        End Class

        ''' <summary>
        ''' These are auto-properties with no initial value and public setters. They hold Nothing
        ''' only until the constructor's call to InitializeLocalizedStrings, and outside code can
        ''' swap an instance until the next refresh overwrites it.
        ''' </summary>
        Public Property ProductStructureFileIsMissing As LocalizedMessageBox
        Public Property MessprogrammWurdeGeöffnet As LocalizedMessageBox
        Public Property TasterDialogIstOffen As LocalizedMessageBox
        Public Property SelectedFileDoesNotMatchGenericSpecifications As LocalizedMessageBox

        Public Property MTALicenseIsMissing As LocalizedMessageBox

        Public Property DuplicateFeaturesWereFoundDuringImport As LocalizedMessageBox
        Public Property ExportToCSV As LocalizedMessageBox
        Public Property CSVFileHeaderWasWritten As LocalizedMessageBox

        Public Property IXVIVANLicenseIsMissing As LocalizedMessageBox

        Public Property CloseApplication As LocalizedMessageBox
        Public Property ApplicationWillRestart As LocalizedMessageBox

        Public Property DefaultStandardPartFileAsWritten As LocalizedMessageBox
        Public Property DefaultStandardPartFileUpdate As LocalizedMessageBox

        Public Property ApplicationIsRunningAlready As LocalizedMessageBox

        Public Property PCDMISMussGestartetWerden As LocalizedMessageBox

        Public Property DeleteMarkedFeatures As LocalizedMessageBox

        Public Property DeleteExistingFilter As LocalizedMessageBox

        Public Sub New()

            ' Must run here. Without it every property would stay Nothing, and a caller reading
            ' .Message or .Caption would fail.
            InitializeLocalizedStrings()

        End Sub

        ''' <summary>
        ''' Creates a fresh LocalizedMessageBox for every property rather than updating the existing
        ''' ones, so references taken earlier keep the text of the language active when they were
        ''' built. Each assignment is independent, so their order does not matter.
        ''' </summary>
        Private Sub InitializeLocalizedStrings()

            MTALicenseIsMissing = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.MTALicenseIsMissing_Message, .Caption = ResourceCSVConverter.MTALicenseIsMissing_Caption}
            IXVIVANLicenseIsMissing = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.IXVIVANLicenseIsMissing_Message, .Caption = ResourceCSVConverter.IXVIVANLicenseIsMissing_Caption}
            CloseApplication = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.CloseApplication_Message, .Caption = ResourceCSVConverter.CloseApplication_Caption}
            ' The keys for this box carry a MessageBox_ prefix that most neighbouring keys lack,
            ' so search for that name when editing its translations.
            ApplicationWillRestart = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.MessageBox_ApplicationWillRestart_Message, .Caption = ResourceCSVConverter.MessageBox_ApplicationWillRestart_Caption}
            ApplicationIsRunningAlready = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.ApplicationIsRunningAlready_Message, .Caption = ResourceCSVConverter.ApplicationIsRunningAlready_Caption}
            PCDMISMussGestartetWerden = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.PCDMISMussGestartetWerden_Message, .Caption = ResourceCSVConverter.PCDMISMussGestartetWerden_Caption}
            DefaultStandardPartFileAsWritten = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.DefaultStandardPartFileAsWritten_Message, .Caption = ResourceCSVConverter.DefaultStandardPartFileAsWritten_Caption}
            DefaultStandardPartFileUpdate = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.DefaultStandardPartFileUpdate_Message, .Caption = ResourceCSVConverter.DefaultStandardPartFileUpdate_Caption}
            ' ExportToCSV reads the SuccessfullyExportedToCSV keys, so its texts are found under
            ' those names rather than under an ExportToCSV name.
            ExportToCSV = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.SuccessfullyExportedToCSV_Message, .Caption = ResourceCSVConverter.SuccessfullyExportedToCSV_Caption}
            ' Only Message is set, so Caption stays Nothing for this box, and code that shows it
            ' must cope with a missing caption.
            SelectedFileDoesNotMatchGenericSpecifications = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.SelectedFileDoesNotMatchGenericSpecifications_Message}
            TasterDialogIstOffen = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.TasterDialogIstOffen_Message, .Caption = ResourceCSVConverter.TasterDialogIstOffen_Caption}
            MessprogrammWurdeGeöffnet = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.MessprogrammWurdeGeöffnet_Message, .Caption = ResourceCSVConverter.MessprogrammWurdeGeöffnet_Caption}
            ProductStructureFileIsMissing = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.ProductStructureFileIsMissing_Message, .Caption = ResourceCSVConverter.ProductStructureFileIsMissing_Caption}
            ' Caption and Message come from keys with unrelated stems, so both entries have to be
            ' kept when the resources are edited.
            CSVFileHeaderWasWritten = New LocalizedMessageBox() With {.Caption = ResourceCSVConverter.Messagebox_WriteCSVFile_Caption, .Message = ResourceCSVConverter.Messagebox_TELRILIN_CSVFILEHEADER_GROUP}
            DuplicateFeaturesWereFoundDuringImport = New LocalizedMessageBox() With {.Caption = ResourceCSVConverter.Messagebox_DuplicateFeaturesWereFoundDuringImport_Caption, .Message = ResourceCSVConverter.Messagebox_DuplicateFeaturesWereFoundDuringImport_Message}
            DeleteMarkedFeatures = New LocalizedMessageBox() With {.Caption = ResourceCSVConverter.DeleteMarkedFeatures_Caption, .Message = ResourceCSVConverter.DeleteMarkedFeatures_Message}
            DeleteExistingFilter = New LocalizedMessageBox() With {.Message = ResourceCSVConverter.DeleteExistingFilter_Message, .Caption = ResourceCSVConverter.DeleteExistingFilter_Caption}

        End Sub

        Public Overrides Sub RefreshAllStrings()

            ' Keeps whatever refresh Localize_Base performs. Skipping it would rebuild only these
            ' message boxes and leave the base class's part untouched.
            MyBase.RefreshAllStrings()

            'Bring our strings back
            InitializeLocalizedStrings()

        End Sub

    End Class

End Namespace
