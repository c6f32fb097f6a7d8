' Turns a command's positive-reporting toggles into three Boolean flags for X, Y and Z. The
' Command constructor sets a flag only when the command type is 196, the feature-selection toggle
' reads 1, and that axis's toggle holds its expected value. Otherwise every flag keeps its False
' default. The properties then expose the flags or let callers overwrite them.
Imports PCDLRN

Public Class oPositiveReporting

  Private _IsPositivReporting_X As Boolean
  Private _IsPositivReporting_Y As Boolean
  Private _IsPositivReporting_Z As Boolean
  Public Sub New()

  End Sub
  Public Sub New(cmdPositiveReporting As Command)
    Select Case cmdPositiveReporting.Type
      Case 196 ' T71

        Dim IsPositivReporting_X As Integer = cmdPositiveReporting.GetToggleValue(PCDLRN.ENUM_FIELD_TYPES.IF1_POSITIVE_REPORTION_X, 0)
        Dim IsPositivReporting_Y As Integer = cmdPositiveReporting.GetToggleValue(PCDLRN.ENUM_FIELD_TYPES.IF2_POSITIVE_REPORTION_Y, 0)
        Dim IsPositivReporting_Z As Integer = cmdPositiveReporting.GetToggleValue(PCDLRN.ENUM_FIELD_TYPES.IF3_POSITIVE_REPORTION_Z, 0)
        Dim IsFeatureSelection As String = cmdPositiveReporting.GetToggleString(PCDLRN.ENUM_FIELD_TYPES.IF10_FEATURE_SELECTION, 0)
        Dim IsFeatureSelectionInt As Integer = cmdPositiveReporting.GetToggleValue(PCDLRN.ENUM_FIELD_TYPES.IF10_FEATURE_SELECTION, 0)

        If IsFeatureSelectionInt = 1 Then ' Read feature or point
          ' Each axis is compared against a different number: X must read 1, Y must read 2 and Z
          ' must read 3. For example, a Y toggle of 1 leaves IsPositivReporting_Y False.
          If IsPositivReporting_X = 1 Then
            Me.IsPositivReporting_X = True
          End If
          If IsPositivReporting_Y = 2 Then
            Me.IsPositivReporting_Y = True
          End If
          If IsPositivReporting_Z = 3 Then
            Me.IsPositivReporting_Z = True
          End If
        End If

    End Select
  End Sub

#Region "Properties"
  Public Property IsPositivReporting_X As Boolean
    Get
      Return Me._IsPositivReporting_X
    End Get
    Set(value As Boolean)
      _IsPositivReporting_X = value

    End Set
  End Property
  Public Property IsPositivReporting_Y As Boolean
    Get
      Return Me._IsPositivReporting_Y
    End Get
    Set(value As Boolean)
      _IsPositivReporting_Y = value

    End Set
  End Property
  Public Property IsPositivReporting_Z As Boolean
    Get
      Return Me._IsPositivReporting_Z
    End Get
    Set(value As Boolean)
      _IsPositivReporting_Z = value

    End Set
  End Property
#End Region

End Class
