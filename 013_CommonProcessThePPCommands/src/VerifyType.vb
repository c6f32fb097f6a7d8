' Classifies PCDLRN commands by the integer value of their Type. The contact and laser checks
' compare that value with fixed code lists, measured features use a third list, and constructed
' features are found by the name OBTYPE gives the code. IsAutoFeature combines the contact and
' laser checks, and IsFeature combines auto, measured and constructed. Each method catches its own
' exceptions, shows the message in a WPF warning box titled after itself, and then returns False.
Imports System.Windows
Imports PCDLRN

Public Class VerifyType

    ''' <summary>
    ''' Returns True only when the command's type code is in the contact list; any other code, or a
    ''' failure reading cmd.Type, leaves the result False.
    ''' </summary>
    Public Shared Function IsContactFeature(cmd As PCDLRN.Command) As Boolean

        Dim IsContact As Boolean = False
        Try

            ' The accepted codes are 602 to 607, 612 to 619, 621, 622 and 627; codes in the gaps,
            ' such as 608 or 620, fall through and return False.
            Select Case CInt(cmd.Type)
                Case 602
                    IsContact = True
                Case 603
                    IsContact = True
                Case 604
                    IsContact = True
                Case 605
                    IsContact = True
                Case 606
                    IsContact = True
                Case 607
                    IsContact = True
                Case 612
                    IsContact = True
                Case 613
                    IsContact = True
                Case 614
                    IsContact = True
                Case 615
                    IsContact = True
                Case 616
                    IsContact = True
                Case 617
                    IsContact = True
                Case 618
                    IsContact = True
                Case 619
                    IsContact = True
                Case 621
                    IsContact = True
                Case 622
                    IsContact = True
                Case 627
                    IsContact = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VerifyType - IsContactFeature()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return IsContact
    End Function

    ''' <summary>
    ''' Follows the same pattern as IsContactFeature over the contiguous range 270 to 281, so 269 or
    ''' 282 returns False.
    ''' </summary>
    Public Shared Function IsLaserFeature(cmd As PCDLRN.Command) As Boolean

        Dim IsLaser As Boolean = False
        Try

            Select Case CInt(cmd.Type)
                Case 270
                    IsLaser = True
                Case 271
                    IsLaser = True
                Case 272
                    IsLaser = True
                Case 273
                    IsLaser = True
                Case 274
                    IsLaser = True
                Case 275
                    IsLaser = True
                Case 276
                    IsLaser = True
                Case 277
                    IsLaser = True
                Case 278
                    IsLaser = True
                Case 279
                    IsLaser = True
                Case 280
                    IsLaser = True
                Case 281
                    IsLaser = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VerifyType - IsLaserFeature()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return IsLaser
    End Function

    ''' <summary>
    ''' Accepts codes 200 to 210 plus 548, and returns False for every other code or on error.
    ''' </summary>
    Public Shared Function IsMeasuredFeature(cmd As PCDLRN.Command) As Boolean

        Dim IsContact As Boolean = False
        Try

            Select Case CInt(cmd.Type)
                Case 200
                    IsContact = True
                Case 201
                    IsContact = True
                Case 202
                    IsContact = True
                Case 203
                    IsContact = True
                Case 204
                    IsContact = True
                Case 205
                    IsContact = True
                Case 206
                    IsContact = True
                Case 207
                    IsContact = True
                Case 208
                    IsContact = True
                Case 209
                    IsContact = True
                Case 210
                    IsContact = True
                Case 548
                    IsContact = True
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VerifyType - IsMeasuredFeature()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return IsContact
    End Function

    Public Shared Function IsConstructedFeature(cmd As PCDLRN.Command) As Boolean

        Dim IsConstructed As Boolean = False
        Try

            ' Enum.Parse accepts a numeric string even when OBTYPE defines no member for it;
            ' ToString then returns just the digits, which never start with CONST_, so an
            ' undefined code yields False without raising.
            If CType([Enum].Parse(GetType(OBTYPE), CStr(CInt(cmd.Type))), OBTYPE).ToString.StartsWith("CONST_") = True Then
                IsConstructed = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "VerifyType - IsConstructedFeature()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return IsConstructed
    End Function

    ''' <summary>
    ''' OrElse works left to right and stops at the first True, so the enum lookup in
    ''' IsConstructedFeature runs only when the code lists fail. Errors are caught inside the inner
    ''' methods, so with a null cmd each of the four inner checks shows its own warning box before
    ''' False is returned.
    ''' </summary>
    Public Shared Function IsFeature(cmd As PCDLRN.Command) As Boolean

        Dim Feature As Boolean = False
        Try

            If (IsAutoFeature(cmd) = True) OrElse (IsMeasuredFeature(cmd) = True) OrElse (IsConstructedFeature(cmd) = True) Then
                Feature = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "VerifyType - IsFeature()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return Feature
    End Function

    ''' <summary>
    ''' Returns True when either the contact list or the laser list holds the code; the laser check
    ''' runs only if the contact check returned False.
    ''' </summary>
    Public Shared Function IsAutoFeature(cmd As PCDLRN.Command) As Boolean

        Dim Auto As Boolean = False
        Try

            If (VerifyType.IsContactFeature(cmd) = True) OrElse (VerifyType.IsLaserFeature(cmd) = True) Then
                Auto = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "VerifyType - IsAutoFeature()", MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return Auto
    End Function


End Class
