#Region "Imports"

Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Runtime.CompilerServices
#End Region

''' <summary>
''' Stateless helpers for WPF TextChanged handlers. Every check runs after the edit is already in
''' the box, and a rejected edit is undone by removing the text that edit inserted.
''' </summary>
Public Class CheckControlsForValidInput
    Sub New()

    End Sub

#Region "Integer-Numbers func."
    ''' <summary>
    ''' Check if text is a number, else remove added charakter and restore prev value.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Only compatible with WPF according to: TextChangedEventArgs.</remarks>
    Public Function IsValidNumberInCurrentTextBox(ByRef sender As Object, ByRef e As System.Windows.Controls.TextChangedEventArgs) As Boolean
        Dim isValid As Boolean = False
        ' The sender must be a TextBox, because TryCast gives Nothing otherwise and the Text
        ' access throws.
        Dim textbox As TextBox = TryCast(sender, TextBox)
        Dim number As Integer = -1
        ' This parse uses the current culture and the Integer range, so "2147483648" fails and is
        ' reverted. Empty text also fails.
        If (Not Integer.TryParse(textbox.Text, number)) Then
            '  Removed added text
            RestorePerviousTextboxValue(sender, e)
            isValid = False
        Else
            isValid = True
        End If

        Return isValid
    End Function
    ''' <summary>
    ''' Check if text at textbox is a positive integer number, else restore previous textbox value before new value was added.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>If used, bind to the textbox event: TextChanged="IsTextBoxIntegerNumber". Also 00 not allowed, but they are with intellisense of VS2019 appers to be a valid entry.</remarks>
    Public Sub IsValidPositiveIntegerNumberInCurrentTextBox(ByRef sender As Object, ByRef e As System.Windows.Controls.TextChangedEventArgs)
        Dim textbox As TextBox = TryCast(sender, TextBox)
        ' Forbid space symbol
        If textbox.Text.IndexOf(" "c) > -1 Then
            '  Removed added text
            RestorePerviousTextboxValue(sender, e)
            Return
        End If

        ' IsInteger takes digits only (NumberStyles.None: no sign, no whitespace). The
        ' StartsWith("0") test then rejects "0" and "05", so the first character cannot be zero.
        If (IsInteger(textbox.Text)) Then
            ' Exclude leading 0
            If textbox.Text.StartsWith("0") Then
                '  Removed added text
                RestorePerviousTextboxValue(sender, e)
                Return
            End If
        Else
            '  Removed added text
            RestorePerviousTextboxValue(sender, e)
        End If
    End Sub
#End Region
#Region "Float-Numbers funcs"


    ''' <summary>
    ''' Check if text at textbox is an angle between -360 and 360, else restore previous textbox value before new value was added.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>If used, bind etc. to the selected event e.g.: TextChanged="IsTextBoxIntegerNumber"</remarks>
    Public Sub IsValidAngleNumberInCurrentTextBox(ByRef sender As Object, ByRef e As System.Windows.Controls.TextChangedEventArgs)
        ' The Boolean result is not used. Any revert made here is already in textbox.Text when the
        ' range check below reads it.
        IsValidFloatNumberInCurrentTextBox(sender, e)

        Dim textbox As TextBox = TryCast(sender, TextBox)
        ' Forbid space symbol
        If textbox.Text.IndexOf(" "c) > -1 Then
            '  Removed added text
            RestorePerviousTextboxValue(sender, e)
            Return
        End If

        Dim numberasdouble As Double
        ' Text that does not parse, such as a lone "-", skips the range check and stays in the
        ' box.
        If Double.TryParse(textbox.Text, System.Globalization.NumberStyles.Float, Globalization.NumberFormatInfo.InvariantInfo, numberasdouble) Then
            ' Both bounds are inclusive, so "-360" and "360" pass and "361" is reverted.
            If (-360 <= numberasdouble AndAlso numberasdouble <= 360) Then
            Else
                '  Removed added text
                RestorePerviousTextboxValue(sender, e)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Check if the number at textbox has no more decimal digits than allowed, else restore previous textbox value before new value was added.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>If used, bind etc. to the selected event e.g.: TextChanged="IsTextBoxIntegerNumber"</remarks>
    Sub IsValidDecimalDigitRestrictedNumberInCurrentTextBox(ByRef sender As Object, ByRef e As System.Windows.Controls.TextChangedEventArgs, RestrictedDecimalLenght As Integer)
        Dim textbox As TextBox = TryCast(sender, TextBox)
        ' Only "." counts as the separator, and digits after a second point are not counted.
        Dim decimalspart = textbox.Text.Split("."c)
        If decimalspart.Length > 1 Then
            Dim decimalpointstring = decimalspart(1)
            ' With a limit of 2, "3.1415" gives "1415", which has length 4, so the edit is
            ' reverted. "5." gives "", which passes even with a limit of 0.
            If decimalpointstring.Length > RestrictedDecimalLenght Then
                '  Removed added text
                RestorePerviousTextboxValue(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Check if text is a number, else remove added charakter and restore prev value.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    '''<remarks>Only compatible with WPF according to: TextChangedEventArgs.</remarks>
    Public Function IsValidFloatNumberInCurrentTextBox(ByRef sender As Object, ByRef e As System.Windows.Controls.TextChangedEventArgs) As Boolean
        Dim isvalid As Boolean = True
        Dim textbox As TextBox = TryCast(sender, TextBox)
        ' A lone "-" does not parse as a Double, so it is let through here to allow typing "-4.5".
        If textbox.Text.Length = 1 Then
            Dim firstchar = textbox.Text(0)
            If firstchar = "-" Then
                ' Used for temporary state, as '-4.5': first symbol has to be minus
                Return True
            End If
        End If

        ' Forbid space symbol
        If textbox.Text.IndexOf(" "c) > -1 Then
            '  Removed added text
            RestorePerviousTextboxValue(sender, e)
            isvalid = False
            Return isvalid
        End If

        ' NumberStyles.Float also accepts an exponent, so "1e5" passes. Only "00" at the start is
        ' rejected, which means "0" and "0.5" pass.
        If (IsFloat(textbox.Text)) Then
            ' Exclude leading 00
            If textbox.Text.StartsWith("00") Then
                '  Removed added text
                RestorePerviousTextboxValue(sender, e)
                isvalid = False
                Return isvalid
            End If

            Return isvalid
        Else
            '  Removed added text
            RestorePerviousTextboxValue(sender, e)
            isvalid = False
            Return isvalid
        End If

    End Function
#End Region

#Region "Text validation func."
    ''' <summary>
    ''' Loops through array of chars and checks them one by one if valid.
    ''' </summary>
    ''' <param name="text"></param>
    ''' <returns></returns>
    Public Function IsTextAFloatNumber(text As String) As Boolean
        ' This only checks which characters appear, not their order or count, so "-.-1" passes.
        ' Empty text returns True.
        Return [Array].TrueForAll(Of Char)(text.ToCharArray(), AddressOf IsValidFloatNumberChar)
    End Function
    ''' <summary>
    ''' Loops through array of chars and checks them one by one if valid.
    ''' </summary>
    ''' <param name="text"></param>
    ''' <returns></returns>
    Public Function IsTextANumber(text As String) As Boolean
        Return [Array].TrueForAll(Of Char)(text.ToCharArray(), AddressOf IsValidNumberChar)
    End Function
    ''' <summary>
    ''' Loops through array of chars and checks them one by one if valid.
    ''' </summary>
    ''' <param name="text"></param>
    ''' <returns></returns>

    Public Function IsTextAPositiveFloatNumber(text As String) As Boolean
        Return [Array].TrueForAll(Of Char)(text.ToCharArray(), AddressOf IsValidPositiveFloatNumberChar)
    End Function
    ''' <summary>
    ''' Loops through array of chars and checks them one by one if valid.
    ''' </summary>
    ''' <param name="text"></param>
    ''' <returns></returns>
    Public Function IsTextAPositiveIntNumber(text As String) As Boolean
        Return [Array].TrueForAll(Of Char)(text.ToCharArray(), AddressOf IsValidPositiveIntegerNumberChar)
    End Function

    Private Function IsValidFloatNumberChar(c As Char) As Boolean
        Dim isvalid = True
        ' Char.IsNumber also accepts non-ASCII numeric characters such as superscripts, unlike the
        ' Char.IsDigit test used for positive integers.
        If (Char.IsNumber(c) Or c = "."c Or c = "-"c) Then
            isvalid = True
        Else
            isvalid = False
        End If

        Return isvalid
    End Function

    Private Function IsValidNumberChar(c As Char) As Boolean
        Dim isvalid = True
        If (Char.IsNumber(c)) Then
            isvalid = True
        Else
            isvalid = False
        End If

        Return isvalid
    End Function

    Private Function IsValidPositiveFloatNumberChar(c As Char) As Boolean
        Dim isvalid = True
        If (Char.IsNumber(c) Or c = "."c) Then
            isvalid = True
        Else
            isvalid = False
        End If

        Return isvalid
    End Function

    Private Function IsValidPositiveIntegerNumberChar(c As Char) As Boolean
        Dim isvalid = True
        If (Char.IsDigit(c)) Then
            isvalid = True
        Else
            isvalid = False
        End If

        Return isvalid
    End Function
#End Region
#Region "Other func."
    ''' <summary>
    ''' Read the actual state of the textbox and restore to prev. value.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
   Public Sub RestorePerviousTextboxValue(ByRef sender As Object, ByRef e As System.Windows.Controls.TextChangedEventArgs)
        Dim textbox As TextBox = TryCast(sender, TextBox)
        ' Only the first change is undone, and only its inserted part. Example: "12" with "a"
        ' typed at offset 2 gives Offset 2 and AddedLength 1, so Remove(2, 1) returns "12". For a
        ' pure deletion AddedLength is 0, so the text stays as it is.
        Dim text As String = textbox.Text.Remove(e.Changes.ElementAt(0).Offset, e.Changes.ElementAt(0).AddedLength)
        ' Restore previous value from before the most recent change.
        textbox.Text = text
        ' Set SelectionStart so that the insertion pointer is in the correct place after the text value is updated.
        textbox.SelectionStart = e.Changes.ElementAt(0).Offset
    End Sub

    ''' <summary>
    ''' Checks if a value is an integer
    ''' </summary>
    ''' <returns>True or false</returns>

    Private Shared Function IsInteger(MayBeAnInteger As Object) As Boolean
        Dim value As Integer
        ' A Nothing argument becomes an empty string and gives False.
        Return Integer.TryParse(Convert.ToString(MayBeAnInteger, System.Globalization.CultureInfo.InvariantCulture), System.Globalization.NumberStyles.None, Globalization.NumberFormatInfo.InvariantInfo, value)
    End Function
    ''' <summary>
    ''' Checks if a value is a floating point value with type = double 
    ''' </summary>
    ''' <returns>True or false</returns>
    Private Shared Function IsFloat(MayBeANum As Object) As Boolean
        Dim num As Double
        Return Double.TryParse(Convert.ToString(MayBeANum, System.Globalization.CultureInfo.InvariantCulture), System.Globalization.NumberStyles.Float, Globalization.NumberFormatInfo.InvariantInfo, num)
    End Function
#End Region
End Class
