' Implements IMoveCmd as a plain object that carries a move's position, direction and angle. The
' Command constructor reads Cmd.MoveCommand and assigns its XYZ, Direction and Angle to this
' object. IJK is not taken from the command.
Imports PCDLRN
Public Class oMove
  Implements PCDLRN.IMoveCmd

  Public Sub New()

  End Sub
  Public Sub New(ByVal Cmd As PCDLRN.Command)
    Dim oMove As PCDLRN.MoveCmd = Cmd.MoveCommand
    Me.XYZ = oMove.XYZ
    Me.Direction = oMove.Direction
    Me.Angle = oMove.Angle
  End Sub
  Public Property Angle As Double Implements IMoveCmd.Angle

  Public Property Direction As MOVEDIRECTION Implements IMoveCmd.Direction


  ''' <summary>
  ''' Starts as a new PointDataClass, so IJK is not Nothing after either constructor unless a caller
  ''' assigns Nothing.
  ''' </summary>
  Protected _IJK As PointData = New PointDataClass()
  Public Property IJK As PointData Implements IMoveCmd.IJK
    Get
      Return _IJK
    End Get
    Set(value As PointData)
      _IJK = value
    End Set
  End Property

  Public Property NewTip As String Implements IMoveCmd.NewTip
    Get
      Throw New Exception("Not yet implemented")
    End Get
    Set(value As String)

    End Set
  End Property

  Public Property OldTip As String Implements IMoveCmd.OldTip
    Get
      Throw New Exception("Not yet implemented")
    End Get
    Set(value As String)

    End Set
  End Property

  Public Property Parent As PCDLRN.Command Implements IMoveCmd.Parent
    Get
      Throw New Exception("Not yet implemented")
    End Get
    Set(value As PCDLRN.Command)

    End Set
  End Property
  ''' <summary>
  ''' Same default as _IJK; the Command constructor replaces it with the move command's XYZ.
  ''' </summary>
  Protected _XYZ As PointData = New PointDataClass()
  Public Property XYZ As PointData Implements IMoveCmd.XYZ
    Get
      Return _XYZ
    End Get
    Set(value As PointData)
      _XYZ = value
    End Set
  End Property

  Public Property XYZEnd As PointData Implements IMoveCmd.XYZEnd
    Get
      Throw New Exception("Not yet implemented")
    End Get
    Set(value As PointData)

    End Set
  End Property

  Public Property XYZStart As PointData Implements IMoveCmd.XYZStart
    Get
      Throw New Exception("Not yet implemented")
    End Get
    Set(value As PointData)

    End Set
  End Property
End Class
