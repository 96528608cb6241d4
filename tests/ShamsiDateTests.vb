Imports System.Globalization

Public Class ShamsiDateTests
    <Fact>
    Public Sub ConvertsGregorianDates()
        Dim d As New ShamsiDate(#5/26/2023#)
        Assert.Equal("1402/3/5", d.ShortDate)
        Assert.Equal("خرداد", d.MonthName)
        Assert.Equal("جمعه", d.DayName)

        Dim f As ShamsiDate = ShamsiDate.FromDate(#3/20/2025#)
        Assert.Equal(New Integer() {1403, 12, 30}, New Integer() {f.Year, f.Month, f.Day})
        Assert.Equal("اسفند", f.MonthName)
        Assert.Equal("1404/1/1", ShamsiDate.FromDate(#3/21/2025#).ShortDate)

        Dim cal As New PersianCalendar
        Dim t As New ShamsiDate()
        Assert.Equal(New Integer() {cal.GetYear(Today), cal.GetMonth(Today), cal.GetDayOfMonth(Today)}, New Integer() {t.Year, t.Month, t.Day})
    End Sub

    <Fact>
    Public Sub ReadsTextAndParts()
        Dim d As New ShamsiDate("1402/3/5")
        Assert.Equal(New Integer() {1402, 3, 5}, New Integer() {d.Year, d.Month, d.Day})
        Assert.Equal("خرداد", d.MonthName)
        Assert.Equal("1402/10/1", New ShamsiDate(1402, 10, 1).ShortDate)
        Assert.Equal("دی", New ShamsiDate(1402, 10, 1).MonthName)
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
        ' Day past 31 and month past 12.
        Assert.Equal("1403/2/4", (New ShamsiDate(1402, 10, 25) + New ShamsiDate(0, 3, 10)).ShortDate)
        ' Months 7 to 11 have no day 31.
        Assert.Equal("1402/8/1", ShamsiDate.AddDates(New ShamsiDate(1402, 7, 20), 0, 0, 11).ShortDate)
        ' End of month 12, in a year that Mod 4 counts as leap and in one it does not.
        Assert.Equal("1405/1/1", ShamsiDate.AddDates(New ShamsiDate(1404, 12, 20), 0, 0, 11).ShortDate)
        Assert.Equal("1404/1/1", ShamsiDate.AddDates(New ShamsiDate(1403, 12, 20), 0, 0, 10).ShortDate)
        Assert.Equal("1402/6/31", ShamsiDate.AddDates(New ShamsiDate(1402, 6, 20), 0, 0, 11).ShortDate)
    End Sub

    <Fact>
    Public Sub CountsDaysOfTheYear()
        Dim spring As New ShamsiDate(1402, 3, 5)
        Assert.Equal(67, spring.ElpasedDays)
        Assert.Equal(298, spring.RemainingDays)
        Assert.Equal(31, spring.MonthDaysCount)
        Assert.Equal(511799.0, spring.GetAODate())
        Assert.False(spring.IsLeap)

        Dim autumn As New ShamsiDate(1404, 8, 10)
        Assert.True(autumn.IsLeap)
        Assert.Equal(226, autumn.ElpasedDays)
        Assert.Equal(140, autumn.RemainingDays)
        Assert.Equal(30, autumn.MonthDaysCount)
        Assert.Equal(30, New ShamsiDate(1404, 12, 1).MonthDaysCount)
        Assert.Equal(29, New ShamsiDate(1402, 12, 1).MonthDaysCount)
    End Sub
End Class
