''' <summary>
''' 予算・為替レート・環境設定（休日）・検索・レポート・スケジュール・カレンダーの各画面の仕事と、その規則
''' （画面が呼ぶ ModuleControl の関数を通す）
''' </summary>
Public Class ScreenTests

    ''' <summary>
    ''' Each of these ids is passed as it stands to the ModuleControl functions as an item,
    ''' sub-item, account or currency key. A lookup by one of them, such as the IndexOf in
    ''' MonthBudget or ReportGivesEachAccountsBalanceOnTheDate, gives -1 if the book has no such id.
    ''' The ArrayList indexer then throws, so a changed default setup fails loudly instead of
    ''' reading the wrong row.
    ''' </summary>
    Private Const mC_Food As Integer = 4            '食費（標準の費目設定）
    Private Const mC_FoodOther As Integer = 1       '食費の内訳：食料品
    Private Const mC_Salary As Integer = 1          '給与
    Private Const mC_SalaryOther As Integer = 1     '給与の内訳：給料
    Private Const mC_Cash As Integer = 1            '現金
    Private Const mC_Dollar As Integer = 1          '米ドル

    ''' <summary>
    ''' 主画面の入力欄と同じく収入・支出を1件記入する
    ''' </summary>
    Private Shared Sub Enter(ByVal InputDate As Date, ByVal BalanceKbn As Integer, ByVal Item1 As Integer, ByVal Item2 As Integer, ByVal Amount As Decimal, ByVal Comment As String)
        ' Builds the same input record the main screen fills, with goods and shop left empty and
        ' the debit date equal to the entry date. Checking for status 0 here makes a failed write
        ' stop the test at this call, not later at a wrong total.
        Dim typIn As New TypeC_FormMainInput_In
        typIn.InputDate = InputDate
        typIn.InputBalanceKbn = BalanceKbn
        typIn.InputItem1 = Item1
        typIn.InputItem2 = Item2
        typIn.InputGoods = ""
        typIn.InputShop = ""
        typIn.InputAmount = Amount
        ' Every entry made through Enter goes to the cash account.
        ' ReportGivesEachAccountsBalanceOnTheDate relies on this when it reads only mC_Cash's
        ' balance.
        typIn.InputAccount = mC_Cash
        typIn.InputComment = Comment
        typIn.InputDebitDate = InputDate
        Assert.Equal(0, Control_FormMainInput(typIn).Status)
    End Sub

    ''' <summary>
    ''' 週の集計表で指定費目の予算残
    ''' </summary>
    Private Shared Function BudgetLeft(ByVal SelectDate As Date, ByVal Item1 As Integer) As Decimal
        ' The week table holds parallel lists, so the same index i picks a row's item id, data
        ' kind and remaining budget. Only rows of kind DataKbn_Balance are taken, and other rows
        ' for the same item are skipped. The first match is returned. If nothing matches, the
        ' exception names the item instead of quietly giving zero.
        Dim typWeek As TypeC_FormMainTableWeekList = Control_FormMainTableWeekList(0, SelectDate)
        Assert.Equal(0, typWeek.Status)
        For i As Integer = 0 To typWeek.TableItem1Id.Count - 1
            If CInt(typWeek.TableItem1Id(i)) = Item1 AndAlso CInt(typWeek.TableDataKbn(i)) = CommonConst.DataKbn_Balance Then
                Return CDec(typWeek.TableBudgetZan(i))
            End If
        Next
        Throw New Exception("no row for item " & Item1)
    End Function

    ''' <summary>
    ''' 予算画面の月間表で指定費目の当月予算
    ''' </summary>
    Private Shared Function MonthBudget(ByVal SelectDate As Date, ByVal Item1 As Integer) As Decimal
        Dim typList As TypeC_FormBudget_MonthList = Control_FormBudget_MonthList(SelectDate)
        Assert.Equal(0, typList.Status)
        ' IndexOf finds the item's position in TableItemId, and the same position in TableBudgetM2
        ' holds its budget for the month. An item with no budget still has a row and reads as 0,
        ' which BudgetDiscardedLeavesNothing depends on.
        Return CDec(typList.TableBudgetM2(typList.TableItemId.IndexOf(Item1)))
    End Function

    ''' <summary>
    ''' 環境設定の OK と同じ保存をし、主画面の読み込みと同じく設定を読み直す
    ''' </summary>
    Private Shared Sub SaveOptions(ByVal FirstMonthOfYear As Integer, ByVal FirstDayOfMonth As Integer, ByVal FirstDayOfWeek As Integer, ByVal HolidayName As String, ByVal HolidayMonth As Integer, ByVal HolidayDay As Integer)
        ' The current options are loaded first and every field this helper does not set is copied
        ' back unchanged. As a result, only the year, month and week starts and the holiday list
        ' differ from what was stored.
        Dim typLoad As TypeC_FormOption_Load = Control_FormOption_Load()
        Assert.Equal(0, typLoad.Status)
        Dim typOK As New TypeC_FormOption_OK
        typOK.DefaultAccountId = typLoad.DefaultAccountId
        typOK.SelectDefaultItem = typLoad.SelectDefaultItem
        typOK.SelectItem2Action = typLoad.SelectItem2Action
        typOK.FirstMonthOfYear = FirstMonthOfYear
        typOK.FirstDayOfMonth = FirstDayOfMonth
        typOK.FirstDayOfWeek = FirstDayOfWeek
        typOK.MoveShowFlag = typLoad.MoveShowFlag
        typOK.MoveSumShowFlag = typLoad.MoveSumShowFlag
        typOK.ColorZan = typLoad.ColorZan
        typOK.ColorSyunyuSum = typLoad.ColorSyunyuSum
        typOK.ColorSyunyu = typLoad.ColorSyunyu
        typOK.ColorSyunyuDetails = typLoad.ColorSyunyuDetails
        typOK.ColorSyunyuMove = typLoad.ColorSyunyuMove
        typOK.ColorSyunyuMoveDetails = typLoad.ColorSyunyuMoveDetails
        typOK.ColorSisyutuSum = typLoad.ColorSisyutuSum
        typOK.ColorSisyutu = typLoad.ColorSisyutu
        typOK.ColorSisyutuDetails = typLoad.ColorSisyutuDetails
        typOK.ColorSisyutuMove = typLoad.ColorSisyutuMove
        typOK.ColorSisyutuMoveDetails = typLoad.ColorSisyutuMoveDetails
        typOK.ColorProfit = typLoad.ColorProfit
        typOK.ColorSelectColum = typLoad.ColorSelectColum
        typOK.ColorCreditInput = typLoad.ColorCreditInput
        ' The four holiday lists are parallel, and index 0 of each describes the single holiday.
        ' Every call passes a one-entry list built from its arguments, including calls that pass
        ' an empty name.
        typOK.Holiday_Id = New ArrayList From {0}
        typOK.Holiday_Name = New ArrayList From {HolidayName}
        typOK.Holiday_Month = New ArrayList From {HolidayMonth}
        typOK.Holiday_Day = New ArrayList From {HolidayDay}
        Assert.Equal(0, Control_FormOption_OK(typOK).Status)
        ' The settings are read again after saving so that gtypCommonSetting and the holiday
        ' lookups use the new values. Without this, OptionsSavedAndTheMainWindowFollows would read
        ' the settings from before the save.
        Book.ReadSettings()
    End Sub

    ''' <summary>
    ''' モーダルの MessageBox を題の先頭のコードで見つけ、題を控えてそのコードの答えで閉じる
    ''' </summary>
    Private Shared Function AnswerMessages(ByVal timMessage As Timer, ByVal Answers As Dictionary(Of String, DialogResult)) As List(Of String)
        ' A modal box blocks the test inside the call that raised it, such as EndEdit or a cell
        ' value set. This Tick handler runs through the UI message loop while the box is open. On
        ' each tick it handles at most one form, the first whose caption starts with a key: it
        ' records the caption and sets the mapped DialogResult. The returned list fills in later,
        ' so callers start the timer before the action and read the list after it. The timer must
        ' be disposed by the caller to stop.
        Dim lstShown As New List(Of String)
        timMessage.Interval = 100
        AddHandler timMessage.Tick, Sub()
                                        For Each fomOpen As Form In Application.OpenForms
                                            For Each strCode As String In Answers.Keys
                                                If fomOpen.Text.StartsWith(strCode) Then
                                                    lstShown.Add(fomOpen.Text)
                                                    fomOpen.DialogResult = Answers(strCode)
                                                    Exit Sub
                                                End If
                                            Next
                                        Next
                                    End Sub
        timMessage.Start()
        Return lstShown
    End Function

#Region "予算"

    <Fact>
    Public Sub MonthBudgetKeptShowsInTheMainBudgetLeft()
        ' Like every test here, this one opens the book first and then expects to start without
        ' entries, budgets or dated rates of its own.
        Book.OpenBook()
        Enter(#12/3/2026#, 50, mC_Food, mC_FoodOther, 3000D, "")
        ' Load must come before MonthInput. The input stays pending until OK commits it, and
        ' BudgetDiscardedLeavesNothing shows that Cancel drops it.
        Assert.Equal(0, Control_FormBudget_Load().Status)
        Assert.Equal(0, Control_FormBudget_MonthInput(2026, 12, mC_Food, 30000D).Status)
        Assert.Equal(0, Control_FormBudget_OK().Status)

        Assert.Equal(30000D, MonthBudget(#12/1/2026#, mC_Food))
        ' The 3000 spent on 12/3 falls outside the week of 12/15, yet the remaining budget is
        ' 30000 - 3000 = 27000. The week table therefore reports what is left of the month's
        ' budget, not of one week's.
        Assert.Equal(27000D, BudgetLeft(#12/15/2026#, mC_Food))
    End Sub

    <Fact>
    Public Sub BudgetDiscardedLeavesNothing()
        Book.OpenBook()
        Assert.Equal(0, Control_FormBudget_Load().Status)
        Assert.Equal(0, Control_FormBudget_MonthInput(2026, 12, mC_Food, 30000D).Status)
        Assert.Equal(0, Control_FormBudget_Cancel().Status)

        Assert.Equal(0D, MonthBudget(#12/1/2026#, mC_Food))
    End Sub

    <Fact>
    Public Sub YearGridThenCopyPreviousMonth()
        Book.OpenBook()
        Assert.Equal(0, Control_FormBudget_Load().Status)
        ' The year-grid input for November and the month-grid input for December both go to the
        ' same pending budget. The copy below reads November's 20000 from it.
        Assert.Equal(0, Control_FormBudget_YearInput(2026, 11, mC_Food, 20000D).Status)
        Assert.Equal(0, Control_FormBudget_MonthInput(2026, 12, mC_Salary, 250000D).Status)

        ' 前月の予算をコピー：12月は11月と同じになる（11月に無い費目の予算は消える）
        Assert.Equal(0, Control_FormBudget_Copy(#12/1/2026#).Status)
        ' OK commits the copied result. Food is read back as November's 20000, and salary, which
        ' had no November budget, as 0.
        Assert.Equal(0, Control_FormBudget_OK().Status)
        Assert.Equal(20000D, MonthBudget(#12/1/2026#, mC_Food))
        Assert.Equal(0D, MonthBudget(#12/1/2026#, mC_Salary))
    End Sub

    <Fact>
    Public Sub BudgetOfZeroRemovesTheRow()
        Book.OpenBook()
        Assert.Equal(0, Control_FormBudget_Load().Status)
        Assert.Equal(0, Control_FormBudget_MonthInput(2026, 12, mC_Food, 30000D).Status)
        ' Setting 0 over the pending 30000 reports the old 30000 as FromAmount. Before OK, the
        ' record lookup for that month and item already gives status 1 instead of 0, so a zero
        ' budget removes the record rather than storing a zero.
        Dim typZero As TypeC_FormBudget_MonthInput = Control_FormBudget_MonthInput(2026, 12, mC_Food, 0D)
        Assert.Equal(30000D, typZero.FromAmount)
        Assert.Equal(1, Model_SelectTrnBudget(2026, 12, mC_Food).Status)
        Assert.Equal(0, Control_FormBudget_OK().Status)
    End Sub

    <Fact>
    Public Sub BudgetGridRefusesANonNumberWithW103()
        Book.OpenBook()
        Using timMessage As New Timer, fomBudget As New FormBudget
            ' W103 はモーダルの MessageBox で出るので、出たら題を控えて閉じる
            Dim lstShown As List(Of String) = AnswerMessages(timMessage, New Dictionary(Of String, DialogResult) From {{"W103", DialogResult.OK}})
            fomBudget.Show()

            ' 月間表の食費の当月予算に数値でない値を入れて確定すると、CellValidating が W103 を出して編集を続ける
            Dim grdMonth As DataGridView = fomBudget.DataGridViewMonth
            ' Rows are matched by caption, including the leading full-width space, so the literal
            ' must match the grid text exactly. If no row matches, CurrentCell stays where the
            ' form put it.
            For Each rowBudget As DataGridViewRow In grdMonth.Rows
                If CStr(rowBudget.Cells(0).Value) = "　食費" Then grdMonth.CurrentCell = rowBudget.Cells(4)
            Next
            Assert.True(grdMonth.BeginEdit(True))
            grdMonth.EditingControl.Text = "abc"
            ' EndEdit returns False because validation cancelled the commit. Single() then
            ' requires that exactly one W103 box was captured and closed.
            Assert.False(grdMonth.EndEdit())
            Assert.Equal("W103 - Telroro LifePlus", lstShown.Single())
            Assert.True(grdMonth.IsCurrentCellInEditMode)
            ' Drops the invalid text so the cell leaves edit mode before the form is closed.
            grdMonth.CancelEdit()
            fomBudget.Close()
        End Using
    End Sub

    <Fact>
    Public Sub YearGridLastMonthLeavesThePreviousMonthAlone()
        Book.OpenBook()
        ' 今月を年度の最初の月にする：年間表の最後の月は前月と同じ月の数だが、来年のもの
        SaveOptions(Month(Today), 1, FirstDayOfWeek.Sunday, "", 1, 1)
        Using fomBudget As New FormBudget
            fomBudget.Show()
            fomBudget.TabControlMain.SelectedIndex = 1
            Dim grdYear As DataGridView = fomBudget.DataGridViewYear
            Dim grdMonth As DataGridView = fomBudget.DataGridViewMonth
            ' The row index is found in the month grid and then used in the year grid, which
            ' assumes both grids list the items in the same order.
            Dim intRow As Integer = -1
            For Each rowBudget As DataGridViewRow In grdMonth.Rows
                If CStr(rowBudget.Cells(0).Value) = "　食費" Then intRow = rowBudget.Index
            Next
            Dim objPrevious As Object = grdMonth(1, intRow).Value

            ' Column 12 is the one the test treats as the last month of the year. With the year
            ' starting this month, that column has the same month number as the month grid's
            ' previous-month column 1, but belongs to next year. Writing 5000 there must leave
            ' column 1 unchanged.
            grdYear.CurrentCell = grdYear(12, intRow)
            Assert.True(grdYear.BeginEdit(True))
            grdYear.EditingControl.Text = "5000"
            Assert.True(grdYear.EndEdit())
            Assert.Equal(objPrevious, grdMonth(1, intRow).Value)
            fomBudget.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BudgetMonthLabelIsAsHighAsItsText()
        Book.OpenBook()
        Using fomBudget As New FormBudget
            fomBudget.Show()
            ' 矢印の間の月度（Mono は文字より低いリンクラベルに何も描かない）
            Dim lblDate As LinkLabel = fomBudget.LinkLabelDate
            ' PreferredHeight is the height the label's text needs, so the check holds only when
            ' the label is at least that tall.
            Assert.True(lblDate.PreferredHeight <= lblDate.Height)
            fomBudget.Close()
        End Using
    End Sub

#End Region

#Region "為替レート"

    <Fact>
    Public Sub DatedRatesAddChangeDeleteAndKeep()
        Book.OpenBook()
        ' The assist-currency keys and first rates from Load are passed back unchanged to OK, so
        ' only the dated rates change in this test.
        Dim typLoad As TypeC_FormRate_Load = Control_FormRate_Load()
        Assert.Equal(0, typLoad.Status)
        Assert.Equal(0, RateInput(True, Nothing, #12/10/2026#, 141D).Status)
        Assert.Equal(0, RateInput(True, Nothing, #12/15/2026#, 146D).Status)
        ' 同じ日付はもう一度登録できない
        Assert.Equal(1, RateInput(True, Nothing, #12/15/2026#, 150D).Status)
        ' 変更は元の日付（キー）の行に書く
        Assert.Equal(0, RateInput(False, #12/10/2026#, #12/11/2026#, 140D).Status)
        Assert.Equal(0, Control_FormRate_ToolStripMenuItemDelete_Click(mC_Dollar, #12/15/2026#).Status)
        Assert.Equal(0, Control_FormRate_OK(typLoad.AssistCurrencyKey, typLoad.FirstRate).Status)

        Dim typList As TypeC_FormRate_InputDataSet = Control_FormRate_InputDataSet(mC_Dollar)
        Assert.Equal(0, typList.Status)
        ' 先頭は初期レート
        Assert.Equal(2, typList.InputDate.Count)
        Assert.Equal(#12/11/2026#, CDate(typList.InputDate(1)))
        Assert.Equal(140D, CDec(typList.InputRate(1)))
    End Sub

    <Fact>
    Public Sub RateRowsAreChangedAndDeletedByTheirStoredDate()
        Book.OpenBook()
        Dim typLoad As TypeC_FormRate_Load = Control_FormRate_Load()
        ' Setup stores two dated rates, 12/10 at 141 and 12/15 at 146, without checking statuses.
        ' The form then shows them as grid rows 0 and 1.
        RateInput(True, Nothing, #12/10/2026#, 141D)
        RateInput(True, Nothing, #12/15/2026#, 146D)
        Control_FormRate_OK(typLoad.AssistCurrencyKey, typLoad.FirstRate)

        Using timMessage As New Timer, fomRate As New FormRate
            ' 更新の失敗（E902）は閉じ、削除の問い合わせ（Q101）には「はい」で答える
            Dim lstShown As List(Of String) = AnswerMessages(timMessage, New Dictionary(Of String, DialogResult) From {{"E902", DialogResult.OK}, {"Q101", DialogResult.Yes}})
            fomRate.Show()
            ' Selecting the dollar in the combo box loads its dated rates into the input grid.
            fomRate.ComboBoxCurrency.SelectedIndex = typLoad.AssistCurrencyKey.IndexOf(mC_Dollar)

            ' 12/15 の行の日付を2度変えると、2度目も保存した日付の記録に書く
            Dim grdInput As DataGridView = fomRate.DataGridViewInput
            ' Column 1 holds the date. The second change must find the record by the date it was
            ' last saved under, 12/16, not the 12/15 the row was loaded with. Otherwise the 17th
            ' would not be saved.
            grdInput(1, 1).Value = "2026/12/16"
            grdInput(1, 1).Value = "2026/12/17"
            ' 12/10 の行を 12/17 に変えると重複で保存されず、その行を削除すると 12/10 の記録が消える
            grdInput(1, 0).Value = "2026/12/17"
            ' The box is raised and closed during the value set itself, so exactly one caption
            ' means the two earlier date changes raised no message.
            Assert.Equal("E902 - Telroro LifePlus", lstShown.Single())
            ' Clearing the selection first makes the delete act on row 0 alone. Q101 is answered
            ' Yes, so the delete goes ahead and removes the record still stored as 12/10.
            grdInput.ClearSelection()
            grdInput.Rows(0).Selected = True
            fomRate.ToolStripMenuItemDelete.PerformClick()
            fomRate.ButtonOk.PerformClick()
        End Using

        Dim typList As TypeC_FormRate_InputDataSet = Control_FormRate_InputDataSet(mC_Dollar)
        Assert.Equal(2, typList.InputDate.Count)
        Assert.Equal(#12/17/2026#, CDate(typList.InputDate(1)))
        Assert.Equal(146D, CDec(typList.InputRate(1)))
    End Sub

    <Fact>
    Public Sub DatedRateDiscarded()
        Book.OpenBook()
        Assert.Equal(0, Control_FormRate_Load().Status)
        Assert.Equal(0, RateInput(True, Nothing, #12/10/2026#, 141D).Status)
        Assert.Equal(0, Control_FormRate_Cancel().Status)

        ' After Cancel, only the initial rate remains, so the 12/10 rate was never committed.
        Assert.Equal(1, Control_FormRate_InputDataSet(mC_Dollar).InputDate.Count)
    End Sub

    <Fact>
    Public Sub RateInForceOnADate()
        Book.OpenBook()
        Dim typLoad As TypeC_FormRate_Load = Control_FormRate_Load()
        Dim decFirst As Decimal = CDec(typLoad.FirstRate(typLoad.AssistCurrencyKey.IndexOf(mC_Dollar)))
        RateInput(True, Nothing, #12/10/2026#, 141D)
        RateInput(True, Nothing, #12/15/2026#, 146D)
        Control_FormRate_OK(typLoad.AssistCurrencyKey, typLoad.FirstRate)

        ' A date takes the latest dated rate on or before it. 12/9 precedes every dated rate and
        ' gets the initial rate, 12/10 and 12/14 get 141, and 1/31/2027 still gets 146 because a
        ' rate has no end date.
        Assert.Equal(decFirst, Control_FormMain_TableCalculate(mC_Dollar, #12/9/2026#).Rate)
        Assert.Equal(141D, Control_FormMain_TableCalculate(mC_Dollar, #12/10/2026#).Rate)
        Assert.Equal(141D, Control_FormMain_TableCalculate(mC_Dollar, #12/14/2026#).Rate)
        Assert.Equal(146D, Control_FormMain_TableCalculate(mC_Dollar, #1/31/2027#).Rate)
    End Sub

    ''' <summary>
    ''' Always targets the dollar. When adding, KeyDate is Nothing, which for a Date is its default
    ''' value. When changing, KeyDate names the stored row and InputDate is its new date.
    ''' </summary>
    Private Shared Function RateInput(ByVal NewAdd As Boolean, ByVal KeyDate As Date, ByVal InputDate As Date, ByVal Rate As Decimal) As TypeC_Common
        Dim typPrm As New TypeC_FormRate_Input
        typPrm.NewAddFlag = NewAdd
        typPrm.KeyDate = KeyDate
        typPrm.KeyCurrencyId = mC_Dollar
        typPrm.InputDate = InputDate
        typPrm.InputRate = Rate
        Return Control_FormRate_Input(typPrm)
    End Function

#End Region

#Region "環境設定・休日"

    <Fact>
    Public Sub OptionsSavedAndTheMainWindowFollows()
        Book.OpenBook()
        SaveOptions(4, 25, FirstDayOfWeek.Monday, "創立記念日", 4, 30)

        Assert.Equal(4, gtypCommonSetting.FirstMonthOfYear)
        Assert.Equal(25, gtypCommonSetting.FirstDayOfMonth)
        Assert.Equal(FirstDayOfWeek.Monday, gtypCommonSetting.FirstDayOfWeek)
        ' The holiday is saved by month and day only, so it is found on 4/30 of 2027 as well.
        Assert.Equal("創立記念日", gstrFncHolidayName(#4/30/2027#))
        ' 週は月曜から
        Assert.Equal(#12/14/2026#, CDate(Control_FormMainTableWeekList(0, #12/16/2026#).TableDate(0)))
    End Sub

    <Fact>
    Public Sub ClosingPeriodMovesWeekAndMonthBounds()
        Book.OpenBook()
        Enter(#11/24/2026#, 50, mC_Food, mC_FoodOther, 100D, "")
        Enter(#11/25/2026#, 50, mC_Food, mC_FoodOther, 200D, "")
        Enter(#12/24/2026#, 50, mC_Food, mC_FoodOther, 300D, "")
        Enter(#12/25/2026#, 50, mC_Food, mC_FoodOther, 400D, "")

        ' 既定（1日始まり、日曜始まり）
        Assert.Equal(2, Control_FormMainInputList(0, #12/10/2026#, True).InputID.Count)
        ' With the defaults, the month of 12/10 is 12/1 to 12/31, which holds the 300 and the 400.
        ' Its week starts on Sunday 12/6.
        Assert.Equal(#12/6/2026#, CDate(Control_FormMainTableWeekList(0, #12/10/2026#).TableDate(0)))

        ' 25日始まり、木曜始まり：12/10 の月度は 11/25～12/24
        SaveOptions(1, 25, FirstDayOfWeek.Thursday, "", 1, 1)
        Dim typMonth As TypeC_FormMainInputList = Control_FormMainInputList(0, #12/10/2026#, True)
        Assert.Equal(2, typMonth.InputID.Count)
        Assert.Contains(#11/25/2026#, typMonth.InputDate.Cast(Of Date)())
        Assert.Contains(#12/24/2026#, typMonth.InputDate.Cast(Of Date)())
        ' 12/10/2026 is itself a Thursday, so the week starts on that day.
        Assert.Equal(#12/10/2026#, CDate(Control_FormMainTableWeekList(0, #12/10/2026#).TableDate(0)))

        ' 月末始まり：12/10 の月度は 11/30～12/30
        SaveOptions(1, 99, FirstDayOfWeek.Sunday, "", 1, 1)
        ' With this setting the month runs from 11/30 to 12/30. That takes 12/24 and 12/25 and
        ' drops 11/24 and 11/25.
        typMonth = Control_FormMainInputList(0, #12/10/2026#, True)
        Assert.Equal(2, typMonth.InputID.Count)
        Assert.Contains(#12/24/2026#, typMonth.InputDate.Cast(Of Date)())
        Assert.Contains(#12/25/2026#, typMonth.InputDate.Cast(Of Date)())
    End Sub

    <Fact>
    Public Sub UserAndNationalHolidaysAreBothFound()
        Book.OpenBook()
        SaveOptions(1, 1, FirstDayOfWeek.Sunday, "Shop Holiday", 12, 16)

        ' 国民の祝日（計算で求める）：成人の日は1月の第2月曜
        Assert.True(isHolidayCheck(#1/11/2027#))
        ' 1/1/2027 is a Friday, so the first Monday is 1/4 and the second is 1/11.
        Assert.Equal("成人の日", gstrFncHolidayName(#1/11/2027#))
        ' 利用者の休日は名前の検索（スケジュールの色分けが使う）で見つかり、国民の祝日には数えない
        Assert.Equal("Shop Holiday", gstrFncHolidayName(#12/16/2026#))
        Assert.False(isHolidayCheck(#12/16/2026#))
        Assert.Equal("", gstrFncHolidayName(#12/17/2026#))
    End Sub

    <Fact>
    Public Sub HolidayDialogAddsAsTheOptionsScreenAsks()
        Book.OpenBook()
        ' The dialog reads these globals when it opens. The month and day lists hold dates already
        ' taken, here 4/30. Id 0 with SelectIndex -1 is the state this test uses for adding.
        gtypCommonFormHoliday.Id = 0
        gtypCommonFormHoliday.Name = ""
        gtypCommonFormHoliday.SelectedHolidayMonth = New ArrayList From {4}
        gtypCommonFormHoliday.SelectedHolidayDay = New ArrayList From {30}
        gtypCommonFormHoliday.SelectIndex = -1

        Using fomHoliday As New FormHoliday
            fomHoliday.Show()
            ' Controls are found by name, searching child controls. Index 0 throws if a name is
            ' missing.
            fomHoliday.Controls.Find("TextBoxName", True)(0).Text = "Shop Holiday"
            CType(fomHoliday.Controls.Find("ComboBoxMonth", True)(0), ComboBox).SelectedIndex = 11
            CType(fomHoliday.Controls.Find("ComboBoxDay", True)(0), ComboBox).SelectedIndex = 15
            CType(fomHoliday.Controls.Find("ButtonOK", True)(0), Button).PerformClick()
        End Using

        ' The OK click writes its result back to the same global. Month index 11 and day index 15
        ' come back as 12 and 16, so both lists start at 1.
        Assert.Equal(0, gtypCommonFormHoliday.Status)
        Assert.Equal("Shop Holiday", gtypCommonFormHoliday.Name)
        Assert.Equal(12, gtypCommonFormHoliday.HolidayMonth)
        Assert.Equal(16, gtypCommonFormHoliday.HolidayDay)
    End Sub

#End Region

#Region "検索・レポート・スケジュール"

    <Fact>
    Public Sub SearchEntriesByKeywordAndPeriod()
        Book.OpenBook()
        Enter(#11/20/2026#, 50, mC_Food, mC_FoodOther, 1200D, "lunch with Ken")
        Enter(#12/3/2026#, 50, mC_Food, mC_FoodOther, 800D, "lunch alone")
        Enter(#12/4/2026#, 50, mC_Food, mC_FoodOther, 500D, "coffee")

        ' Only the 12/3 entry has the keyword inside December. The 11/20 entry is outside the
        ' period, and the 12/4 comment lacks the word.
        Dim typHit As TypeC_FormSearch_InputSearch = Control_FormSearch_InputSearch("lunch", #12/1/2026#, #12/31/2026#)
        Assert.Equal(0, typHit.Status)
        Assert.Equal(1, typHit.InputId.Count)
        Assert.Equal(#12/3/2026#, CDate(typHit.InputDate(0)))
        Assert.Equal(2, Control_FormSearch_InputSearch("lunch", #1/1/2026#, #12/31/2026#).InputId.Count)
        ' MoveSearch is called with the same arguments and only its status is checked.
        Assert.Equal(0, Control_FormSearch_MoveSearch("lunch", #1/1/2026#, #12/31/2026#).Status)
    End Sub

    <Fact>
    Public Sub ReportGivesEachAccountsBalanceOnTheDate()
        Book.OpenBook()
        Enter(#12/1/2026#, 10, mC_Salary, mC_SalaryOther, 250000D, "")
        Enter(#12/10/2026#, 50, mC_Food, mC_FoodOther, 3000D, "")

        ' The cash account starts at 0. Its balance on a date includes entries made on that day:
        ' 250000 on 12/9, then 250000 - 3000 = 247000 on 12/10.
        Dim typReport As TypeC_FormReport_ReportRefresh = Control_FormReport_ReportRefresh(#11/30/2026#)
        Assert.Equal(0, typReport.Status)
        Assert.Equal(0D, CDec(typReport.AccountAmount(typReport.AccountId.IndexOf(mC_Cash))))
        typReport = Control_FormReport_ReportRefresh(#12/9/2026#)
        Assert.Equal(250000D, CDec(typReport.AccountAmount(typReport.AccountId.IndexOf(mC_Cash))))
        typReport = Control_FormReport_ReportRefresh(#12/10/2026#)
        Assert.Equal(247000D, CDec(typReport.AccountAmount(typReport.AccountId.IndexOf(mC_Cash))))
    End Sub

    <Fact>
    Public Sub ScheduleMemosForDaysOfAMonth()
        Book.OpenBook()
        Assert.Equal(0, Control_FormSchedule_CommentUpdate(#12/17/2026#, "Dentist").Status)
        Assert.Equal(0, Control_FormSchedule_CommentUpdate(#12/18/2026#, "Party").Status)
        ' A second update for the same day replaces its memo rather than adding another.
        Assert.Equal(0, Control_FormSchedule_CommentUpdate(#12/17/2026#, "Dentist 10:00").Status)

        Dim typMonth As TypeC_FormSchedule_CalendarRefresh = Control_FormSchedule_CalendarRefresh(#11/30/2026#, #1/10/2027#)
        Assert.Equal(0, typMonth.Status)
        ' 11/30/2026 to 1/10/2027 spans 42 days. Index 0 is 11/30, so index 17 is 12/17, 18 is
        ' 12/18, and 19, a day with no memo, reads as an empty string.
        Assert.Equal(42, typMonth.TableComment.Count)
        Assert.Equal("Dentist 10:00", typMonth.TableComment(17))
        Assert.Equal("Party", typMonth.TableComment(18))
        Assert.Equal("", typMonth.TableComment(19))
    End Sub

#End Region

End Class
