' Plain progress-bar state holder; Visibility starts Hidden, other properties keep their type
' defaults.
Imports System.Windows

Public Class ClsProgressbar

	Public Property Maximum As Integer
	Public Property Value As Integer
	Public Property Text As String
	Public Property IsIndeterminate As Boolean
	Public Property Visibility As Visibility = System.Windows.Visibility.Hidden

End Class
