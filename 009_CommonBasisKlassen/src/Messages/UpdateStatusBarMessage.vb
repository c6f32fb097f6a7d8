' Wraps one ClsStatusBarInfo value, which the only constructor requires and the StatusBarInfo
' property can later read or replace.
Namespace Messages
	Public Class UpdateStatusBarMessage

		#Region "Properties"

		Private _StatusBarInfo As ClsStatusBarInfo
		Public Property StatusBarInfo() As ClsStatusBarInfo
			Get
				Return _StatusBarInfo
			End Get
			Set(ByVal value As ClsStatusBarInfo)
				_StatusBarInfo = value
			End Set
		End Property

		#End Region

		#Region "Constructor"

		Sub New(ByVal _StatusBarInfo As ClsStatusBarInfo)
			Me.StatusBarInfo = _StatusBarInfo
		End Sub

		#End Region

	End Class
End Namespace
