' Exposes single interface texts from ResourceCSVConverter as read-only string properties on one
' object for the views to read. Each getter reads its resource at the moment it is called and
' stores nothing. Unlike the message box class, there is therefore no cached copy to rebuild and
' no RefreshAllStrings override here. A caller sees a changed language as soon as it reads a
' property again.
Imports Common.Localization.CSVKonverter.Resources

Namespace CSVConverterView.ViewModel

    Public Class Localize_Text
        Inherits Localize_Base

        ''' <summary>
        ''' The two tolerance labels read keys with a TextBlock_ prefix and shortened stems, so
        ''' their resource names do not match the property names.
        ''' </summary>
        Public ReadOnly Property UpperTolerance As String
            Get
                Return ResourceCSVConverter.TextBlock_UpperTol_Text
            End Get
        End Property

        Public ReadOnly Property LowerTolerance As String
            Get
                Return ResourceCSVConverter.TextBlock_LowerTol_Text
            End Get
        End Property

        ''' <summary>
        ''' The ChangeFeatures properties map one to one onto keys with the same stem plus _Text.
        ''' Adding a variant needs both a resource entry and a property here, because the getter
        ''' calls a member of ResourceCSVConverter directly.
        ''' </summary>
        Public ReadOnly Property ChangeFeaturesAll As String
            Get
                Return ResourceCSVConverter.ChangeFeaturesAll_Text
            End Get
        End Property

        Public ReadOnly Property ChangeFeaturesXYZ As String
            Get
                Return ResourceCSVConverter.ChangeFeaturesXYZ_Text
            End Get
        End Property

        Public ReadOnly Property ChangeFeaturesNoXYZ As String
            Get
                Return ResourceCSVConverter.ChangeFeaturesNoXYZ_Text
            End Get
        End Property

        Public ReadOnly Property ChangeFeaturesMissingFidesLine As String
            Get
                Return ResourceCSVConverter.ChangeFeaturesMissingFidesLine_Text
            End Get
        End Property

        Public ReadOnly Property ChangeFeaturesTolerance As String
            Get
                Return ResourceCSVConverter.ChangeFeaturesTolerance_Text
            End Get
        End Property

        Public ReadOnly Property ChangeFeaturesKField As String
            Get
                Return ResourceCSVConverter.ChangeFeaturesKField_Text
            End Get
        End Property

        Public ReadOnly Property ChangeFeaturesReportVector As String
            Get
                Return ResourceCSVConverter.ChangeFeaturesReportVector_Text
            End Get
        End Property


        ''' <summary>
        ''' No logic here chooses between the older and newer status labels; the caller decides
        ''' which of the two to show.
        ''' </summary>
        Public ReadOnly Property OlderFileStatus As String
            Get
                Return ResourceCSVConverter.OlderFileStatus_Text
            End Get
        End Property

        Public ReadOnly Property NewerFileStatus As String
            Get
                Return ResourceCSVConverter.NewerFileStatus_Text
            End Get
        End Property

        Public ReadOnly Property CompareFiles As String
            Get
                Return ResourceCSVConverter.CompareFiles_Text
            End Get
        End Property

        ''' <summary>
        ''' German-named properties such as Anzahl, Suchen and Laden keep those names in code
        ''' whatever language the resource returns, so bindings refer to them by these names.
        ''' </summary>
        Public ReadOnly Property Anzahl As String
            Get
                Return ResourceCSVConverter.Anzahl_Text
            End Get
        End Property

        Public ReadOnly Property Suchen As String
            Get
                Return ResourceCSVConverter.Suchen_Text
            End Get
        End Property

        Public ReadOnly Property Laden As String
            Get
                Return ResourceCSVConverter.Laden_Text
            End Get
        End Property

        ''' <summary>
        ''' UnDefiniert and Wahr only return label text; nothing here converts values or compares
        ''' against them.
        ''' </summary>
        Public ReadOnly Property UnDefiniert As String
            Get
                Return ResourceCSVConverter.UnDefiniert_Text
            End Get
        End Property

        Public ReadOnly Property Wahr As String
            Get
                Return ResourceCSVConverter.Wahr_Text
            End Get
        End Property

        Public ReadOnly Property ReferencedFeaturesNotFound As String
            Get
                Return ResourceCSVConverter.ReferencedFeaturesNotFound_Text
            End Get
        End Property

        ''' <summary>
        ''' The existing and required parts labels are separate keys, so each can be translated
        ''' independently.
        ''' </summary>
        Public ReadOnly Property VorhandeneNormteile As String
            Get
                Return ResourceCSVConverter.VorhandeneNormteile_Text
            End Get
        End Property

        Public ReadOnly Property BenötigteNormteile As String
            Get
                Return ResourceCSVConverter.BenötigteNormteile_Text
            End Get
        End Property

        Public ReadOnly Property Thickness As String
            Get
                Return ResourceCSVConverter.Thickness_Text
            End Get
        End Property

        ''' <summary>
        ''' The radio button texts keep the RadioButton_ prefix in both the property and the key,
        ''' unlike most properties in this class, which drop the prefix or the suffix.
        ''' </summary>
        Public ReadOnly Property RadioButton_CreateNewMeasurementRoutine As String
            Get
                Return ResourceCSVConverter.RadioButton_CreateNewMeasurementRoutine_Text
            End Get
        End Property

        Public ReadOnly Property RadioButton_AppendToActiveMeasurementRoutine As String
            Get
                Return ResourceCSVConverter.RadioButton_AppendToActiveMeasurementRoutine_Text
            End Get
        End Property

    End Class

End Namespace
