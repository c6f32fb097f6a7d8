' Derives the set of label names that belong to one feature ID and looks each of them up in a
' command list. The constructor fixes the ID, prefix and group suffix, and the read-only
' properties format the label names from them. ReadFromMeasurementRoutine stores a wrapper and a
' uid in the matching pair of properties for every name it finds. The end-if search for the ESP
' dimension runs only after the Do, DoEnd and ESP lookups, because it depends on their outcome.
Imports System.Windows
Imports Common.PCDWrapper.SharedClasses

Namespace SharedClasses

Public Class ClsFeatureLabel

    Private Prefix As String
    Private ID As String
    Private GroupSuffix As String
    ''' <summary>
    ''' Stays Nothing unless the prefix is the one checked first in the constructor or the ID has
    ''' exactly 14 characters; in that case Label_ESPDimension formats to just "ESP_".
    ''' </summary>
    Private sESPSubstringID As String

#Region "Public Properties"

    Public ReadOnly Property Group_Definition As String
        Get
            Return String.Format("DEFINITION_{0}", ID)
        End Get
    End Property

    Public ReadOnly Property Label_Tmp_S As String
        Get
            Return String.Format("TMP_{0}", Label_S)
        End Get
    End Property

    Public ReadOnly Property Label_Tmp_E As String
        Get
            Return String.Format("TMP_{0}", Label_E)
        End Get
    End Property

    Public ReadOnly Property Label_S As String
        Get
            Return String.Format("{0}_S", ID)
        End Get
    End Property

    Public ReadOnly Property Label_SK As String
        Get
            Return String.Format("{0}_SK", ID)
        End Get
    End Property

    Public ReadOnly Property Label_EK As String
        Get
            Return String.Format("{0}_EK", ID)
        End Get
    End Property
    Public ReadOnly Property Label_E As String
        Get
            Return String.Format("{0}_E", ID)
        End Get
    End Property


    Public ReadOnly Property Label_Group As String
        Get
            Return String.Format("{0}_{1}", ID, GroupSuffix)
        End Get
    End Property

    Public ReadOnly Property Label_Do As String
        Get
            Return String.Format("{0}_DO", ID)
        End Get
    End Property

    Public ReadOnly Property Label_DoEnd As String
        Get
            Return String.Format("{0}_DOEND", ID)
        End Get

    End Property

    Public ReadOnly Property Label_ESPDimension As String
        Get
            Return String.Format("ESP_{0}", sESPSubstringID)
        End Get

    End Property
    Public ReadOnly Property Label_BWMIppFeature As String
        Get
            Return String.Format("{0}_{1}", Prefix, ID)
        End Get

    End Property

#End Region

#Region "Wrappers die auf Objekte im PCDLRN zeigen"

    ''' <summary>
    ''' Each uid/wrapper pair here is filled by ReadFromMeasurementRoutine and is Nothing when the
    ''' command list has no item under the matching label.
    ''' </summary>
    Public Property uidGroupStart As ClsUID

    Public Property uidGroupEnd As ClsUID

    Public Property uidLabel_S As ClsUID

    Public Property uidLabel_SK As ClsUID

    Public Property uidLabel_EK As ClsUID

    Public Property uidLabel_E As ClsUID

    Public Property uidLabel_Do As ClsUID

    Public Property uidLabel_DoEnd As ClsUID

    Public Property uidLabel_ESPDimension As ClsUID

    Public Property uidLabel_ESPDimension_LastEndIf As ClsUID

    Public Property uidLabel_FeatureCommand As ClsUID

    Public Property uidLabel_IXVIVANIppFeature As ClsUID

    Public Property wcmdLabel_S As ClsCommandWrapper

    Public Property wcmdLabel_SK As ClsCommandWrapper

    Public Property wcmdLabel_EK As ClsCommandWrapper

    Public Property wcmdLabel_E As ClsCommandWrapper

    Public Property wcmdStartGroup As ClsCommandWrapper

    'Das Do steht nach den Label S, SK, EK, E
    Public Property wcmdLabel_Do As ClsCommandWrapper

    'Das ESP_1234567 Kommando steht nach dem Do
    Public Property wcmdLabel_ESPDimension As ClsCommandWrapper

    'Das Ende vom Do
    Public Property wcmdLabel_DoEnd As ClsCommandWrapper

    'Das Kommando welches als Anknüpfpunkt der Labels dient siehe 'ClsNCInputBase.GetFeatureCommmadBeforeImportToolCmd'
    'Es kann auch sein, dass die Labels direkt nach dem import ipp tool#SYM_20_APT... Kommndo kommen
    Public Property wcmdFeatureCommand As ClsCommandWrapper

    'Das Label um das FeatureCommand herum
    Public Property wcmdLabelIXVIVANIppFeature As ClsCommandWrapper
#End Region

#Region "Public Methods"
    Public Sub New(sPrefix As String, _ID As String, _GroupSuffix As String)

        Prefix = sPrefix
        ID = _ID
        GroupSuffix = _GroupSuffix

        ' The first case uses the whole ID. Otherwise a 14-character ID such as "AB1234567CDEFG"
        ' yields the seven characters from position 2, "1234567", giving the label "ESP_1234567".
        Select Case Prefix
            Case "BMWIPP"
                sESPSubstringID = ID
            Case Else
                If ID.Length = 14 Then
                    sESPSubstringID = ID.Substring(2, 7)
                End If
        End Select
    End Sub

    Public Function ReadFromMeasurementRoutine(cmds As PCDLRN.Commands) As Boolean

        Dim sMethod As String = String.Format("{0} - {1}", "ClsFeatureLabel", NameOf(ReadFromMeasurementRoutine))
        Dim bFeatureLabelFound As Boolean = False

        Try

            ' Each lookup passes the wrapper property ByRef, so the wrapper and the returned uid
            ' are set together; a missing label leaves both Nothing without raising.
            uidLabel_S = CreateWrappedInstanceAndReturnUid(cmds, Label_S, wcmdLabel_S)
            uidLabel_SK = CreateWrappedInstanceAndReturnUid(cmds, Label_SK, wcmdLabel_SK)
            uidLabel_EK = CreateWrappedInstanceAndReturnUid(cmds, Label_EK, wcmdLabel_EK)
            uidLabel_E = CreateWrappedInstanceAndReturnUid(cmds, Label_E, wcmdLabel_E)
            uidGroupStart = CreateWrappedInstanceAndReturnUid(cmds, Label_Group, wcmdStartGroup)


            uidLabel_Do = CreateWrappedInstanceAndReturnUid(cmds, Label_Do, wcmdLabel_Do)
            uidLabel_DoEnd = CreateWrappedInstanceAndReturnUid(cmds, Label_DoEnd, wcmdLabel_DoEnd)
            uidLabel_ESPDimension = CreateWrappedInstanceAndReturnUid(cmds, Label_ESPDimension, wcmdLabel_ESPDimension)

            ' The end-if search runs only when the Do and the ESP dimension exist but no DoEnd
            ' label was found; otherwise uidLabel_ESPDimension_LastEndIf keeps its earlier value.
            If (uidLabel_Do IsNot Nothing AndAlso uidLabel_DoEnd Is Nothing AndAlso uidLabel_ESPDimension IsNot Nothing) Then
                uidLabel_ESPDimension_LastEndIf = uidLabel_ESPDimension.DimensionUid.FindLastEndIfForESPDimensionFromUid()
            End If

            uidLabel_IXVIVANIppFeature = CreateWrappedInstanceAndReturnUid(cmds, Label_BWMIppFeature, wcmdLabelIXVIVANIppFeature)
            ' The feature command itself is looked up under the bare ID, with no suffix or prefix.
            uidLabel_FeatureCommand = CreateWrappedInstanceAndReturnUid(cmds, ID, wcmdFeatureCommand)


            ' True means every lookup ran without an exception escaping. It does not mean any
            ' label was found, since missing labels only yield Nothing.
            bFeatureLabelFound = True

        Catch ex As Exception

            MessageBox.Show(ex.Message, sMethod, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return bFeatureLabelFound

    End Function

    Private Function CreateWrappedInstanceAndReturnUid(_Cmds As PCDLRN.Commands, _Label As String, ByRef wcmd As ClsCommandWrapper) As ClsUID

        Dim sMethod As String = String.Format("{0} - {1}", "ClsFeatureLabel", NameOf(CreateWrappedInstanceAndReturnUid))

        Dim MyUid As ClsUID = Nothing

        Try
            Dim objCmd As PCDLRN.Command = _Cmds.Item(_Label)

            ' Cleared before the check so that a missing label does not leave a wrapper from an
            ' earlier read in the caller's property.
            wcmd = Nothing

            If objCmd IsNot Nothing Then

                wcmd = New ClsCommandWrapper(objCmd)
                ' The uid is built from the wrapper converted back to a PCDLRN.Command.
                MyUid = New ClsUID(CType(wcmd, PCDLRN.Command))

            Else
                MyUid = Nothing
            End If

        Catch ex As Exception

            ' Errors from the lookup are shown as a warning, and the method returns Nothing, as it
            ' does for a missing label.
            MessageBox.Show(ex.Message, sMethod, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try

        Return MyUid

    End Function
#End Region

End Class
End Namespace
