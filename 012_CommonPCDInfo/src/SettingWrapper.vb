Imports System.Windows

''' <summary>
''' Copies a Setting field by field so a DataGrid can bind to it. Entry and DefaultValues are
''' hidden behind read-only properties.
''' </summary>
Public Class SettingWrapper
    Inherits PcdmisSettings.Setting
    Private Const ConstClassName As String = "SettingWrapper"
    Private ReadOnly _DefaultValues As String

    Public Sub New(item As PcdmisSettings.Setting)
        Try
            Me.Group = item.Group
            Me.GuidEntry = item.GuidEntry
            MyBase.Entry = item.Entry
            Me.OriginalValue = item.OriginalValue
            Me.MinAllowedValue = item.MinAllowedValue
            Me.MaxAllowedValue = item.MaxAllowedValue
            Me.IsEnabled = item.IsEnabled
            MyBase.DefaultValues = item.DefaultValues

            If (item.DefaultValues IsNot Nothing) Then
                '// Make a comma separated string out of just the first element
                '// in the DefaultValues String array.  This is done because
                '// The DataGrid does not know how to handle String Arrays and
                '// refuses to fill in the Value Column.  So a String property
                '// is needed.  There is not a good way to handle String Arrays
                '// that results in the String array containing more than one
                '// element.
                _DefaultValues = String.Join(",", MyBase.DefaultValues.FirstOrDefault())
            End If

            Me.DisplayValue = item.DisplayValue
            Me.AccessLevel = item.AccessLevel
            Me.DataType = item.DataType
            Me.Description = item.Description
            Me.Section = item.Section
            Me.SearchKey = item.SearchKey
            Me.Units = item.Units

        Catch ex As Exception
            Dim MethodName As String = $"{ConstClassName} - Sub New()"
            MessageBox.Show(ex.Message, MethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public Shadows ReadOnly Property Entry As String
        Get
            Return MyBase.Entry
        End Get
    End Property

    ''' <summary>
    ''' This shadows the base array with a String, so code typed as Setting still sees the
    ''' array.
    ''' </summary>
    Public ReadOnly Property DefaultValues As String
        Get
            Return Me._DefaultValues
        End Get
    End Property


    Public Overrides Function ToString() As String
        ' Entry and Section must not be Nothing. Each is padded to 20 characters.
        Return $"{System.Environment.NewLine}Entry={Me.Entry.PadRight(20)} Section={Me.Section.PadRight(20)} AccessLevel={Me.AccessLevel.ToString.PadRight(20)}"
    End Function

End Class
