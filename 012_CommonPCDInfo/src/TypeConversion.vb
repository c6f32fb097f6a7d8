Public NotInheritable Class TypeConversion
    Private Sub New()
        '// Do not allow this class to instantiated
    End Sub

    ''' <summary>
    ''' Converts a Decimal Value to a Binary Value
    ''' </summary>
    Public Shared Function Dec2Bin(lValue As Int64) As String
        ' Zero returns Nothing, not "0", and 6 gives "110". A negative value gives the digits
        ' of its absolute value without a sign.
        Dec2Bin = Nothing

        Do While lValue <> 0
            If lValue Mod 2 Then
                Dec2Bin = "1" & Dec2Bin
            Else
                Dec2Bin = "0" & Dec2Bin
            End If
            lValue = lValue \ 2
        Loop
    End Function

End Class
