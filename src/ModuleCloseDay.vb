' Works out closing periods from two shared settings: the day each period starts within a calendar
' month, and the month the closing year begins. A setting of 99, or a day the month lacks, means
' the month's last day. The start-day function underlies everything. The year and month functions
' compare a date with its own month's start day and step back one month when the date falls
' earlier. The aggregate function combines those results with more start-day lookups to produce
' the period boundaries.
Option Strict On

Module ModuleCloseDay
    Public Structure Type_CommonCloseDay
        ''' <summary>
        ''' 年度
        ''' </summary>
        Public CloseYear As Integer
        ''' <summary>
        ''' 月度
        ''' </summary>
        Public CloseMonth As Integer
        ''' <summary>
        ''' 月初日
        ''' </summary>
        Public MonthFirstDate As Date
        ''' <summary>
        ''' 月末日
        ''' </summary>
        Public MonthLastDate As Date
        ''' <summary>
        ''' 年度初日
        ''' </summary>
        Public YearFirstDate As Date
        ''' <summary>
        ''' 年度末日
        ''' </summary>
        Public YearLastDate As Date
    End Structure
    ''' <summary>
    ''' 指定された年・月の月初日を返します。
    ''' </summary>
    Public Function gdatFncCloseMonthFirstDate(ByVal intYear As Integer, ByVal intMonth As Integer) As Date
        ' Setting 99 pins the start to the month's last day, computed as the first of the next
        ' month minus one day.
        If gtypCommonSetting.FirstDayOfMonth = 99 Then
            Return DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, DateSerial(intYear, intMonth, 1)))
        End If
        ' A start day of 30 gives the last day in February, because that date does not exist.
        If IsDate(intYear & "/" & intMonth & "/" & gtypCommonSetting.FirstDayOfMonth) Then
            Return DateSerial(intYear, intMonth, gtypCommonSetting.FirstDayOfMonth)
        Else
            Return DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, DateSerial(intYear, intMonth, 1)))
        End If
    End Function
    ''' <summary>
    ''' 指定された日付から算出した決算年度を返します。
    ''' </summary>
    ''' <remarks>
    ''' 決算年度：決算月から次の決算月変わり直前までの12ヶ月間の期間
    ''' 決算月変わり：各月の最終営業日の翌日
    ''' </remarks>
    Public Function gintFncCloseDay_CloseYear(ByVal BaseDate As Date) As Integer
        Dim workDate As Date = BaseDate

        ' Days before the month's start date belong to the previous month's period. With the 99
        ' setting only the month's last day reaches it, so every other date shifts back one month.
        If workDate >= gdatFncCloseMonthFirstDate(Year(workDate), Month(workDate)) Then
            '指定された日が決算月変わり起算日より後であれば、そのまま計算対象とする
        Else
            '指定された日が決算月変わり起算日より前であれば、一ヶ月前の日付をもって計算対象とする
            workDate = DateAdd(DateInterval.Month, -1, workDate)
        End If

        ' Example with year start month 4 and start day 21: the 10th of April is before the 21st,
        ' so it becomes the 10th of March. Month 3 is before 4, so the previous year is returned.
        If Month(workDate) >= gtypCommonSetting.FirstMonthOfYear Then
            '月が年度開始月以降であれば、そのままの年をもって決算年度とする
        Else
            'それ以外の場合には、一年前の年をもって決算年度とする
            workDate = DateAdd(DateInterval.Year, -1, workDate)
        End If

        Return Year(workDate)
    End Function
    ''' <summary>
    ''' 指定された日付から算出した決算月度を返します。
    ''' </summary>
    ''' <remarks>
    ''' 決算月度：各月の最終営業日の翌日から次の月の最終営業日までの期間を表す単月の期間
    ''' 決算月変わり：各月の最終営業日の翌日
    ''' </remarks>
    Public Function gintFncCloseDay_CloseMonth(ByVal BaseDate As Date) As Integer
        Dim workDate As Date = BaseDate

        If workDate >= gdatFncCloseMonthFirstDate(Year(workDate), Month(workDate)) Then
            '指定された日が決算月変わり起算日より後であれば、そのまま計算対象とする
        Else
            '指定された日が決算月変わり起算日より前であれば、一ヶ月前の日付をもって計算対象とする
            workDate = DateAdd(DateInterval.Month, -1, workDate)
        End If

        ' Only the month is read after the shift, so day clamping by DateAdd does not matter; the
        ' 5th of January with start day 21 gives 12.
        Return Month(workDate)
    End Function
    ''' <summary>
    ''' 指定された日付が属する月の月末日を返します。
    ''' </summary>
    Public Function gdatFncMonthLastDate(ByVal BaseDate As Date) As Date
        Dim workDate As Date
        workDate = DateAdd(DateInterval.Month, 1, BaseDate)
        ' Adding a month first and then taking that month's first day keeps clamping harmless.
        ' From the 31st of January, the addition lands in February, and February's first day minus
        ' one is the 31st of January.
        workDate = New DateTime(Year(workDate), Month(workDate), 1)
        workDate = DateAdd(DateInterval.Day, -1, workDate)
        Return workDate
    End Function
    ''' <summary>
    ''' 指定された日付が属する決算年度・決算月度と、その月度・年度の初日と末日を返します。
    ''' </summary>
    Public Function gtypFncCloseDay(ByVal BaseDate As Date) As Type_CommonCloseDay
        Dim typCloseDay As New Type_CommonCloseDay
        Dim intMonthYear As Integer = Year(BaseDate)

        typCloseDay.CloseYear = gintFncCloseDay_CloseYear(BaseDate)
        typCloseDay.CloseMonth = gintFncCloseDay_CloseMonth(BaseDate)

        '月度が前の暦年に戻った場合（1月の月度開始日前）は、月度の暦年も一年戻す
        If typCloseDay.CloseMonth > Month(BaseDate) Then
            intMonthYear = intMonthYear - 1
        End If

        typCloseDay.MonthFirstDate = gdatFncCloseMonthFirstDate(intMonthYear, typCloseDay.CloseMonth)
        ' The month ends the day before the next period's start. With setting 99, a January period
        ' starting on the 31st ends the day before February's last day.
        typCloseDay.MonthLastDate = DateAdd(DateInterval.Day, -1, gdatFncCloseMonthFirstDate(Year(DateAdd(DateInterval.Month, 1, typCloseDay.MonthFirstDate)), Month(DateAdd(DateInterval.Month, 1, typCloseDay.MonthFirstDate))))
        typCloseDay.YearFirstDate = gdatFncCloseMonthFirstDate(typCloseDay.CloseYear, gtypCommonSetting.FirstMonthOfYear)
        ' The year runs from the start of its first month through the day before that start in the
        ' following year.
        typCloseDay.YearLastDate = DateAdd(DateInterval.Day, -1, gdatFncCloseMonthFirstDate(typCloseDay.CloseYear + 1, gtypCommonSetting.FirstMonthOfYear))

        Return typCloseDay
    End Function
End Module
