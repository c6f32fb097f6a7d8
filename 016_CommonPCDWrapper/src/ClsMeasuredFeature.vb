' Records which feature a measured feature command refers to, finding the live command through a
' ClsUID. The reference is read once in the constructor and kept in ReferencedFeature, while ID
' resolves the command again on each access. Later changes to the command therefore show up in ID
' but not in ReferencedFeature.
Imports System.Windows
Imports PCDLRN
Imports Common.ProcessThePPCommands

Public Class ClsMeasuredFeature
    Public Property uid As ClsUID

    Public Sub New(ByRef _uid As ClsUID)
        Dim Caption As String = String.Format("{0} - Sub New()", NameOf(ClsMeasuredFeature))
        Try

            uid = _uid

            ReferencedFeature = GetReferencedFeature()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
    End Sub

    Public ReadOnly Property ID As String
        Get
            Return Me.Command.ID
        End Get
    End Property


    Public Property ReferencedFeature As String

    Public ReadOnly Property Command As PCDLRN.Command
        Get
            Return uid.FindCommandFromUid()
        End Get
    End Property

    Public ReadOnly Property Commands As Commands
        Get
            Return Command.Parent
        End Get
    End Property

    Private Function GetReferencedFeature() As String
        Dim ret As String = String.Empty
        Dim Caption As String = String.Format("{0} - {1}", NameOf(ClsMeasuredFeature), NameOf(GetReferencedFeature))
        Try
            ' Only feature commands are inspected; for any other command, or when the first
            ' FLD_FEAT1 entry is empty, String.Empty is returned.
            If (Command.IsFeature) Then
                Dim Feat = Command.FeatureCommand
                Dim _id0 As String = Feat.GetInputID(0)
                Dim _id1 As String = Feat.GetInputID(1)
                ' This local hides the property of the same name; the property is set only by the
                ' constructor, from this function's return value.
                Dim ReferencedFeature As String = Command.GetText(ENUM_FIELD_TYPES.FLD_FEAT1, 0)
                Dim text1 As String = Command.GetText(ENUM_FIELD_TYPES.FLD_FEAT1, 1)

                If Not String.IsNullOrEmpty(ReferencedFeature) Then
                    ret = ReferencedFeature
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Caption, MessageBoxButton.OK, MessageBoxImage.Warning)
        End Try
        Return ret
    End Function
End Class
