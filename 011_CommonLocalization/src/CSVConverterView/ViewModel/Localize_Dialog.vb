' Supplies file dialog filter and title strings from the resource class. They are read fresh on
' each get, so a culture change appears after the inherited refresh notification.
Namespace CSVConverterView.ViewModel
    Public Class Localize_Dialog
        Inherits Localize_Base

        ''' <summary>
        ''' Reads the IppDmsFileOpen entry, not an entry named after the property.
        ''' </summary>
        Public ReadOnly Property XmlFileFilter As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.IppDmsFileOpen_Filter
            End Get
        End Property

        Public ReadOnly Property SectionCutPrgFileOpenFilter As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.SectionCutPrgFileOpenFilter_Filter
            End Get
        End Property

        Public ReadOnly Property XmlFileTitle As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.IppDmsFileOpen_Title
            End Get
        End Property
    End Class
End Namespace
