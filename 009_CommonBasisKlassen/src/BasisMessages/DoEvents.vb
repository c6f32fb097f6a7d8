' An empty message class with no data; its constructor only builds a local name label.
Namespace BasisMessages
	Public Class [DoEvents]

		''' <summary>
		''' Constant for classname
		''' </summary>
		Private Const ConstClassName As String = "DoEvents"

		Sub New()
			Dim ConstMethodName As String = String.Format("{0} - Sub New()", ConstClassName)
		End Sub

	End Class
End Namespace
