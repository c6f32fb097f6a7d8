' Tests an ID against the shared compiled RegexVW pattern, and shows any exception in a warning
' box and returns False.
Imports System.Text.RegularExpressions
Imports System.Windows
Imports Common.ProcessThePPCommands.SharedRegex

Public Class VerifyID

    Public Shared Function IsVWFeature(ID As String) As Boolean

        Dim IsVW As Boolean = False
        Try

            Dim VerifyVWMP As Match = SharedCompiledRegex.RegexVW.Match(ID)
            ' Match scans the whole string, so only a hit at the first character counts.
            If VerifyVWMP.Success AndAlso VerifyVWMP.Index = 0 Then
                IsVW = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "VerifyID - IsVWFeature()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return IsVW
    End Function

End Class
