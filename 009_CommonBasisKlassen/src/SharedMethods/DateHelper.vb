' Builds local date and time strings from DateTime.Now in the current culture's formats.
' GetDateAndTime returns a space, the short date, a space and the long time. GetTime returns a
' space and the long time. Both return an Object that holds a String.
Namespace SharedMethods
	Public Class DateHelper

		Public Shared Function GetDateAndTime() As Object

			Dim _DateAndTime As String = " "

			Dim _Date As Date = DateTime.Now
			_Date = _Date.ToLocalTime

			Dim _Date2 As String = _Date.ToShortDateString

			Dim _Time As String = " "

			Dim _Time2 As Date = DateTime.Now
			_Time2 = _Time2.ToLocalTime

			Dim _Time3 As String = _Time2.ToLongTimeString

			Return _DateAndTime & _Date2 & _Time & _Time3

		End Function

		Public Shared Function GetTime() As Object

			Dim _Time As String = " "

			Dim _Time2 As Date = DateTime.Now
			_Time2 = _Time2.ToLocalTime

			Dim _Time3 As String = _Time2.ToLongTimeString

			Return _Time & _Time3

		End Function

	End Class
End Namespace
