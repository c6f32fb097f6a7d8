' Holds the TaskDialogInterop options for a dialog and a slot for that dialog's result. The
' parameterless constructor leaves both at their default values. The one-argument constructor sets
' only the options, so TaskDialogResult keeps its default until something assigns it through the
' property.
Namespace Messages
	Public Class ShowTaskDialogMessage

		#Region "Property"

		''' <summary>
		''' TaskDialogResult
		''' </summary>
		Private _TaskDialogResult As TaskDialogInterop.TaskDialogResult
		Public Property TaskDialogResult() As TaskDialogInterop.TaskDialogResult
			Get
				Return _TaskDialogResult
			End Get
			Set(ByVal value As TaskDialogInterop.TaskDialogResult)
				_TaskDialogResult = value
			End Set
		End Property

		''' <summary>
		''' TaskDialogOptions
		''' </summary>
		Private _TaskDialogOptions As TaskDialogInterop.TaskDialogOptions
		Public Property TaskDialogOptions() As TaskDialogInterop.TaskDialogOptions
			Get
				Return _TaskDialogOptions
			End Get
			Set(ByVal value As TaskDialogInterop.TaskDialogOptions)
				_TaskDialogOptions = value
			End Set
		End Property

		#End Region

		#Region "Constructor"

		Public Sub New()
		End Sub

		Public Sub New(ByVal _TaskDialogOptions As TaskDialogInterop.TaskDialogOptions)
			Me.TaskDialogOptions = _TaskDialogOptions
		End Sub

		#End Region

	End Class
End Namespace
