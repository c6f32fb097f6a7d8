' Supplies file filter strings for open dialogs, read from the resource class on each get so they
' follow the current language after a refresh.
Namespace CSVConverterView.ViewModel
    Public Class Localize_Filter
        Inherits Localize_Base

        Public ReadOnly Property TxtAllFiles As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.TxtAllFiles_Filter
            End Get
        End Property

        Public ReadOnly Property XmlFilterFiles As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.XmlFilterFiles_Filter
            End Get
        End Property

    End Class
End Namespace
