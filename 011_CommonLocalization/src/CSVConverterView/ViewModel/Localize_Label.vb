Namespace CSVConverterView.ViewModel
    ''' <summary>
    ''' Label and content texts. Typ and Name read _Text keys; the others read _Content keys.
    ''' </summary>
    Public Class Localize_Label
        Inherits Localize_Base

        ''' <summary>
        ''' Within this class, Typ and Name are the only _Text keys, and no _Content variant of
        ''' either is exposed.
        ''' </summary>
        Public ReadOnly Property Typ As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Typ_Text
            End Get
        End Property

        ''' <summary>
        ''' As with every getter here, the text is fetched from ResourceCSVConverter on each read
        ''' and is not stored.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Name_Text
            End Get
        End Property

        ''' <summary>
        ''' ElementInMessprogramm and ElementInDatei are separate keys and share no value, so each
        ''' can be translated on its own.
        ''' </summary>
        Public ReadOnly Property ElementInMessprogramm As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ElementInMessprogramm_Content
            End Get
        End Property

        Public ReadOnly Property ElementInDatei As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ElementInDatei_Content
            End Get
        End Property


        Public ReadOnly Property GruppiertNach As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.GruppiertNach_Content
            End Get
        End Property

        ''' <summary>
        ''' This string is the label text. LocalizeCSV.Filter is a different object, so the paths
        ''' Label.Filter and Filter are not interchangeable.
        ''' </summary>
        Public ReadOnly Property Filter As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Filter_Content
            End Get
        End Property
        ''' <summary>
        ''' Filter, Filtername, CurrentFilter and ActiveFilter each read their own _Content key, so
        ''' the four filter labels are translated independently even where their wording may match.
        ''' </summary>
        Public ReadOnly Property Filtername As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.Filtername_Content
            End Get
        End Property

        Public ReadOnly Property CurrentFilter As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.CurrentFilter_Content
            End Get
        End Property

        Public ReadOnly Property ActiveFilter As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.ActiveFilter_Content
            End Get
        End Property
    End Class
End Namespace
