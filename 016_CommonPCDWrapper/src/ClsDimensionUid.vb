Imports Common.PCDWrapper.SharedClasses

Public Class ClsDimensionUid
    Inherits ClsUidBase

    Const ConstClassName = "ClsDimensionUid"

    Public Sub New(cmd As PCDLRN.Command, _cmds As PCDLRN.Commands)
        MyBase.New(cmd, _cmds)
    End Sub

    ''' <summary>
    ''' Sucht das letzt ESPDimension Kommando von einer Dimension Uid aus und gibt diese als Uid zurück
    ''' </summary>
    ''' <remarks>
    ''' Siehe Dev Notes aus CA MR Routinen.
    ''' von DIM 300 MEASPT/ZYLKOORPTEURO,1,2,3 ob mit MEAS oder DIM weiß ich nicht genau. 
    '''</remarks>
    Public Function FindLastEndIfForESPDimensionFromUid() As ClsUID
        ' Returns Nothing when there are no commands or when this uid is not an ESP command.
        Dim MyUid As ClsUID = Nothing

        If Cmds IsNot Nothing Then

            'check für Assertion -> sollte schon stimmen, das die Uid ein ESP kommando ist
            Dim obcmd As PCDLRN.Command = Cmds.FindByUniqueID(Hi, Lo)
            Dim wcmd As New ClsCommandWrapper(obcmd)

            If Not wcmd.ID.StartsWith("ESP") Then
                Return Nothing
            End If

            '##################################################################################################

            ' Gehe nach vorne bis zum ersten Do
            ' Gehe weiter nach vorne bis zum nächsten Do

            '#######################################################
            Dim FirstStartDo As ClsCommandWrapper = Nothing

            ' Scans at most 20 commands ahead for the first start-do. If none is found, the second
            ' scan is skipped.
            For iCount As Int32 = 1 To 20

                obcmd.[Next]()
                FirstStartDo = New ClsCommandWrapper(obcmd)

                If FirstStartDo.Type = PCDLRN.OBTYPE.OB_START_DO Then
                    Exit For
                End If

            Next

            '############################################################################
            Dim SecondStartDo As ClsCommandWrapper = Nothing

            If FirstStartDo IsNot Nothing AndAlso FirstStartDo.Type = PCDLRN.OBTYPE.OB_START_DO Then
                obcmd = FirstStartDo.Command

                ' Same limited scan, this time for the next start-do.
                For iCount As Int32 = 1 To 20
                    obcmd.Next()

                    SecondStartDo = New ClsCommandWrapper(obcmd)

                    If SecondStartDo.Type = PCDLRN.OBTYPE.OB_START_DO Then
                        Exit For
                    End If

                Next
            End If

            '############################################################################
            Dim wcmd2 As ClsCommandWrapper = Nothing

            Dim Last As ClsUID = Nothing
            Dim EndIfCount As Int32 = 0

            If SecondStartDo IsNot Nothing AndAlso SecondStartDo.Type = PCDLRN.OBTYPE.OB_START_DO Then
                obcmd = SecondStartDo.Command

                ' Walks at most 20 commands. It stops at an end-do, at the second unlabelled
                ' end-if, or when Next no longer advances.
                For iCount As Int32 = 1 To 20

                    obcmd.[Next]()
                    Dim uidTmp As New ClsUID(obcmd)
                    ' A uid equal to the previous one means the cursor did not move, so the walk
                    ' ends.
                    If uidTmp.Equals(Last) Then
                        Exit For
                    End If

                    wcmd2 = New ClsCommandWrapper(obcmd)

                    Last = wcmd2.Uid

                    If wcmd2.Type = PCDLRN.OBTYPE.OB_END_DO Then
                        Exit For
                    Else

                        If wcmd2.Type = PCDLRN.OBTYPE.OB_ENDIF AndAlso String.IsNullOrEmpty(wcmd2.WFlowControl.Label) Then
                            Select Case wcmd2.TypeDescription
                                ' Goto commands share the end-if type and are not counted.
                                Case "Goto"

                                Case "End If"
                                    EndIfCount += 1
                                    If EndIfCount = 2 Then
                                        Exit For
                                    End If

                                Case Else
                                    ' Any other description halts in an attached debugger.
                                    If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()

                            End Select
                        End If
                    End If

                Next

            End If

            ' A uid is returned only when the second end-if was reached. Ending on an end-do or at
            ' the limit gives Nothing.
            If EndIfCount = 2 AndAlso wcmd2 IsNot Nothing Then

                MyUid = wcmd2.Uid
            End If

        End If

        Return MyUid

    End Function

End Class
