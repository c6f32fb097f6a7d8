' Presents a flow-control command as an assignment, asking the wrapped
' ClsFlowControlCommandWrapper for its left and right sides on every read instead of storing them.
Option Explicit On
Imports System

Imports PCDLRN

Public Class ClsAssignmentCommand


    Private wFlowControlCommand As ClsFlowControlCommandWrapper

    Public Sub New(ByRef _wFlowControlCommand As ClsFlowControlCommandWrapper)
        Dim ConstSubName As String = String.Format("{0} - Sub New()", "ClsFlowControlCommandWrapper")
        Try
            wFlowControlCommand = _wFlowControlCommand
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message, ConstSubName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
        End Try

    End Sub


    Public ReadOnly Property LeftSideOfExpression As String
        Get
            Return Me.wFlowControlCommand.GetLeftSideOfExpression()
        End Get
    End Property
    Public ReadOnly Property RightSideOfExpression As String
        Get
            Return Me.wFlowControlCommand.GetRightSideOfExpression()
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Formats the two sides as "left = right" with the current culture, so "V1" and "2*3" give
        ' "V1 = 2*3".
        Return String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} = {1}", Me.LeftSideOfExpression, Me.RightSideOfExpression)
    End Function

End Class
