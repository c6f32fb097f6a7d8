' Groups the caption objects of the three task dialogs so they can be bound together, and rebuilds
' all three whenever a string refresh is requested.
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_TaskDialogs
        Inherits Localize_Base

#Region "Properties"
        Public Property CreateInspectionFilesComment As Localize_TaskDialog_CreateInspectionFilesComment

        Public Property UpdateInspectionFilesComment As Localize_TaskDialog_UpdateInspectionFilesComment

        Public Property ExportXYZ As Localize_TaskDialog_ExportXYZ

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Der Standard-Konstruktor welcher im XAML-Code benötigt wird
        ''' </summary>
        Sub New()

            Call InitializeLocalizedStrings()

        End Sub

#End Region

#Region "Sub"

        ''' <summary>
        ''' Each dialog object copies its captions only when constructed, so creating new ones is
        ''' how the current resource texts are picked up; holders of the old objects keep the old
        ''' strings.
        ''' </summary>
        Private Sub InitializeLocalizedStrings()

            Me.CreateInspectionFilesComment = New Localize_TaskDialog_CreateInspectionFilesComment

            Me.UpdateInspectionFilesComment = New Localize_TaskDialog_UpdateInspectionFilesComment

            Me.ExportXYZ = New Localize_TaskDialog_ExportXYZ

        End Sub
#End Region

#Region "Overrides"
        Public Overrides Sub RefreshAllStrings()

            ' The base refresh runs first, and then the child dialog objects are rebuilt.
            MyBase.RefreshAllStrings()

            ' Alle Properties werden neu gesetzt
            Call InitializeLocalizedStrings()

        End Sub

#End Region

    End Class

End Namespace
