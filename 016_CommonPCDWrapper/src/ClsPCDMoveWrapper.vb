' Exposes the move data of one PC-DMIS command, found through a ClsUID, as a MoveCmd. No command
' reference is kept: each access calls FindCommandFromUid again and reads its MoveCommand. Every
' property therefore reads and writes the current command for that Uid.
Imports Common.PCDWrapper.Enumerations.EnumPCD
Imports Common.PCDWrapper.Interfaces
Imports System.ComponentModel
Imports PCDLRN
Imports Common.CommonEnumerations.CommandEnumerations

Public Class ClsPCDMoveWrapper
    Implements PCDLRN.MoveCmd

    Sub New(ByRef _Uid As ClsUID)
        Dim MethodeBase As String = String.Format("{0} - Sub New()", ConstClassName)

        Try

            ' The Uid has to be set before the next line, because reading XYZ resolves the command
            ' through it.
            Uid = _Uid

            ' WXYZ is built once from the position at construction time and is not updated when
            ' XYZ is set later.
            WXYZ = New Point(XYZ)

        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, MethodeBase, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try
    End Sub


    Private Const ConstClassName As String = "ClsPCDMoveWrapper"
    Public Property Uid As ClsUID

    Public ReadOnly Property Command As PCDLRN.Command
        Get
            Return Uid.FindCommandFromUid()
        End Get
    End Property


    Public ReadOnly Property MoveCommand As MoveCmd
        Get
            Return Command.MoveCommand
        End Get
    End Property

    Public Property WXYZ As Point

    Public Property XYZ As PointData Implements MoveCmd.XYZ
        Get
            Return MoveCommand.XYZ
        End Get
        Set(value As PointData)
            MoveCommand.XYZ = value
        End Set
    End Property

    Public Property Direction As MOVEDIRECTION Implements MoveCmd.Direction
        Get
            Return MoveCommand.Direction
        End Get
        Set(value As MOVEDIRECTION)
            MoveCommand.Direction = value
        End Set
    End Property

    Public Property Angle As Double Implements MoveCmd.Angle
        Get
            Return MoveCommand.Angle
        End Get
        Set(value As Double)
            MoveCommand.Angle = value
        End Set
    End Property
End Class
