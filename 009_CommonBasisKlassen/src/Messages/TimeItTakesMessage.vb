' Wraps one ClsTimeItTakes value, which the only constructor sets and the TimeItTakes property can
' later replace.
Namespace Messages
	Public Class TimeItTakesMessage

		#Region "Properties"

		Private _TimeItTakes As ClsTimeItTakes
		Public Property TimeItTakes() As ClsTimeItTakes
			Get
				Return _TimeItTakes
			End Get
			Set(ByVal value As ClsTimeItTakes)
				_TimeItTakes = value
			End Set
		End Property

		#End Region

		#Region "Constructor"

		Sub New(ByVal _TimeItTakes As ClsTimeItTakes)
			Me.TimeItTakes = _TimeItTakes
		End Sub

		#End Region

	End Class
End Namespace
