' Holds regular-expression strings, grouped by car maker, that recognize feature, label, distance
' and alignment IDs, plus one helper that tests an ID against any of them. Many patterns are built
' by concatenating a base pattern with a prefix or suffix in shared initializers. Shared
' initializers run once, in declaration order, so each base pattern must stay above the patterns
' built from it, and later runtime changes to a base do not reach the derived patterns.
Imports System.Text.RegularExpressions

Namespace SharedPattern


    Public Class RegexPattern

#Region "SKODA"
        ''' <summary>
        ''' Example: "1_2_10_XY_P" matches as digit, underscore, digit, underscore, "10",
        ''' underscore, "X", "Y", underscore, "P".
        ''' </summary>
        Public Shared Property PatternFunktionsMassSKODA As String = "\d[_]\d[_]\d{1,2}[_][XYZD][XYZ]{0,2}[_]?[P,L]?"
        Public Shared Property PatternDistanz As String = "[D][LRN][A-Z][A-Z][A-Z]\d\d\d\d"
        ''' <summary>
        ''' The SKODA pattern is joined as a second alternative. It must be initialized first, or
        ''' this line would concatenate Nothing and leave a trailing "|" that matches empty text.
        ''' </summary>
        Public Shared Property PatternFunktionsMass As String = "[ABMFQ][LRN][A-Z][A-Z][A-Z]\d\d\d\d|" & PatternFunktionsMassSKODA
#End Region

#Region "BMW"

        Public Shared Property PatternBMWFeature As String = "\d{0,2}_?[LR]\d{1,4}_?[A-Z]?"
        Public Shared Property PatternBMWFeature_PO As String = "_" & PatternBMWFeature

#End Region

#Region "FORD"
        Private Const FordIDZwoelf As String = "[M]?[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z][A-Z_0-9]{5}"
        Private Const FordIDSieben As String = "[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z]"

        ''' <summary>
        ''' The two alternatives repeat the text of FordIDZwoelf and FordIDSieben, so a change to
        ''' either constant has to be copied here and into the four Ford patterns below.
        ''' </summary>
        Public Shared Property PatternFordFeature As String = "[M]?[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z][A-Z_0-9]{5}|[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z]"
        Public Shared Property PatternFordFeatureID_PO As String = "[M]?[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z][A-Z_0-9]{5}_PO|[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z]_PO"
        ''' <summary>
        ''' The "$" anchors only the suffix to the end of the string. Without a "^", any leading
        ''' text before the ID is accepted.
        ''' </summary>
        Public Shared Property m_PatternFordID_Label_S As String = "[M]?[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z][A-Z_0-9]{5}_S$|[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z]_S$"
        Public Shared Property m_PatternFordID_Label_E As String = "[M]?[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z][A-Z_0-9]{5}_E$|[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z]_E$"
        Public Shared Property m_PatternFordID_Label_GRP As String = "[M]?[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z][A-Z_0-9]{5}_GRP$|[RLCU]\d\d\d[A-Z_0-9][A-Z][A-Z]_GRP$"

#End Region

#Region "DAIMLER"
        Public Shared Property PatternDaimlerFeatureID As String = "[A-Z]{7}\d_\d\d[M]?|[A-Z]\d{10}_\d{4}"
        ''' <summary>
        ''' The non-capturing group makes "_PO" follow both Daimler alternatives. Without it, the
        ''' suffix would bind only to the second alternative.
        ''' </summary>
        Public Shared Property PatternDaimlerFeatureID_PO As String = "(?:" & PatternDaimlerFeatureID & ")_PO"

#End Region

#Region "GENERAL MOTORS"
        Public Shared Property PatternGeneralMotorsFeatureID As String = "[A-Z0-9]{4}[ASTHPIXYZVWQR][LRC][FRUDIO]$"
        Public Shared Property PatternGeneralMotorsFeatureID_PO As String = "_" & PatternGeneralMotorsFeatureID

#End Region

#Region "VW"
        Public Shared Property PatternVWMP As String = "[MFQBENAH][LR][A-Z][A-Z][A-Z]\d\d\d\d[A-Z_][LRVHOU_][A-Z_0-9][A-Z][A-Z]"
        Public Shared Property PatternVWFunktionsMassCSV As String = "[A-Z]{3}\d{3}$"
        Public Shared Property PatternVWDistance As String = PatternVWMP & "[X,Y,Z,D]"
        Public Shared Property PatternVW_Label_S As String = PatternVWMP & "_S$"
        Public Shared Property PatternVW_Label_E As String = PatternVWMP & "_E$"
        Public Shared Property PatternVW_Label As String = PatternVWMP & "_[SE]K?$"
        Public Shared Property PatternVWMP_DMISFeature_Label_B As String = "L@" & PatternVWMP & "_B$"
        Public Shared Property PatternVWMP_DMISFeature_Label_BK As String = "L@" & PatternVWMP & "_BK$"
        Public Shared Property PatternVWMP_DMISFeature_Label_E As String = "L@" & PatternVWMP & "_E$"
        Public Shared Property PatternVWMP_DMISFeature_Label_EK As String = "L@" & PatternVWMP & "_EK$"
        Public Shared Property PatternVWFeatureID_PO As String = PatternVWMP & "_PO"
        Public Shared Property PatternVW_VektorPunktFromCAD_PO As String = "_" & PatternVWMP & "_PO"
        ''' <summary>
        ''' The alternation splits the whole string, so the literal WKS_ALIGNMENT_TELRILIN matches
        ''' on its own, without any VW ID in front.
        ''' </summary>
        Public Shared Property PatternVW_GroupLabel As String = PatternVWMP & "[_][V][W][G]|WKS_ALIGNMENT_TELRILIN"
        Public Shared Property PatternVW_RefPlane As String = "[A-Z][LRN][A-Z][A-Z][A-Z]\d\d\d\d[_A-Z]{4,}"
        Public Shared Property PatternVWMPHilfspunkt As String = PatternVWMP & "_\d\d$"
        ''' <summary>
        ''' Accepts either the bare VW ID at the end of the string or the ID followed by a two-digit
        ''' suffix such as "_01".
        ''' </summary>
        Public Shared Property PatternVWFeatureIDMitHilfsPunkten As String = PatternVWMP & "$|" & PatternVWMPHilfspunkt

#End Region

        Public Shared Property m_PatternAUDIWzb As String = "LTA_"

        ''' <summary>
        ''' Returns True only when the pattern occurs exactly once anywhere in sID. Null or empty
        ''' input returns False, and so do two or more occurrences. An invalid pattern throws, is
        ''' reported in a message box, and also yields False.
        ''' </summary>
        Public Shared Function IsIDMatchingPattern(ByVal sID As String, ByVal Pattern As String) As Boolean

            Dim ret As Boolean = False

            Try

                If String.IsNullOrEmpty(sID) Then
                    ret = False
                    Exit Try
                End If
                ' The regex is compiled anew on every call.
                Dim regex As New Regex(Pattern)
                Dim matches As MatchCollection = regex.Matches(sID)
                If matches.Count = 1 Then
                    ret = True
                End If

            Catch ex As Exception
                System.Windows.MessageBox.Show(ex.Message, "RegexPattern - IsIDMatchingPattern")
            End Try

            Return ret

        End Function

#Region "Laserradar"
        Public Shared Property RPSIndentifier = "RPS|L01"
        Public Shared Property RPSMainAlignAxis As String = "[HFTSfh][xXyYzZ][xXyYzZ]?[xXyYzZ]?"
        ''' <summary>
        ''' Expands to "RPS_\d\d\d_" plus the axis pattern, or "L01_\d\d\d_" plus the axis pattern.
        ''' The axis text repeats RPSMainAlignAxis instead of referencing it.
        ''' </summary>
        Public Shared Property RPSFeature As String = String.Format("{0}{2}|{1}{2}", "RPS_\d\d\d_", "L01_\d\d\d_", "[HFTSfh][xXyYzZ][xXyYzZ]?[xXyYzZ]?")

#End Region

    End Class

End Namespace
