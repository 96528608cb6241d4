' Represents one day in the Persian solar calendar as year, month and day fields, plus a day
' number, a month name and a weekday name. Each constructor sets the fields and the day number,
' deriving one from the other through helpers imported from _mCal, and then looks up the two
' names. Comparison operators order dates by a yyyymmdd integer code. AddDates and the + operator
' treat a second date as a span of years, months and days and add it field by field. Only the
' constructors assign the fields, so an instance does not change after it is built.
Imports BraraNix._mCal
Public Class ShamsiDate
    ''' <summary>
    ''' Added to a date's OLE Automation serial to give the day number that the _mCal helpers take.
    ''' </summary>
    Friend Const JDNno As Integer = 2415019
    Private _Day, _Month, _Year As Integer
    Private _MonthName As String
    Private _DayName As String
    Public Enum eShamsiDateType
        ShortDate = 0
        LongDate = 1
    End Enum
    ''' <summary>
    ''' From a Persian date it is persian_NewYearJdn(year) + ElpasedDays - 1, so the first day of
    ''' month 1 gets exactly the new-year value.
    ''' </summary>
    Private m_dNo As Integer
    Sub New()
        m_dNo = (DateAndTime.Today.ToOADate + JDNno)
        ' In this constructor the year, month and day fields are set only through this call.
        jdn_persian(m_dNo, _Year, _Month, _Day)
        _MonthName = persian_MonthName(_Month)
        _DayName = sWeekdayName(m_dNo, 10098, False)
    End Sub
    Sub New(ByVal D As Date)
        ' The time of day is dropped, so any time of a day gives that day's number.
        m_dNo = (D.Date.ToOADate + JDNno)
        jdn_persian(m_dNo, _Year, _Month, _Day)
        _MonthName = persian_MonthName(_Month)
        _DayName = sWeekdayName(m_dNo, 10098, False)
    End Sub
    Sub New(ByVal sDate As String)
        ' The pattern only requires two slashes, and parts after the third are ignored. "1402/3/5"
        ' gives year 1402, month 3, day 5, and a non-numeric part fails at its Integer conversion.
        If Not sDate Like "*/*/*" Then Err.Raise(1, "mCal", "The date format is not valid")
        Me._Day = sDate.Split("/")(2)
        Me._Month = sDate.Split("/")(1)
        Me._Year = sDate.Split("/")(0)
        ' ElpasedDays reads the fields assigned just above, so they must be set before this line.
        m_dNo = persian_NewYearJdn(_Year) + ElpasedDays - 1
        _MonthName = persian_MonthName(_Month)
        _DayName = sWeekdayName(m_dNo, 10098, False)
    End Sub
    Sub New(ByVal Year As Integer, ByVal Month As Integer, ByVal Day As Integer)
        Me._Day = Day
        Me._Month = Month
        Me._Year = Year
        m_dNo = persian_NewYearJdn(_Year) + ElpasedDays - 1
        jdn_persian(m_dNo, 0, 0, 0)

        _MonthName = persian_MonthName(_Month)
        _DayName = sWeekdayName(m_dNo, 10098, False)
    End Sub
    ''' <summary>
    ''' Builds a yyyymmdd integer with month and day zero-padded, so 1402/3/5 becomes 14020305. That
    ''' padding keeps numeric order the same as date order, which the comparison operators rely on.
    ''' A Nothing argument throws when its Year is read.
    ''' </summary>
    Public Shared Function _GetDateCode(ByVal D As ShamsiDate) As Integer
        Dim DS As String = D.Year.ToString
        DS &= IIf(D.Month < 10, "0" & D.Month, D.Month).ToString
        DS &= IIf(D.Day < 10, "0" & D.Day, D.Day).ToString
        Return CInt(DS)
    End Function

    ''' <summary>
    ''' An enum value other than the two named ones returns Nothing.
    ''' </summary>
    Public Function GetDate(ByRef DateType As eShamsiDateType) As String
        Dim RDate As String = Nothing
        Select Case DateType
            Case eShamsiDateType.ShortDate
                RDate = _Year & "/" & _Month & "/" & _Day
            Case eShamsiDateType.LongDate
                RDate = _DayName & "، " & _Day & _MonthName & " ، " & _Year
            Case Else

        End Select
        Return RDate
    End Function

    Public Function GetShortDate() As String
        Return (_Year & "/" & _Month & "/" & _Day)
    End Function
    Public Function GetLongDate() As String
        Return (_DayName & "، " & _Day & _MonthName & " ، " & _Year)
    End Function
    ''' <summary>
    ''' Gives the same code as _GetDateCode, with the string converted to Integer on return.
    ''' </summary>
    Public Function GetDateCode() As Integer
        Dim Str As String = Year
        Str &= IIf(Month < 10, "0" & Month, Month)
        Str &= IIf(Day < 10, "0" & Day, Day)
        Return Str
    End Function
    ''' <summary>
    ''' For example, 1402/3/5 gives 1402*365 + 350 + 62 + 5 = 512147, with a leap day for every four
    ''' years. The 186 is the six 31-day months before month 7.
    ''' </summary>
    Public Function GetAODate() As Double
        ' The count comes from the fields alone and does not use m_dNo. Month 7 takes the Else
        ' branch, (7-1)*31 = 186, so it meets the first branch's base without a gap.
        Dim R As Long = _Year * 365
        R += _Year \ 4
        If _Month > 7 Then
            R += ((_Month - 7) * 30) + 186
        Else
            R += (_Month - 1) * 31
        End If
        R += _Day
        Return R
    End Function
    Public Shared Function FromDate(ByVal D As Date) As ShamsiDate
        ' Computes the same day number as the Date constructor, then builds through the year,
        ' month and day constructor, which works out m_dNo again from the fields.
        Dim dNo As Integer = (D.Date.ToOADate + JDNno)
        Dim Year, Month, Day As Integer
        jdn_persian(dNo, Year, Month, Day)
        Return New ShamsiDate(Year, Month, Day)
    End Function
    ''' <summary>
    ''' Adds field by field, carrying extra months in 12-month steps, then extra days month by month,
    ''' each month with its own length. For example, 1402/10/25 plus 0/3/10 gives 1403/2/4.
    ''' </summary>
    Public Shared Function AddDates(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As ShamsiDate
        Dim Y, M, D As Integer
        Y = D1.Year + D2.Year
        M = D1.Month + D2.Month
        D = D1.Day + D2.Day

        ' Month 15 carries to Y+1, month 3. Month 24 adds 23\12 = 1 to Y and keeps month 23 Mod 12
        ' + 1 = 12.
        If M > 12 Then
            Y += ((M - 1) \ 12)
            M = ((M - 1) Mod 12) + 1
        End If
        ' A throwaway date on day 1 supplies each month's length, so month 12 gives 30 or 29 by
        ' the leap status of the current Y. For example, 1402/10/35 becomes 1402/11/5.
        Do While D > New ShamsiDate(Y, M, 1).MonthDaysCount
            D -= New ShamsiDate(Y, M, 1).MonthDaysCount
            M = (M Mod 12) + 1
            If M = 1 Then Y += 1
        Loop
        If M > 6 And M <> 12 And D = 31 Then
            M += 1
            D = 1
        End If
        If M = 12 And D = 31 And (Y Mod 4 = 0) Then
            Y += 1
            M = 1
            D = 1
        End If
        If M = 12 AndAlso D >= 30 AndAlso Not New ShamsiDate(Y, M, 1).IsLeap Then
            Y += 1
            M = 1
            D = D Mod 29
        End If
        Return New ShamsiDate(Y, M, D)
    End Function
    Public Shared Function AddDates(ByVal D1 As ShamsiDate, ByVal Year As Integer, ByVal Month As Integer, ByVal Day As Integer) As ShamsiDate
        ' Wraps the span in a ShamsiDate so the field-wise AddDates can take it.
        Return AddDates(D1, New ShamsiDate(Year, Month, Day))
    End Function
    ''' <summary>
    ''' Equality and ordering compare the date codes, not m_dNo.
    ''' </summary>
    Public Shared Operator =(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As Boolean
        Return _GetDateCode(D1) = _GetDateCode(D2)
    End Operator
    Public Shared Operator <>(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As Boolean
        Return _GetDateCode(D1) <> _GetDateCode(D2)
    End Operator
    Public Shared Operator >(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As Boolean
        Return _GetDateCode(D1) > _GetDateCode(D2)
    End Operator
    Public Shared Operator <(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As Boolean
        Return _GetDateCode(D1) < _GetDateCode(D2)
    End Operator
    Public Shared Operator <=(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As Boolean
        Return _GetDateCode(D1) <= _GetDateCode(D2)
    End Operator
    Public Shared Operator >=(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As Boolean
        Return _GetDateCode(D1) >= _GetDateCode(D2)
    End Operator
    Public Shared Operator +(ByVal D1 As ShamsiDate, ByVal D2 As ShamsiDate) As ShamsiDate
        Return ShamsiDate.AddDates(D1, D2)
    End Operator

    ''' <summary>
    ''' Day of the year counted from 1. Month 7 day 1 gives 187, and month 8 day 10 gives 30+186+10
    ''' = 226.
    ''' </summary>
    Public ReadOnly Property ElpasedDays() As Integer
        Get
            If _Month > 7 Then
                Return (_Month - 7) * 30 + 186 + _Day
            Else
                Return (_Month - 1) * 31 + _Day
            End If
        End Get
    End Property

    ''' <summary>
    ''' Counts the days left after this one, so day 30 of month 12 in a leap year gives 366-366 = 0.
    ''' </summary>
    Public ReadOnly Property RemainingDays() As Integer
        Get
            If IsLeap Then
                Return 366 - ElpasedDays
            Else
                Return 365 - ElpasedDays
            End If
        End Get
    End Property

    Public ReadOnly Property IsLeap() As Boolean
        Get
            ' A new PersianCalendar is created on each read, and a year outside the range it
            ' supports throws.
            Return New Globalization.PersianCalendar().IsLeapYear(_Year)
        End Get
    End Property
    Public ReadOnly Property MonthDaysCount() As Integer
        Get
            ' A month outside 1 to 12 matches no case, so the property returns 0.
            Select Case _Month - 1
                Case 0 To 5
                    Return 31
                Case 6 To 10
                    Return 30
                Case 11
                    Return IIf(IsLeap, 30, 29)
            End Select
        End Get
    End Property
    Public ReadOnly Property Day() As Integer
        Get
            Return _Day
        End Get
    End Property
    Public ReadOnly Property Month() As Integer
        Get
            Return _Month
        End Get
    End Property
    Public ReadOnly Property Year() As Integer
        Get
            Return _Year
        End Get
    End Property
    Public ReadOnly Property MonthName() As String
        Get
            Return _MonthName
        End Get
    End Property
    Public ReadOnly Property DayName() As String
        Get
            Return _DayName
        End Get
    End Property

    ''' <summary>
    ''' Month and day are not padded here, so it gives 1402/3/5 rather than the zero-padded form
    ''' used by the date code.
    ''' </summary>
    Public ReadOnly Property ShortDate() As String
        Get
            Return (_Year & "/" & _Month & "/" & _Day)
        End Get
    End Property

    Public ReadOnly Property LongDate() As String
        Get
            Return (_DayName & "، " & _Day & _MonthName & " ، " & _Year)
        End Get
    End Property
End Class
