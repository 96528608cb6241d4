''' <summary>
''' Calendar helpers for ShamsiDate. Day numbers are Julian day numbers (OADate + ShamsiDate.JDNno).
''' </summary>
Friend Module _mCal
    Private ReadOnly WeekdayNames() As String = {"شنبه", "یکشنبه", "دوشنبه", "سه‌شنبه", "چهارشنبه", "پنجشنبه", "جمعه"}

    ''' <summary>
    ''' Fills Year, Month and Day with the Persian solar date of the Julian day number dayNo. A span,
    ''' as handed to ShamsiDate.AddDates, has year 0 and a number before the calendar's first day:
    ''' such a number leaves the three as they are.
    ''' </summary>
    Friend Sub jdn_persian(ByVal dayNo As Integer, ByRef Year As Integer, ByRef Month As Integer, ByRef Day As Integer)
        Dim cal As New System.Globalization.PersianCalendar
        If dayNo - ShamsiDate.JDNno < cal.MinSupportedDateTime.ToOADate Then Exit Sub
        Dim D As Date = Date.FromOADate(dayNo - ShamsiDate.JDNno)
        Year = cal.GetYear(D)
        Month = cal.GetMonth(D)
        Day = cal.GetDayOfMonth(D)
    End Sub

    ''' <summary>
    ''' Gives the Julian day number of the first day of Year. Year 0, as in a span, is outside the
    ''' calendar and gives 0.
    ''' </summary>
    Friend Function persian_NewYearJdn(ByVal Year As Integer) As Integer
        If Year < 1 Then Return 0
        Return New System.Globalization.PersianCalendar().ToDateTime(Year, 1, 1, 0, 0, 0, 0).ToOADate + ShamsiDate.JDNno
    End Function

    ''' <summary>
    ''' Month 0, as in a span handed to ShamsiDate.AddDates, has no name and gives Nothing.
    ''' </summary>
    Friend Function persian_MonthName(ByVal Month As Integer) As String
        Return Choose(Month, "فروردین", "اردیبهشت", "خرداد", "تیر", "مرداد", "شهریور", "مهر", "آبان", "آذر", "دی", "بهمن", "اسفند")
    End Function

    ''' <summary>
    ''' Julian day 0 is a Monday, so dayNo + 2 counts from Saturday, the first day of the Persian
    ''' week. A span's day number can be negative, so 9 stands for 2 plus a whole week.
    ''' </summary>
    Friend Function sWeekdayName(ByVal dayNo As Integer, ByVal Reserved As Integer, ByVal ReservedFlag As Boolean) As String
        Return WeekdayNames((dayNo Mod 7 + 9) Mod 7)
    End Function
End Module
