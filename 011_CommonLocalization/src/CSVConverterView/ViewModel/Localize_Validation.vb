' Exposes two validation error messages for binding, reading each from ResourceCSVConverter on
' every access.
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_Validation
        Inherits Localize_Base

#Region "Constructor"

        ''' <summary>
        ''' Der Standard-Konstruktor welcher im XAML-Code benötigt wird
        ''' </summary>
        Sub New()

        End Sub


#End Region

#Region "Properties"


        ''' <summary>
        ''' Nothing is cached, so unlike the task dialog classes each read returns the resource
        ''' value current at that moment.
        ''' </summary>
        Public ReadOnly Property SternIstKeinGültigesZeichen As String
            Get
                Return ResourceCSVConverter.SternIstKeinGültigesZeichen_ErrorMessage
            End Get
        End Property

        Public ReadOnly Property DiesesNormteilIstBereitsVorhanden As String
            Get
                Return ResourceCSVConverter.DiesesNormteilIstBereitsVorhanden_ErrorMessage
            End Get
        End Property

#End Region

    End Class

End Namespace
