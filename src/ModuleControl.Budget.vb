' Builds the data behind three budget screens from model-layer queries: a two-month comparison of
' budget against actual income and expense, a twelve-month budget table, and a single budget
' amount entry. Each control function starts its result with Status 9 and calls the Model_
' functions in sequence. At the first model call that does not report success it returns that
' status-9 result; it sets Status 0 only after all totals are computed. The list functions index
' several query results by the same position i, so every query must return the same rows in the
' same order. Option Strict Off lets the Object items of the ArrayLists be compared and added as
' numbers through late binding.
Option Strict Off
Option Explicit On

Partial Module ModuleControl

#Region "収支予算管理"

#Region "収支予算（月次）一覧"
    ''' <summary>
    ''' Result of the monthly comparison: M1 fields hold the month before the selected date and M2
    ''' the selected month. The Table lists are parallel columns with one entry per included row at
    ''' the same index. The Sum fields split totals into income (Syunyu, code 10) and expense
    ''' (Sisyutu, code 50), and the Pro fields net the two.
    ''' </summary>
    Public Structure TypeC_FormBudget_MonthList
        Dim TableBalanceKbn As ArrayList
        Dim TableItemName As ArrayList
        Dim TableItemId As ArrayList
        Dim TableBudgetM1 As ArrayList
        Dim TableBudgetM2 As ArrayList
        Dim TableAmountM1 As ArrayList
        Dim TableAmountM2 As ArrayList
        ''' <summary>
        ''' Remaining amounts are signed so that a positive value is favourable: actual minus budget
        ''' for income rows, budget minus actual for expense rows.
        ''' </summary>
        Dim TableZanM1 As ArrayList
        Dim TableZanM2 As ArrayList
        Dim SumBudgetSyunyuM1 As Decimal
        Dim SumBudgetSyunyuM2 As Decimal
        Dim SumAmountSyunyuM1 As Decimal
        Dim SumAmountSyunyuM2 As Decimal
        Dim SumZanSyunyuM1 As Decimal
        Dim SumZanSyunyuM2 As Decimal
        Dim SumBudgetSisyutuM1 As Decimal
        Dim SumBudgetSisyutuM2 As Decimal
        Dim SumAmountSisyutuM1 As Decimal
        Dim SumAmountSisyutuM2 As Decimal
        Dim SumZanSisyutuM1 As Decimal
        Dim SumZanSisyutuM2 As Decimal
        Dim ProBudgetM1 As Decimal
        Dim ProBudgetM2 As Decimal
        Dim ProAmountM1 As Decimal
        Dim ProAmountM2 As Decimal
        Dim ProZanM1 As Decimal
        Dim ProZanM2 As Decimal
        ''' <summary>
        ''' 0 after a complete build, 9 when a model query stopped it early, so callers check it
        ''' before reading the tables.
        ''' </summary>
        Dim Status As Integer
    End Structure
    ''' <summary>
    ''' Compares budget to actual for the previous month and the selected month. Four model queries
    ''' run in order: previous-month actuals, previous-month budget, selected-month actuals,
    ''' selected-month budget. A failure stops the build before any row is added.
    ''' </summary>
    Public Function Control_FormBudget_MonthList(ByVal SelectDate As Date) As TypeC_FormBudget_MonthList

        Dim TypeY_OutPut As New TypeC_FormBudget_MonthList
        Dim TypeY_SelectBalanceSumList_Item1 As New TypeM_SelectBalanceSumList_Item1
        Dim TypeY_SelectBudgetList As New TypeM_SelectBudgetList
        Dim typCloseDay As New Type_CommonCloseDay
        Dim TypeY_BalanceM1 As New TypeM_CommonAccountBalance
        Dim AmountM1 As New ArrayList
        Dim AmountM2 As New ArrayList
        Dim BudgetM1 As New ArrayList
        Dim BudgetM2 As New ArrayList
        Dim BalanceKbn As New ArrayList

        'テーブルKEY項目を初期化
        TypeY_OutPut.TableBalanceKbn = New ArrayList
        TypeY_OutPut.TableItemId = New ArrayList
        TypeY_OutPut.TableItemName = New ArrayList

        TypeY_OutPut.TableItemId = New ArrayList
        TypeY_OutPut.TableItemName = New ArrayList

        TypeY_OutPut.TableBudgetM1 = New ArrayList
        TypeY_OutPut.TableBudgetM2 = New ArrayList
        TypeY_OutPut.TableAmountM1 = New ArrayList
        TypeY_OutPut.TableAmountM2 = New ArrayList
        TypeY_OutPut.TableZanM1 = New ArrayList
        TypeY_OutPut.TableZanM2 = New ArrayList

        ' Status stays 9 through every early Return below, so a caller sees failure with empty
        ' lists. Going back one month with DateAdd keeps the date inside the previous calendar
        ' month even from a 31st; for example, 31 March becomes the last day of February.
        TypeY_OutPut.Status = 9

        '先月度のデータを抽出
        '-------------------------------------------------------------
        '先月の最終日を算出
        typCloseDay = gtypFncCloseDay(DateAdd(DateInterval.Month, -1, SelectDate))

        '実績データを抽出
        TypeY_SelectBalanceSumList_Item1 = Model_SelectBalanceSumList_Item1(0, typCloseDay.MonthFirstDate, typCloseDay.MonthLastDate, False, False)

        If TypeY_SelectBalanceSumList_Item1.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        ' BalanceKbn comes from the previous month's actuals and drives the row loop below. This
        ' local variable is not reassigned when the selected-month query later replaces
        ' TypeY_SelectBalanceSumList_Item1.
        BalanceKbn = TypeY_SelectBalanceSumList_Item1.BalanceKbn
        AmountM1 = TypeY_SelectBalanceSumList_Item1.Amount

        '予算データを抽出
        TypeY_SelectBudgetList = Model_SelectBudgetList(Year(typCloseDay.MonthFirstDate), Month(typCloseDay.MonthFirstDate))

        If TypeY_SelectBudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        ' BudgetM1 is read by the same row positions as the actuals, so the budget query must
        ' return one entry per row in the same order.
        BudgetM1 = TypeY_SelectBudgetList.Amount
        '-------------------------------------------------------------
        '当月分のデータを抽出
        '-------------------------------------------------------------
        '選択分の月末を算出
        typCloseDay = gtypFncCloseDay(SelectDate)

        '実績データ抽出
        TypeY_SelectBalanceSumList_Item1 = Model_SelectBalanceSumList_Item1(0, typCloseDay.MonthFirstDate, typCloseDay.MonthLastDate, False, False)

        ' The other checks stop on any status other than 0, but this one stops only on exactly 9.
        ' Any other non-zero status from the selected-month actuals query goes on to use its
        ' Amount list.
        If TypeY_SelectBalanceSumList_Item1.Status = 9 Then
            Return TypeY_OutPut
        End If
        AmountM2 = TypeY_SelectBalanceSumList_Item1.Amount
        ' Budget for the selected month, looked up by the year and month of the first date that
        ' gtypFncCloseDay returned for SelectDate.
        TypeY_SelectBudgetList = Model_SelectBudgetList(Year(typCloseDay.MonthFirstDate), Month(typCloseDay.MonthFirstDate))

        If TypeY_SelectBudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM2 = TypeY_SelectBudgetList.Amount

        '-------------------------------------------------------------

        '分析データを作成
        '-------------------------------------------------------------
        Dim i As Integer = 0
        ' Walks the rows by position. BalanceKbn (previous month) decides inclusion, while the ID
        ' and name columns are read from the selected-month actuals now held in
        ' TypeY_SelectBalanceSumList_Item1. Every list indexed by i needs at least
        ' BalanceKbn.Count entries in matching row order; otherwise Item(i) throws or mixes rows.
        For i = 0 To BalanceKbn.Count - 1
            ' Only rows whose code is exactly 10 or 50 are shown; any other code, such as 11 or
            ' 55, is skipped and adds to no total.
            If BalanceKbn.Item(i) = 50 Or BalanceKbn.Item(i) = 10 Then
                TypeY_OutPut.TableBalanceKbn.Add(TypeY_SelectBalanceSumList_Item1.BalanceKbn(i))
                TypeY_OutPut.TableItemId.Add(TypeY_SelectBalanceSumList_Item1.Item1Id(i))
                TypeY_OutPut.TableItemName.Add(TypeY_SelectBalanceSumList_Item1.Item1Name(i))
                TypeY_OutPut.TableBudgetM1.Add(BudgetM1.Item(i))
                TypeY_OutPut.TableBudgetM2.Add(BudgetM2.Item(i))
                TypeY_OutPut.TableAmountM1.Add(AmountM1.Item(i))
                TypeY_OutPut.TableAmountM2.Add(AmountM2.Item(i))
                ' Code 10 is treated as income. Example: budget 100 and actual 120 give a
                ' remaining amount of 120 - 100 = 20.
                If BalanceKbn.Item(i) = 10 Then
                    TypeY_OutPut.TableZanM1.Add(AmountM1.Item(i) - BudgetM1.Item(i))
                    TypeY_OutPut.TableZanM2.Add(AmountM2.Item(i) - BudgetM2.Item(i))

                    TypeY_OutPut.SumBudgetSyunyuM1 = TypeY_OutPut.SumBudgetSyunyuM1 + BudgetM1.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM2 = TypeY_OutPut.SumBudgetSyunyuM2 + BudgetM2.Item(i)
                    TypeY_OutPut.SumAmountSyunyuM1 = TypeY_OutPut.SumAmountSyunyuM1 + AmountM1.Item(i)
                    TypeY_OutPut.SumAmountSyunyuM2 = TypeY_OutPut.SumAmountSyunyuM2 + AmountM2.Item(i)

                    TypeY_OutPut.SumZanSyunyuM1 = TypeY_OutPut.SumZanSyunyuM1 + (AmountM1.Item(i) - BudgetM1.Item(i))
                    TypeY_OutPut.SumZanSyunyuM2 = TypeY_OutPut.SumZanSyunyuM2 + (AmountM2.Item(i) - BudgetM2.Item(i))

                Else
                    ' Code 50 is treated as expense, so the sign flips. Example: budget 80 and
                    ' actual 90 give 80 - 90 = -10, an overrun shown as negative.
                    TypeY_OutPut.TableZanM1.Add(BudgetM1.Item(i) - AmountM1.Item(i))
                    TypeY_OutPut.TableZanM2.Add(BudgetM2.Item(i) - AmountM2.Item(i))


                    TypeY_OutPut.SumBudgetSisyutuM1 = TypeY_OutPut.SumBudgetSisyutuM1 + BudgetM1.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM2 = TypeY_OutPut.SumBudgetSisyutuM2 + BudgetM2.Item(i)
                    TypeY_OutPut.SumAmountSisyutuM1 = TypeY_OutPut.SumAmountSisyutuM1 + AmountM1.Item(i)
                    TypeY_OutPut.SumAmountSisyutuM2 = TypeY_OutPut.SumAmountSisyutuM2 + AmountM2.Item(i)
                    TypeY_OutPut.SumZanSisyutuM1 = TypeY_OutPut.SumZanSisyutuM1 + (BudgetM1.Item(i) - AmountM1.Item(i))
                    TypeY_OutPut.SumZanSisyutuM2 = TypeY_OutPut.SumZanSisyutuM2 + (BudgetM2.Item(i) - AmountM2.Item(i))
                End If
            End If
        Next i

        ' Net figures are income minus expense. With the two example rows, ProBudget = 100 - 80 =
        ' 20 and ProAmount = 120 - 90 = 30.
        TypeY_OutPut.ProBudgetM1 = TypeY_OutPut.SumBudgetSyunyuM1 - TypeY_OutPut.SumBudgetSisyutuM1
        TypeY_OutPut.ProBudgetM2 = TypeY_OutPut.SumBudgetSyunyuM2 - TypeY_OutPut.SumBudgetSisyutuM2
        TypeY_OutPut.ProAmountM1 = TypeY_OutPut.SumAmountSyunyuM1 - TypeY_OutPut.SumAmountSisyutuM1
        TypeY_OutPut.ProAmountM2 = TypeY_OutPut.SumAmountSyunyuM2 - TypeY_OutPut.SumAmountSisyutuM2
        ' The remaining amounts are added, not subtracted, because the expense side already holds
        ' budget minus actual. With the example rows, 20 + (-10) = 10, which equals ProAmount
        ' minus ProBudget (30 - 20).
        TypeY_OutPut.ProZanM1 = TypeY_OutPut.SumZanSyunyuM1 + TypeY_OutPut.SumZanSisyutuM1
        TypeY_OutPut.ProZanM2 = TypeY_OutPut.SumZanSyunyuM2 + TypeY_OutPut.SumZanSisyutuM2

        ' Success is marked only after every table row and total is filled.
        TypeY_OutPut.Status = 0
        Control_FormBudget_MonthList = TypeY_OutPut

    End Function
#End Region

#Region "収支予算（年度）一覧"
    ''' <summary>
    ''' Budget-only table for twelve consecutive months: M1 is the month of the year's first date
    ''' from gtypFncCloseDay, and M12 is the eleventh month after it. The Table lists are parallel
    ''' columns per included row, and TableBudgetTotal is each row's twelve-month sum. The Sum and
    ''' Pro fields hold per-month and whole-year totals for income, expense and their difference.
    ''' </summary>
    Public Structure TypeC_FormBudget_YearList
        Dim TableBalanceKbn As ArrayList
        Dim TableItemName As ArrayList
        Dim TableItemId As ArrayList
        Dim TableBudgetM1 As ArrayList
        Dim TableBudgetM2 As ArrayList
        Dim TableBudgetM3 As ArrayList
        Dim TableBudgetM4 As ArrayList
        Dim TableBudgetM5 As ArrayList
        Dim TableBudgetM6 As ArrayList
        Dim TableBudgetM7 As ArrayList
        Dim TableBudgetM8 As ArrayList
        Dim TableBudgetM9 As ArrayList
        Dim TableBudgetM10 As ArrayList
        Dim TableBudgetM11 As ArrayList
        Dim TableBudgetM12 As ArrayList
        Dim TableBudgetTotal As ArrayList
        Dim SumBudgetSyunyuM1 As Decimal
        Dim SumBudgetSyunyuM2 As Decimal
        Dim SumBudgetSyunyuM3 As Decimal
        Dim SumBudgetSyunyuM4 As Decimal
        Dim SumBudgetSyunyuM5 As Decimal
        Dim SumBudgetSyunyuM6 As Decimal
        Dim SumBudgetSyunyuM7 As Decimal
        Dim SumBudgetSyunyuM8 As Decimal
        Dim SumBudgetSyunyuM9 As Decimal
        Dim SumBudgetSyunyuM10 As Decimal
        Dim SumBudgetSyunyuM11 As Decimal
        Dim SumBudgetSyunyuM12 As Decimal
        Dim SumBudgetSyunyuTotal As Decimal
        Dim SumBudgetSisyutuM1 As Decimal
        Dim SumBudgetSisyutuM2 As Decimal
        Dim SumBudgetSisyutuM3 As Decimal
        Dim SumBudgetSisyutuM4 As Decimal
        Dim SumBudgetSisyutuM5 As Decimal
        Dim SumBudgetSisyutuM6 As Decimal
        Dim SumBudgetSisyutuM7 As Decimal
        Dim SumBudgetSisyutuM8 As Decimal
        Dim SumBudgetSisyutuM9 As Decimal
        Dim SumBudgetSisyutuM10 As Decimal
        Dim SumBudgetSisyutuM11 As Decimal
        Dim SumBudgetSisyutuM12 As Decimal
        Dim SumBudgetSisyutuTotal As Decimal
        Dim ProBudgetM1 As Decimal
        Dim ProBudgetM2 As Decimal
        Dim ProBudgetM3 As Decimal
        Dim ProBudgetM4 As Decimal
        Dim ProBudgetM5 As Decimal
        Dim ProBudgetM6 As Decimal
        Dim ProBudgetM7 As Decimal
        Dim ProBudgetM8 As Decimal
        Dim ProBudgetM9 As Decimal
        Dim ProBudgetM10 As Decimal
        Dim ProBudgetM11 As Decimal
        Dim ProBudgetM12 As Decimal
        Dim ProBudgetTotal As Decimal
        Dim Status As Integer
    End Structure
    ''' <summary>
    ''' Fetches the budget for twelve months in order, with one Model_SelectBudgetList call per
    ''' month. It stops with the status-9 result at the first month whose query fails, and adds
    ''' nothing to the tables until all twelve have succeeded.
    ''' </summary>
    Public Function Control_FormBudget_YearList(ByVal SelectDate As Date) As TypeC_FormBudget_YearList

        Dim TypeY_OutPut As New TypeC_FormBudget_YearList
        Dim TypeY_BudgetList As New TypeM_SelectBudgetList
        Dim BudgetM1 As New ArrayList
        Dim BudgetM2 As New ArrayList
        Dim BudgetM3 As New ArrayList
        Dim BudgetM4 As New ArrayList
        Dim BudgetM5 As New ArrayList
        Dim BudgetM6 As New ArrayList
        Dim BudgetM7 As New ArrayList
        Dim BudgetM8 As New ArrayList
        Dim BudgetM9 As New ArrayList
        Dim BudgetM10 As New ArrayList
        Dim BudgetM11 As New ArrayList
        Dim BudgetM12 As New ArrayList
        Dim BalanceKbn As New ArrayList
        Dim typCloseDay As New Type_CommonCloseDay
        Dim YearFirstDate As Date

        'テーブルKEY項目を初期化
        TypeY_OutPut.TableBalanceKbn = New ArrayList
        TypeY_OutPut.TableItemId = New ArrayList
        TypeY_OutPut.TableItemName = New ArrayList
        TypeY_OutPut.TableBudgetM1 = New ArrayList
        TypeY_OutPut.TableBudgetM2 = New ArrayList
        TypeY_OutPut.TableBudgetM3 = New ArrayList
        TypeY_OutPut.TableBudgetM4 = New ArrayList
        TypeY_OutPut.TableBudgetM5 = New ArrayList
        TypeY_OutPut.TableBudgetM6 = New ArrayList
        TypeY_OutPut.TableBudgetM7 = New ArrayList
        TypeY_OutPut.TableBudgetM8 = New ArrayList
        TypeY_OutPut.TableBudgetM9 = New ArrayList
        TypeY_OutPut.TableBudgetM10 = New ArrayList
        TypeY_OutPut.TableBudgetM11 = New ArrayList
        TypeY_OutPut.TableBudgetM12 = New ArrayList
        TypeY_OutPut.TableBudgetTotal = New ArrayList
        TypeY_OutPut.Status = 9
        ' Only YearFirstDate is taken from the close-day result; it is the start of the
        ' twelve-month range.
        typCloseDay = gtypFncCloseDay(SelectDate)
        YearFirstDate = typCloseDay.YearFirstDate
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        ' Row codes come from the first month's budget result. The loop later reads item IDs and
        ' names from TypeY_BudgetList, which by then holds the twelfth month's result, so all
        ' twelve queries must return rows in the same order.
        BalanceKbn = TypeY_BudgetList.BalanceKbn
        BudgetM1 = TypeY_BudgetList.Amount
        ' Each step moves one month forward. DateAdd rolls December into January of the next year,
        ' so a range starting in April ends with March, and Year() is recomputed for every query.
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM2 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM3 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM4 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM5 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM6 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM7 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM8 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM9 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM10 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM11 = TypeY_BudgetList.Amount
        YearFirstDate = DateAdd(DateInterval.Month, 1, YearFirstDate)
        '======================================================================
        TypeY_BudgetList = Model_SelectBudgetList(Year(YearFirstDate), Month(YearFirstDate))
        If TypeY_BudgetList.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        BudgetM12 = TypeY_BudgetList.Amount

        Dim i As Integer
        For i = 0 To BalanceKbn.Count - 1
            ' Includes only rows with a code of exactly 10 or 50, the same filter as the monthly
            ' list.
            If BalanceKbn.Item(i) = 50 Or BalanceKbn.Item(i) = 10 Then

                TypeY_OutPut.TableBalanceKbn.Add(TypeY_BudgetList.BalanceKbn(i))
                TypeY_OutPut.TableItemId.Add(TypeY_BudgetList.Item1Id(i))
                TypeY_OutPut.TableItemName.Add(TypeY_BudgetList.Item1Name(i))
                TypeY_OutPut.TableBudgetM1.Add(BudgetM1.Item(i))
                TypeY_OutPut.TableBudgetM2.Add(BudgetM2.Item(i))
                TypeY_OutPut.TableBudgetM3.Add(BudgetM3.Item(i))
                TypeY_OutPut.TableBudgetM4.Add(BudgetM4.Item(i))
                TypeY_OutPut.TableBudgetM5.Add(BudgetM5.Item(i))
                TypeY_OutPut.TableBudgetM6.Add(BudgetM6.Item(i))
                TypeY_OutPut.TableBudgetM7.Add(BudgetM7.Item(i))
                TypeY_OutPut.TableBudgetM8.Add(BudgetM8.Item(i))
                TypeY_OutPut.TableBudgetM9.Add(BudgetM9.Item(i))
                TypeY_OutPut.TableBudgetM10.Add(BudgetM10.Item(i))
                TypeY_OutPut.TableBudgetM11.Add(BudgetM11.Item(i))
                TypeY_OutPut.TableBudgetM12.Add(BudgetM12.Item(i))
                ' Row total across all twelve months, with the ArrayList items added through late
                ' binding. Example: a row budgeted 50 in every month totals 600.
                TypeY_OutPut.TableBudgetTotal.Add(BudgetM1.Item(i) + BudgetM2.Item(i) + _
                                BudgetM3.Item(i) + BudgetM4.Item(i) + BudgetM5.Item(i) + _
                                BudgetM6.Item(i) + BudgetM7.Item(i) + BudgetM8.Item(i) + _
                                BudgetM9.Item(i) + BudgetM10.Item(i) + BudgetM11.Item(i) + _
                                BudgetM12.Item(i))

                ' The range 10 to 19 marks income, but the outer filter passes only code 10, so
                ' only those rows reach these sums. Widening the outer filter would bring codes
                ' such as 11 in here as well.
                If BalanceKbn.Item(i) >= 10 And BalanceKbn.Item(i) < 20 Then
                    '収入
                    TypeY_OutPut.SumBudgetSyunyuM1 += BudgetM1.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM2 += BudgetM2.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM3 += BudgetM3.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM4 += BudgetM4.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM5 += BudgetM5.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM6 += BudgetM6.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM7 += BudgetM7.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM8 += BudgetM8.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM9 += BudgetM9.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM10 += BudgetM10.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM11 += BudgetM11.Item(i)
                    TypeY_OutPut.SumBudgetSyunyuM12 += BudgetM12.Item(i)


                End If

                ' Likewise, 50 to 59 marks expense, and under the outer filter only code 50
                ' arrives here.
                If BalanceKbn.Item(i) >= 50 And BalanceKbn.Item(i) < 60 Then
                    '支出
                    TypeY_OutPut.SumBudgetSisyutuM1 += BudgetM1.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM2 += BudgetM2.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM3 += BudgetM3.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM4 += BudgetM4.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM5 += BudgetM5.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM6 += BudgetM6.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM7 += BudgetM7.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM8 += BudgetM8.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM9 += BudgetM9.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM10 += BudgetM10.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM11 += BudgetM11.Item(i)
                    TypeY_OutPut.SumBudgetSisyutuM12 += BudgetM12.Item(i)

                End If

            End If
        Next i

        ' Year totals are the sum of the twelve monthly sums, which equals the sum of
        ' TableBudgetTotal over the income rows (and, below, the expense rows).
        TypeY_OutPut.SumBudgetSyunyuTotal = TypeY_OutPut.SumBudgetSyunyuM1 + TypeY_OutPut.SumBudgetSyunyuM2 + TypeY_OutPut.SumBudgetSyunyuM3 _
                                        + TypeY_OutPut.SumBudgetSyunyuM4 + TypeY_OutPut.SumBudgetSyunyuM5 + TypeY_OutPut.SumBudgetSyunyuM6 _
                                        + TypeY_OutPut.SumBudgetSyunyuM7 + TypeY_OutPut.SumBudgetSyunyuM8 + TypeY_OutPut.SumBudgetSyunyuM9 _
                                        + TypeY_OutPut.SumBudgetSyunyuM10 + TypeY_OutPut.SumBudgetSyunyuM11 + TypeY_OutPut.SumBudgetSyunyuM12

        TypeY_OutPut.SumBudgetSisyutuTotal = TypeY_OutPut.SumBudgetSisyutuM1 + TypeY_OutPut.SumBudgetSisyutuM2 + TypeY_OutPut.SumBudgetSisyutuM3 _
                                        + TypeY_OutPut.SumBudgetSisyutuM4 + TypeY_OutPut.SumBudgetSisyutuM5 + TypeY_OutPut.SumBudgetSisyutuM6 _
                                        + TypeY_OutPut.SumBudgetSisyutuM7 + TypeY_OutPut.SumBudgetSisyutuM8 + TypeY_OutPut.SumBudgetSisyutuM9 _
                                        + TypeY_OutPut.SumBudgetSisyutuM10 + TypeY_OutPut.SumBudgetSisyutuM11 + TypeY_OutPut.SumBudgetSisyutuM12


        ' Monthly net budget is income minus expense: income 1000 and expense 800 in a month give
        ' 200.
        TypeY_OutPut.ProBudgetM1 = TypeY_OutPut.SumBudgetSyunyuM1 - TypeY_OutPut.SumBudgetSisyutuM1
        TypeY_OutPut.ProBudgetM2 = TypeY_OutPut.SumBudgetSyunyuM2 - TypeY_OutPut.SumBudgetSisyutuM2
        TypeY_OutPut.ProBudgetM3 = TypeY_OutPut.SumBudgetSyunyuM3 - TypeY_OutPut.SumBudgetSisyutuM3
        TypeY_OutPut.ProBudgetM4 = TypeY_OutPut.SumBudgetSyunyuM4 - TypeY_OutPut.SumBudgetSisyutuM4
        TypeY_OutPut.ProBudgetM5 = TypeY_OutPut.SumBudgetSyunyuM5 - TypeY_OutPut.SumBudgetSisyutuM5
        TypeY_OutPut.ProBudgetM6 = TypeY_OutPut.SumBudgetSyunyuM6 - TypeY_OutPut.SumBudgetSisyutuM6
        TypeY_OutPut.ProBudgetM7 = TypeY_OutPut.SumBudgetSyunyuM7 - TypeY_OutPut.SumBudgetSisyutuM7
        TypeY_OutPut.ProBudgetM8 = TypeY_OutPut.SumBudgetSyunyuM8 - TypeY_OutPut.SumBudgetSisyutuM8
        TypeY_OutPut.ProBudgetM9 = TypeY_OutPut.SumBudgetSyunyuM9 - TypeY_OutPut.SumBudgetSisyutuM9
        TypeY_OutPut.ProBudgetM10 = TypeY_OutPut.SumBudgetSyunyuM10 - TypeY_OutPut.SumBudgetSisyutuM10
        TypeY_OutPut.ProBudgetM11 = TypeY_OutPut.SumBudgetSyunyuM11 - TypeY_OutPut.SumBudgetSisyutuM11
        TypeY_OutPut.ProBudgetM12 = TypeY_OutPut.SumBudgetSyunyuM12 - TypeY_OutPut.SumBudgetSisyutuM12


        ' Computed from the year totals, so it equals the sum of ProBudgetM1 to ProBudgetM12.
        ' Example: twelve months each with a net of 200 give 2400.
        TypeY_OutPut.ProBudgetTotal = TypeY_OutPut.SumBudgetSyunyuTotal - TypeY_OutPut.SumBudgetSisyutuTotal
        TypeY_OutPut.Status = 0
        Control_FormBudget_YearList = TypeY_OutPut

    End Function
#End Region

#Region "収支予算（月次）入力－直接入力時"
    ''' <summary>
    ''' Result of a direct budget entry. FromAmount and ToAmount are taken unchanged from
    ''' Model_CommonBudgetInput; Status is 0 on success and 9 otherwise.
    ''' </summary>
    Public Structure TypeC_FormBudget_MonthInput
        Dim FromAmount As Decimal
        Dim ToAmount As Decimal
        Dim Status As Integer
    End Structure
    ''' <summary>
    ''' Passes the year, month, item ID and amount straight to Model_CommonBudgetInput and wraps its
    ''' result, checking nothing itself before the call.
    ''' </summary>
    Public Function Control_FormBudget_MonthInput(ByVal Year As Integer, ByVal Month As Integer _
                                                    , ByVal Item1Id As Integer, ByVal Amount As Decimal) As TypeC_FormBudget_MonthInput


        Dim TypeY_OutPut As New TypeC_FormBudget_MonthInput
        Dim typInput As New TypeM_CommonBudgetInput

        TypeY_OutPut.Status = 9
        typInput = Model_CommonBudgetInput(Year, Month, Item1Id, Amount)
        ' On any non-zero model status, the result keeps Status 9 and FromAmount and ToAmount stay
        ' at zero, the Decimal default.
        If typInput.Status = 0 Then
        Else
            Return TypeY_OutPut
        End If
        TypeY_OutPut.FromAmount = typInput.FromAmount
        TypeY_OutPut.ToAmount = typInput.ToAmount
        TypeY_OutPut.Status = 0
        Control_FormBudget_MonthInput = TypeY_OutPut
    End Function
#End Region
#End Region
End Module
