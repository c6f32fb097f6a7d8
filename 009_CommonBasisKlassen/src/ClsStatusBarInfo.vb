Imports System.ComponentModel
Imports System.Windows

''' <summary>
''' Status message and progress bar data handed to IProgress(Of ClsStatusBarInfo) or to a
''' BackgroundWorker's ReportProgress.
''' </summary>
Public Class ClsStatusBarInfo

	''' <summary>
	''' What a report is for: the status message, one bar or both (FIRST_BAR/TWO/BAR_TWO are
	''' the names the callers use for the same bars).
	''' </summary>
	Public Enum ENUM_PROGRESSBAR
		StatusMessage = 0
		ProgressbarOne = 1
		FIRST_BAR = 1
		TWO = 2
		BAR_TWO = 2
		BOTH_BAR = 3
	End Enum

	Public Property Message As String
	Public Property PGBMaximum As Integer
	Public Property Value As Integer
	Public Property ForProgressbar As ENUM_PROGRESSBAR
	Public Property IProgress As System.IProgress(Of ClsStatusBarInfo)
	''' <summary>
	''' When set, reports go through it instead of IProgress.
	''' </summary>
	Public Property AsyncWorker As BackgroundWorker
	Public Property AnyKindOfObject As Object
	Public Property HasAllDefined As Boolean

	Private _ProgressbarOne As ClsProgressbar
	''' <summary>
	''' Created on first use.
	''' </summary>
	Public ReadOnly Property ProgressbarOne As ClsProgressbar
		Get
			If _ProgressbarOne Is Nothing Then _ProgressbarOne = New ClsProgressbar
			Return _ProgressbarOne
		End Get
	End Property

	Private _ProgressbarTwo As ClsProgressbar
	Public ReadOnly Property ProgressbarTwo As ClsProgressbar
		Get
			If _ProgressbarTwo Is Nothing Then _ProgressbarTwo = New ClsProgressbar
			Return _ProgressbarTwo
		End Get
	End Property

	''' <summary>
	''' Hides the named bar (BOTH_BAR both, StatusMessage none) and reports once.
	''' </summary>
	Public Sub ProgressBarAus(ByVal _ForProgressbar As ENUM_PROGRESSBAR)

		If (_ForProgressbar And ENUM_PROGRESSBAR.FIRST_BAR) <> 0 Then HideProgressbar(ENUM_PROGRESSBAR.FIRST_BAR)
		If (_ForProgressbar And ENUM_PROGRESSBAR.BAR_TWO) <> 0 Then HideProgressbar(ENUM_PROGRESSBAR.BAR_TWO)
		ForProgressbar = _ForProgressbar

		If AsyncWorker IsNot Nothing Then
			AsyncWorker.ReportProgress(0, Me)
		Else
			IProgress?.Report(Me)
		End If

	End Sub

	Private Sub HideProgressbar(ByVal _Which As ENUM_PROGRESSBAR)
		Dim bar As ClsProgressbar = If(_Which = ENUM_PROGRESSBAR.FIRST_BAR, ProgressbarOne, ProgressbarTwo)
		bar.Visibility = Visibility.Hidden
		bar.Value = 0
		bar.Text = String.Empty
	End Sub

End Class
