''' <summary>
''' 締め日（月度・年度）の規則：ModuleCloseDay.gtypFncCloseDay
''' </summary>
Public Class CloseDayTests

    ''' <summary>
    ''' The start day and start month are written into the shared gtypCommonSetting rather than
    ''' passed to gtypFncCloseDay, so they stay set after this helper returns and every test here
    ''' sets both before each calculation.
    ''' </summary>
    Private Shared Function CloseDay(ByVal FirstDayOfMonth As Integer, ByVal FirstMonthOfYear As Integer, ByVal BaseDate As Date) As ModuleCloseDay.Type_CommonCloseDay
        gtypCommonSetting.FirstDayOfMonth = FirstDayOfMonth
        gtypCommonSetting.FirstMonthOfYear = FirstMonthOfYear
        Return ModuleCloseDay.gtypFncCloseDay(BaseDate)
    End Function

    ''' <summary>
    ''' With a start day of 25 and a year starting in April, each month runs from the 25th to the
    ''' 24th of the next calendar month and is named after the month it starts in. For example, 4/24
    ''' lies in 3/25–4/24, so CloseMonth is 3, and the 2009 year (4/25/2009–4/24/2010) contains it.
    ''' </summary>
    <Fact>
    Public Sub StartDay25AndYearFromApril()
        ' The day before the start day is still in March's month and the previous year.
        Dim before = CloseDay(25, 4, #4/24/2010#)
        Assert.Equal(2009, before.CloseYear)
        Assert.Equal(3, before.CloseMonth)
        Assert.Equal(#3/25/2010#, before.MonthFirstDate)
        Assert.Equal(#4/24/2010#, before.MonthLastDate)
        Assert.Equal(#4/25/2009#, before.YearFirstDate)
        Assert.Equal(#4/24/2010#, before.YearLastDate)

        Dim onStart = CloseDay(25, 4, #4/25/2010#)
        Assert.Equal(2010, onStart.CloseYear)
        Assert.Equal(4, onStart.CloseMonth)
        Assert.Equal(#4/25/2010#, onStart.MonthFirstDate)
        ' MonthLastDate is the day before the next month's start: 5/25 minus one day gives 5/24.
        Assert.Equal(#5/24/2010#, onStart.MonthLastDate)
        Assert.Equal(#4/25/2010#, onStart.YearFirstDate)
        Assert.Equal(#4/24/2011#, onStart.YearLastDate)
    End Sub

    <Fact>
    Public Sub StartDayMonthEnd()
        ' 99: each month starts on the last day of its calendar month.
        Dim before = CloseDay(99, 1, #5/30/2010#)
        Assert.Equal(4, before.CloseMonth)
        ' April has 30 days, so with start day 99 April's month starts 4/30, and 5/30 still falls
        ' inside it; that month ends the day before May's start on 5/31.
        Assert.Equal(#4/30/2010#, before.MonthFirstDate)
        Assert.Equal(#5/30/2010#, before.MonthLastDate)

        Dim onStart = CloseDay(99, 1, #5/31/2010#)
        Assert.Equal(5, onStart.CloseMonth)
        Assert.Equal(#5/31/2010#, onStart.MonthFirstDate)
        ' June's start is its last calendar day, 6/30, so May's month runs 5/31–6/29.
        Assert.Equal(#6/29/2010#, onStart.MonthLastDate)
        Assert.Equal(2010, onStart.CloseYear)
        Assert.Equal(#1/31/2010#, onStart.YearFirstDate)
        Assert.Equal(#1/30/2011#, onStart.YearLastDate)

        ' Before January's start the date belongs to December of the year before.
        Dim newYear = CloseDay(99, 1, #1/30/2010#)
        ' The year label follows the year in which the period starts, so the December month that
        ' ends on 1/30/2010 is counted in 2009.
        Assert.Equal(2009, newYear.CloseYear)
        Assert.Equal(12, newYear.CloseMonth)
        Assert.Equal(#12/31/2009#, newYear.MonthFirstDate)
        Assert.Equal(#1/30/2010#, newYear.MonthLastDate)
    End Sub

End Class
