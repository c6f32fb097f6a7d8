' Collects named millisecond timings in two thread-safe dictionaries. AddTiming sums repeated
' keys, while AddWallClockTiming keeps only the latest value. Both ignore calls while IsEnabled is
' False, and ResetTimingStatistics clears both regardless of that flag.
Imports System.Collections.Concurrent
Namespace MeasurePreformance
	''' <summary>
	''' Preformance-measurement
	''' </summary>
	Public Class ClsMeasurePreformance

		Public Property IsEnabled As Boolean = True
		Public ReadOnly Timings As New ConcurrentDictionary(Of String, Long)
		Public ReadOnly WallClockTimings As New ConcurrentDictionary(Of String, Long)
		Public ReadOnly TimingsLock As New Object()

		Public Sub AddTiming(key As String, ms As Long)
			If IsEnabled Then
				' For example, AddTiming("load", 5) followed by AddTiming("load", 7) stores 12
				' under "load".
				Timings.AddOrUpdate(key, ms, Function(k, existing) existing + ms)
			End If
		End Sub

		Public Sub AddWallClockTiming(key As String, ms As Long)
			If IsEnabled Then
				WallClockTimings.AddOrUpdate(key, ms, Function(k, existing) ms)
			End If
		End Sub

		Public Sub ResetTimingStatistics()
			Timings.Clear()
			WallClockTimings.Clear()
		End Sub

	End Class
End Namespace
