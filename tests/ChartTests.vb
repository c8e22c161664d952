Imports DevExpress.XtraCharts

''' <summary>
''' グラフ画面（FormChart）：グラフの種類ごとに、画面を開いたとき（FormChart_Load → mSubChart_Main）に
''' ModuleControl のグラフ関数から描かれるシリーズと点を、記入した取引と照らす。
''' </summary>
Public Class ChartTests

    ' 標準の費目（LifeData_1）
    Private Const Salary As Integer = 1          '給与
    Private Const Food As Integer = 4            '食費
    Private Const FoodGroceries As Integer = 1   '食費／食料品
    Private Const FoodEatingOut As Integer = 2   '食費／外食
    Private Const Cash As Integer = 1            '現金
    Private Const Bank As Integer = 2            '銀行（OpenBookWithEntries で作る）

    ' 月初（月度開始日 1 日なので月度 = 暦月）
    Private Shared ReadOnly m0 As Date = New Date(Today.Year, Today.Month, 1)
    ''' <summary>
    ''' AddMonths keeps day 1, so m1 and m2 are the first days of the previous two months.
    ''' </summary>
    Private Shared ReadOnly m1 As Date = m0.AddMonths(-1)
    Private Shared ReadOnly m2 As Date = m0.AddMonths(-2)

    ''' <summary>
    ''' Goods, shop and comment are left empty. The debit date equals the entry date, so every entry
    ''' falls on d.
    ''' </summary>
    Private Shared Sub Entry(ByVal d As Date, ByVal Item1 As Integer, ByVal Item2 As Integer, ByVal BalanceKbn As Integer, ByVal Amount As Decimal, ByVal Account As Integer)
        Dim typIn As New TypeC_FormMainInput_In
        typIn.InputDate = d
        typIn.InputBalanceKbn = BalanceKbn
        typIn.InputItem1 = Item1
        typIn.InputItem2 = Item2
        typIn.InputGoods = ""
        typIn.InputAmount = Amount
        typIn.InputShop = ""
        typIn.InputAccount = Account
        typIn.InputComment = ""
        typIn.InputDebitDate = d
        Assert.Equal(0, Control_FormMainInput(typIn).Status)
    End Sub

    ''' <summary>
    ''' 現金と銀行（初期残高 100,000）の帳簿に 3 か月分の取引：
    ''' 給与 200,000 / 210,000 / 220,000（銀行）、食料品 30,000 と外食 10,000（先月、現金）、
    ''' 食料品 25,000（今月、現金）、先月に銀行から現金へ 100,000。
    ''' 今日の残高は現金 35,000、銀行 630,000、合計 665,000。
    ''' </summary>
    Private Shared Sub OpenBookWithEntries()
        Book.OpenBook()
        Dim typAccount As New TypeC_FormMstAccountDetails_OK
        typAccount.AccountName = "銀行"
        typAccount.AccountKbn = 20
        typAccount.Amount = 100000D
        typAccount.ChartFlag = True
        typAccount.Comment = ""
        Assert.Equal(0, Control_FormMstAccount_Load().Status)
        Assert.Equal(0, Control_FormMstAccountDetails_OK(typAccount).Status)
        Assert.Equal(0, Control_FormMstAccount_OK().Status)

        ' Salaries are balance kind 10, sub-item 1, paid into the bank, one on the first of each
        ' of the last three months.
        Entry(m2, Salary, 1, 10, 200000D, Bank)
        Entry(m1, Salary, 1, 10, 210000D, Bank)
        Entry(m0, Salary, 1, 10, 220000D, Bank)
        ' Last month's food is 40,000 split across two sub-items. This month's is 25,000 groceries
        ' only, all paid in cash.
        Entry(m1, Food, FoodGroceries, 50, 30000D, Cash)
        Entry(m1, Food, FoodEatingOut, 50, 10000D, Cash)
        Entry(m0, Food, FoodGroceries, 50, 25000D, Cash)
        ' The transfer moves 100,000 from the bank to cash on the first of last month, with equal
        ' amounts on both sides.
        Dim typMove As New TypeC_FormMainInputMove_In
        typMove.InputMoveDate = m1
        typMove.InputMoveAccountFrom = Bank
        typMove.InputMoveAccountTo = Cash
        typMove.InputMoveAmountFrom = 100000D
        typMove.InputMoveAmountTo = 100000D
        typMove.InputMoveComment = ""
        Assert.Equal(0, Control_FormMainInputMove(typMove).Status)
    End Sub

    ''' <summary>
    ''' FormMain_Load のグラフ初期設定に Chart を重ねて画面を開き、描かれたシリーズを返す（画面は閉じる）。
    ''' </summary>
    Private Shared Function Draw(ByVal Chart As Integer, Optional ByVal Item1 As Integer = Salary, Optional ByVal Chart2 As ViewType = ViewType.Area, Optional ByVal Period As Integer = 3, Optional ByVal AxisFormat As List(Of NumericFormat) = Nothing) As List(Of Series)
        ' A fresh settings record replaces the global one for each draw, so no chart choice
        ' carries over from an earlier test.
        gtypCommonFormChart = New Type_CommonFormChart
        gtypCommonFormChart.Chart = Chart
        gtypCommonFormChart.Chart2 = Chart2
        gtypCommonFormChart.Period = Period
        gtypCommonFormChart.Item1 = Item1
        gtypCommonFormChart.Palette = Palettes.NatureColors.Name
        gtypCommonFormChart.Legend = True
        ' 画面の処理で起きた例外（利用者には例外の画面になる）も失敗にする
        Dim errors As New List(Of Exception)
        ' Exceptions thrown in form event handlers go to Application.ThreadException instead of
        ' out of Show, so they are collected and asserted empty after Close.
        Dim handler As New Threading.ThreadExceptionEventHandler(Sub(sender, e) errors.Add(e.Exception))
        AddHandler Application.ThreadException, handler
        Try
            Using frm As New FormChart
                frm.Show()
                Dim lst As New List(Of Series)(frm.ChartControlMain.Series)
                ' The cast to XYDiagram needs a chart drawn with axes, so callers pass AxisFormat
                ' only for such charts.
                If AxisFormat IsNot Nothing Then AxisFormat.Add(CType(frm.ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format)
                frm.Close()
                ' The assertion comes after Close, so errors raised while closing also fail the
                ' test.
                Assert.Empty(errors)
                Return lst
            End Using
        Finally
            ' Finally removes the handler even when an assertion throws, so later tests do not add
            ' to this list.
            RemoveHandler Application.ThreadException, handler
        End Try
    End Function

    Private Shared Function Named(ByVal lst As List(Of Series), ByVal Name As String) As Series
        ' Single fails when no series, or more than one, has the name.
        Return lst.Single(Function(s) s.Name = Name)
    End Function

    Private Shared Function Values(ByVal s As Series) As Double()
        Return s.Points().Select(Function(p) p.Value).ToArray()
    End Function

    ''' <summary>点の値（引数で引く）。</summary>
    Private Shared Function ValueAt(ByVal s As Series, ByVal Argument As String) As Double
        Return s.Points().Single(Function(p) p.Key = Argument).Value
    End Function

    ''' <summary>比率グラフの点（引数は「名前 金額」）。</summary>
    Private Shared Function ShareOf(ByVal s As Series, ByVal Name As String) As Double
        ' A pie point's argument is the name, a space and the amount. Matching on the name plus a
        ' space keeps a short name from matching a longer one that starts with it.
        Return s.Points().Single(Function(p) p.Key.StartsWith(Name & " ")).Value
    End Function

    <Fact>
    Public Sub AccountTotalsTrend()
        OpenBookWithEntries()
        Dim lst = Draw(1)
        Dim s As Series = lst.Single()
        Assert.Equal("全ての資産", s.Name)
        Assert.Equal(ViewType.Spline, s.View)
        Dim pts = s.Points()
        ' The first point is the bank's opening 100,000 while cash is still 0. The last point is
        ' today's 35,000 + 630,000 = 665,000.
        Assert.Equal(100000, pts.First().Value)
        Assert.Equal(gstrFncFormatDate8(Today), pts.Last().Key)
        Assert.Equal(665000, pts.Last().Value)
    End Sub

    <Fact>
    Public Sub AccountsStacked()
        OpenBookWithEntries()
        Dim lst = Draw(2)
        Assert.Equal({"現金", "銀行"}, lst.Select(Function(s) s.Name).ToArray())
        Assert.All(lst, Sub(s) Assert.Equal(ViewType.StackedSplineArea, s.View))
        ' Cash: 100,000 transferred in − 30,000 − 10,000 − 25,000 = 35,000. Bank: 100,000 +
        ' 200,000 + 210,000 + 220,000 − 100,000 = 630,000.
        Assert.Equal(35000, Values(Named(lst, "現金")).Last())
        Assert.Equal(630000, Values(Named(lst, "銀行")).Last())
        Assert.Equal(100000, Values(Named(lst, "銀行")).First())
    End Sub

    <Fact>
    Public Sub AccountsWithTotal()
        OpenBookWithEntries()
        Dim lst = Draw(4)
        ' The total series comes after the account series and is drawn as a line over their
        ' stacked areas.
        Assert.Equal({"現金", "銀行", "全ての資産"}, lst.Select(Function(s) s.Name).ToArray())
        Assert.Equal(ViewType.StackedSplineArea, lst(0).View)
        Assert.Equal(ViewType.Spline, lst(2).View)
        Assert.Equal(665000, Values(lst(2)).Last())
        Assert.Equal(35000, Values(lst(0)).Last())
    End Sub

    <Fact>
    Public Sub AccountRatio()
        OpenBookWithEntries()
        Dim s As Series = Draw(11).Single()
        Assert.Equal(ViewType.Pie, s.View)
        ' One point per account, both of them in the chart.
        Assert.Equal(2, s.Points().Count)
        Assert.Equal(35000, ShareOf(s, "現金"))
        Assert.Equal(630000, ShareOf(s, "銀行"))
    End Sub

    <Fact>
    Public Sub AccountLayered100()
        OpenBookWithEntries()
        Dim lst = Draw(12)
        Assert.Equal({"現金", "銀行"}, lst.Select(Function(s) s.Name).ToArray())
        Assert.Equal(630000, Values(Named(lst, "銀行")).Last())
    End Sub

    <Fact>
    Public Sub CategoryRatioThisMonth()
        OpenBookWithEntries()
        Dim s As Series = Draw(31).Single()
        Assert.Equal(ViewType.Pie, s.View)
        ' Only this month's entries count: 220,000 salary and 25,000 groceries. Income and expense
        ' share one pie, summing to 245,000.
        Assert.Equal(220000, ShareOf(s, "給与"))
        Assert.Equal(25000, ShareOf(s, "食費"))
        Assert.Equal(245000, s.Points().Sum(Function(p) p.Value))
    End Sub

    <Fact>
    Public Sub SubItemRatioThisMonth()
        OpenBookWithEntries()
        Dim s As Series = Draw(32, Food).Single()
        Assert.Equal(25000, ShareOf(s, "食料品"))
        ' Eating out has nothing this month but still gets a 0 point, so ShareOf finds it instead
        ' of failing.
        Assert.Equal(0, ShareOf(s, "外食"))
    End Sub

    <Fact>
    Public Sub CategoryTrend()
        OpenBookWithEntries()
        Dim lst = Draw(33)
        Assert.Contains("移動出金", lst.Select(Function(s) s.Name))
        Dim salaries As Series = Named(lst, "給与")
        Assert.Equal(ViewType.StackedSplineArea, salaries.View)
        ' Period 3 gives four monthly points starting three months back, before any entry, so
        ' every category's first value is 0.
        Assert.Equal(gstrFncFormatDate6(m0.AddMonths(-3)), salaries.Points().First().Key)
        Assert.Equal({0R, 200000R, 210000R, 220000R}, Values(salaries))
        ' Food last month is 30,000 + 10,000 = 40,000, and this month 25,000.
        Assert.Equal({0R, 0R, 40000R, 25000R}, Values(Named(lst, "食費")))
        ' 新しく作った口座（銀行）からの振替も集計される
        Assert.Equal({0R, 0R, 100000R, 0R}, Values(Named(lst, "移動出金")))
    End Sub

    <Fact>
    Public Sub SubItemTrend()
        OpenBookWithEntries()
        Dim lst = Draw(34, Food)
        Assert.Equal({0R, 0R, 30000R, 25000R}, Values(Named(lst, "食料品")))
        Assert.Equal({0R, 0R, 10000R, 0R}, Values(Named(lst, "外食")))
    End Sub

    ''' <summary>
    ''' 費目推移で円グラフを選んでから内訳推移に切り替えると、積層面で描かれ、値の軸も金額のまま。
    ''' </summary>
    <Fact>
    Public Sub SubItemTrendAfterAPieShowsAmountsOnTheAxis()
        OpenBookWithEntries()
        Dim formats As New List(Of NumericFormat)
        ' A pie is passed as the second view, but the sub-item trend is still drawn as stacked
        ' areas, and its Y axis format is collected into formats.
        Dim lst = Draw(34, Food, ViewType.Pie, 3, formats)
        Assert.Equal(ViewType.StackedSplineArea, Named(lst, "食料品").View)
        Assert.Equal(NumericFormat.Currency, formats.Single())
    End Sub

    ''' <summary>
    ''' 今月の内訳推移（費目推移も同じ期間）は月度の初日から今日までの日ごとで、明日の点はない。
    ''' </summary>
    <Fact>
    Public Sub ThisMonthTrendEndsToday()
        OpenBookWithEntries()
        ' Period 1 is this month by day, one point for each day from the 1st to today. The first
        ' point holds the 25,000 groceries entered on the 1st.
        Dim s As Series = Named(Draw(34, Food, ViewType.Area, 1), "食料品")
        Assert.Equal(Today.Day, s.Points().Count)
        Assert.Equal(25000, Values(s).First())
    End Sub

    <Fact>
    Public Sub YearOnYearComparison()
        OpenBookWithEntries()
        Dim lst = Draw(41, Food)
        ' Four series, one per year, with the current year's last. Last month is looked up under
        ' m1's own year, so the test holds in January too.
        Assert.Equal(4, lst.Count)
        Assert.All(lst, Sub(s) Assert.Equal(ViewType.Spline, s.View))
        Assert.Equal(String.Format("{0}年度", m0.Year), lst.Last().Name)
        Assert.Equal(25000, ValueAt(Named(lst, String.Format("{0}年度", m0.Year)), String.Format("{0}月", m0.Month)))
        Assert.Equal(40000, ValueAt(Named(lst, String.Format("{0}年度", m1.Year)), String.Format("{0}月", m1.Month)))
    End Sub

    ''' <summary>
    ''' 口座推移を円グラフで見ているときに描き直しても（再表示・期間変更）、軸のない円で止まらない。
    ''' </summary>
    <Fact>
    Public Sub AccountsStackedAsPiesRedraw()
        OpenBookWithEntries()
        Dim lst = Draw(2, Salary, ViewType.Pie)
        Assert.All(lst, Sub(s) Assert.Equal(ViewType.Pie, s.View))
        ' Even with every series drawn as a pie, the bank series still ends at today's 630,000.
        Assert.Equal(630000, Values(Named(lst, "銀行")).Last())
    End Sub

    ''' <summary>
    ''' 「全ての期間」（60 か月）は費目・内訳推移だけが扱う。口座のグラフに切り替えると過去 1 ヵ年になり、空にならない。
    ''' </summary>
    <Fact>
    Public Sub AllPeriodsFallBackToAYearForAccounts()
        OpenBookWithEntries()
        ' The settings are set by hand instead of through Draw because the test reads both the
        ' global record and the form's controls while the form is open.
        gtypCommonFormChart = New Type_CommonFormChart
        gtypCommonFormChart.Chart = 1
        gtypCommonFormChart.Period = 60
        gtypCommonFormChart.Item1 = Salary
        Using frm As New FormChart
            frm.Show()
            ' Loading an account chart with the 60-month period resets Period to 12 and hides the
            ' all-periods menu item.
            Assert.Equal(12, gtypCommonFormChart.Period)
            Assert.Equal("過去1ヵ年", frm.LinkLabelPeriod.Text)
            Assert.False(frm.ToolStripMenuItemPeriodAll.Available)
            ' The first point falls on the first of the month twelve months before m0, formatted
            ' as a full date.
            Assert.Equal(gstrFncFormatDate8(m0.AddMonths(-12)), frm.ChartControlMain.Series(0).Points().First().Key)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AllPeriodsForCategoryTrend()
        OpenBookWithEntries()
        gtypCommonFormChart = New Type_CommonFormChart
        gtypCommonFormChart.Chart = 33
        gtypCommonFormChart.Period = 60
        gtypCommonFormChart.Balance = 1
        gtypCommonFormChart.Item1 = Salary
        Using frm As New FormChart
            frm.Show()
            Assert.Equal("全ての期間", frm.LinkLabelPeriod.Text)
            Dim s As Series = frm.ChartControlMain.Series.Single(Function(x) x.Name = "給与")
            ' From 60 months back to this month inclusive gives 61 monthly points.
            Assert.Equal(61, s.Points().Count)
            Assert.Equal(gstrFncFormatDate6(m0.AddMonths(-60)), s.Points().First().Key)
            ' Across the whole range the salaries sum to 200,000 + 210,000 + 220,000 = 630,000.
            Assert.Equal(630000, Values(s).Sum())
            frm.Close()
        End Using
    End Sub

End Class
