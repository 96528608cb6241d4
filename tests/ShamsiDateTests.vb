Imports System.Globalization

Public Class ShamsiDateTests
    <Fact>
    Public Sub ConvertsGregorianDates()
        ' Gregorian 2023-05-26 is 1402/3/5. ShortDate writes month and day with no leading zero.
        Dim d As New ShamsiDate(#5/26/2023#)
        Assert.Equal("1402/3/5", d.ShortDate)
        Assert.Equal("خرداد", d.MonthName)
        Assert.Equal("جمعه", d.DayName)
        ' An afternoon is still the same day.
        Dim evening As New ShamsiDate(#5/26/2023 6:00:00 PM#)
        Assert.Equal({"1402/3/5", "جمعه"}, {evening.ShortDate, evening.DayName})
        Assert.Equal("1403/12/30", ShamsiDate.FromDate(#3/20/2025 6:00:00 PM#).ShortDate)

        Dim f As ShamsiDate = ShamsiDate.FromDate(#3/20/2025#)
        ' 1403 is a leap year, so month 12 has a 30th day and the next day is 1404/1/1.
        Assert.Equal(New Integer() {1403, 12, 30}, New Integer() {f.Year, f.Month, f.Day})
        Assert.Equal("اسفند", f.MonthName)
        Assert.Equal("پنجشنبه", f.DayName)
        Assert.Equal("1404/1/1", ShamsiDate.FromDate(#3/21/2025#).ShortDate)

        Dim cal As New PersianCalendar
        Dim t As New ShamsiDate()
        ' The constructor with no arguments gives today, as PersianCalendar reads it.
        Assert.Equal(New Integer() {cal.GetYear(Today), cal.GetMonth(Today), cal.GetDayOfMonth(Today)}, New Integer() {t.Year, t.Month, t.Day})
    End Sub

    <Fact>
    Public Sub ReadsTextAndParts()
        Dim d As New ShamsiDate("1402/3/5")
        Assert.Equal(New Integer() {1402, 3, 5}, New Integer() {d.Year, d.Month, d.Day})
        Assert.Equal("خرداد", d.MonthName)
        Assert.Equal("جمعه", d.DayName)
        ' LongDate joins the weekday, the day glued to the month name, and the year, in the form
        ' of the expected string.
        Assert.Equal("جمعه، 1دی ، 1402", New ShamsiDate(1402, 10, 1).LongDate)
        Assert.Equal("1402/10/1", New ShamsiDate(1402, 10, 1).ShortDate)
        Assert.Equal("دی", New ShamsiDate(1402, 10, 1).MonthName)
        ' Only slash-separated text is read, so dashes throw.
        Assert.ThrowsAny(Of Exception)(Function() New ShamsiDate("1402-3-5"))
    End Sub

    <Fact>
    Public Sub FormatsShortAndLongDates()
        Dim d As New ShamsiDate(#5/26/2023#)
        Dim longDate As String = "جمعه، 5خرداد ، 1402"
        Assert.Equal(longDate, d.LongDate)
        Assert.Equal(longDate, d.GetLongDate())
        Assert.Equal(longDate, d.GetDate(ShamsiDate.eShamsiDateType.LongDate))
        Assert.Equal("1402/3/5", d.GetDate(ShamsiDate.eShamsiDateType.ShortDate))
        Assert.Equal("1402/3/5", d.GetShortDate())
    End Sub

    <Fact>
    Public Sub ComparesByDateCode()
        Dim a As New ShamsiDate(1402, 3, 25)
        Dim b As New ShamsiDate(1402, 10, 1)
        ' The date code is year*10000 + month*100 + day: 1402, 3, 25 gives 14020325. The operators
        ' compare these codes.
        Assert.Equal(14020325, a.GetDateCode())
        Assert.Equal(14021001, ShamsiDate._GetDateCode(b))
        Assert.True(a < b And b > a And a <= b And b >= a And a <> b)
        Assert.False(a > b Or b < a Or a >= b Or b <= a Or a = b)
        Dim same As New ShamsiDate("1402/3/25")
        Assert.True(a = same And a <= same And a >= same)
        Assert.False(a <> same)
    End Sub

    <Fact>
    Public Sub AddDatesCarries()
        ' Month past 12, then days past the 31 of month 1.
        Assert.Equal("1403/2/4", (New ShamsiDate(1402, 10, 25) + New ShamsiDate(0, 3, 10)).ShortDate)
        Assert.Equal("1403/12/10", ShamsiDate.AddDates(New ShamsiDate(1402, 12, 10), 0, 12, 0).ShortDate)
        ' Each month keeps its own length: 31 days up to month 6, 30 from month 7.
        Assert.Equal("1402/8/1", ShamsiDate.AddDates(New ShamsiDate(1402, 7, 20), 0, 0, 11).ShortDate)
        Assert.Equal("1402/8/5", ShamsiDate.AddDates(New ShamsiDate(1402, 7, 25), 0, 0, 10).ShortDate)
        Assert.Equal("1402/2/31", ShamsiDate.AddDates(New ShamsiDate(1402, 1, 31), 0, 0, 31).ShortDate)
        Assert.Equal("1402/6/31", ShamsiDate.AddDates(New ShamsiDate(1402, 6, 20), 0, 0, 11).ShortDate)
        ' Month 12 has 29 days, and 30 in a leap year such as 1403.
        Assert.Equal("1405/1/2", ShamsiDate.AddDates(New ShamsiDate(1404, 12, 20), 0, 0, 11).ShortDate)
        Assert.Equal("1403/12/30", ShamsiDate.AddDates(New ShamsiDate(1403, 12, 20), 0, 0, 10).ShortDate)
    End Sub

    <Fact>
    Public Sub CountsDaysOfTheYear()
        Dim spring As New ShamsiDate(1402, 3, 5)
        ' The day itself is counted: 31 + 31 + 5 = 67, and 365 − 67 = 298 in a common year.
        Assert.Equal(67, spring.ElpasedDays)
        Assert.Equal(298, spring.RemainingDays)
        Assert.Equal(31, spring.MonthDaysCount)
        Assert.Equal(512147.0, spring.GetAODate())
        Assert.False(spring.IsLeap)

        Dim autumn As New ShamsiDate(1403, 8, 10)
        Assert.True(autumn.IsLeap)
        Assert.False(New ShamsiDate(1404, 8, 10).IsLeap)
        ' 6×31 + 30 + 10 = 226, and in the leap year 366 − 226 = 140.
        Assert.Equal(226, autumn.ElpasedDays)
        Assert.Equal(140, autumn.RemainingDays)
        Assert.Equal(30, autumn.MonthDaysCount)
        ' Month 12 has 30 days in leap 1403 and 29 in 1402.
        Assert.Equal(30, New ShamsiDate(1403, 12, 1).MonthDaysCount)
        Assert.Equal(29, New ShamsiDate(1402, 12, 1).MonthDaysCount)
    End Sub
End Class
