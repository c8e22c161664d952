' Builds the data for a one-week table of an account: it finds the week that contains the selected
' date, reads a balance for the day before the week and for each of its seven days, and fetches
' each day's per-item amounts plus the month totals, the budget and the all-accounts month totals
' for the close period that contains the week's first day. Row details come from the first day's
' list, and every other amount list is read by the same row index, so all of them must share that
' row order. A first pass over the rows copies amounts, adds up income and expense totals and
' seeds budget amounts; a second pass turns those budget amounts into remainders for the
' all-accounts view, and the daily, weekly and monthly net figures are worked out last. Status
' stays at the error value until the final step, so callers must check Status before using any of
' the lists.
Option Strict Off
Option Explicit On

Partial Module ModuleControl

    ''' <summary>
    ''' Returns through the implicit variable named after the function, which is filled field by
    ''' field below; each early Return hands back whatever has been filled so far with Status still
    ''' set to the error value.
    ''' </summary>
    Function Control_FormMainTableWeekList(ByVal Account As Integer, ByVal SelectDate As Date) As TypeC_FormMainTableWeekList

        Dim typBalanceList As New TypeM_SelectBalanceList
        Dim typBalanceSumList As New TypeM_SelectBalanceSumList
        Dim typMonthSumSub As New TypeM_SelectBalanceSumList
        Dim typBudgetList As New TypeM_SelectBudgetList

        Dim IndexRow As Integer

        Dim typAccountBalance As New TypeM_CommonAccountBalance
        Dim typType_CommonCloseDay As Type_CommonCloseDay
        Dim dtmFirstDayOfWeek As Date
        Dim decSumSyunyuSubD1 As Decimal
        Dim decSumSyunyuSubD2 As Decimal
        Dim decSumSyunyuSubD3 As Decimal
        Dim decSumSyunyuSubD4 As Decimal
        Dim decSumSyunyuSubD5 As Decimal
        Dim decSumSyunyuSubD6 As Decimal
        Dim decSumSyunyuSubD7 As Decimal

        Dim ArrAmountD1 As New ArrayList
        Dim ArrAmountD2 As New ArrayList
        Dim ArrAmountD3 As New ArrayList
        Dim ArrAmountD4 As New ArrayList
        Dim ArrAmountD5 As New ArrayList
        Dim ArrAmountD6 As New ArrayList
        Dim ArrAmountD7 As New ArrayList
        Dim ArrMonthSum As New ArrayList
        Dim ArrMonthSumSub As New ArrayList

        Control_FormMainTableWeekList.TableDate = New ArrayList
        Control_FormMainTableWeekList.TableDataKbn = New ArrayList
        Control_FormMainTableWeekList.TableBalanceKbn = New ArrayList
        Control_FormMainTableWeekList.TableItem1Id = New ArrayList
        Control_FormMainTableWeekList.TableItem2Id = New ArrayList
        Control_FormMainTableWeekList.TableItem1Name = New ArrayList
        Control_FormMainTableWeekList.TableItem2Name = New ArrayList
        Control_FormMainTableWeekList.TableExpand = New ArrayList
        Control_FormMainTableWeekList.TableAmountD1 = New ArrayList
        Control_FormMainTableWeekList.TableAmountD2 = New ArrayList
        Control_FormMainTableWeekList.TableAmountD3 = New ArrayList
        Control_FormMainTableWeekList.TableAmountD4 = New ArrayList
        Control_FormMainTableWeekList.TableAmountD5 = New ArrayList
        Control_FormMainTableWeekList.TableAmountD6 = New ArrayList
        Control_FormMainTableWeekList.TableAmountD7 = New ArrayList
        Control_FormMainTableWeekList.TableWeekAmount = New ArrayList
        Control_FormMainTableWeekList.TableMonthAmount = New ArrayList
        Control_FormMainTableWeekList.TableBudgetZan = New ArrayList
        ' Status is set to the error value first and only changes to the normal value at the very
        ' end, so any early return below is seen as a failure by the caller.
        Control_FormMainTableWeekList.Status = CommonConst.Status_ExecuteError


        ' Weekday gives the selected date's 1-based position in a week that starts on the
        ' configured first day, so moving back (position - 1) days lands on the week's first day;
        ' for example, with Monday as the first day and a Thursday selected, Weekday returns 4 and
        ' the date moves back 3 days to Monday.
        dtmFirstDayOfWeek = DateAdd(DateInterval.Day, (Weekday(SelectDate, gtypCommonSetting.FirstDayOfWeek) - 1) * -1, SelectDate)

        ' The close period is taken from the week's first day, not from SelectDate, so a week that
        ' crosses a period boundary uses the month totals and budget of the period that holds its
        ' first day.
        typType_CommonCloseDay = gtypFncCloseDay(dtmFirstDayOfWeek)
        ' The balance for the day before the week becomes day one's ZanAmount; every later day's
        ' ZanAmount is copied from the previous date's Zan2Amount, so eight balance reads cover
        ' the seven days.
        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, -1, dtmFirstDayOfWeek), Account, True, True, False)
        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.ZanAmountD1 = typAccountBalance.Amount

        ' Offset 0 is the week's first day itself; its figure fills both day one's Zan2Amount and
        ' day two's ZanAmount, which chains each day's opening figure to the previous day's
        ' figure.
        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, 0, dtmFirstDayOfWeek), Account, True, True, False)

        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.Zan2AmountD1 = typAccountBalance.Amount
        Control_FormMainTableWeekList.ZanAmountD2 = Control_FormMainTableWeekList.Zan2AmountD1

        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, 1, dtmFirstDayOfWeek), Account, True, True, False)
        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.Zan2AmountD2 = typAccountBalance.Amount
        Control_FormMainTableWeekList.ZanAmountD3 = Control_FormMainTableWeekList.Zan2AmountD2

        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, 2, dtmFirstDayOfWeek), Account, True, True, False)
        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.Zan2AmountD3 = typAccountBalance.Amount
        Control_FormMainTableWeekList.ZanAmountD4 = Control_FormMainTableWeekList.Zan2AmountD3

        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, 3, dtmFirstDayOfWeek), Account, True, True, False)
        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.Zan2AmountD4 = typAccountBalance.Amount
        Control_FormMainTableWeekList.ZanAmountD5 = Control_FormMainTableWeekList.Zan2AmountD4

        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, 4, dtmFirstDayOfWeek), Account, True, True, False)
        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.Zan2AmountD5 = typAccountBalance.Amount
        Control_FormMainTableWeekList.ZanAmountD6 = Control_FormMainTableWeekList.Zan2AmountD5

        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, 5, dtmFirstDayOfWeek), Account, True, True, False)
        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.Zan2AmountD6 = typAccountBalance.Amount
        Control_FormMainTableWeekList.ZanAmountD7 = Control_FormMainTableWeekList.Zan2AmountD6

        ' The last read (offset 6) only fills day seven's Zan2Amount, because there is no eighth
        ' day to carry it into.
        typAccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, 6, dtmFirstDayOfWeek), Account, True, True, False)
        If typAccountBalance.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.Zan2AmountD7 = typAccountBalance.Amount

        ' Only the first day's list supplies the row details (kind codes, item ids and names,
        ' account id, expand flags), and these lists replace the empty ArrayLists created above;
        ' the later days add nothing but their Amount lists.
        typBalanceList = Model_SelectBalanceList(Account, dtmFirstDayOfWeek)
        If typBalanceList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList

        ' TableDate gets the seven dates in order here and below, then two zero entries after the
        ' month and budget reads, so it ends up with nine entries.
        Control_FormMainTableWeekList.TableDate.Add(dtmFirstDayOfWeek)
        Control_FormMainTableWeekList.TableDataKbn = typBalanceList.DataKbn
        Control_FormMainTableWeekList.TableBalanceKbn = typBalanceList.BalanceKbn
        Control_FormMainTableWeekList.TableItem1Id = typBalanceList.Item1Id
        Control_FormMainTableWeekList.TableItem2Id = typBalanceList.Item2Id
        Control_FormMainTableWeekList.TableItem1Name = typBalanceList.Item1Name
        Control_FormMainTableWeekList.TableItem2Name = typBalanceList.Item2Name
        Control_FormMainTableWeekList.TableAccountId = typBalanceList.AccountId
        Control_FormMainTableWeekList.TableExpand = typBalanceList.Expand
        ArrAmountD1 = typBalanceList.Amount


        ' For days two to seven only Amount is kept, and the row loop reads it by the first day's
        ' row index, so each list must have at least as many rows as the first day's list, in the
        ' same order, or the indexing fails.
        typBalanceList = Model_SelectBalanceList(Account, DateAdd(DateInterval.Day, 1, dtmFirstDayOfWeek))
        If typBalanceList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.TableDate.Add(DateAdd(DateInterval.Day, 1, dtmFirstDayOfWeek))
        ArrAmountD2 = typBalanceList.Amount

        typBalanceList = Model_SelectBalanceList(Account, DateAdd(DateInterval.Day, 2, dtmFirstDayOfWeek))
        If typBalanceList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.TableDate.Add(DateAdd(DateInterval.Day, 2, dtmFirstDayOfWeek))
        ArrAmountD3 = typBalanceList.Amount

        typBalanceList = Model_SelectBalanceList(Account, DateAdd(DateInterval.Day, 3, dtmFirstDayOfWeek))
        If typBalanceList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.TableDate.Add(DateAdd(DateInterval.Day, 3, dtmFirstDayOfWeek))
        ArrAmountD4 = typBalanceList.Amount

        typBalanceList = Model_SelectBalanceList(Account, DateAdd(DateInterval.Day, 4, dtmFirstDayOfWeek))
        If typBalanceList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.TableDate.Add(DateAdd(DateInterval.Day, 4, dtmFirstDayOfWeek))
        ArrAmountD5 = typBalanceList.Amount

        typBalanceList = Model_SelectBalanceList(Account, DateAdd(DateInterval.Day, 5, dtmFirstDayOfWeek))
        If typBalanceList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.TableDate.Add(DateAdd(DateInterval.Day, 5, dtmFirstDayOfWeek))
        ArrAmountD6 = typBalanceList.Amount

        typBalanceList = Model_SelectBalanceList(Account, DateAdd(DateInterval.Day, 6, dtmFirstDayOfWeek))
        If typBalanceList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.TableDate.Add(DateAdd(DateInterval.Day, 6, dtmFirstDayOfWeek))
        ArrAmountD7 = typBalanceList.Amount

        ' Month totals for this account over the close period; the loop reads them by the same row
        ' index as the daily lists.
        typBalanceSumList = Model_SelectBalanceSumList(Account,
                                                       typType_CommonCloseDay.MonthFirstDate,
                                                       typType_CommonCloseDay.MonthLastDate,
                                                       False)
        If typBalanceSumList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        ArrMonthSum = typBalanceSumList.Amount
        Control_FormMainTableWeekList.TableDate.Add(0)
        ' Budget figures for the close year and month; they are looked up by Item1Id rather than
        ' by row index.
        typBudgetList = Model_SelectBudgetList(typType_CommonCloseDay.CloseYear, typType_CommonCloseDay.CloseMonth)
        If typBudgetList.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        Control_FormMainTableWeekList.TableDate.Add(0)

        ' Month totals over all accounts for the same period, used only by the second pass to work
        ' out budget remainders; that pass reads them by table row index.
        typMonthSumSub = Model_SelectBalanceSumList(CommonConst.Budget_AccountAll,
                                               typType_CommonCloseDay.MonthFirstDate,
                                               typType_CommonCloseDay.MonthLastDate,
                                               False)
        If typMonthSumSub.Status = CommonConst.Status_ExecuteError Then Return Control_FormMainTableWeekList
        ArrMonthSum = typBalanceSumList.Amount
        ' The row count comes from the first day's Item1Id list, so each of the row-aligned output
        ' lists filled in this loop ends up with exactly that many entries.
        For IndexRow = 0 To Control_FormMainTableWeekList.TableItem1Id.Count - 1
            ' ArrayList items are of type Object; adding them to typed totals relies on the
            ' late-bound conversions that Option Strict Off allows.
            Control_FormMainTableWeekList.TableAmountD1.Add(ArrAmountD1.Item(IndexRow))
            Control_FormMainTableWeekList.TableAmountD2.Add(ArrAmountD2.Item(IndexRow))
            Control_FormMainTableWeekList.TableAmountD3.Add(ArrAmountD3.Item(IndexRow))
            Control_FormMainTableWeekList.TableAmountD4.Add(ArrAmountD4.Item(IndexRow))
            Control_FormMainTableWeekList.TableAmountD5.Add(ArrAmountD5.Item(IndexRow))
            Control_FormMainTableWeekList.TableAmountD6.Add(ArrAmountD6.Item(IndexRow))
            Control_FormMainTableWeekList.TableAmountD7.Add(ArrAmountD7.Item(IndexRow))
            Control_FormMainTableWeekList.TableMonthAmount.Add(ArrMonthSum.Item(IndexRow))
            ' Only balance-type rows feed the income and expense totals and get a budget figure;
            ' every other row gets 0 in TableBudgetZan so that list stays aligned by row.
            If Control_FormMainTableWeekList.TableDataKbn(IndexRow) = CommonConst.DataKbn_Balance Then
                ' Income totals take every balance kind from BalanceKbn_Syunyu up to but not
                ' including 20, for each day and for the month.
                If Control_FormMainTableWeekList.TableBalanceKbn(IndexRow) >= CommonConst.BalanceKbn_Syunyu And Control_FormMainTableWeekList.TableBalanceKbn(IndexRow) < 20 Then
                    Control_FormMainTableWeekList.SumSyunyuD1 += ArrAmountD1.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSyunyuD2 += ArrAmountD2.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSyunyuD3 += ArrAmountD3.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSyunyuD4 += ArrAmountD4.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSyunyuD5 += ArrAmountD5.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSyunyuD6 += ArrAmountD6.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSyunyuD7 += ArrAmountD7.Item(IndexRow)
                    Control_FormMainTableWeekList.SumMonthSyunyu += ArrMonthSum.Item(IndexRow)
                End If
                If Control_FormMainTableWeekList.TableBalanceKbn(IndexRow) = CommonConst.BalanceKbn_Sub_Syunyu Then
                    decSumSyunyuSubD1 += ArrAmountD1.Item(IndexRow)
                    decSumSyunyuSubD2 += ArrAmountD2.Item(IndexRow)
                    decSumSyunyuSubD3 += ArrAmountD3.Item(IndexRow)
                    decSumSyunyuSubD4 += ArrAmountD4.Item(IndexRow)
                    decSumSyunyuSubD5 += ArrAmountD5.Item(IndexRow)
                    decSumSyunyuSubD6 += ArrAmountD6.Item(IndexRow)
                    decSumSyunyuSubD7 += ArrAmountD7.Item(IndexRow)
                End If
                ' Expense totals take every balance kind from BalanceKbn_Sisyutu up to but not
                ' including 60, in the same per-day and month pattern as income.
                If Control_FormMainTableWeekList.TableBalanceKbn(IndexRow) >= CommonConst.BalanceKbn_Sisyutu And Control_FormMainTableWeekList.TableBalanceKbn(IndexRow) < 60 Then
                    Control_FormMainTableWeekList.SumSisyutuD1 += ArrAmountD1.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSisyutuD2 += ArrAmountD2.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSisyutuD3 += ArrAmountD3.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSisyutuD4 += ArrAmountD4.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSisyutuD5 += ArrAmountD5.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSisyutuD6 += ArrAmountD6.Item(IndexRow)
                    Control_FormMainTableWeekList.SumSisyutuD7 += ArrAmountD7.Item(IndexRow)
                    Control_FormMainTableWeekList.SumMonthSisyutu += ArrMonthSum.Item(IndexRow)
                End If

                If Control_FormMainTableWeekList.TableBalanceKbn(IndexRow) = CommonConst.BalanceKbn_Sub_Sisyutu Then
                    decSumSyunyuSubD1 -= ArrAmountD1.Item(IndexRow)
                    decSumSyunyuSubD2 -= ArrAmountD2.Item(IndexRow)
                    decSumSyunyuSubD3 -= ArrAmountD3.Item(IndexRow)
                    decSumSyunyuSubD4 -= ArrAmountD4.Item(IndexRow)
                    decSumSyunyuSubD5 -= ArrAmountD5.Item(IndexRow)
                    decSumSyunyuSubD6 -= ArrAmountD6.Item(IndexRow)
                    decSumSyunyuSubD7 -= ArrAmountD7.Item(IndexRow)
                End If

                ' In the all-accounts view each balance row is seeded with its raw budget amount,
                ' found by matching the row's Item1Id in the budget list; the second pass turns it
                ' into a remainder. For a single account the budget column is 0.
                If Account = CommonConst.Budget_AccountAll Then
                    Control_FormMainTableWeekList.TableBudgetZan.Add(typBudgetList.Amount(gintFncArrayListIndex(typBudgetList.Item1Id, Control_FormMainTableWeekList.TableItem1Id(IndexRow))))
                Else
                    Control_FormMainTableWeekList.TableBudgetZan.Add(0)
                End If

            Else
                Control_FormMainTableWeekList.TableBudgetZan.Add(0)
            End If
            'Sum all cash week
            Control_FormMainTableWeekList.TableWeekAmount.Add(ArrAmountD1.Item(IndexRow) + ArrAmountD2.Item(IndexRow) _
            + ArrAmountD3.Item(IndexRow) + ArrAmountD4.Item(IndexRow) + ArrAmountD5.Item(IndexRow) _
            + ArrAmountD6.Item(IndexRow) + ArrAmountD7.Item(IndexRow))
        Next
        ' Weekly totals are built from the daily totals, so they cover the same balance kinds as
        ' the per-day sums.
        Control_FormMainTableWeekList.SumWeekSyunyu = Control_FormMainTableWeekList.SumSyunyuD1 _
                                                    + Control_FormMainTableWeekList.SumSyunyuD2 _
                                                    + Control_FormMainTableWeekList.SumSyunyuD3 _
                                                    + Control_FormMainTableWeekList.SumSyunyuD4 _
                                                    + Control_FormMainTableWeekList.SumSyunyuD5 _
                                                    + Control_FormMainTableWeekList.SumSyunyuD6 _
                                                    + Control_FormMainTableWeekList.SumSyunyuD7
        Control_FormMainTableWeekList.SumWeekSisyutu = Control_FormMainTableWeekList.SumSisyutuD1 _
                                                     + Control_FormMainTableWeekList.SumSisyutuD2 _
                                                     + Control_FormMainTableWeekList.SumSisyutuD3 _
                                                     + Control_FormMainTableWeekList.SumSisyutuD4 _
                                                     + Control_FormMainTableWeekList.SumSisyutuD5 _
                                                     + Control_FormMainTableWeekList.SumSisyutuD6 _
                                                     + Control_FormMainTableWeekList.SumSisyutuD7

        ' TableBudgetZan has one entry per row, so this pass walks the same rows as the first loop
        ' and can reuse the same index into the row-aligned lists.
        For IndexRow = 0 To Control_FormMainTableWeekList.TableBudgetZan.Count - 1

            If Account = CommonConst.Budget_AccountAll Then
                If Control_FormMainTableWeekList.TableDataKbn(IndexRow) = CommonConst.DataKbn_Balance Then
                    Select Case (Control_FormMainTableWeekList.TableBalanceKbn(IndexRow))
                        ' Only rows whose kind equals BalanceKbn_Syunyu or BalanceKbn_Sisyutu
                        ' exactly are turned into remainders and added to the budget totals; other
                        ' balance kinds keep the raw budget amount set in the first pass and are
                        ' not counted here.
                        Case CommonConst.BalanceKbn_Syunyu
                            ' Income remainder is actual minus budget, so earning more than
                            ' planned gives a positive number; for example, actual 310,000 against
                            ' a budget of 300,000 leaves 10,000.
                            Control_FormMainTableWeekList.TableBudgetZan(IndexRow) = typMonthSumSub.Amount(IndexRow) - Control_FormMainTableWeekList.TableBudgetZan(IndexRow)
                            Control_FormMainTableWeekList.SumBudgetSyunyuZan += Control_FormMainTableWeekList.TableBudgetZan.Item(IndexRow)
                        Case CommonConst.BalanceKbn_Sisyutu
                            ' Expense remainder is budget minus actual, so spending less than
                            ' planned also gives a positive number; for example, a budget of
                            ' 50,000 with 32,000 spent leaves 18,000.
                            Control_FormMainTableWeekList.TableBudgetZan(IndexRow) = Control_FormMainTableWeekList.TableBudgetZan(IndexRow) - typMonthSumSub.Amount(IndexRow)
                            Control_FormMainTableWeekList.SumBudgetSisyutuZan += Control_FormMainTableWeekList.TableBudgetZan.Item(IndexRow)
                    End Select

                End If
            Else
                ' For a single account, income and expense balance rows and both budget totals are
                ' set to 0, matching the 0 that the first pass stored for these rows.
                If Control_FormMainTableWeekList.TableDataKbn(IndexRow) = CommonConst.DataKbn_Balance Then
                    Select Case (Control_FormMainTableWeekList.TableBalanceKbn(IndexRow))
                        Case CommonConst.BalanceKbn_Syunyu
                            Control_FormMainTableWeekList.TableBudgetZan(IndexRow) = 0
                            Control_FormMainTableWeekList.SumBudgetSyunyuZan = 0
                        Case CommonConst.BalanceKbn_Sisyutu
                            Control_FormMainTableWeekList.TableBudgetZan(IndexRow) = 0
                            Control_FormMainTableWeekList.SumBudgetSisyutuZan = 0
                    End Select
                End If
            End If

        Next

        ' Each day's net is that day's income total minus its expense total; for example, income
        ' 5,000 and expenses 3,200 give 1,800.
        Control_FormMainTableWeekList.ProAmountD1 = Control_FormMainTableWeekList.SumSyunyuD1 - Control_FormMainTableWeekList.SumSisyutuD1
        Control_FormMainTableWeekList.ProAmountD2 = Control_FormMainTableWeekList.SumSyunyuD2 - Control_FormMainTableWeekList.SumSisyutuD2
        Control_FormMainTableWeekList.ProAmountD3 = Control_FormMainTableWeekList.SumSyunyuD3 - Control_FormMainTableWeekList.SumSisyutuD3
        Control_FormMainTableWeekList.ProAmountD4 = Control_FormMainTableWeekList.SumSyunyuD4 - Control_FormMainTableWeekList.SumSisyutuD4
        Control_FormMainTableWeekList.ProAmountD5 = Control_FormMainTableWeekList.SumSyunyuD5 - Control_FormMainTableWeekList.SumSisyutuD5
        Control_FormMainTableWeekList.ProAmountD6 = Control_FormMainTableWeekList.SumSyunyuD6 - Control_FormMainTableWeekList.SumSisyutuD6
        Control_FormMainTableWeekList.ProAmountD7 = Control_FormMainTableWeekList.SumSyunyuD7 - Control_FormMainTableWeekList.SumSisyutuD7
        ' Week and month nets follow the same rule, using the weekly totals and the month totals
        ' gathered in the first loop.
        Control_FormMainTableWeekList.ProAmountSumWeek = Control_FormMainTableWeekList.SumWeekSyunyu - Control_FormMainTableWeekList.SumWeekSisyutu
        Control_FormMainTableWeekList.ProAmountSumMonth = Control_FormMainTableWeekList.SumMonthSyunyu - Control_FormMainTableWeekList.SumMonthSisyutu
        If Account = CommonConst.Budget_AccountAll Then
            ' Both remainders are signed so that a positive value means doing better than planned,
            ' so adding them gives the overall budget position; for the examples above, 10,000 +
            ' 18,000 = 28,000.
            Control_FormMainTableWeekList.ProAmountSumBudgetZan = Control_FormMainTableWeekList.SumBudgetSyunyuZan + Control_FormMainTableWeekList.SumBudgetSisyutuZan
        Else
            Control_FormMainTableWeekList.ProAmountSumBudgetZan = 0
        End If
        ' Reached only when every read above succeeded, so this is the one point where the result
        ' is marked usable.
        Control_FormMainTableWeekList.Status = CommonConst.Status_ExecuteNomal

        Return Control_FormMainTableWeekList

    End Function

End Module
