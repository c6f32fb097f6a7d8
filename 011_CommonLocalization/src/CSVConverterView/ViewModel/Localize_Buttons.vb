' Exposes button captions as read-only properties that read the resource class on every get. After
' a refresh notification, bindings therefore receive the text for the current culture. The class
' keeps no state, and its inherited refresh is the only notification it raises.
Namespace CSVConverterView.ViewModel
    Public Class Localize_Buttons
        Inherits Localize_Base

        Public ReadOnly Property Cancel As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.btn_Cancel_Text
            End Get
        End Property

        Public ReadOnly Property Ok As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.btn_Ok_Text
            End Get
        End Property

        Public ReadOnly Property No As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.btn_No_Text
            End Get
        End Property

        Public ReadOnly Property Close As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.btn_Close_Text
            End Get
        End Property

        Public ReadOnly Property PrintList As String
            Get
                Return CSVKonverter.Resources.ResourceCSVConverter.btn_PrintList_Text
            End Get
        End Property

    End Class
End Namespace
