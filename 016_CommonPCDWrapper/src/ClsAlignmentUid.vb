' Resolves details of an alignment command that the base class finds. StartAlignmentID walks
' backwards from it to the nearest alignment start, and LevelToAxis turns one of its toggle
' settings into a direction label. Each call asks the base class for the command again before
' reading.
Imports System.Windows
Imports Common.PCDWrapper.SharedClasses

Public Class ClsAlignmentUid
    Inherits ClsUidBase

    Public Sub New(_cmd As PCDLRN.Command, _cmds As PCDLRN.Commands)
        MyBase.New(_cmd, _cmds)
    End Sub

    Public ReadOnly Property StartAlignmentID() As String

        Get

            Dim sId As String
            Dim cmd As PCDLRN.Command

            cmd = FindCommandAndPositionCursorBehindIt()

            ' Steps back one command at a time. If Prev fails at the start of the routine, the
            ' loop ends on a command of another type, and the check below turns that into an empty
            ' ID.
            While cmd.Type <> PCDLRN.OBTYPE.OB_START_ALIGN
                If Not cmd.Prev() Then Exit While
            End While

            If cmd.Type = PCDLRN.OBTYPE.OB_START_ALIGN Then
                sId = cmd.ID
            Else
                sId = String.Empty
            End If

            Return sId

        End Get


    End Property

    Public ReadOnly Property LevelToAxis As String
        Get
            Return GetAlignmentAxis(0)
        End Get
    End Property

    Private Function GetAlignmentAxis(ByVal index As Integer) As String

        Dim sreturn As String

        Dim sMethod As String = String.Format("{0} - {1}", "ClsAlignmentUid", NameOf(GetAlignmentAxis))
        sreturn = String.Empty

        Try

            Dim cmd As PCDLRN.Command

            cmd = FindCommandAndPositionCursorBehindIt()

            ' The option names arrive as one pipe-separated string such as "XPLUS|XMINUS|YPLUS".
            Dim sToggleStrings() As String = cmd.GetToggleString(PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_VERIFY, 1).Split("|")

            ' The -1 turns the toggle value into an array index: a value of 2 picks "XMINUS" in
            ' the example above. Index 0 then maps that to "-XDIR", and index 1 maps it to
            ' "XAXIS".
            Dim iToggleValue As Integer = cmd.GetToggleValue(PCDLRN.ENUM_FIELD_TYPES.FT_AUTO_VERIFY, index) - 1

            sreturn = sToggleStrings(iToggleValue)

            ' Names that match no case are returned unchanged. A value outside the list throws,
            ' shows the warning below and yields the empty string.
            Select Case index
                Case 0, 2
                    Select Case sreturn
                        Case "XPLUS"
                            sreturn = "XDIR"
                        Case "XMINUS"
                            sreturn = "-XDIR"
                        Case "YPLUS"
                            sreturn = "YDIR"
                        Case "YMINUS"
                            sreturn = "-YDIR"
                        Case "ZPLUS"
                            sreturn = "ZDIR"
                        Case "ZMINUS"
                            sreturn = "-ZDIR"
                    End Select
                Case 1
                    Select Case sreturn
                        Case "XPLUS", "XMINUS"
                            sreturn = "XAXIS"
                        Case "YPLUS", "YMINUS"
                            sreturn = "YAXIS"
                        Case "ZPLUS", "ZMINUS"
                            sreturn = "ZAXIS"
                    End Select
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, sMethod, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return sreturn

    End Function

End Class
