' Carries the parameters for a WPF message box: owner window, text, caption, buttons and icon,
' plus a slot for the box's result. The parameterless constructor leaves everything at its
' default. The four-argument constructor leaves Window as Nothing, and the five-argument one also
' sets the owner. No constructor sets MessageBoxResult.
Imports System.Windows
Namespace Messages
	Public Class SentMessagboxMessage

		#Region "Properties"

		''' <summary>
		''' Stays Nothing unless the five-argument constructor or the setter supplies a window.
		''' </summary>
		Private _Window As Window
		Public Property Window() As Window
			Get
				Return _Window
			End Get
			Set(ByVal value As Window)
				_Window = value
			End Set
		End Property

		Private _Message As String
		Public Property Message() As String
			Get
				Return _Message
			End Get
			Set(ByVal value As String)
				_Message = value
			End Set
		End Property

		Private _Caption As String
		Public Property Caption() As String
			Get
				Return _Caption
			End Get
			Set(ByVal value As String)
				_Caption = value
			End Set
		End Property

		''' <summary>
		''' Defaults to MessageBoxButton.OK, the enum's zero value, when not given.
		''' </summary>
		Private _MessageBoxButton As MessageBoxButton
		Public Property MessageBoxButton() As MessageBoxButton
			Get
				Return _MessageBoxButton
			End Get
			Set(ByVal value As MessageBoxButton)
				_MessageBoxButton = value
			End Set
		End Property

		''' <summary>
		''' Defaults to MessageBoxImage.None when not given.
		''' </summary>
		Private _MessageBoxImage As MessageBoxImage
		Public Property MessageBoxImage() As MessageBoxImage
			Get
				Return _MessageBoxImage
			End Get
			Set(ByVal value As MessageBoxImage)
				_MessageBoxImage = value
			End Set
		End Property

		''' <summary>
		''' Stays MessageBoxResult.None until something assigns it.
		''' </summary>
		Private _MessageBoxResult As MessageBoxResult
		Public Property MessageBoxResult() As MessageBoxResult
			Get
				Return _MessageBoxResult
			End Get
			Set(ByVal value As MessageBoxResult)
				_MessageBoxResult = value
			End Set
		End Property

		#End Region

		#Region "Constructor"

		''' <summary>
		''' Leaves Window, Message and Caption as Nothing, and the three enums at their zero values:
		''' OK, None and None.
		''' </summary>
		Sub New()
		End Sub

		''' <summary>
		''' Constructor for MessageBox
		''' Parent window = Application.Current.MainWindow
		''' </summary>
		''' <param name="_Message"></param>
		''' <param name="_Caption"></param>
		''' <param name="_MessageBoxButton"></param>
		''' <param name="_MessageBoxImage"></param>
		Sub New(ByVal _Message As String, ByVal _Caption As String, ByVal _MessageBoxButton As MessageBoxButton, ByVal _MessageBoxImage As MessageBoxImage)
			' Inside the class, this name refers to the property, not the enum type.
			Message = _Message
			Caption = _Caption
			MessageBoxButton = _MessageBoxButton
			MessageBoxImage = _MessageBoxImage
		End Sub

		''' <summary>
		''' Constructor for MessageBox
		''' </summary>
		''' <param name="_Window"></param>
		''' <param name="_Message"></param>
		''' <param name="_Caption"></param>
		''' <param name="_MessageBoxButton"></param>
		''' <param name="_MessageBoxImage"></param>
		Sub New(ByVal _Window As Window, ByVal _Message As String, ByVal _Caption As String, ByVal _MessageBoxButton As MessageBoxButton, ByVal _MessageBoxImage As MessageBoxImage)
			Window = _Window
			Message = _Message
			Caption = _Caption
			MessageBoxButton = _MessageBoxButton
			MessageBoxImage = _MessageBoxImage
		End Sub

		#End Region

	End Class
End Namespace
