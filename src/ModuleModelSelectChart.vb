''' <summary>
''' Builds chart data sets for balance and account charts: each public Model_ function fills a
''' DataSet whose tables each hold one series of rows made of a string label and a Decimal Amount.
''' Each one sets Status to 9 first and to 0 only after its loops, so an early return on a failed
''' list query leaves 9. Date inputs come from three private helpers, all anchored on Today through
''' ModuleCloseDay: mdatFncPeriod gives point dates, mtypFncPeriod_Month gives month or day ranges,
''' and mtypFncCompare_Month gives twelve-month blocks. The functions then query ModuleModelSelect
''' or ModuleModelCommon once per series and per date, so the work grows as series times dates. The
''' series builders call Application.DoEvents between queries.
''' </summary>
Module ModuleModelSelectChart

    '**********************************************************************
    '　NAME:チャートデータセレクト
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartCompare

        Dim Status As Integer        '処理状態 0:正常 9:例外
        ''' <summary>
        ''' Filled by Model_SelectChartCompare with up to four tables, one per year block, each with
        ''' a string Date column of month labels and a Decimal Amount column; when a month query
        ''' fails it returns with fewer tables or rows.
        ''' </summary>
        Dim ChartDataSet As DataSet

    End Structure

    '時期比較の為の年度分類（１月～１２月）を配列に格納
    Private Structure Type_CompareDate

        Dim Status As Integer        '処理状態 0:正常 9:例外

        ''' <summary>
        ''' Compare1From(i) and Compare1To(i) bound month i of one twelve-month block.
        ''' mtypFncCompare_Month fills the first four pairs with twelve entries each, oldest block
        ''' first, adding to both lists of a pair together so their lengths match.
        ''' </summary>
        Dim Compare1From As ArrayList
        Dim Compare1To As ArrayList
        Dim Compare2From As ArrayList
        Dim Compare2To As ArrayList
        Dim Compare3From As ArrayList
        Dim Compare3To As ArrayList
        Dim Compare4From As ArrayList
        Dim Compare4To As ArrayList
        Dim Compare5From As ArrayList
        Dim Compare5To As ArrayList
        Dim Compare6From As ArrayList
        Dim Compare6To As ArrayList

    End Structure

    ''' <summary>
    ''' Returns point dates for the account balance charts. Period 1 gives every day from the
    ''' current month start through Today. Period 3 and 6 give month starts with a point fifteen
    ''' days after each one. Period 12 gives month starts only. Periods 3, 6 and 12 end with Today.
    ''' Any other Period gives an empty list.
    ''' </summary>
    Private Function mdatFncPeriod(ByVal Period As Integer) As ArrayList
        Dim datPeriod As New ArrayList
        Dim MonthDate As Date
        Dim typCloseDay As New ModuleCloseDay.Type_CommonCloseDay
        Select Case Period
            Case 1
                MonthDate = ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)
                ' The <= keeps Today itself in the list: if the month start reported for today
                ' lies four days before Today, five dates are added.
                Do While CDate(MonthDate) <= Today
                    datPeriod.Add(MonthDate)
                    MonthDate = DateAdd(DateInterval.Day, 1, MonthDate)
                Loop
            Case 3
                MonthDate = ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)
                ' The close-day data for the current month start supplies the MonthFirstDate that
                ' the three-month step back is measured from.
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                ' MonthDate is now three months before the current month start. The loop below
                ' moves it forward one month per pass, so after three passes it is back at the
                ' current month start.
                MonthDate = DateAdd(DateInterval.Month, -3, typCloseDay.MonthFirstDate)
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                datPeriod.Add(typCloseDay.MonthFirstDate)
                For intCount As Integer = 1 To 3
                    ' The point fifteen days after MonthDate goes between each pair of month
                    ' starts, giving start, mid, start, mid and so on. Period 3 leaves seven
                    ' entries here: four month starts and three mid points.
                    datPeriod.Add(DateAdd(DateInterval.Day, 15, MonthDate))
                    MonthDate = DateAdd(DateInterval.Month, 1, MonthDate)
                    typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                    datPeriod.Add(typCloseDay.MonthFirstDate)

                Next intCount
                ' The current month's mid point is added only when it is strictly before Today, so
                ' no mid point on or after Today enters the list.
                If DateAdd(DateInterval.Day, 15, MonthDate) < Today Then
                    datPeriod.Add(DateAdd(DateInterval.Day, 15, MonthDate))
                End If
                'CDate対応
                If Not (datPeriod(datPeriod.Count - 1) = CDate(Today)) Then
                    ' Today closes the list unless the last entry already equals it, so Today
                    ' appears once at most. For Period 3 the result holds seven to nine entries.
                    datPeriod.Add(Today)
                End If
            ' Same pattern as Period 3 over six months: thirteen entries from the loop, then the
            ' optional current mid point and Today.
            Case 6
                MonthDate = ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                MonthDate = DateAdd(DateInterval.Month, -6, typCloseDay.MonthFirstDate)
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                datPeriod.Add(typCloseDay.MonthFirstDate)
                For intCount As Integer = 1 To 6
                    datPeriod.Add(DateAdd(DateInterval.Day, 15, MonthDate))
                    MonthDate = DateAdd(DateInterval.Month, 1, MonthDate)
                    typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                    datPeriod.Add(typCloseDay.MonthFirstDate)
                Next intCount
                If DateAdd(DateInterval.Day, 15, MonthDate) < Today Then
                    datPeriod.Add(DateAdd(DateInterval.Day, 15, MonthDate))
                End If
                'CDate対応 
                If Not (datPeriod(datPeriod.Count - 1) = CDate(Today)) Then
                    datPeriod.Add(Today)
                End If
            ' Only month starts are collected here, with no mid points. The starting month plus
            ' twelve more gives thirteen entries, the last being the current month start, and
            ' Today is appended when it differs.
            Case 12
                MonthDate = ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                MonthDate = DateAdd(DateInterval.Month, -12, typCloseDay.MonthFirstDate)
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                datPeriod.Add(typCloseDay.MonthFirstDate)
                For intCount As Integer = 1 To 12
                    MonthDate = DateAdd(DateInterval.Month, 1, MonthDate)
                    typCloseDay = ModuleCloseDay.gtypFncCloseDay(MonthDate)
                    datPeriod.Add(typCloseDay.MonthFirstDate)
                Next intCount
                'CDate対応
                If Not (datPeriod(datPeriod.Count - 1) = CDate(Today)) Then
                    datPeriod.Add(Today)
                End If
            ' Any other Period, including 60, returns an empty list, so callers create their
            ' tables with columns but no rows.
            Case Else
                'Nothing
        End Select

        Return datPeriod

    End Function

    ''' <summary>
    ''' PeriodFrom(i) through PeriodTo(i) is one query range. mtypFncPeriod_Month always adds to
    ''' both lists together, so their lengths match.
    ''' </summary>
    Private Structure Type_PeriodDate

        Dim Status As Integer        '処理状態 0:正常 9:例外

        Dim PeriodFrom As ArrayList
        Dim PeriodTo As ArrayList

    End Structure

    ''' <summary>
    ''' Builds the query ranges for the Layered100 charts. Period 1 gives one single-day range per
    ''' day from the current month start through Today. Periods 3, 6, 12 and 60 give MonthFirstDate
    ''' to MonthLastDate ranges, starting that many months back and ending with the current month,
    ''' so Period plus one ranges (thirteen for 12). Any other Period leaves both lists empty.
    ''' </summary>
    Private Function mtypFncPeriod_Month(ByVal Period As Integer) As Type_PeriodDate
        Dim typCloseDay As ModuleCloseDay.Type_CommonCloseDay
        Dim typPeriodDate As New Type_PeriodDate
        typPeriodDate.PeriodFrom = New ArrayList
        typPeriodDate.PeriodTo = New ArrayList
        Select Case Period
            Case 1
                ' For Period 1, From and To are the same day, so each range covers one day.
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month))
                typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                typPeriodDate.PeriodTo.Add(typCloseDay.MonthFirstDate)
                Dim CloseDateTmp As Date = typPeriodDate.PeriodFrom.Item(0)
                ' The loop adds the next day while the previous one is before Today, so Today is
                ' the last entry. If the month start already equals Today, only one range exists.
                Do While CloseDateTmp < Today
                    CloseDateTmp = DateAdd(DateInterval.Day, 1, CloseDateTmp)
                    typPeriodDate.PeriodFrom.Add(CloseDateTmp)
                    typPeriodDate.PeriodTo.Add(CloseDateTmp)
                Loop
            Case 3
                ' The start is three months before the current month start. The first range is the
                ' month that gtypFncCloseDay reports for that date.
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, -3, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
                typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Dim CloseDateTmp As Date = typPeriodDate.PeriodFrom.Item(0)
                For intCount As Integer = 1 To 3
                    ' CloseDateTmp steps by whole months from the first range's MonthFirstDate.
                    ' Each step is passed back through gtypFncCloseDay, so both bounds are
                    ' whatever it reports for that month.
                    CloseDateTmp = DateAdd(DateInterval.Month, 1, CloseDateTmp)
                    typCloseDay = ModuleCloseDay.gtypFncCloseDay(CloseDateTmp)
                    typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                    typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Next intCount
            Case 6
                ' Same steps as Period 3, six months back, giving seven ranges.
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, -6, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
                typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Dim CloseDateTmp As Date = typPeriodDate.PeriodFrom.Item(0)
                For intCount As Integer = 1 To 6
                    CloseDateTmp = DateAdd(DateInterval.Month, 1, CloseDateTmp)
                    typCloseDay = ModuleCloseDay.gtypFncCloseDay(CloseDateTmp)
                    typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                    typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Next
            Case 12
                ' Twelve months back, giving thirteen ranges: last year's matching month through
                ' the current month.
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, -12, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
                typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Dim CloseDateTmp As Date = typPeriodDate.PeriodFrom.Item(0)
                For intCount As Integer = 1 To 12
                    CloseDateTmp = DateAdd(DateInterval.Month, 1, CloseDateTmp)
                    typCloseDay = ModuleCloseDay.gtypFncCloseDay(CloseDateTmp)
                    typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                    typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Next intCount
            Case 60
                ' Sixty months back, giving 61 ranges. Each range later costs one query per
                ' series, so this is the heaviest case.
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, -60, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
                typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Dim CloseDateTmp As Date = typPeriodDate.PeriodFrom.Item(0)
                For intCount As Integer = 1 To 60
                    CloseDateTmp = DateAdd(DateInterval.Month, 1, CloseDateTmp)
                    typCloseDay = ModuleCloseDay.gtypFncCloseDay(CloseDateTmp)
                    typPeriodDate.PeriodFrom.Add(typCloseDay.MonthFirstDate)
                    typPeriodDate.PeriodTo.Add(typCloseDay.MonthLastDate)
                Next intCount
            ' Other Period values return two empty lists, which leaves the Layered100 tables with
            ' no rows.
            Case Else
                'Nothing
        End Select

        Return typPeriodDate

    End Function

    ''' <summary>
    ''' Used only as the BalanceKbn code selected when Balance is 1, in
    ''' Model_SelectChartItem1Layered100 and Model_SelectChartItem1Ratio, next to the literal codes
    ''' 50, 20 and 60.
    ''' </summary>
    Private Const mC_DayStep As Integer = 10

    ''' <summary>
    ''' Builds four year tables of monthly amounts for one Item1 of one account, oldest first. Each
    ''' month range is queried with Model_SelectBalanceSumList_Item1, and every entry whose Item1Id
    ''' equals Item1 becomes a row labelled with its month number. A month with no matching entry
    ''' gets no row, so a series can have gaps. Amounts are stored as absolute values.
    ''' </summary>
    Public Function Model_SelectChartCompare(ByVal Account As Integer, _
                                             ByVal Item1 As Integer) As TypeM_SelectChartCompare
        Dim typSelectChartCompare As New TypeM_SelectChartCompare
        Dim typSelectBalanceSumList_Item1 As New ModuleModelSelect.TypeM_SelectBalanceSumList_Item1
        Dim typCompareDate As Type_CompareDate
        ' Argument 3 gives four blocks: the years containing the dates 36, 24, 12 and 0 months
        ' before the current month start, so the current block is last.
        typCompareDate = mtypFncCompare_Month(3)

        typSelectChartCompare.Status = 9

        typSelectChartCompare.ChartDataSet = New DataSet
        ' The table name is the calendar year of the block's first MonthFirstDate followed by 年度,
        ' so it names the year the block starts in.
        typSelectChartCompare.ChartDataSet.Tables.Add(String.Format("{0}年度", CDate(typCompareDate.Compare1From.Item(0)).Year))

        typSelectChartCompare.ChartDataSet.Tables.Item(0).Columns.Add("Date", Type.GetType("System.String"))
        typSelectChartCompare.ChartDataSet.Tables.Item(0).Columns.Add("Amount", Type.GetType("System.Decimal"))
        For intCount As Integer = 0 To 11 Step 1
            ' One query per month. The two True flags are passed unchanged, unlike the True, False
            ' that the Item1 Layered100 and Ratio functions pass.
            typSelectBalanceSumList_Item1 = ModuleModelSelect.Model_SelectBalanceSumList_Item1(Account, _
                                                                                               typCompareDate.Compare1From.Item(intCount), _
                                                                                               typCompareDate.Compare1To.Item(intCount), True, True)
            ' A failed month aborts the whole build and returns the partly filled DataSet with
            ' Status still 9, so callers must check Status before reading the tables.
            If typSelectBalanceSumList_Item1.Status = 0 Then
            Else
                Return typSelectChartCompare
            End If

            ' Every matching entry is added, so duplicate Item1Id entries in one month would
            ' produce more than one row with the same month label.
            For intCountDetail As Integer = 0 To typSelectBalanceSumList_Item1.Item1Id.Count - 1 Step 1
                If typSelectBalanceSumList_Item1.Item1Id.Item(intCountDetail) = Item1 Then

                    ' Negative amounts are flipped so the chart shows magnitudes: -3000 is stored
                    ' as 3000. This block tests > 0 while the later blocks test >= 0; a zero
                    ' amount is stored as 0 either way.
                    If typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) > 0 Then
                        typSelectChartCompare.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare1From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail))
                    Else
                        typSelectChartCompare.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare1From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) * -1)
                    End If
                End If
            Next
        Next

        ' Second block, 24 months back. The steps are the same as the first block but write to
        ' table index 1.
        typSelectChartCompare.ChartDataSet.Tables.Add(String.Format("{0}年度", CDate(typCompareDate.Compare2From.Item(0)).Year))

        typSelectChartCompare.ChartDataSet.Tables.Item(1).Columns.Add("Date", Type.GetType("System.String"))
        typSelectChartCompare.ChartDataSet.Tables.Item(1).Columns.Add("Amount", Type.GetType("System.Decimal"))
        For intCount As Integer = 0 To 11 Step 1
            typSelectBalanceSumList_Item1 = ModuleModelSelect.Model_SelectBalanceSumList_Item1(Account, _
                                                                                               typCompareDate.Compare2From.Item(intCount), _
                                                                                               typCompareDate.Compare2To.Item(intCount), True, True)
            If typSelectBalanceSumList_Item1.Status = 0 Then
            Else
                Return typSelectChartCompare
            End If

            For intCountDetail As Integer = 0 To typSelectBalanceSumList_Item1.Item1Id.Count - 1 Step 1
                If typSelectBalanceSumList_Item1.Item1Id.Item(intCountDetail) = Item1 Then

                    If typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) >= 0 Then
                        typSelectChartCompare.ChartDataSet.Tables.Item(1).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare2From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail))
                    Else
                        typSelectChartCompare.ChartDataSet.Tables.Item(1).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare2From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) * -1)
                    End If
                End If
            Next
        Next

        ' Third block, 12 months back, written to table index 2.
        typSelectChartCompare.ChartDataSet.Tables.Add(String.Format("{0}年度", CDate(typCompareDate.Compare3From.Item(0)).Year))

        typSelectChartCompare.ChartDataSet.Tables.Item(2).Columns.Add("Date", Type.GetType("System.String"))
        typSelectChartCompare.ChartDataSet.Tables.Item(2).Columns.Add("Amount", Type.GetType("System.Decimal"))
        For intCount As Integer = 0 To 11 Step 1
            typSelectBalanceSumList_Item1 = ModuleModelSelect.Model_SelectBalanceSumList_Item1(Account, _
                                                                                               typCompareDate.Compare3From.Item(intCount), _
                                                                                               typCompareDate.Compare3To.Item(intCount), True, True)
            If typSelectBalanceSumList_Item1.Status = 0 Then
            Else
                Return typSelectChartCompare
            End If

            For intCountDetail As Integer = 0 To typSelectBalanceSumList_Item1.Item1Id.Count - 1 Step 1
                If typSelectBalanceSumList_Item1.Item1Id.Item(intCountDetail) = Item1 Then

                    If typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) >= 0 Then
                        typSelectChartCompare.ChartDataSet.Tables.Item(2).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare3From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail))
                    Else
                        typSelectChartCompare.ChartDataSet.Tables.Item(2).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare3From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) * -1)
                    End If
                End If
            Next
        Next

        ' Fourth block, containing the current month start, written to table index 3.
        typSelectChartCompare.ChartDataSet.Tables.Add(String.Format("{0}年度", CDate(typCompareDate.Compare4From.Item(0)).Year))

        typSelectChartCompare.ChartDataSet.Tables.Item(3).Columns.Add("Date", Type.GetType("System.String"))
        typSelectChartCompare.ChartDataSet.Tables.Item(3).Columns.Add("Amount", Type.GetType("System.Decimal"))
        For intCount As Integer = 0 To 11 Step 1
            typSelectBalanceSumList_Item1 = ModuleModelSelect.Model_SelectBalanceSumList_Item1(Account, _
                                                                                               typCompareDate.Compare4From.Item(intCount), _
                                                                                               typCompareDate.Compare4To.Item(intCount), True, True)
            If typSelectBalanceSumList_Item1.Status = 0 Then
            Else
                Return typSelectChartCompare
            End If

            For intCountDetail As Integer = 0 To typSelectBalanceSumList_Item1.Item1Id.Count - 1 Step 1
                If typSelectBalanceSumList_Item1.Item1Id.Item(intCountDetail) = Item1 Then

                    If typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) >= 0 Then
                        typSelectChartCompare.ChartDataSet.Tables.Item(3).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare4From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail))
                    Else
                        typSelectChartCompare.ChartDataSet.Tables.Item(3).Rows.Add(String.Format("{0}月", CDate(typCompareDate.Compare4From.Item(intCount)).Month), _
                                                                                   typSelectBalanceSumList_Item1.Amount.Item(intCountDetail) * -1)
                    End If
                End If
            Next
        Next

        ' Reached only when all 48 month queries succeeded.
        typSelectChartCompare.Status = 0

        '５．終了処理
        Return typSelectChartCompare
    End Function

    ''' <summary>
    ''' CompareYears is typed Object and used in late-bound arithmetic, so it must hold a number.
    ''' For block k (0 to 3) the offset is (CompareYears - k) * 12 months back from the current
    ''' month start. The YearFirstDate of that date starts twelve consecutive month ranges read from
    ''' gtypFncCloseDay.
    ''' </summary>
    Private Function mtypFncCompare_Month(ByVal CompareYears As Object) As Type_CompareDate
        Dim typCloseDay As ModuleCloseDay.Type_CommonCloseDay
        Dim CompareDate As Date
        Dim typCompareDate As New Type_CompareDate
        typCompareDate.Compare1From = New ArrayList
        typCompareDate.Compare1To = New ArrayList
        typCompareDate.Compare2From = New ArrayList
        typCompareDate.Compare2To = New ArrayList
        typCompareDate.Compare3From = New ArrayList
        typCompareDate.Compare3To = New ArrayList
        typCompareDate.Compare4From = New ArrayList
        typCompareDate.Compare4To = New ArrayList
        typCompareDate.Compare5From = New ArrayList
        typCompareDate.Compare5To = New ArrayList
        typCompareDate.Compare6From = New ArrayList
        typCompareDate.Compare6To = New ArrayList

        ' With CompareYears 3 this is -36 months. The later blocks use CompareYears minus 1, 2 and
        ' 3, giving -24, -12 and 0.
        typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, CompareYears * 12 * -1, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
        CompareDate = typCloseDay.YearFirstDate
        For intCount As Integer = 0 To 11 Step 1
            ' Each month is found by adding intCount months to YearFirstDate and reading that
            ' month's first and last dates from gtypFncCloseDay, giving twelve ranges per block.
            typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, intCount, CompareDate))
            typCompareDate.Compare1From.Add(typCloseDay.MonthFirstDate)
            typCompareDate.Compare1To.Add(typCloseDay.MonthLastDate)
        Next

        ' Second block: twelve months fewer back than the first.
        typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, (CompareYears - 1) * 12 * -1, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
        CompareDate = typCloseDay.YearFirstDate
        For intCount As Integer = 0 To 11 Step 1
            typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, intCount, CompareDate))
            typCompareDate.Compare2From.Add(typCloseDay.MonthFirstDate)
            typCompareDate.Compare2To.Add(typCloseDay.MonthLastDate)
        Next

        typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, (CompareYears - 2) * 12 * -1, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
        CompareDate = typCloseDay.YearFirstDate
        For intCount As Integer = 0 To 11 Step 1
            typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, intCount, CompareDate))
            typCompareDate.Compare3From.Add(typCloseDay.MonthFirstDate)
            typCompareDate.Compare3To.Add(typCloseDay.MonthLastDate)
        Next

        ' Fourth block: with CompareYears 3 the offset is 0, so it is the year containing the
        ' current month start.
        typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, (CompareYears - 3) * 12 * -1, ModuleCloseDay.gdatFncCloseMonthFirstDate(CDate(Today).Year, CDate(Today).Month)))
        CompareDate = typCloseDay.YearFirstDate
        For intCount As Integer = 0 To 11 Step 1
            typCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Month, intCount, CompareDate))
            typCompareDate.Compare4From.Add(typCloseDay.MonthFirstDate)
            typCompareDate.Compare4To.Add(typCloseDay.MonthLastDate)
        Next

        Return typCompareDate
    End Function

    '**********************************************************************
    '　NAME:選択月間の財務３分野の動向　各月100%表示モデル
    '　PARA:Account=口座指定
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartItem1Layered100

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Builds one table per Item1 of the account, filtered by Balance, with one row per range from
    ''' mtypFncPeriod_Month(Period). The set and order of items comes from a query for Today alone.
    ''' Each range is then queried separately, and its row takes the Amount at the same index
    ''' intCount, so every range query must return the items in the same order and at least the same
    ''' count as the Today query, or Item(intCount) reads another item or throws. Amounts keep their
    ''' sign here.
    ''' </summary>
    Public Function Model_SelectChartItem1Layered100(ByVal Account As Integer, _
                                                     ByVal Balance As Integer, _
                                                     ByVal Period As Integer) As TypeM_SelectChartItem1Layered100
        Dim intStep As Integer
        Dim typPeriodDate As Type_PeriodDate
        Dim typSelectChartItem1Layered100 As New TypeM_SelectChartItem1Layered100
        Dim typSelectBalanceSum_Item1 As New ModuleModelSelect.TypeM_SelectBalanceSumList_Item1
        typPeriodDate = mtypFncPeriod_Month(Period)

        typSelectChartItem1Layered100.Status = 9

        typSelectChartItem1Layered100.ChartDataSet = New DataSet
        ' The Today-to-Today query only decides which items exist and their positions; its amounts
        ' are not used.
        typSelectBalanceSum_Item1 = ModuleModelSelect.Model_SelectBalanceSumList_Item1(Account, _
                                                                                       Today, _
                                                                                       Today, True, False)

        If typSelectBalanceSum_Item1.Status = 0 Then
        Else
            Return typSelectChartItem1Layered100
        End If

        ' intStep counts the tables actually added. Items skipped by the Balance filter add none,
        ' so table index and item index drift apart once any item is skipped.
        intStep = 0
        For intCount As Integer = 0 To typSelectBalanceSum_Item1.Item1Id.Count - 1 Step 1

            ' Balance 0 keeps every item, 1 keeps BalanceKbn mC_DayStep, 2 keeps 50, and 3 keeps
            ' 20 or 60. Any other value keeps none and returns an empty DataSet with Status 0.
            ' These Or operators do not short-circuit, so every comparison runs for each item.
            If Balance = 0 Or _
                (Balance = 1 And typSelectBalanceSum_Item1.BalanceKbn.Item(intCount) = mC_DayStep) Or _
                (Balance = 2 And typSelectBalanceSum_Item1.BalanceKbn.Item(intCount) = 50) Or _
                (Balance = 3 And (typSelectBalanceSum_Item1.BalanceKbn.Item(intCount) = 20 Or typSelectBalanceSum_Item1.BalanceKbn.Item(intCount) = 60)) Then

                ' Tables are named by Item1Name. DataTableCollection.Add throws on a name already
                ' present, so two items sharing a name end the build with an exception.
                typSelectChartItem1Layered100.ChartDataSet.Tables.Add(typSelectBalanceSum_Item1.Item1Name.Item(intCount))
                typSelectChartItem1Layered100.ChartDataSet.Tables.Item(intStep).Columns.Add("Date", Type.GetType("System.String"))
                typSelectChartItem1Layered100.ChartDataSet.Tables.Item(intStep).Columns.Add("Amount", Type.GetType("System.Decimal"))
                ' The number of queries is items times ranges: six kept items over Period 12
                ' (thirteen ranges) make 78 calls.
                For intCountPeriod As Integer = 0 To typPeriodDate.PeriodFrom.Count - 1 Step 1
                    Dim typSelectBalanceSumList_Item1 As New ModuleModelSelect.TypeM_SelectBalanceSumList_Item1
                    typSelectBalanceSumList_Item1 = ModuleModelSelect.Model_SelectBalanceSumList_Item1(Account, _
                                                                                                       typPeriodDate.PeriodFrom.Item(intCountPeriod), _
                                                                                                       typPeriodDate.PeriodTo.Item(intCountPeriod), True, False)
                    ' A failed range still gets a row with 0, so every table keeps exactly one row
                    ' per range and the tables line up row for row.
                    If typSelectBalanceSumList_Item1.Status = 0 Then
                        ' Period 1 rows are labelled with gstrFncFormatDate8 and all other periods
                        ' with gstrFncFormatDate6, both applied to the range start.
                        If Period = 1 Then
                            typSelectChartItem1Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate8(typPeriodDate.PeriodFrom.Item(intCountPeriod)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                        Else
                            typSelectChartItem1Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate6(typPeriodDate.PeriodFrom.Item(intCountPeriod)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                        End If
                    Else
                        If Period = 1 Then
                            typSelectChartItem1Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate8(typPeriodDate.PeriodFrom.Item(intCountPeriod)), 0)
                        Else
                            typSelectChartItem1Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate6(typPeriodDate.PeriodFrom.Item(intCountPeriod)), 0)
                        End If
                    End If
                    ' Lets the message loop run between queries so the window keeps responding
                    ' during a long build.
                    Application.DoEvents()
                Next
                intStep += 1
            End If

        Next

        '終了処理
        typSelectChartItem1Layered100.Status = 0

        Return typSelectChartItem1Layered100

    End Function

    '**********************************************************************
    '　NAME:選択月間の収支科目別損益推移　各月100%表示モデル
    '　PARA:Account=口座指定
    '　PARA:Item1=大項目
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartItem2Layered100

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Same construction as Model_SelectChartItem1Layered100, but over Model_SelectBalanceSumList
    ''' rows. Only rows whose Item1Id equals Item1 and whose DataKbn is 2 become tables, named by
    ''' Item2Name. Each range row again reads Amount at the index the row had in the Today query, so
    ''' the per-range lists must keep that order.
    ''' </summary>
    Public Function Model_SelectChartItem2Layered100(ByVal Account As Integer, _
                                                     ByVal Item1 As Integer, _
                                                     ByVal Period As Integer) As TypeM_SelectChartItem2Layered100
        Dim intStep As Integer
        Dim typPeriodDate As Type_PeriodDate
        Dim typSelectChartItem2Layered100 As New TypeM_SelectChartItem2Layered100
        Dim typSelectBalanceSum As New ModuleModelSelect.TypeM_SelectBalanceSumList
        typPeriodDate = mtypFncPeriod_Month(Period)

        typSelectChartItem2Layered100.Status = 9

        typSelectChartItem2Layered100.ChartDataSet = New DataSet
        ' The Today-to-Today query picks which rows exist and where they sit; its amounts are not
        ' used.
        typSelectBalanceSum = ModuleModelSelect.Model_SelectBalanceSumList(Account, _
                                                                           Today, _
                                                                           Today, True)

        If typSelectBalanceSum.Status = 0 Then
        Else
            Return typSelectChartItem2Layered100
        End If

        intStep = 0
        For intCount As Integer = 0 To typSelectBalanceSum.Item1Id.Count - 1 Step 1

            ' And does not short-circuit, so both comparisons run for every row.
            If typSelectBalanceSum.Item1Id.Item(intCount) = Item1 And _
                typSelectBalanceSum.DataKbn.Item(intCount) = 2 Then
                ' Duplicate Item2Name values among the kept rows would make Tables.Add throw.
                typSelectChartItem2Layered100.ChartDataSet.Tables.Add(typSelectBalanceSum.Item2Name.Item(intCount))

                typSelectChartItem2Layered100.ChartDataSet.Tables.Item(intStep).Columns.Add("Date", Type.GetType("System.String"))
                typSelectChartItem2Layered100.ChartDataSet.Tables.Item(intStep).Columns.Add("Amount", Type.GetType("System.Decimal"))
                For intCountPeriod As Integer = 0 To typPeriodDate.PeriodFrom.Count - 1 Step 1
                    Dim typSelectBalanceSumList_Item1 As New ModuleModelSelect.TypeM_SelectBalanceSumList
                    typSelectBalanceSumList_Item1 = ModuleModelSelect.Model_SelectBalanceSumList(Account, _
                                                                                                 typPeriodDate.PeriodFrom.Item(intCountPeriod), _
                                                                                                 typPeriodDate.PeriodTo.Item(intCountPeriod), True)
                    ' A failed range writes 0 for that range instead of aborting, keeping row
                    ' counts equal across tables.
                    If typSelectBalanceSumList_Item1.Status = 0 Then
                        If Period = 1 Then
                            typSelectChartItem2Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate8(typPeriodDate.PeriodFrom.Item(intCountPeriod)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                        Else
                            typSelectChartItem2Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate6(typPeriodDate.PeriodFrom.Item(intCountPeriod)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                        End If
                    Else
                        If Period = 1 Then
                            typSelectChartItem2Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate8(typPeriodDate.PeriodFrom.Item(intCountPeriod)), 0)
                        Else
                            typSelectChartItem2Layered100.ChartDataSet.Tables.Item(intStep).Rows.Add(gstrFncFormatDate6(typPeriodDate.PeriodFrom.Item(intCountPeriod)), 0)
                        End If
                    End If
                    Application.DoEvents()
                Next
                intStep += 1
            End If

        Next

        '終了処理
        typSelectChartItem2Layered100.Status = 0

        Return typSelectChartItem2Layered100

    End Function

    '**********************************************************************
    '　NAME:選択月間の口座別内訳比率　指定月
    '　PARA:Account=口座指定
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartItem1Ratio

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Builds one table of Item1 totals for the single month range that gtypFncCloseDay reports for
    ''' SelectMonth, filtered by Balance with the same codes as Model_SelectChartItem1Layered100.
    ''' Each row's label shows the name with the signed amount in currency format, while the Amount
    ''' column holds its absolute value: -1500 is labelled with the negative currency value and
    ''' stored as 1500.
    ''' </summary>
    Public Function Model_SelectChartItem1Ratio(ByVal Account As Integer, _
                                                ByVal Balance As Integer, _
                                                ByVal SelectMonth As Date) As TypeM_SelectChartItem1Ratio

        Dim CloseDateFrom As Date
        Dim CloseDateTo As Date
        Dim typCloseDay As ModuleCloseDay.Type_CommonCloseDay
        Dim typSelectChartItem1Ratio As New TypeM_SelectChartItem1Ratio
        Dim typSelectBalanceSumList_Item1 As New ModuleModelSelect.TypeM_SelectBalanceSumList_Item1

        typSelectChartItem1Ratio.Status = 9

        typSelectChartItem1Ratio.ChartDataSet = New DataSet
        ' SelectMonth may be any day; only the MonthFirstDate to MonthLastDate range reported for
        ' it is queried.
        typCloseDay = ModuleCloseDay.gtypFncCloseDay(SelectMonth)
        CloseDateFrom = typCloseDay.MonthFirstDate
        CloseDateTo = typCloseDay.MonthLastDate
        typSelectBalanceSumList_Item1 = ModuleModelSelect.Model_SelectBalanceSumList_Item1(Account, _
                                                                                           CloseDateFrom, _
                                                                                           CloseDateTo, True, False)
        ' On failure the DataSet comes back with no tables and Status 9.
        If typSelectBalanceSumList_Item1.Status = 0 Then
        Else
            Return typSelectChartItem1Ratio
        End If

        typSelectChartItem1Ratio.ChartDataSet.Tables.Add("Item1Ratio")

        typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Columns.Add("Item", Type.GetType("System.String"))
        typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Columns.Add("Amount", Type.GetType("System.Decimal"))

        For intCount As Integer = 0 To typSelectBalanceSumList_Item1.Item1Id.Count - 1 Step 1

            ' A Balance outside 0 to 3 adds no rows, but the table still exists and Status becomes
            ' 0.
            Select Case Balance

                'すべて
                Case 0
                    If typSelectBalanceSumList_Item1.Amount.Item(intCount) > 0 Then
                        ' {1:C} uses the current culture's currency format, so the label text
                        ' depends on the machine's culture settings.
                        typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                    Else
                        typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount) * -1)
                    End If
                Case 1
                    If typSelectBalanceSumList_Item1.BalanceKbn.Item(intCount) = mC_DayStep Then
                        If typSelectBalanceSumList_Item1.Amount.Item(intCount) > 0 Then
                            typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                        Else
                            typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount) * -1)
                        End If
                    End If
                Case 2
                    '収益
                    If typSelectBalanceSumList_Item1.BalanceKbn.Item(intCount) = 50 Then
                        If typSelectBalanceSumList_Item1.Amount.Item(intCount) > 0 Then
                            typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                        Else
                            typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount) * -1)
                        End If
                    End If
                Case 3
                    '支出・負債
                    If typSelectBalanceSumList_Item1.BalanceKbn.Item(intCount) = 20 Or typSelectBalanceSumList_Item1.BalanceKbn.Item(intCount) = 60 Then
                        If typSelectBalanceSumList_Item1.Amount.Item(intCount) > 0 Then
                            typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount))
                        Else
                            typSelectChartItem1Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList_Item1.Item1Name.Item(intCount), typSelectBalanceSumList_Item1.Amount.Item(intCount)), typSelectBalanceSumList_Item1.Amount.Item(intCount) * -1)
                        End If
                    End If
                Case Else
                    'Nothing
            End Select
        Next

        typSelectChartItem1Ratio.Status = 0

        Return typSelectChartItem1Ratio

    End Function

    '**********************************************************************
    '　NAME:選択月間の内訳の比率　指定月
    '　PARA:Account=口座指定
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartItem2Ratio

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Like Model_SelectChartItem1Ratio, but over Model_SelectBalanceSumList rows. It keeps rows
    ''' whose Item1Id equals Item1 and whose DataKbn is 2, labels them by Item2Name, and applies no
    ''' Balance filter.
    ''' </summary>
    Public Function Model_SelectChartItem2Ratio(ByVal Account As Integer, _
                                                ByVal Item1 As Integer, _
                                                ByVal SelectMonth As Date) As TypeM_SelectChartItem2Ratio

        Dim CloseDateFrom As Date
        Dim CloseDateTo As Date
        Dim typCloseDay As ModuleCloseDay.Type_CommonCloseDay
        Dim typSelectChartItem2Ratio As New TypeM_SelectChartItem2Ratio
        Dim typSelectBalanceSumList As New ModuleModelSelect.TypeM_SelectBalanceSumList

        typSelectChartItem2Ratio.Status = 9

        typSelectChartItem2Ratio.ChartDataSet = New DataSet
        typCloseDay = ModuleCloseDay.gtypFncCloseDay(SelectMonth)
        CloseDateFrom = typCloseDay.MonthFirstDate
        CloseDateTo = typCloseDay.MonthLastDate
        typSelectBalanceSumList = ModuleModelSelect.Model_SelectBalanceSumList(Account, _
                                                                               CloseDateFrom, _
                                                                               CloseDateTo, True)
        If typSelectBalanceSumList.Status = 0 Then
        Else
            Return typSelectChartItem2Ratio
        End If

        typSelectChartItem2Ratio.ChartDataSet.Tables.Add("Item2Ratio")

        typSelectChartItem2Ratio.ChartDataSet.Tables.Item(0).Columns.Add("Item", Type.GetType("System.String"))
        typSelectChartItem2Ratio.ChartDataSet.Tables.Item(0).Columns.Add("Amount", Type.GetType("System.Decimal"))

        For intCount As Integer = 0 To typSelectBalanceSumList.Item1Id.Count - 1 Step 1
            ' Both conditions are evaluated for every row, since And does not short-circuit.
            If typSelectBalanceSumList.Item1Id.Item(intCount) = Item1 And _
               typSelectBalanceSumList.DataKbn.Item(intCount) = 2 Then
                ' Zero and negative amounts go through the flip; zero stays 0.
                If typSelectBalanceSumList.Amount.Item(intCount) > 0 Then
                    typSelectChartItem2Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList.Item2Name.Item(intCount), typSelectBalanceSumList.Amount(intCount)), typSelectBalanceSumList.Amount.Item(intCount))
                Else
                    typSelectChartItem2Ratio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectBalanceSumList.Item2Name.Item(intCount), typSelectBalanceSumList.Amount(intCount)), typSelectBalanceSumList.Amount.Item(intCount) * -1)
                End If
            End If
        Next

        typSelectChartItem2Ratio.Status = 0

        Return typSelectChartItem2Ratio

    End Function

    '**********************************************************************
    '　NAME:選択月間の口座別推移　100％表示モデル
    '　PARA:Period=期間指定
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartAccountLayered100

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Builds one table per account from Model_SelectAccountList, in list order and without the
    ''' ChartFlag filter the other account charts apply, with one row per point from
    ''' mdatFncPeriod(Period). Because every account gets a table, table index intCount matches the
    ''' account index.
    ''' </summary>
    Public Function Model_SelectChartAccountLayered100(ByVal Period As Integer) As TypeM_SelectChartAccountLayered100
        Dim datPeriod As ArrayList
        Dim typSelectChartAccountLayered100 As New TypeM_SelectChartAccountLayered100
        Dim typSelectAccountList As New ModuleModelSelect.TypeM_SelectAccountList
        datPeriod = mdatFncPeriod(Period)

        typSelectChartAccountLayered100.Status = 9

        typSelectChartAccountLayered100.ChartDataSet = New DataSet

        ' A failed account-list query returns an empty DataSet with Status 9.
        typSelectAccountList = ModuleModelSelect.Model_SelectAccountList
        If typSelectAccountList.Status = 0 Then
        Else
            Return typSelectChartAccountLayered100
        End If
        For intCount As Integer = 0 To typSelectAccountList.Id.Count - 1 Step 1
            typSelectChartAccountLayered100.ChartDataSet.Tables.Add(typSelectAccountList.AccountName.Item(intCount))
            typSelectChartAccountLayered100.ChartDataSet.Tables.Item(intCount).Columns.Add("Date", Type.GetType("System.String"))
            typSelectChartAccountLayered100.ChartDataSet.Tables.Item(intCount).Columns.Add("Amount", Type.GetType("System.Decimal"))
            For intCountDetail As Integer = 0 To datPeriod.Count - 1 Step 1
                Dim typCommonAccountBalance As New ModuleModelCommon.TypeM_CommonAccountBalance
                ' The balance is requested for the day after each point, while the row label is
                ' the point itself. The change charts below pass the point date unchanged.
                typCommonAccountBalance = ModuleModelCommon.Model_CommonAccountBalance(DateAdd(DateInterval.Day, 1, CDate(datPeriod.Item(intCountDetail))), _
                                                                                       typSelectAccountList.Id.Item(intCount), True, True, True)
                ' Failures become 0 rows, so every account table has as many rows as datPeriod has
                ' entries.
                If typCommonAccountBalance.Status = 0 Then
                    typSelectChartAccountLayered100.ChartDataSet.Tables(intCount).Rows.Add( _
                                                                       gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), _
                                                                       typCommonAccountBalance.Amount)
                Else
                    typSelectChartAccountLayered100.ChartDataSet.Tables(intCount).Rows.Add( _
                                                                       gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), _
                                                                       0)
                End If
                Application.DoEvents()
            Next
        Next

        '終了処理
        typSelectChartAccountLayered100.Status = 0

        Return typSelectChartAccountLayered100

    End Function

    '**********************************************************************
    '　NAME:口座の比率　指定月
    '　PARA:OptionAccount=0:すべて 1:資産 2:負債
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartAccountRatio

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Builds one table of balances for accounts whose ChartFlag is 1, each queried for the day
    ''' after Today. OptionAccount 0 keeps every account as an absolute value, 1 keeps only balances
    ''' of 0 or more, and 2 keeps only negative balances flipped to positive. For successful
    ''' queries, other values add nothing.
    ''' </summary>
    Public Function Model_SelectChartAccountRatio(ByVal OptionAccount As Integer) As TypeM_SelectChartAccountRatio

        Dim typSelectChartAccountRatio As New TypeM_SelectChartAccountRatio
        Dim typSelectAccountList As New ModuleModelSelect.TypeM_SelectAccountList

        typSelectChartAccountRatio.Status = 9

        typSelectChartAccountRatio.ChartDataSet = New DataSet
        typSelectAccountList = ModuleModelSelect.Model_SelectAccountList

        If typSelectAccountList.Status = 0 Then
        Else
            Return typSelectChartAccountRatio
        End If

        typSelectChartAccountRatio.ChartDataSet.Tables.Add("AccountRatio")

        typSelectChartAccountRatio.ChartDataSet.Tables.Item(0).Columns.Add("Account", Type.GetType("System.String"))
        typSelectChartAccountRatio.ChartDataSet.Tables.Item(0).Columns.Add("Amount", Type.GetType("System.Decimal"))

        For intCount As Integer = 0 To typSelectAccountList.Id.Count - 1 Step 1

            If typSelectAccountList.ChartFlag.Item(intCount) = 1 Then
                Dim typCommonAccountBalance As New ModuleModelCommon.TypeM_CommonAccountBalance
                typCommonAccountBalance = ModuleModelCommon.Model_CommonAccountBalance(DateAdd(DateInterval.Day, 1, Today), _
                                                                                       typSelectAccountList.Id.Item(intCount), True, True, True)
                If typCommonAccountBalance.Status = 0 Then

                    Select Case OptionAccount

                        Case 0
                            ' A balance of -20000 is labelled with the negative currency amount
                            ' and stored as 20000.
                            If typCommonAccountBalance.Amount < 0 Then
                                typSelectChartAccountRatio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectAccountList.AccountName.Item(intCount), typCommonAccountBalance.Amount), typCommonAccountBalance.Amount * -1)
                            Else
                                typSelectChartAccountRatio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectAccountList.AccountName.Item(intCount), typCommonAccountBalance.Amount), typCommonAccountBalance.Amount)
                            End If
                        Case 1
                            '資産
                            If typCommonAccountBalance.Amount >= 0 Then
                                ' A zero balance appears under option 1 only, not under option 2.
                                typSelectChartAccountRatio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectAccountList.AccountName.Item(intCount), typCommonAccountBalance.Amount), typCommonAccountBalance.Amount)
                            End If
                        Case 2
                            '負債
                            If typCommonAccountBalance.Amount < 0 Then
                                typSelectChartAccountRatio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectAccountList.AccountName.Item(intCount), typCommonAccountBalance.Amount), typCommonAccountBalance.Amount * -1)
                            End If
                        Case Else
                            'NOP
                    End Select
                Else
                    ' A failed balance query still adds a 0 row with a zero currency label,
                    ' whatever OptionAccount is, so failed accounts appear even under options 1
                    ' and 2.
                    typSelectChartAccountRatio.ChartDataSet.Tables.Item(0).Rows.Add(String.Format("{0} {1:C}", typSelectAccountList.AccountName.Item(intCount), 0), 0)
                End If
            End If
        Next

        typSelectChartAccountRatio.Status = 0

        Return typSelectChartAccountRatio

    End Function

    '**********************************************************************
    '　NAME:選択月間の資産の変化　口座ごと　全ての資産
    '　PARA:Period=期間指定
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartAccountChangeLayeredAll

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Like Model_SelectChartAccountChangeLayered, plus one extra series. An entry with Id 0 named
    ''' 全ての資産 and ChartFlag 1 is appended to the account list, and Id 0 is passed to
    ''' Model_CommonAccountBalance exactly as Model_SelectChartAccountChangeAll does. Balances are
    ''' taken at each mdatFncPeriod point itself.
    ''' </summary>
    Public Function Model_SelectChartAccountChangeLayeredAll(ByVal Period As Integer) As TypeM_SelectChartAccountChangeLayeredAll

        Dim datPeriod As ArrayList
        Dim typSelectChartAccountChangeLayeredAll As New TypeM_SelectChartAccountChangeLayeredAll
        datPeriod = mdatFncPeriod(Period)

        typSelectChartAccountChangeLayeredAll.Status = 9
        typSelectChartAccountChangeLayeredAll.ChartDataSet = New DataSet
        Dim typSelectAccountList As New ModuleModelSelect.TypeM_SelectAccountList

        typSelectAccountList = ModuleModelSelect.Model_SelectAccountList

        If typSelectAccountList.Status = 0 Then
        Else
            Return typSelectChartAccountChangeLayeredAll
        End If

        ' Id, AccountName and ChartFlag are appended together so the three lists keep equal length
        ' for the index-based reads below. If an account already carries this name, Tables.Add
        ' throws on the duplicate.
        typSelectAccountList.Id.Add(0)
        typSelectAccountList.AccountName.Add("全ての資産")
        typSelectAccountList.ChartFlag.Add(1)

        For intCount As Integer = 0 To typSelectAccountList.Id.Count - 1 Step 1

            ' Only ChartFlag 1 accounts get tables, so table positions differ from account
            ' indices; tables are therefore addressed by AccountName instead of intCount.
            If typSelectAccountList.ChartFlag.Item(intCount) = 1 Then
                typSelectChartAccountChangeLayeredAll.ChartDataSet.Tables.Add(typSelectAccountList.AccountName.Item(intCount))
                typSelectChartAccountChangeLayeredAll.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Columns.Add("Date", Type.GetType("System.String"))
                typSelectChartAccountChangeLayeredAll.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Columns.Add("Amount", Type.GetType("System.Decimal"))


                For intCountDetail As Integer = 0 To datPeriod.Count - 1 Step 1

                    Dim typCommonAccountBalance As New ModuleModelCommon.TypeM_CommonAccountBalance

                    ' The point date itself is passed, not the following day as in
                    ' Model_SelectChartAccountLayered100.
                    typCommonAccountBalance = ModuleModelCommon.Model_CommonAccountBalance(CDate(datPeriod.Item(intCountDetail)), _
                                                                                           typSelectAccountList.Id.Item(intCount), True, True, True)

                    If typCommonAccountBalance.Status = 0 Then
                        typSelectChartAccountChangeLayeredAll.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Rows.Add(gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), typCommonAccountBalance.Amount)
                    Else
                        typSelectChartAccountChangeLayeredAll.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Rows.Add(gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), 0)
                    End If

                    Application.DoEvents()
                Next
            End If

        Next

        typSelectChartAccountChangeLayeredAll.Status = 0

        Return typSelectChartAccountChangeLayeredAll

    End Function

    '**********************************************************************
    '　NAME:選択月間の資産の変化　全ての資産
    '　PARA:Period=期間指定
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartAccountChangeAll

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Single-table version: one series named 全ての資産 using account Id 0 at each mdatFncPeriod point.
    ''' It makes no account-list query and has no early return, so it always ends with Status 0
    ''' unless an exception is raised.
    ''' </summary>
    Public Function Model_SelectChartAccountChangeAll(ByVal Period As Integer) As TypeM_SelectChartAccountChangeAll

        Dim datPeriod As ArrayList
        Dim typSelectChartAccountChangeAll As New TypeM_SelectChartAccountChangeAll
        datPeriod = mdatFncPeriod(Period)

        typSelectChartAccountChangeAll.Status = 9

        typSelectChartAccountChangeAll.ChartDataSet = New DataSet
        typSelectChartAccountChangeAll.ChartDataSet.Tables.Add("全ての資産")

        typSelectChartAccountChangeAll.ChartDataSet.Tables.Item(0).Columns.Add("Date", Type.GetType("System.String"))
        typSelectChartAccountChangeAll.ChartDataSet.Tables.Item(0).Columns.Add("Amount", Type.GetType("System.Decimal"))

        For intCountDetail As Integer = 0 To datPeriod.Count - 1 Step 1

            Dim typCommonAccountBalance As New ModuleModelCommon.TypeM_CommonAccountBalance

            ' Id 0 is passed as the account, the same value
            ' Model_SelectChartAccountChangeLayeredAll appends for its 全ての資産 series; CDec converts
            ' the result for the Decimal column.
            typCommonAccountBalance = ModuleModelCommon.Model_CommonAccountBalance(CDate(datPeriod.Item(intCountDetail)), _
                                                                                    0, True, True, True)
            If typCommonAccountBalance.Status = 0 Then
                typSelectChartAccountChangeAll.ChartDataSet.Tables.Item(0).Rows.Add(gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), _
                                                                                    CDec(typCommonAccountBalance.Amount))
            Else
                ' A failed point is recorded as 0, keeping one row per point.
                typSelectChartAccountChangeAll.ChartDataSet.Tables.Item(0).Rows.Add(gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), _
                                                                                    0)
            End If
            Application.DoEvents()
        Next

        typSelectChartAccountChangeAll.Status = 0

        Return typSelectChartAccountChangeAll

    End Function

    '**********************************************************************
    '　NAME:選択月間の資産の変化　口座ごと
    '　PARA:Period=期間指定
    '
    '　RET :0=
    '　RET : =
    '
    '　NOTE:
    '
    '　varstructure:チャートデータセットクラス
    '**********************************************************************
    Public Structure TypeM_SelectChartAccountChangeLayered

        Dim Status As Integer        '処理状態 0:正常 9:例外
        Dim ChartDataSet As DataSet

    End Structure

    ''' <summary>
    ''' Builds one table per ChartFlag 1 account, with one row per mdatFncPeriod point and the
    ''' balance taken at the point date. A failed account-list query returns Status 9 with no
    ''' tables.
    ''' </summary>
    Public Function Model_SelectChartAccountChangeLayered(ByVal Period As Integer) As TypeM_SelectChartAccountChangeLayered

        Dim datPeriod As ArrayList
        Dim typSelectAccountList As New ModuleModelSelect.TypeM_SelectAccountList
        Dim typSelectChartAccountChangeLayered As New TypeM_SelectChartAccountChangeLayered
        datPeriod = mdatFncPeriod(Period)

        typSelectChartAccountChangeLayered.Status = 9

        typSelectChartAccountChangeLayered.ChartDataSet = New DataSet

        typSelectAccountList = ModuleModelSelect.Model_SelectAccountList

        If typSelectAccountList.Status = 0 Then
        Else
            Return typSelectChartAccountChangeLayered
        End If

        For intCount As Integer = 0 To typSelectAccountList.Id.Count - 1 Step 1

            ' Tables are keyed by AccountName because skipped accounts leave gaps between account
            ' and table indices; duplicate names would make Tables.Add throw.
            If typSelectAccountList.ChartFlag.Item(intCount) = 1 Then
                typSelectChartAccountChangeLayered.ChartDataSet.Tables.Add(typSelectAccountList.AccountName.Item(intCount))
                typSelectChartAccountChangeLayered.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Columns.Add("Date", Type.GetType("System.String"))
                typSelectChartAccountChangeLayered.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Columns.Add("Amount", Type.GetType("System.Decimal"))
                For intCountDetail As Integer = 0 To datPeriod.Count - 1 Step 1
                    Dim typCommonAccountBalance As New ModuleModelCommon.TypeM_CommonAccountBalance
                    typCommonAccountBalance = ModuleModelCommon.Model_CommonAccountBalance(CDate(datPeriod.Item(intCountDetail)), _
                                                                                           typSelectAccountList.Id.Item(intCount), True, True, True)

                    If typCommonAccountBalance.Status = 0 Then
                        typSelectChartAccountChangeLayered.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Rows.Add(gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), typCommonAccountBalance.Amount)
                    Else
                        typSelectChartAccountChangeLayered.ChartDataSet.Tables.Item(typSelectAccountList.AccountName.Item(intCount)).Rows.Add(gstrFncFormatDate8(CDate(datPeriod.Item(intCountDetail))), 0)
                    End If

                    Application.DoEvents()
                Next
            End If

        Next

        ' Status 0 is set even when individual balance queries failed, since those only became 0
        ' rows.
        typSelectChartAccountChangeLayered.Status = 0

        Return typSelectChartAccountChangeLayered

    End Function

End Module
