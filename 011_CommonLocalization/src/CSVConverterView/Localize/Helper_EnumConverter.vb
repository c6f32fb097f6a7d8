' Supplies the attribute and converter types that turn resource keys into text for the current UI
' culture. Each Loc attribute stores its key and looks it up in the ResourceCSVConverter resource
' manager on every read. When nothing is found, it falls back to the key or to the base lookup.
' Helper_EnumConverter reads DescriptionAttribute from enum members, so values tagged with
' LocalizeDescriptionAttribute or LocDescription display and parse through their translated text.
' ErrorsWarningsMessages writes a fixed set of message texts for one language code into a resx
' writer.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection

Namespace CSVConverterView.Localize
    Public Class Helper_EnumConverter
        Inherits EnumConverter
        ''' <summary>
        ''' Set once in the constructor so both conversion directions can reflect over the same
        ''' enum's fields.
        ''' </summary>
        Private _enumType As Type

        Public Sub New(ByVal type As Type)
            MyBase.New(type)
            _enumType = type
        End Sub

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destType As Type) As Boolean
            ' Only string output is offered, so a caller asking for any other destination type
            ' gets False.
            Return destType Is GetType(String)
        End Function

        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destType As Type) As Object
            ' Maps the value to its member name and then to its field. The value must be a defined
            ' member: for other values GetName returns Nothing and GetField then throws.
            Dim fieldInfo = _enumType.GetField([Enum].GetName(_enumType, value))
            ' GetCustomAttribute also matches subclasses, so a LocDescription or
            ' LocalizeDescriptionAttribute on the member yields its localized Description here.
            Dim descAttribute = DirectCast(Attribute.GetCustomAttribute(fieldInfo, GetType(DescriptionAttribute)), DescriptionAttribute)
            ' Members without a description show their plain name; for example, a member Hole with
            ' no attribute becomes "Hole".
            Return If(descAttribute IsNot Nothing, descAttribute.Description, value.ToString())
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal srcType As Type) As Boolean
            Return srcType Is GetType(String)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
            ' Scans every field for one whose description equals the input text exactly, then
            ' parses that field's name back to the enum value. Descriptions are read in the
            ' current UI culture, so text produced by ConvertTo round-trips only while that
            ' culture stays the same.
            For Each fieldInfo As FieldInfo In _enumType.GetFields()
                Dim descAttribute = DirectCast(Attribute.GetCustomAttribute(fieldInfo, GetType(DescriptionAttribute)), DescriptionAttribute)
                If descAttribute IsNot Nothing AndAlso DirectCast(value, String) = descAttribute.Description Then Return [Enum].Parse(_enumType, fieldInfo.Name)
            Next

            ' No description matched, so the text is treated as a member name; Enum.Parse throws
            ' when it names no member.
            Return [Enum].Parse(_enumType, DirectCast(value, String))
        End Function
    End Class


    <AttributeUsage(AttributeTargets.All)>
    Public Class LocalizeDescriptionAttribute
        Inherits DescriptionAttribute
        Private ReadOnly _key As String

        Public Sub New(ByVal value As String)
            MyBase.New(value)
            _key = value
        End Sub

        Public Overrides ReadOnly Property Description As String
            Get
                ' The lookup runs on every read with the current UI culture, so a language change
                ' shows up at the next read without recreating the attribute. A missing or empty
                ' entry returns the key itself.
                Dim cDesc As String = Global.Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.ResourceManager.GetString(_key, System.Threading.Thread.CurrentThread.CurrentUICulture)
                If String.IsNullOrEmpty(cDesc) Then
                    Return _key
                End If

                Return cDesc
            End Get
        End Property
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class LocCategory
        Inherits CategoryAttribute
        Private ReadOnly _key As String

        Public Sub New(ByVal strCatkey As String)
            MyBase.New(strCatkey)
            _key = strCatkey
        End Sub

        Protected Overrides Function GetLocalizedString(ByVal value As String) As String
            ' Looks up the stored key rather than value. When nothing is found, the base lookup
            ' handles the name, which covers the framework's standard category names.
            Dim result = Global.Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.ResourceManager.GetString(_key, System.Threading.Thread.CurrentThread.CurrentUICulture)
            If String.IsNullOrEmpty(result) Then
                Return MyBase.GetLocalizedString(value)
            Else
                Return result
            End If
        End Function
    End Class

    <AttributeUsage(AttributeTargets.Field Or AttributeTargets.Property)>
    Public Class LocDescription
        Inherits DescriptionAttribute
        Private ReadOnly _key As String

        Public Sub New(ByVal sCatkey As String)
            MyBase.New(sCatkey)
            _key = sCatkey
        End Sub

        Public Overrides ReadOnly Property Description As String
            Get
                ' Same per-read lookup and key fallback as LocalizeDescriptionAttribute, but this
                ' attribute is limited to fields and properties.
                Dim cDesc = Global.Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.ResourceManager.GetString(_key, System.Threading.Thread.CurrentThread.CurrentUICulture)
                If String.IsNullOrEmpty(cDesc) Then
                    Return _key
                Else
                    Return cDesc
                End If
            End Get
        End Property
    End Class

    <AttributeUsage(AttributeTargets.All)>
    Public Class LocDisplayname
        Inherits DisplayNameAttribute
        Private ReadOnly _key As String

        Public Sub New(ByVal sCatkey As String)
            MyBase.New(sCatkey)
            _key = sCatkey
        End Sub

        Public Overrides ReadOnly Property DisplayName As String
            Get
                ' Display names resolve on each read against the current UI culture; unknown keys
                ' display as the key.
                Dim cDesc = Global.Common.Localization.CSVKonverter.Resources.ResourceCSVConverter.ResourceManager.GetString(_key, System.Threading.Thread.CurrentThread.CurrentUICulture)
                If String.IsNullOrEmpty(cDesc) Then
                    Return _key
                Else
                    Return cDesc
                End If
            End Get
        End Property
    End Class

    Friend Class ErrorsWarningsMessages

        ''' <summary>
        ''' Writes six texts under the same keys for "de", "gb" or "cz"; any other code adds
        ''' nothing. Every branch must keep the same key set so that each language resource has the
        ''' same entries.
        ''' </summary>
        Public Shared Sub Create(ByRef w As System.Resources.ResXResourceWriter, ByVal sLanguage As String)
            Dim sERROR_MSG As String = String.Format("{0} - Sub New()", "ValidationErrorMessages")
            Try
                Select Case sLanguage
                    Case "de"
                        w.AddResource("Error_StandardpartIsMissing", "Normteil nicht vorhanden")
                        w.AddResource("Error_FeatureExistsMoreThanOnce", "Das Element ist mehr als einmal vorhanden")
                        w.AddResource("Message_StandardpartDefinedByParameter", "Normteil definiert über Parameter")
                        w.AddResource("Error_FeatureCannotBeWritten", "Element kann nicht geschrieben werden")
                        w.AddResource("Caption_ErrorDuringImport", "Fehler beim Schreiben")
                        w.AddResource("Question_DoYouWantToContinue", "Möchten Sie fortfahren?")
                    Case "gb"
                        w.AddResource("Error_StandardpartIsMissing", "Standardpart is missing")
                        w.AddResource("Error_FeatureExistsMoreThanOnce", "The feature exists more than once")
                        w.AddResource("Message_StandardpartDefinedByParameter", "Standard part defined by parameters")
                        w.AddResource("Error_FeatureCannotBeWritten", "Feature cannot be written")
                        w.AddResource("Caption_ErrorDuringImport", "Error when writing")
                        w.AddResource("Question_DoYouWantToContinue", "Do you want to continue?")
                    Case "cz"
                        w.AddResource("Error_StandardpartIsMissing", "Chybí standardní část") 'Normteil nicht vorhanden
                        w.AddResource("Error_FeatureExistsMoreThanOnce", "Funkce je přítomna více než jednou") 'Das Element ist mehr als einmal vorhanden
                        w.AddResource("Message_StandardpartDefinedByParameter", "Standardní část definovaná parametry") 'Normteil definiert über Parameter
                        w.AddResource("Error_FeatureCannotBeWritten", "Položku nelze napsat")
                        w.AddResource("Caption_ErrorDuringImport", "Chyba při psaní")
                        w.AddResource("Question_DoYouWantToContinue", "Chceš pokračovat?") 'Möchten Sie fortfahren?
                End Select
            Catch ex As System.Exception
                ' A failing AddResource skips the remaining entries and only shows a warning; the
                ' caller gets no signal.
                System.Windows.MessageBox.Show(ex.Message, sERROR_MSG, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
            End Try
        End Sub

    End Class
End Namespace
