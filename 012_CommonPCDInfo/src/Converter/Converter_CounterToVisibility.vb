' A one-way WPF value converter that returns Visible when the bound value holds at least one
' element. It returns Collapsed for Nothing, for empty or non-enumerable values, and after any
' error.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace Converter

    ''' <summary>
    ''' Ersetzt BooleanToVisibilityConverter und kann als Converter in WPF verwednet werden.
    ''' - Parameter: | Counter | empty | 
    ''' </summary>
    ''' <remarks>
    ''' Source: http://www.daniweb.com/software-development/csharp/threads/301613/using-a-visibility-converter-in-c-wpf
    ''' </remarks>
    Public Class Converter_CounterToVisibility
        Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            ' - http://www.daniweb.com/software-development/csharp/threads/301613/using-a-visibility-converter-in-c-wpf
            Dim oResult As Object = Visibility.Collapsed
            Try
                If value Is Nothing Then
                    oResult = Visibility.Collapsed
                Else
                    ' - Count Elements
                    Dim aCount As Integer = 0
                    ' An ICollection's Count is read directly. Any other IEnumerable is walked in
                    ' full to count it, so a lazy sequence is enumerated once here.
                    If TypeOf value Is System.Collections.ICollection Then
                        aCount = DirectCast(value, System.Collections.ICollection).Count
                    ElseIf TypeOf value Is System.Collections.IEnumerable Then
                        For Each obj In DirectCast(value, System.Collections.IEnumerable)
                            aCount += 1
                        Next
                    End If

                    '  - CheckCount
                    Dim oCounter As String = CType(parameter, String)
                    ' Any enumerable with elements counts, even a String: "abc" counts 3 and gives
                    ' Visible. A non-enumerable value such as an Integer stays at 0 and gives
                    ' Collapsed.
                    If aCount > 0 Then
                        oResult = Visibility.Visible
                    End If
                End If
            Catch ex As Exception
                ' After an error Collapsed is still returned, so the bound element is hidden.
                MessageBox.Show(ex.Message, "Converter_CounterToVisibility - Convert()", MessageBoxButton.OK, MessageBoxImage.Exclamation)
            End Try
            Convert = oResult
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            Return New NotImplementedException("Converter_CounterToVisibility - ConvertBack()")
        End Function
    End Class

End Namespace
