' Carries a WPF Cursor that the only constructor stores and the Cursor property exposes for
' reading or replacing. If the assignment throws, a warning message box appears with the class and
' constructor name as its caption, and the exception does not propagate.
Imports System.Windows
Imports System.Windows.Input
Namespace BasisMessages
	Public Class SwitchCursor


		''' <summary>
		''' Constant for classname
		''' </summary>
		Private Const ConstClassName As String = "SwitchCursor"

		#Region "Constructor"

		Sub New(ByVal _Cursor As Cursor)

			Dim ConstMethodName As String = String.Format("{0} - Sub New()", ConstClassName)

			Try

				Cursor = _Cursor

			Catch ex As Exception
				MessageBox.Show(ex.Message, ConstMethodName, MessageBoxButton.OK, MessageBoxImage.Warning)
			End Try

		End Sub

		#End Region

		#Region "Properties"

		Private _Cursor As Cursor
		Public Property Cursor() As Cursor
			Get
				Return _Cursor
			End Get
			Set(ByVal value As Cursor)
				_Cursor = value
			End Set
		End Property

		#End Region

	End Class
End Namespace
