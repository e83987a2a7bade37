''' <summary>
''' Turns GPS week and time-of-week values into UTC dates, and formats dates, times and durations as
''' fixed-pattern text for the log report. Durations arrive in microseconds and pass through
''' Microseconds_ToTimeSpan before TimeSpanToString cuts them to hours, minutes and seconds.
''' </summary>
Module Module_DateTimeFunctions
    '==================================================================
    ' Calculate DateTime from GpsWeek1980 and GpsTimeMS
    '==================================================================
    Friend Function CalcGpsDate(ByVal GpsWeek1980 As ULong, ByVal GpsTimeMS As ULong) As Date
        Dim TotSeconds As ULong
        ' Whole weeks become seconds and are added to the whole seconds of the time of week,
        ' dropping the millisecond remainder. Example: week 1633 and TimeMS 338100 give
        ' 1633*604800 + 338 = 987638738 seconds after the epoch set below.
        TotSeconds = (GpsWeek1980 * 7 * 24 * 60 * 60) + (GpsTimeMS \ 1000)
        Return New DateTime(1980, 1, 6, 0, 0, 0, DateTimeKind.Utc).AddSeconds(TotSeconds)
    End Function
    '==================================================================
    ' DateTime to String
    '==================================================================
    Friend Function DateTimeToString(ByVal d As Date) As String
        Return d.ToString("yyyy/MM/dd HH:mm:ss")
    End Function
    Friend Function DateOnlyToString(ByVal d As Date) As String
        Return d.ToString("yyyy/MM/dd")
    End Function
    Friend Function TimeOnlyToString(ByVal d As Date) As String
        Return d.ToString("HH:mm:ss")
    End Function

    '==================================================================
    ' Microseconds to TimeSpan
    '==================================================================
    Friend Function Microseconds_ToTimeSpan(ByVal microsec As ULong) As TimeSpan
        ' The division of a ULong by an integer is a floating-point division, so the
        ' sub-millisecond part reaches FromMilliseconds.
        Return TimeSpan.FromMilliseconds(microsec / 1000)
    End Function
    '==================================================================
    ' TimeSpan to String
    '==================================================================
    Friend Function TimeSpanToString(ByVal ts As TimeSpan) As String
        Dim s As String = ts.ToString
        ' Keeps the leading hours, minutes and seconds of the TimeSpan text, so "00:02:05.5000000"
        ' becomes "00:02:05".
        Return s.Substring(0, 8)
    End Function
End Module
