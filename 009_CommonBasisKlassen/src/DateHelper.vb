Public Class DateHelper
    ''' <summary>
    '''      #1 Datetime Formating Function
    ''' </summary>
    Public Shared Function GetDateAndTime() As String
        '
        ' Returns a Local FormatedString of date and time e.g. " 18.05.2019 08:55:18"
        '

        Dim RetVal As String
        Dim TimeNow As DateTime

        RetVal = " "
        TimeNow = DateTime.Now

        ' DateTime.Now is already local, so ToLocalTime returns it unchanged.
        TimeNow = TimeNow.ToLocalTime
        RetVal = RetVal & TimeNow.ToShortDateString

        RetVal = RetVal & " "

        ' Now is read a second time, so near midnight the date and the time can come from
        ' different days.
        TimeNow = DateTime.Now
        TimeNow = TimeNow.ToLocalTime
        RetVal = RetVal & TimeNow.ToLongTimeString

        Return RetVal

    End Function

    Public Shared Function GetTime() As String

        ' #2 time only formating function

        Dim RetVal As String
        Dim TimeNow As DateTime

        RetVal = " "

        TimeNow = DateTime.Now
        TimeNow = TimeNow.ToLocalTime

        RetVal = RetVal & TimeNow.ToLongTimeString

        Return RetVal

    End Function

    ''' <summary>
    ''' No separator is added; the leading space from GetDateAndTime provides it, e.g. "Saved"
    ''' gives "Saved 18.05.2019 08:55:18".
    ''' </summary>
    Public Shared Function GetTimeStampedString(_TimeStampedString As String) As String
        ' #3 Date and time and string return of Function
        Return $"{_TimeStampedString}{GetDateAndTime()}"
    End Function

    Shared Function FormatTimeSpan(Timespan As TimeSpan) As String
        ' Only the Hours component is used, so days are dropped: 1 day 2 h 3 min 4 s gives
        ' "02:03:04".
        Return String.Format("{0}:{1}:{2}", Timespan.Hours.ToString.PadLeft(2, "0"c), Timespan.Minutes.ToString.PadLeft(2, "0"c), Timespan.Seconds.ToString.PadLeft(2, "0"c))
    End Function

    ''' <summary>Common Helper</summary>
    ''' <param name="_DateTimeBefore">_datetimefromebefore</param>
    ''' <returns>hh mm ss format return</returns>
    '''
    Public Shared Function GetFormattedTimeSpan(_DateTimeBefore As DateTime) As String
        ' "hh" drops whole days, and a custom format shows no sign, so a future
        ' _DateTimeBefore gives the difference unsigned.
        Return (DateAndTime.Now - _DateTimeBefore).ToString("hh\:mm\:ss")
    End Function

    Public Shared Function GetFormattedTime() As String
        'which format you want to display time
        Return DateAndTime.Now.TimeOfDay.ToString("hh\:mm\:ss")
    End Function

End Class
