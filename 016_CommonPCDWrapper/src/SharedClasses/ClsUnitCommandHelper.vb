' Finds commands in a PCDLRN measurement routine by name and wraps each one found in a
' ClsCommandWrapper together with a ClsUID. ClsGiveMe offers shared lookups. They resolve pierce
' point references, vector points whose names depend on the company, and features, and they pull a
' feature ID out of a dimension reference. ClsAlignmentLabel builds every label name of one
' alignment from the prefix, ID and group suffix given to its constructor. Its
' ReadFromMeasurementRoutine uses those names to fill its wrapper and UID properties. Each method
' catches its own exceptions and shows them in a warning message box, and the caller then gets a
' default result instead of an exception.
Imports System.Windows
Imports Common.CommonEnumerations
Imports Common.BasisKlassen
Imports Common.Localization

Namespace SharedClasses
''' <summary>
''' Stateless shared helpers; nothing is kept between calls, so they can be called in any order.
''' </summary>
Public Class ClsGiveMe
    ''' <summary>
    ''' Used as the first part of every warning box title in this class.
    ''' </summary>
    Private Const ConstClassName As String = "ClsGiveMe"

    ''' <summary>
    ''' Reads a PP value with a field key of 1 and 2 then checks if the commands of the Uids are Holes/AUX-Holes or PUNCHED_HOLES 
    ''' returns the referenced hole command
    ''' </summary>
    ''' <param name="Cmd"></param>
    ''' <returns>a PCDLRN Referenced Auto-Feature Pierce Point</returns>
    ''' <remarks></remarks>
    Public Shared Function ReferencedAutoFeatureFromPiercePoint(ByVal Cmd As PCDLRN.Command) As PCDLRN.Command
        ' Result starts as Cmd, so the input command itself comes back when neither reference
        ' qualifies or an error occurs.
        Dim Result As PCDLRN.Command = Cmd
        Dim sFunctionName As String = String.Format("{0} - {1}", ConstClassName, "ReferencedAutoFeatureFromPiercePoint")
        Try
            ' References are resolved in the command's own parent collection, so Cmd must belong
            ' to a routine.
            Dim Cmds As PCDLRN.Commands = Cmd.Parent
            If Cmds Is Nothing Then Throw New Exception("cmds Is Nothing")

            ' Field type 3 is read at indices 1 and 2 to get the two referenced command names.
            Dim strRef1 As String = Cmd.GetText(CType(3, PCDLRN.ENUM_FIELD_TYPES), 1)
            Dim strRef2 As String = Cmd.GetText(CType(3, PCDLRN.ENUM_FIELD_TYPES), 2)
            ' If either name resolves to Nothing or the lookup throws, the checks below fail into
            ' the catch, and the result stays Cmd.
            Dim UidRef1 As PCDLRN.Command = Cmds.Item(strRef1)
            Dim UidRef2 As PCDLRN.Command = Cmds.Item(strRef2)

            ' check for hole or AUX-hole or Punched_hole
            If UidRef1.IsDCCFeature AndAlso CInt(UidRef2.Type) = 576 Then
                Result = UidRef1
            ElseIf UidRef2.IsDCCFeature AndAlso CInt(UidRef1.Type) = 576 Then
                Result = UidRef2
            End If

        Catch ex As Exception
            ' Execution continues after the warning, so the function still returns Result.
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        ReferencedAutoFeatureFromPiercePoint = Result
    End Function

    ''' <summary>
    ''' returns a PCDWrapper PP command based on FeatureID
    ''' </summary>
    ''' <param name="Cmds"></param>
    ''' <param name="_FeatureID">Feature ID</param>
    ''' <returns>PCDWrapper PP command</returns>
    ''' <remarks></remarks>
    Public Shared Function VectorPointCommandFromPP(ByVal Cmds As PCDLRN.ICommands, ByVal _FeatureID As String, ByVal _Firma As ENUM_COMPANIES) As ClsCommandWrapper
        ' Stays Nothing when no vector point is found or when any step throws.
        Dim fnReturn As ClsCommandWrapper = Nothing
        Dim nFunctionName As String = String.Format("{0} - {1}", ConstClassName, "VectorPointCommandFromPP")
        Try
            Dim strCmdNameVectorPoint As String = String.Empty 'vector point
            Dim strCmdNameVectorPointN As String = String.Empty 'vector point normal

            Dim UidHole As PCDLRN.Command = Cmds.Item(_FeatureID)

            ' The company's integer value picks the naming scheme. For FeatureID "H1", values 0 to
            ' 3 look for "H1_PO" and then "H1_PO_N", and values 4 to 6 look for "_H1". Any other
            ' value throws, and the function returns Nothing after the warning.
            Select Case CInt(_Firma)
                Case 0 To 3
                    strCmdNameVectorPoint = _FeatureID & "_PO"
                    strCmdNameVectorPointN = _FeatureID & "_PO_N"
                Case 4 To 6
                    strCmdNameVectorPoint = "_" & _FeatureID
                Case Else
                    Throw New Exception("Not yet supported company: " & _Firma.ToString())
            End Select

            Dim UidVectorPoint As PCDLRN.Command = Cmds.Item(strCmdNameVectorPoint)
            ' The second name is tried only when the first lookup yields no command.
            If UidVectorPoint Is Nothing Then UidVectorPoint = Cmds.Item(strCmdNameVectorPointN)

            If UidVectorPoint Is Nothing Then
                fnReturn = Nothing
                Exit Try
            Else
                ' The wrapper receives both the raw command and a ClsUID built from it.
                Dim WUidVectorPoint As New ClsUID(UidVectorPoint)
                fnReturn = New ClsCommandWrapper(UidVectorPoint, WUidVectorPoint)
                Exit Try
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, nFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        VectorPointCommandFromPP = fnReturn
    End Function

    ''' <summary>
    ''' Looks the feature up directly by its ID and wraps it the same way as
    ''' VectorPointCommandFromPP, returning Nothing when it is absent or on error.
    ''' </summary>
    Public Shared Function FeatureCommandFromPP(ByVal Cmds As PCDLRN.ICommands, ByVal _FeatureID As String) As ClsCommandWrapper

        Dim fnReturn As ClsCommandWrapper = Nothing
        Dim nFunctionName As String = String.Format("{0} - {1} (1)", ConstClassName, "FeatureCommandFromPP")
        Try
            Dim UidHole As PCDLRN.Command = Cmds.Item(_FeatureID) '<- schnellste Suche 

            If UidHole Is Nothing Then
                fnReturn = Nothing
                Exit Try
            Else
                Dim WUidVectorPoint As ClsUID = New ClsUID(UidHole)
                fnReturn = New ClsCommandWrapper(UidHole, WUidVectorPoint)
                Exit Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, nFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        FeatureCommandFromPP = fnReturn
    End Function
    ''' <summary>
    ''' Same lookup and wrapping as the other overload; the "(2)" in the title tells the two
    ''' overloads apart in the warning box.
    ''' </summary>
    Public Shared Function FeatureCommandFromPP(ByVal Cmds As PCDLRN.ICommands, ByVal _FeatureID As String, ByVal _ParentFeatureID As String) As ClsCommandWrapper

        Dim fnReturn As ClsCommandWrapper = Nothing
        Dim nFunctionName As String = String.Format("{0} - {1} (2)", ConstClassName, "FeatureCommandFromPP")
        Try

            Dim UidHole As PCDLRN.Command = Cmds.Item(_FeatureID)

            If UidHole Is Nothing Then
                fnReturn = Nothing
                Exit Try
            Else
                Dim WUidVectorPoint As ClsUID = New ClsUID(UidHole)
                fnReturn = New ClsCommandWrapper(UidHole, WUidVectorPoint)
                Exit Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, nFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        FeatureCommandFromPP = fnReturn
    End Function

    ''' <summary>
    ''' Returns the text after the colon of a dimension reference ID, or the whole ID when it has no
    ''' colon.
    ''' </summary>
    Public Shared Function FeatureIDFromDimensionRefID(ByVal sID As String, ByVal cmd As PCDLRN.Command) As String
        Dim fnReturn As String = String.Empty
        Dim nFunctionName As String = String.Format("{0} - {1}", ConstClassName, "FeatureIDFromDimensionRefID")
        Try

            Dim arr() As String = sID.Split(":"c)
            Select Case arr.Length
                ' For example, "A:H1" gives "H1" and "H1" stays "H1".
                Case 1, 2
                    fnReturn = arr(arr.Length - 1)
                    Exit Try
                ' Three or more parts, such as "A:B:H1", are rejected, and the function then
                ' returns String.Empty after the warning.
                Case Else
                    ' cmd is read only to put its ID into this message.
                    Throw New Exception("Unsupported RefID: " & sID & Environment.NewLine & Environment.NewLine &
                                        "on Dimension" & cmd.ID)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, nFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        FeatureIDFromDimensionRefID = fnReturn
    End Function

End Class

''' <summary>
''' Holds one alignment's identity, derives the names of its label commands, and caches the commands
''' found under those names.
''' </summary>
Public Class ClsAlignmentLabel
    ''' <summary>
    ''' Optional; when it is null or empty, the prefixed label names drop their leading part.
    ''' </summary>
    Private ReadOnly Prefix As String
    Public ReadOnly ID As String
    ''' <summary>
    ''' Used only by Label_Group.
    ''' </summary>
    Private ReadOnly GroupSuffix As String

    ''' <summary>
    ''' The Uid and Wcmd properties below are filled in pairs by ReadFromMeasurementRoutine, and
    ''' callers can also set them.
    ''' </summary>
    Property UidGroupStart As ClsUID
    Property UidGroupEnd As ClsUID
    Property UidLabel_S As ClsUID
    Property UidLabel_E As ClsUID

    Property UidLabel_ALGCommand As ClsUID
    Property UidLabel_ALG_Start As ClsUID
    Property UidLabel_ALG_Done As ClsUID
    Property UidLabel_ALG_AllDone As ClsUID
    Property UidLabel_ALG_Error As ClsUID

    Property UidLabel_ALG_Hrps As ClsUID

    Property UidLabel_ALG_HrpsChk As ClsUID
    Property WcmdLabel_S As ClsCommandWrapper
    Property WcmdLabel_E As ClsCommandWrapper

    Property WcmdStartGroup As ClsCommandWrapper
    Property WcmdALGCommand As ClsCommandWrapper
    Property WcmdALGDone As ClsCommandWrapper
    Property WcmdALGHrps As ClsCommandWrapper
    Property WcmdALGAllDone As ClsCommandWrapper


    ''' <summary>
    ''' The three values are fixed here, so every derived name stays stable for the object's
    ''' lifetime.
    ''' </summary>
    Public Sub New(sPrefix As String, _ID As String, _GroupSuffix As String)
        Prefix = sPrefix
        ID = _ID
        GroupSuffix = _GroupSuffix

    End Sub

    Public ReadOnly Property Alignment_Name As String
        Get
            Return ID
        End Get
    End Property
    Public ReadOnly Property Alignment_Reference As String
        Get
            ' For ID "A1" the names are "A1_REFERENCE", "A1_LOOP_CNT", "A1_START", "A1_DONE",
            ' "A1_ALLDONE", "A1_ERROR", "A1_HRPS" and "A1_HRPS_CHK"; these ignore Prefix and
            ' GroupSuffix.
            Return String.Format("{0}_REFERENCE", ID)
        End Get
    End Property

    Public ReadOnly Property Label_LoopCount As String
        Get
            Return String.Format("{0}_LOOP_CNT", ID)
        End Get
    End Property
    Public ReadOnly Property Label_Alignment_S As String
        Get
            ' With Prefix "P" and ID "A1" this gives "P_A1_ALIGNMENT_S", and without a prefix
            ' "A1_ALIGNMENT_S"; Label_Alignment_E follows the same rule with "_E".
            If String.IsNullOrEmpty(Prefix) = False Then
                Return String.Format("{0}_{1}_ALIGNMENT_S", Prefix, ID)
            Else
                Return String.Format("{0}_ALIGNMENT_S", ID)
            End If

        End Get
    End Property
    Public ReadOnly Property Label_Alignment_E As String
        Get
            If String.IsNullOrEmpty(Prefix) = False Then
                Return String.Format("{0}_{1}_ALIGNMENT_E", Prefix, ID)
            Else
                Return String.Format("{0}_ALIGNMENT_E", ID)
            End If
        End Get
    End Property

    Public ReadOnly Property Label_Start As String
        Get
            Return String.Format("{0}_START", ID)
        End Get
    End Property

    Public ReadOnly Property Label_Done As String
        Get
            Return String.Format("{0}_DONE", ID)
        End Get
    End Property

    Public ReadOnly Property Label_AllDone As String
        Get
            Return String.Format("{0}_ALLDONE", ID)
        End Get
    End Property

    Public ReadOnly Property Label_Error As String
        Get
            Return String.Format("{0}_ERROR", ID)
        End Get
    End Property

    Public ReadOnly Property ALG_ExternalFilename As String
        Get
            ' For ID "A1" this gives "A1.ALN".
            Return String.Format("{0}.ALN", ID)
        End Get
    End Property

    Public ReadOnly Property Label_Group As String
        Get
            ' With Prefix "P", ID "A1" and GroupSuffix "G" this gives "P_A1_ALIGNMENT_G", and
            ' without a prefix "A1_ALIGNMENT_G".
            If String.IsNullOrEmpty(Prefix) = False Then
                Return String.Format("{0}_{1}_ALIGNMENT_{2}", Prefix, ID, GroupSuffix)
            Else
                Return String.Format("{0}_ALIGNMENT_{1}", ID, GroupSuffix)
            End If

        End Get
    End Property
    Public ReadOnly Property Label_HRPS As String
        Get
            Return String.Format("{0}_HRPS", ID)
        End Get
    End Property

    Public ReadOnly Property Label_HRPS_CHK As String
        Get
            Return String.Format("{0}_HRPS_CHK", ID)
        End Get
    End Property


    ''' <summary>
    ''' Looks up each label name in cmds and, for each command found, stores a new wrapper and a
    ''' ClsUID built from that wrapper. Returns True once every lookup has run, and False when cmds
    ''' is Nothing or a step throws.
    ''' </summary>
    Public Function ReadFromMeasurementRoutine(cmds As PCDLRN.Commands) As Boolean
        Dim sFunctionName As String = String.Format("{0} - {1}", "ClsAlignmentLabel", "ReadFromMeasurementRoutine")
        ReadFromMeasurementRoutine = False
        Try

            If cmds Is Nothing Then Return False

            ' A name that is not found is skipped, so the earlier values of that pair stay as they
            ' were.
            Dim USTART_E As PCDLRN.Command = cmds.Item(Me.Label_Alignment_S)
            If USTART_E IsNot Nothing Then
                WcmdLabel_S = New ClsCommandWrapper(USTART_E)
                UidLabel_S = New ClsUID(WcmdLabel_S)
            End If
            Dim UEND_E As PCDLRN.Command = cmds.Item(Me.Label_Alignment_E)
            If UEND_E IsNot Nothing Then
                WcmdLabel_E = New ClsCommandWrapper(UEND_E)
                UidLabel_E = New ClsUID(WcmdLabel_E)
            End If

            Dim USTART As PCDLRN.Command = cmds.Item(Me.Label_Group)
            If USTART IsNot Nothing Then
                WcmdStartGroup = New ClsCommandWrapper(USTART)
                UidGroupStart = New ClsUID(WcmdStartGroup)
            End If


            ' The alignment command itself is found under the bare ID, which is also
            ' Alignment_Name.
            Dim UEND As PCDLRN.Command = cmds.Item(Me.ID)
            If UEND IsNot Nothing Then
                WcmdALGCommand = New ClsCommandWrapper(UEND)
                UidLabel_ALGCommand = New ClsUID(WcmdALGCommand)
            End If

            Dim UDONE As PCDLRN.Command = cmds.Item(Me.Label_Done)
            If UDONE IsNot Nothing Then
                WcmdALGDone = New ClsCommandWrapper(UDONE)
                UidLabel_ALG_Done = New ClsUID(WcmdALGDone)
            End If
            Dim UALLDONE As PCDLRN.Command = cmds.Item(Me.Label_AllDone)
            If UALLDONE IsNot Nothing Then
                WcmdALGAllDone = New ClsCommandWrapper(UALLDONE)
                UidLabel_ALG_AllDone = New ClsUID(WcmdALGAllDone)
            End If

            Dim UHRPS As PCDLRN.Command = cmds.Item(Me.Label_HRPS)
            If UHRPS IsNot Nothing Then
                WcmdALGHrps = New ClsCommandWrapper(UHRPS)
                UidLabel_ALG_Hrps = New ClsUID(WcmdALGHrps)
            End If
            ' True means every lookup ran without error, even if none of the names was found.
            ReadFromMeasurementRoutine = True
        Catch ex As Exception
            ' The result stays False, but pairs filled before the failure keep their new values.
            MessageBox.Show(ex.Message, sFunctionName, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Function

End Class
End Namespace
