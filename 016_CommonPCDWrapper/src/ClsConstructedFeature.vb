' Describes a constructed feature through its UID. ID comes from the resolved command,
' ReferencedFeature is worked out once in the constructor, and ReferencedFeatures is rebuilt from
' the command's input IDs on every read. Command and Commands are resolved from the UID each time,
' so Commands and ID throw when no command is found.
Imports PCDLRN
Imports System.Windows
Imports UID = Common.PCDWrapper.ClsUID
Imports PCDFeature = Common.PCDWrapper.ClsFeatureCommandWrapper
Public Class ClsConstructedFeature

    Private Const ConstClassName As String = "ClsConstructedFeature"

    Public Sub New(ByRef _uid As UID)
        Dim strProcedure As String = String.Format("{0} - Sub New()",
                                                   NameOf(ClsMeasuredFeature))

        Try
            uid = _uid
            ReferencedFeature = GetReferencedFeature()

        Catch ex As Exception
            MessageBox.Show(ex.Message, strProcedure, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

    End Sub

    Property uid As UID

    ''' <summary>
    ''' Gets the ID of the feature
    ''' </summary>
    ''' <value>ID of the Cmd</value>
    ''' <returns>The ID of it</returns>
    ReadOnly Property ID As String
        Get
            Return Command.ID
        End Get
    End Property

    Property ReferencedFeature As String

    ReadOnly Property Command As Command
        Get
            Return uid.FindCommandFromUid
        End Get
    End Property

    ReadOnly Property Commands As Commands
        Get
            Return Command.Parent
        End Get
    End Property

    ReadOnly Property ReferencedFeatures As String()
        Get
            Return GetReferencedFeatures()
        End Get
    End Property

    Private Function GetReferencedFeatures() As String()
        ' Stays Nothing when the command is not a feature or the lookup fails, so callers must
        ' handle Nothing as well as an empty array.
        Dim ReferencedFeatures() As String = Nothing
        Dim ProcName As String = $"{ConstClassName} - {NameOf(GetReferencedFeatures)}"

        Try
            If Command.IsFeature Then
                Dim featCmd As FeatCmd = Command.FeatureCommand
                Dim RefFeatures As New List(Of String)
                ' Input IDs are read from index 1 up to the first empty one, at most 1000. Inputs
                ' A and B followed by an empty ID give {A, B}, and an empty first ID gives an
                ' empty array.
                For i = 1 To 1000
                    Dim featID As String = featCmd.GetInputID(i)
                    If String.IsNullOrEmpty(featID) Then Exit For

                    RefFeatures.Add(featID)
                Next i

                ReferencedFeatures = RefFeatures.ToArray
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, ProcName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try

        Return ReferencedFeatures
    End Function

    Private Function GetReferencedFeature() As String
        GetReferencedFeature = String.Empty
        Dim ProcName As String = $"{ConstClassName} - {NameOf(GetReferencedFeature)}"

        Try
            If Me.Command.IsFeature Then
                Dim RefFeat As String = Me.Command.FeatureCommand.GetInputID(1)
                Dim P1 As String = Me.Command.GetText(CType(3, ENUM_FIELD_TYPES), 0)
                Dim P2 As String = Me.Command.GetText(CType(3, ENUM_FIELD_TYPES), 1)

                ' Only the text at index 0 of field type 3 is used. When it is empty, or the
                ' command is not a feature, the result stays String.Empty.
                If Not String.IsNullOrEmpty(P1) Then
                    GetReferencedFeature = P1
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, ProcName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
        End Try
    End Function
End Class
