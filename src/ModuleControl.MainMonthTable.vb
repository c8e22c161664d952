Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Module ModuleControl

#Region "月過不足一覧"
    ''' <summary>
    ''' 月過不足一覧フォームのコントロールを行うサブルーチン
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Control_FormMainTableMonthList(ByVal Account As Integer, _
                                                   ByVal SelectDate As Date) As TypeC_FormMainTableMonthList
        ' Builds the yearly surplus-and-shortfall table for the twelve closing months that start
        ' at the first month of the year containing SelectDate. Status is 0 only when every query
        ' succeeds. Any failed query returns at once with Status 9 and whatever was filled in so
        ' far.
        Dim TableAmountM1 As New ArrayList
        ' Each of these twelve lists takes the Amount list of one month's query and is read by row
        ' index. Entry i in every list therefore belongs to row i as month 1 defined it. The
        ' summing loops below index these locals rather than the result's fields.
        Dim TableAmountM2 As New ArrayList
        Dim TableAmountM3 As New ArrayList
        Dim TableAmountM4 As New ArrayList
        Dim TableAmountM5 As New ArrayList
        Dim TableAmountM6 As New ArrayList
        Dim TableAmountM7 As New ArrayList
        Dim TableAmountM8 As New ArrayList
        Dim TableAmountM9 As New ArrayList
        Dim TableAmountM10 As New ArrayList
        Dim TableAmountM11 As New ArrayList
        Dim TableAmountM12 As New ArrayList
        ' These twelve running totals start at 0 on every call. In the first loop below, kind 20
        ' rows add to them and kind 60 rows subtract from them, month by month.
        Dim decSyunyu1 As Decimal
        Dim decSyunyu2 As Decimal
        Dim decSyunyu3 As Decimal
        Dim decSyunyu4 As Decimal
        Dim decSyunyu5 As Decimal
        Dim decSyunyu6 As Decimal
        Dim decSyunyu7 As Decimal
        Dim decSyunyu8 As Decimal
        Dim decSyunyu9 As Decimal
        Dim decSyunyu10 As Decimal
        Dim decSyunyu11 As Decimal
        Dim decSyunyu12 As Decimal
        '-----------------------------------------------------------------------
        Dim DateWork As Date
        ' Holds the closing-period data for one month at a time and is replaced for each of the
        ' twelve months. After the last month block it still describes month 12, and the budget
        ' query takes its year from there.
        Dim Type_CloseDay As Type_CommonCloseDay
        ' Reused for each month's sum query. Each new call replaces the previous result, so only
        ' its Status and the lists read right after the call matter.
        Dim TypeM_BalanceSumList As New TypeM_SelectBalanceSumList
        ' Reused for every balance query. Each call replaces the previous result, so its Amount is
        ' copied into the result before the next call.
        Dim TypeM_AccountBalance As New TypeM_CommonAccountBalance
        ' The single result object. Every exit path returns it, whether the run finished or
        ' stopped early.
        Dim TypeC_ReturnList As New TypeC_FormMainTableMonthList
        ' Filled once, after all twelve months, by the yearly budget query. Its Item1Id and Amount
        ' lists are then read by matching position.
        Dim TypeM_BudgetList As New TypeM_SelectBudgetList_Year
        '-----------------------------------------------------------------------
        '＜＜２.ローカル変数の初期化を行います＞＞
        TypeC_ReturnList.TableDate = New ArrayList
        ' Every list is created here, so an early return hands back empty lists rather than unset
        ' ones. TableDate then grows by one entry per month that was read.
        TypeC_ReturnList.TableDataKbn = New ArrayList
        TypeC_ReturnList.TableItem1Id = New ArrayList
        TypeC_ReturnList.TableItem2Id = New ArrayList
        TypeC_ReturnList.TableItem1Name = New ArrayList
        TypeC_ReturnList.TableItem2Name = New ArrayList
        TypeC_ReturnList.TableAccountId = New ArrayList
        TypeC_ReturnList.TableExpand = New ArrayList
        TypeC_ReturnList.TableAmountM1 = New ArrayList
        TypeC_ReturnList.TableAmountM2 = New ArrayList
        TypeC_ReturnList.TableAmountM3 = New ArrayList
        TypeC_ReturnList.TableAmountM4 = New ArrayList
        TypeC_ReturnList.TableAmountM5 = New ArrayList
        TypeC_ReturnList.TableAmountM6 = New ArrayList
        TypeC_ReturnList.TableAmountM7 = New ArrayList
        TypeC_ReturnList.TableAmountM8 = New ArrayList
        TypeC_ReturnList.TableAmountM9 = New ArrayList
        TypeC_ReturnList.TableAmountM10 = New ArrayList
        TypeC_ReturnList.TableAmountM11 = New ArrayList
        TypeC_ReturnList.TableAmountM12 = New ArrayList
        TypeC_ReturnList.TableMonthAmount = New ArrayList
        TypeC_ReturnList.TableBudgetZan = New ArrayList
        ' Status starts at 9, so every early Exit Function below reports failure. Only the end of
        ' the successful path sets 0.
        TypeC_ReturnList.Status = 9
        '-----------------------------------------------------------------------
        '２)月過不足一覧の集計データを取得します

        Type_CloseDay = gtypFncCloseDay(SelectDate)     '開始は必ず月初日
        ' The close-day data is worked out again from the year's first date, so month 1 is always
        ' the first closing month of the year, whatever month SelectDate falls in.
        DateWork = Type_CloseDay.YearFirstDate          '前月残取得用年度最初の日
        ' From here Type_CloseDay describes month 1. Its MonthFirstDate and MonthLastDate bound
        ' the first sum query and both balance queries for that month. DateWork keeps the year's
        ' first date as the base for the month steps below.
        Type_CloseDay = gtypFncCloseDay(DateWork)

        '■期間
        '・条件年の年度最初月の月初日 ～ 最終月の月末日

        TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
        ' Only a Status of exactly 9 counts as failure, here and at every later check. Any other
        ' value lets the run go on with whatever lists the model returned.
        If TypeM_BalanceSumList.Status = 9 Then
            ' Status is still 9 at this point and nothing has been added yet, so the caller
            ' receives the empty lists created above.
            Control_FormMainTableMonthList = TypeC_ReturnList
            Exit Function
        Else

            '■テーブル用

            TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）
            ' The row lists come from month 1 only. Every later month's Amount list is read by the
            ' same row position, so each month's query must return the same rows in the same order
            ' as month 1.
            TypeC_ReturnList.TableDataKbn = TypeM_BalanceSumList.DataKbn
            ' TableBalanceKbn is the row kind that both loops at the end switch on. Kinds 10, 20,
            ' 50 and 60 are acted on there, and any other kind adds nothing to the totals.
            TypeC_ReturnList.TableBalanceKbn = TypeM_BalanceSumList.BalanceKbn
            TypeC_ReturnList.TableItem1Id = TypeM_BalanceSumList.Item1Id
            TypeC_ReturnList.TableItem2Id = TypeM_BalanceSumList.Item2Id
            TypeC_ReturnList.TableItem1Name = TypeM_BalanceSumList.Item1Name
            TypeC_ReturnList.TableItem2Name = TypeM_BalanceSumList.Item2Name
            TypeC_ReturnList.TableAccountId = TypeM_BalanceSumList.AccountId
            TypeC_ReturnList.TableExpand = TypeM_BalanceSumList.Expand

            ' Month amounts stay in locals and are copied to the result only after the budget
            ' query succeeds.
            TableAmountM1 = TypeM_BalanceSumList.Amount

            '過不足の前月残は計算中になります。
            '前月までの口座残高を取得する。
            TypeM_AccountBalance = Model_CommonAccountBalance(DateAdd(DateInterval.Day, -1, Type_CloseDay.MonthFirstDate), Account, True, True, False)
            ' The balance query just above reads the account as of the day before month 1 begins,
            ' which gives the year's opening balance. For example, a month that starts on 1 April
            ' is read as of 31 March.
            If TypeM_AccountBalance.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                ' ZanAmount is the opening balance of the month and Zan2Amount is the closing
                ' balance.
                TypeC_ReturnList.ZanAmountM1 = TypeM_AccountBalance.Amount

                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                ' The closing balance of month 1 is read at MonthLastDate, so the two balance
                ' queries bracket exactly the period of the first sum query.
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    ' This value is copied below as month 2's opening balance, so the next month
                    ' needs no separate opening query.
                    TypeC_ReturnList.Zan2AmountM1 = TypeM_AccountBalance.Amount
                End If
            End If


            '２ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            ' After adding a month, the start date is worked out again from year and month only.
            ' That way the day that DateAdd produced is not carried forward. For example, 31 Jan
            ' plus one month gives 28 or 29 Feb.
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            ' Type_CloseDay now describes month 2. Its MonthFirstDate and MonthLastDate bound both
            ' the sum query and the closing-balance query below.
            Type_CloseDay = gtypFncCloseDay(DateWork)

            ' This call passes the same Account and the same False flag as month 1. The result
            ' reuses month 1's row lists and reads this month's Amount by the same index.
            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                ' TableDate gets one entry per month whose sum query succeeded, in month order, so
                ' after an early return its Count tells how many months were read. A failure in
                ' the balance query that follows leaves that month's date already added.
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                ' From month 2 on no opening-balance query is made: the assignment below copies
                ' the previous month's closing balance. Only month 1 makes two balance calls, and
                ' each later month makes one.
                TableAmountM2 = TypeM_BalanceSumList.Amount

                '前月までの口座残高を取得する。
                TypeC_ReturnList.ZanAmountM2 = TypeC_ReturnList.Zan2AmountM1

                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                ' A failure here returns with this month's date already in TableDate and its
                ' opening balance set, but without its closing balance.
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    ' This closing balance becomes month 3's opening balance in the next block.
                    TypeC_ReturnList.Zan2AmountM2 = TypeM_AccountBalance.Amount
                End If
            End If
            '３ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            ' Month 3 repeats month 2's steps and only the target fields change. Each block adds
            ' one month to DateWork, so month k is found from the year and month that lie k-1
            ' months after the year's first date.
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                ' TableAmountM3 needs at least as many entries as month 1's TableItem1Id, because
                ' the loops below index it with every row number. The ArrayList indexer throws
                ' ArgumentOutOfRangeException on a shorter list.
                TableAmountM3 = TypeM_BalanceSumList.Amount


                '前月までの口座残高を取得する。
                TypeC_ReturnList.ZanAmountM3 = TypeC_ReturnList.Zan2AmountM2

                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM3 = TypeM_AccountBalance.Amount
                End If
            End If
            '４ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            ' For example, take a year whose first date is 1 April and whose months each start on
            ' the 1st. Month 2 is then built from May, month 3 from June and month 4 from July.
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM4 = TypeM_BalanceSumList.Amount

                ' The opening balances form a chain: ZanAmountM4 is Zan2AmountM3, which came from
                ' the month 3 balance query. A change to any month's closing query therefore also
                ' changes the next month's opening.
                TypeC_ReturnList.ZanAmountM4 = TypeC_ReturnList.Zan2AmountM3
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM4 = TypeM_AccountBalance.Amount
                End If
            End If
            '５ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            ' Because the start date is rebuilt each time, DateWork after this line is whatever
            ' gdatFncCloseMonthFirstDate returned. The next DateAdd works from that value, not
            ' from the year's first date.
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM5 = TypeM_BalanceSumList.Amount

                TypeC_ReturnList.ZanAmountM5 = TypeC_ReturnList.Zan2AmountM4
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM5 = TypeM_AccountBalance.Amount
                End If
            End If
            '６ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            ' Months 5 to 12 follow the same pattern: one sum query, one closing-balance query,
            ' and an early return with Status 9 if either fails.
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM6 = TypeM_BalanceSumList.Amount

                TypeC_ReturnList.ZanAmountM6 = TypeC_ReturnList.Zan2AmountM5
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM6 = TypeM_AccountBalance.Amount
                End If

            End If
            '７ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM7 = TypeM_BalanceSumList.Amount

                ' ZanAmountM7 comes from month 6's closing query. Had that month failed, the
                ' function would already have returned, so this chain never reads a month that was
                ' not filled.
                TypeC_ReturnList.ZanAmountM7 = TypeC_ReturnList.Zan2AmountM6
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM7 = TypeM_AccountBalance.Amount
                End If
            End If
            '８ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM8 = TypeM_BalanceSumList.Amount

                TypeC_ReturnList.ZanAmountM8 = TypeC_ReturnList.Zan2AmountM7

                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM8 = TypeM_AccountBalance.Amount
                End If
            End If
            '９ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM9 = TypeM_BalanceSumList.Amount

                TypeC_ReturnList.ZanAmountM9 = TypeC_ReturnList.Zan2AmountM8
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM9 = TypeM_AccountBalance.Amount
                End If
            End If
            '10ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM10 = TypeM_BalanceSumList.Amount

                TypeC_ReturnList.ZanAmountM10 = TypeC_ReturnList.Zan2AmountM9
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM10 = TypeM_AccountBalance.Amount
                End If
            End If
            '11ヶ月目
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            ' Year boundary example: with a year starting 1 April, month 10 is built from January
            ' of the next calendar year. Year(DateWork) is read after DateAdd has already crossed
            ' December.
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM11 = TypeM_BalanceSumList.Amount

                TypeC_ReturnList.ZanAmountM11 = TypeC_ReturnList.Zan2AmountM10
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    TypeC_ReturnList.Zan2AmountM11 = TypeM_AccountBalance.Amount
                End If
            End If
            '12ヶ月目＝最後月
            '---------------------------------------------------------------
            DateWork = DateAdd(DateInterval.Month, 1, DateWork)
            ' Month 12 is the last step and Type_CloseDay is not recomputed after it, so it still
            ' holds month 12's data when the budget is read.
            DateWork = gdatFncCloseMonthFirstDate(Year(DateWork), Month(DateWork))
            Type_CloseDay = gtypFncCloseDay(DateWork)

            TypeM_BalanceSumList = Model_SelectBalanceSumList(Account, Type_CloseDay.MonthFirstDate, Type_CloseDay.MonthLastDate, False)
            If TypeM_BalanceSumList.Status = 9 Then
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            Else
                TypeC_ReturnList.TableDate.Add(Type_CloseDay.MonthFirstDate) '項目エリア（ＤＢの項目名編集処理に置き換えても）

                TableAmountM12 = TypeM_BalanceSumList.Amount

                TypeC_ReturnList.ZanAmountM12 = TypeC_ReturnList.Zan2AmountM11
                '当月までの口座残高を取得する。
                TypeM_AccountBalance = Model_CommonAccountBalance(Type_CloseDay.MonthLastDate, Account, True, True, False)
                If TypeM_AccountBalance.Status = 9 Then
                    Control_FormMainTableMonthList = TypeC_ReturnList
                    Exit Function
                Else
                    ' Zan2AmountM12 is the balance at the end of the twelfth month, the account's
                    ' closing balance for the year.
                    TypeC_ReturnList.Zan2AmountM12 = TypeM_AccountBalance.Amount
                End If
            End If

            '予算取得
            TypeM_BudgetList = Model_SelectBudgetList_Year(Type_CloseDay.CloseYear)
            ' The budget year comes from month 12's CloseYear, read at the call above. The budget
            ' query takes no Account, so the same budget list serves every account, and Account
            ' only decides below whether it is applied.
            If TypeM_BudgetList.Status = 9 Then
                ' A budget failure returns with balances and TableDate filled for all twelve
                ' months, but with empty amount lists, because the copies below have not run.
                Control_FormMainTableMonthList = TypeC_ReturnList
                Exit Function
            End If

            ' These copies run only after all twelve months and the budget were read. On any
            ' earlier failure the result's amount lists stay empty.
            TypeC_ReturnList.TableAmountM1 = TableAmountM1
            TypeC_ReturnList.TableAmountM2 = TableAmountM2
            TypeC_ReturnList.TableAmountM3 = TableAmountM3
            TypeC_ReturnList.TableAmountM4 = TableAmountM4
            TypeC_ReturnList.TableAmountM5 = TableAmountM5
            TypeC_ReturnList.TableAmountM6 = TableAmountM6
            TypeC_ReturnList.TableAmountM7 = TableAmountM7
            TypeC_ReturnList.TableAmountM8 = TableAmountM8
            TypeC_ReturnList.TableAmountM9 = TableAmountM9
            TypeC_ReturnList.TableAmountM10 = TableAmountM10
            TypeC_ReturnList.TableAmountM11 = TableAmountM11
            TypeC_ReturnList.TableAmountM12 = TableAmountM12

            ' LopI walks the rows to build the sums and the per-row values. Loop2 walks them again
            ' afterwards to turn raw budgets into differences.
            Dim LopI As Integer
            Dim Loop2 As Integer

            ' Each pass adds exactly one entry to TableBudgetZan and one to TableMonthAmount,
            ' whatever the row kind. This keeps both lists aligned by index with the item lists
            ' that the next loop reads by Loop2.
            For LopI = 0 To TypeC_ReturnList.TableItem1Id.Count - 1
                ' Only rows with DataKbn 1 feed the monthly totals and the budget. All other rows
                ' get a budget value of 0.
                Select Case TypeC_ReturnList.TableDataKbn(LopI)
                    ' A row feeds the totals only when its DataKbn is 1. For example, a kind 10
                    ' row with 25,000 in every month adds 25,000 to each SumSyunyuM total and
                    ' 300,000 to its yearly total.
                    Case 1
                        ' Kinds 10 and 50 feed the income and spending totals and the budget
                        ' totals, while kinds 20 and 60 only move the decSyunyu totals. Rows of
                        ' any other kind add nothing here but still get a budget entry below.
                        Select Case TypeC_ReturnList.TableBalanceKbn(LopI)
                            ' Rows of kind 10 are summed per month into the income totals used for
                            ' the monthly surplus.
                            Case 10 '収入・実績計"
                                ' SumSyunyuMk ends as the sum of TableAmountMk over all kind 10
                                ' rows with DataKbn 1. The list entries are Object, so with Option
                                ' Strict Off the addition is resolved at run time.
                                TypeC_ReturnList.SumSyunyuM1 = TypeC_ReturnList.SumSyunyuM1 + TableAmountM1(LopI)
                                TypeC_ReturnList.SumSyunyuM2 = TypeC_ReturnList.SumSyunyuM2 + TableAmountM2(LopI)
                                TypeC_ReturnList.SumSyunyuM3 = TypeC_ReturnList.SumSyunyuM3 + TableAmountM3(LopI)
                                TypeC_ReturnList.SumSyunyuM4 = TypeC_ReturnList.SumSyunyuM4 + TableAmountM4(LopI)
                                TypeC_ReturnList.SumSyunyuM5 = TypeC_ReturnList.SumSyunyuM5 + TableAmountM5(LopI)
                                TypeC_ReturnList.SumSyunyuM6 = TypeC_ReturnList.SumSyunyuM6 + TableAmountM6(LopI)
                                TypeC_ReturnList.SumSyunyuM7 = TypeC_ReturnList.SumSyunyuM7 + TableAmountM7(LopI)
                                TypeC_ReturnList.SumSyunyuM8 = TypeC_ReturnList.SumSyunyuM8 + TableAmountM8(LopI)
                                TypeC_ReturnList.SumSyunyuM9 = TypeC_ReturnList.SumSyunyuM9 + TableAmountM9(LopI)
                                TypeC_ReturnList.SumSyunyuM10 = TypeC_ReturnList.SumSyunyuM10 + TableAmountM10(LopI)
                                TypeC_ReturnList.SumSyunyuM11 = TypeC_ReturnList.SumSyunyuM11 + TableAmountM11(LopI)
                                TypeC_ReturnList.SumSyunyuM12 = TypeC_ReturnList.SumSyunyuM12 + TableAmountM12(LopI)

                                '第一、第二予算カラムから値を抽出する。
                                If Account = 0 Then
                                    ' The budget amount is found by matching this row's Item1Id in
                                    ' the budget list. This total holds the raw budget until it is
                                    ' turned into a difference after the loop.
                                    TypeC_ReturnList.SumMonthSyunyuBudget = TypeC_ReturnList.SumMonthSyunyuBudget + _
                                                                              TypeM_BudgetList.Amount(gintFncArrayListIndex(TypeM_BudgetList.Item1Id, TypeC_ReturnList.TableItem1Id(LopI)))
                                Else
                                    ' For any other account this total stays 0, and the step after
                                    ' the loop sets it to 0 as well.
                                    TypeC_ReturnList.SumMonthSyunyuBudget = 0
                                End If
                            ' Kind 20 rows add only to the decSyunyu totals. They do not touch
                            ' SumSyunyu, the budget totals or the monthly surplus.
                            Case 20 '収入・実績内訳"
                                decSyunyu1 = decSyunyu1 + TableAmountM1(LopI)
                                decSyunyu2 = decSyunyu2 + TableAmountM2(LopI)
                                decSyunyu3 = decSyunyu3 + TableAmountM3(LopI)
                                decSyunyu4 = decSyunyu4 + TableAmountM4(LopI)
                                decSyunyu5 = decSyunyu5 + TableAmountM5(LopI)
                                decSyunyu6 = decSyunyu6 + TableAmountM6(LopI)
                                decSyunyu7 = decSyunyu7 + TableAmountM7(LopI)
                                decSyunyu8 = decSyunyu8 + TableAmountM8(LopI)
                                decSyunyu9 = decSyunyu9 + TableAmountM9(LopI)
                                decSyunyu10 = decSyunyu10 + TableAmountM10(LopI)
                                decSyunyu11 = decSyunyu11 + TableAmountM11(LopI)
                                decSyunyu12 = decSyunyu12 + TableAmountM12(LopI)
                            ' Rows of kind 50 are summed per month into the spending totals.
                            Case 50 '支出・実績計"
                                ' This mirrors the kind 10 branch: SumSisyutuMk is the sum of
                                ' TableAmountMk over all kind 50 rows with DataKbn 1.
                                TypeC_ReturnList.SumSisyutuM1 = TypeC_ReturnList.SumSisyutuM1 + TableAmountM1(LopI)
                                TypeC_ReturnList.SumSisyutuM2 = TypeC_ReturnList.SumSisyutuM2 + TableAmountM2(LopI)
                                TypeC_ReturnList.SumSisyutuM3 = TypeC_ReturnList.SumSisyutuM3 + TableAmountM3(LopI)
                                TypeC_ReturnList.SumSisyutuM4 = TypeC_ReturnList.SumSisyutuM4 + TableAmountM4(LopI)
                                TypeC_ReturnList.SumSisyutuM5 = TypeC_ReturnList.SumSisyutuM5 + TableAmountM5(LopI)
                                TypeC_ReturnList.SumSisyutuM6 = TypeC_ReturnList.SumSisyutuM6 + TableAmountM6(LopI)
                                TypeC_ReturnList.SumSisyutuM7 = TypeC_ReturnList.SumSisyutuM7 + TableAmountM7(LopI)
                                TypeC_ReturnList.SumSisyutuM8 = TypeC_ReturnList.SumSisyutuM8 + TableAmountM8(LopI)
                                TypeC_ReturnList.SumSisyutuM9 = TypeC_ReturnList.SumSisyutuM9 + TableAmountM9(LopI)
                                TypeC_ReturnList.SumSisyutuM10 = TypeC_ReturnList.SumSisyutuM10 + TableAmountM10(LopI)
                                TypeC_ReturnList.SumSisyutuM11 = TypeC_ReturnList.SumSisyutuM11 + TableAmountM11(LopI)
                                TypeC_ReturnList.SumSisyutuM12 = TypeC_ReturnList.SumSisyutuM12 + TableAmountM12(LopI)
                                '第一、第二予算カラムから値を抽出する。
                                If Account = 0 Then
                                    ' This holds the raw spending budget until after the loop,
                                    ' where it becomes budget minus actual.
                                    TypeC_ReturnList.SumMonthSisyutuBudget = TypeC_ReturnList.SumMonthSisyutuBudget + _
                                                                                TypeM_BudgetList.Amount(gintFncArrayListIndex(TypeM_BudgetList.Item1Id, TypeC_ReturnList.TableItem1Id(LopI)))
                                Else
                                    TypeC_ReturnList.SumMonthSisyutuBudget = 0
                                End If
                            Case 60 '資金・調整"
                                ' Kind 60 rows subtract from the same decSyunyu totals that kind
                                ' 20 rows add to. For example, 40,000 of kind 20 and 10,000 of
                                ' kind 60 in month 1 leave decSyunyu1 at 30,000.
                                decSyunyu1 = decSyunyu1 - TableAmountM1(LopI)
                                decSyunyu2 = decSyunyu2 - TableAmountM2(LopI)
                                decSyunyu3 = decSyunyu3 - TableAmountM3(LopI)
                                decSyunyu4 = decSyunyu4 - TableAmountM4(LopI)
                                decSyunyu5 = decSyunyu5 - TableAmountM5(LopI)
                                decSyunyu6 = decSyunyu6 - TableAmountM6(LopI)
                                decSyunyu7 = decSyunyu7 - TableAmountM7(LopI)
                                decSyunyu8 = decSyunyu8 - TableAmountM8(LopI)
                                decSyunyu9 = decSyunyu9 - TableAmountM9(LopI)
                                decSyunyu10 = decSyunyu10 - TableAmountM10(LopI)
                                decSyunyu11 = decSyunyu11 - TableAmountM11(LopI)
                                decSyunyu12 = decSyunyu12 - TableAmountM12(LopI)
                        End Select

                        'テーブルに予算残高を作る
                        If Account = 0 Then
                            '第1予算 - 実績
                            '第2予算 - 実績
                            TypeC_ReturnList.TableBudgetZan.Add( _
                                                                TypeM_BudgetList.Amount(gintFncArrayListIndex(TypeM_BudgetList.Item1Id, TypeC_ReturnList.TableItem1Id(LopI))))  'Amount
                        Else
                            ' Accounts other than 0 get 0 here, so TableBudgetZan still grows by
                            ' one entry for this row.
                            TypeC_ReturnList.TableBudgetZan.Add(0) 'Amount
                        End If

                    ' Rows with any other DataKbn also get 0, which keeps TableBudgetZan the same
                    ' length as TableItem1Id.
                    Case Else
                        TypeC_ReturnList.TableBudgetZan.Add(0) 'Amount
                End Select

                ' This is the row's yearly total, the sum of its twelve monthly amounts. It is
                ' added for every row, not only for DataKbn 1 rows.
                TypeC_ReturnList.TableMonthAmount.Add(TableAmountM1(LopI) + TableAmountM2(LopI) + TableAmountM3(LopI) + TableAmountM4(LopI) + TableAmountM5(LopI) + TableAmountM6(LopI) + TableAmountM7(LopI) + TableAmountM8(LopI) + TableAmountM9(LopI) + TableAmountM10(LopI) + TableAmountM11(LopI) + TableAmountM12(LopI))

            Next

            ' This year income total is built from the monthly sums, so it covers only kind 10
            ' rows with DataKbn 1. It must be set before the budget step at the end, which
            ' subtracts from it.
            TypeC_ReturnList.SumMonthSyunyu = TypeC_ReturnList.SumSyunyuM1 + TypeC_ReturnList.SumSyunyuM2 + TypeC_ReturnList.SumSyunyuM3 + _
                                                TypeC_ReturnList.SumSyunyuM4 + TypeC_ReturnList.SumSyunyuM5 + TypeC_ReturnList.SumSyunyuM6 + _
                                                TypeC_ReturnList.SumSyunyuM7 + TypeC_ReturnList.SumSyunyuM8 + TypeC_ReturnList.SumSyunyuM9 + _
                                                TypeC_ReturnList.SumSyunyuM10 + TypeC_ReturnList.SumSyunyuM11 + TypeC_ReturnList.SumSyunyuM12

            ' Likewise, the year spending total covers only kind 50 rows with DataKbn 1 and must
            ' be ready before the spending budget difference is taken.
            TypeC_ReturnList.SumMonthSisyutu = TypeC_ReturnList.SumSisyutuM1 + TypeC_ReturnList.SumSisyutuM2 + TypeC_ReturnList.SumSisyutuM3 + _
                                                TypeC_ReturnList.SumSisyutuM4 + TypeC_ReturnList.SumSisyutuM5 + TypeC_ReturnList.SumSisyutuM6 + _
                                                TypeC_ReturnList.SumSisyutuM7 + TypeC_ReturnList.SumSisyutuM8 + TypeC_ReturnList.SumSisyutuM9 + _
                                                TypeC_ReturnList.SumSisyutuM10 + TypeC_ReturnList.SumSisyutuM11 + TypeC_ReturnList.SumSisyutuM12

            'テーブルの勘定区分で予算過不足を計算する------------------------------------------------
            For Loop2 = 0 To TypeC_ReturnList.TableItem1Id.Count - 1
                ' After the first loop, for Account 0, TableBudgetZan holds the raw budget of each
                ' DataKbn 1 row. This loop turns only kind 10 and kind 50 entries into
                ' differences, and entries of other kinds keep the value the first loop gave them.
                If Account = 0 Then
                    Select Case TypeC_ReturnList.TableBalanceKbn(Loop2)
                        ' Only the kind is checked here, not DataKbn, so a kind 10 row with
                        ' another DataKbn, whose entry is 0, shows its whole yearly total. Both
                        ' entries are Object, so the subtraction is resolved at run time.
                        Case 10  '収入・実績計"
                            ' For income the difference is actual minus budget, so a positive
                            ' value means more came in than planned. For example, actual 320,000
                            ' against a budget of 300,000 gives 20,000.
                            TypeC_ReturnList.TableBudgetZan(Loop2) = TypeC_ReturnList.TableMonthAmount(Loop2) - TypeC_ReturnList.TableBudgetZan(Loop2)

                        Case 50  '支出・実績計"
                            ' For spending the difference is budget minus actual, so a positive
                            ' value again means a favourable result. For example, a budget of
                            ' 250,000 against actual 270,000 gives -20,000.
                            TypeC_ReturnList.TableBudgetZan(Loop2) = TypeC_ReturnList.TableBudgetZan(Loop2) - TypeC_ReturnList.TableMonthAmount(Loop2)
                    End Select
                Else
                    ' For accounts other than 0, income and spending rows show no budget
                    ' difference.
                    Select Case TypeC_ReturnList.TableBalanceKbn(Loop2)
                        Case 10  '収入・実績計"
                            ' For any account other than 0 these entries are already 0 from the
                            ' first loop, and the assignment keeps them at 0.
                            TypeC_ReturnList.TableBudgetZan(Loop2) = 0

                        Case 50  '支出・実績計"
                            TypeC_ReturnList.TableBudgetZan(Loop2) = 0
                    End Select
                End If

            Next

            ' Before these lines the two budget sums hold raw budgets, and after them they hold
            ' differences. ProBudgetTotal reads the new values, so it must be assigned last.
            If Account = 0 Then
                ' The year totals use the same sign rule as the rows: income is actual minus
                ' budget, and spending is budget minus actual.
                TypeC_ReturnList.SumMonthSyunyuBudget = TypeC_ReturnList.SumMonthSyunyu - TypeC_ReturnList.SumMonthSyunyuBudget
                TypeC_ReturnList.SumMonthSisyutuBudget = TypeC_ReturnList.SumMonthSisyutuBudget - TypeC_ReturnList.SumMonthSisyutu
                ' This is the sum of the two favourable differences. For example, 20,000 +
                ' (-20,000) = 0 means the extra income exactly covered the overspending.
                TypeC_ReturnList.ProBudgetTotal = TypeC_ReturnList.SumMonthSyunyuBudget + TypeC_ReturnList.SumMonthSisyutuBudget
            Else
                ' For other accounts all three budget figures are 0, matching the zeroed row
                ' entries.
                TypeC_ReturnList.SumMonthSyunyuBudget = 0
                TypeC_ReturnList.SumMonthSisyutuBudget = 0
                TypeC_ReturnList.ProBudgetTotal = 0
            End If

            ' Each month's surplus is income minus spending, counting only kind 10 and kind 50
            ' rows. For example, 320,000 - 270,000 = 50,000, and a negative value is a shortfall.
            TypeC_ReturnList.ProAmountM1 = TypeC_ReturnList.SumSyunyuM1 - TypeC_ReturnList.SumSisyutuM1
            TypeC_ReturnList.ProAmountM2 = TypeC_ReturnList.SumSyunyuM2 - TypeC_ReturnList.SumSisyutuM2
            TypeC_ReturnList.ProAmountM3 = TypeC_ReturnList.SumSyunyuM3 - TypeC_ReturnList.SumSisyutuM3
            TypeC_ReturnList.ProAmountM4 = TypeC_ReturnList.SumSyunyuM4 - TypeC_ReturnList.SumSisyutuM4
            TypeC_ReturnList.ProAmountM5 = TypeC_ReturnList.SumSyunyuM5 - TypeC_ReturnList.SumSisyutuM5
            TypeC_ReturnList.ProAmountM6 = TypeC_ReturnList.SumSyunyuM6 - TypeC_ReturnList.SumSisyutuM6
            TypeC_ReturnList.ProAmountM7 = TypeC_ReturnList.SumSyunyuM7 - TypeC_ReturnList.SumSisyutuM7
            TypeC_ReturnList.ProAmountM8 = TypeC_ReturnList.SumSyunyuM8 - TypeC_ReturnList.SumSisyutuM8
            TypeC_ReturnList.ProAmountM9 = TypeC_ReturnList.SumSyunyuM9 - TypeC_ReturnList.SumSisyutuM9
            TypeC_ReturnList.ProAmountM10 = TypeC_ReturnList.SumSyunyuM10 - TypeC_ReturnList.SumSisyutuM10
            TypeC_ReturnList.ProAmountM11 = TypeC_ReturnList.SumSyunyuM11 - TypeC_ReturnList.SumSisyutuM11
            TypeC_ReturnList.ProAmountM12 = TypeC_ReturnList.SumSyunyuM12 - TypeC_ReturnList.SumSisyutuM12

            ' Both year totals add up the same twelve monthly sums, so this always equals the
            ' total of ProAmountM1 to ProAmountM12.
            TypeC_ReturnList.ProAmountTotal = TypeC_ReturnList.SumMonthSyunyu - TypeC_ReturnList.SumMonthSisyutu
            ' This is the only place Status becomes 0, and it is reached only after every query
            ' has succeeded.
            TypeC_ReturnList.Status = 0
            ' The result returns with Status 0. TableMonthAmount and TableBudgetZan each have one
            ' entry per entry of TableItem1Id, and TableDate has twelve entries.
            Control_FormMainTableMonthList = TypeC_ReturnList
            Exit Function

        End If
    End Function
#End Region

End Module
