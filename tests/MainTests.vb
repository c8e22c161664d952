''' <summary>
''' 家計簿の画面（FormMain）の仕事：週・月の集計表、収入・支出の記入と変更・削除、口座間移動、
''' 通貨の異なる口座間移動、集計表の展開状態、集計表の CSV、バックアップと復元、記入の表の費目の選択。
''' 画面が呼ぶ controllers（Control_FormMain*）を、テンプレートから作った帳簿で通す（費目の選択は FormMain の表で）。
''' </summary>
Public Class MainTests

    ' 科目区分
    Private Const BalanceKbnExpense As Integer = 50
    ''' <summary>
    ''' These kind codes are matched against TableBalanceKbn in the summary rows; the transfer-in
    ''' and transfer-out codes tell apart the two sides of one transfer.
    ''' </summary>
    Private Const BalanceKbnMoveIn As Integer = 20
    Private Const BalanceKbnMoveOut As Integer = 60
    ' 口座区分
    Private Const AccountKbnBank As Integer = 20
    Private Const AccountKbnCard As Integer = 30
    ' 通貨（汎用マスタ CURRENCYID）
    Private Const CurrencyYen As Integer = 0
    Private Const CurrencyDollar As Integer = 1
    ' 現金（テンプレートの口座）
    Private Const AccountCash As Integer = 1

    ''' <summary>
    ''' 口座の設定画面で口座を 1 件登録し、画面の初期化（Control_FormMain_Initialize）が返す ID を返す。
    ''' CloseDay を渡すとカード（締め日 CloseDay、翌月 27 日に現金から引落し、休日は移動しない、自動記入）。
    ''' </summary>
    Private Shared Function AddAccount(ByVal Name As String, ByVal AccountKbn As Integer, ByVal CurrencyId As Integer, Optional ByVal CloseDay As Integer = 0) As Integer
        ' The account is saved inside the account list screen's sequence: Load, then the details
        ' OK, then the list OK. Control_FormMain_Initialize is then called so the main screen's
        ' account lists include the new account.
        Dim typAccount As New TypeC_FormMstAccountDetails_OK
        typAccount.AccountName = Name
        typAccount.AccountKbn = AccountKbn
        typAccount.CurrencyId = CurrencyId
        typAccount.Comment = ""
        typAccount.ChartFlag = True
        ' A nonzero CloseDay makes the account an auto-input card that is debited from cash. The
        ' default of 0 leaves all debit fields unset, which is how the bank and dollar accounts
        ' are created.
        If CloseDay <> 0 Then
            typAccount.AutoInput = True
            typAccount.CloseDay = CloseDay
            typAccount.DebitAccountId = AccountCash
            typAccount.DebitMonth = 1
            typAccount.DebitDay = 27
            typAccount.DebitHoliday = 1
        End If
        Assert.Equal(0, Control_FormMstAccount_Load().Status)
        Assert.Equal(0, Control_FormMstAccountDetails_OK(typAccount).Status)
        Assert.Equal(0, Control_FormMstAccount_OK().Status)

        Dim typInit As TypeC_FormMain_Initialize = Control_FormMain_Initialize()
        Assert.Equal(0, typInit.Status)
        ' AssistAccountKeyList and AssistAccountDataList are parallel lists, so the key at the
        ' position of the name is the new account's Id. With duplicate names IndexOf finds the
        ' first one. A missing name gives -1, and the lookup then throws.
        Return CInt(typInit.AssistAccountKeyList(typInit.AssistAccountDataList.IndexOf(Name)))
    End Function

    ''' <summary>
    ''' 収入・支出の表の 1 行を保存する（Id 0 は新規）。費目は支出の最初の費目、内訳はその最初の内訳。
    ''' </summary>
    Private Shared Function Entry(ByVal Id As Integer, ByVal InputDate As Date, ByVal Amount As Decimal, ByVal Account As Integer, Optional ByVal DebitDate As Date = Nothing, Optional ByVal Comment As String = "") As TypeC_FormMainInput_Out
        Dim typIn As New TypeC_FormMainInput_In
        typIn.InputId = Id
        typIn.InputDate = InputDate
        typIn.InputBalanceKbn = BalanceKbnExpense
        typIn.InputItem1 = Food()
        ' The sub-item is entry 1 of the main screen's sub-item list for the Food item, which the
        ' summary above calls its first sub-item.
        typIn.InputItem2 = CInt(Control_FormMain_AssistItem2(typIn.InputItem1).Id(1))
        typIn.InputGoods = ""
        typIn.InputAmount = Amount
        typIn.InputShop = ""
        typIn.InputAccount = Account
        typIn.InputComment = Comment
        ' 引落日の無い行は記入日を送る（画面と同じ）
        typIn.InputDebitDate = If(DebitDate = Nothing, InputDate, DebitDate)
        ' The returned record carries ToId, FromAmount and ToAmount, which the change test reads
        ' to check whether an entry was updated or inserted.
        Dim typOut As TypeC_FormMainInput_Out = Control_FormMainInput(typIn)
        Assert.Equal(0, typOut.Status)
        Return typOut
    End Function

    ''' <summary>
    ''' 口座間移動の表の 1 行を保存する（Id 0 は新規）。
    ''' </summary>
    Private Shared Function Move(ByVal Id As Integer, ByVal MoveDate As Date, ByVal AccountFrom As Integer, ByVal AccountTo As Integer, ByVal AmountFrom As Decimal, ByVal AmountTo As Decimal) As TypeC_FormMainInputMove_Out
        ' The source and target amounts are set separately so that a transfer between currencies
        ' can store both values. Same-currency transfers in these tests pass equal amounts.
        Dim typIn As New TypeC_FormMainInputMove_In
        typIn.InputMoveId = Id
        typIn.InputMoveDate = MoveDate
        typIn.InputMoveAccountFrom = AccountFrom
        typIn.InputMoveAccountTo = AccountTo
        typIn.InputMoveAmountFrom = AmountFrom
        typIn.InputMoveAmountTo = AmountTo
        typIn.InputMoveComment = ""
        Dim typOut As TypeC_FormMainInputMove_Out = Control_FormMainInputMove(typIn)
        Assert.Equal(0, typOut.Status)
        Return typOut
    End Function

    ''' <summary>
    ''' 支出の最初の費目（標準の費目設定では食費）。
    ''' </summary>
    Private Shared Function Food() As Integer
        ' This depends on the order of the expense item list, so sorting the items would change
        ' which Id the tests treat as Food.
        Return CInt(Model_SelectMstitem1List(BalanceKbnExpense).Id(0))
    End Function

    ''' <summary>
    ''' 集計表の行の位置：費目の合計行（Account 0）か、口座間移動の口座の明細行。
    ''' </summary>
    Private Shared Function RowOf(ByVal DataKbn As ArrayList, ByVal BalanceKbn As ArrayList, ByVal Item1Id As ArrayList, ByVal AccountId As ArrayList, ByVal Kbn As Integer, ByVal Item1 As Integer, Optional ByVal Account As Integer = 0) As Integer
        ' This is a linear scan over the summary table's parallel lists, and it returns the first
        ' matching row or -1. With Account 0 it matches a Sum row by item. Otherwise it matches a
        ' Details row by account and ignores Item1, which is why callers pass 0 for Item1. A
        ' result of -1 makes the caller's indexing throw, so a missing row fails the test at the
        ' lookup.
        For i As Integer = 0 To DataKbn.Count - 1
            If Account = 0 Then
                If CInt(DataKbn(i)) = gC_TableDataKbn_Sum And CInt(BalanceKbn(i)) = Kbn And CInt(Item1Id(i)) = Item1 Then Return i
            Else
                If CInt(DataKbn(i)) = gC_TableDataKbn_Details And CInt(BalanceKbn(i)) = Kbn And CInt(AccountId(i)) = Account Then Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The week and month tables expose the same parallel row lists, so both adapters pass them to
    ''' RowOf unchanged.
    ''' </summary>
    Private Shared Function WeekRow(ByVal typWeek As TypeC_FormMainTableWeekList, ByVal Kbn As Integer, ByVal Item1 As Integer, Optional ByVal Account As Integer = 0) As Integer
        Return RowOf(typWeek.TableDataKbn, typWeek.TableBalanceKbn, typWeek.TableItem1Id, typWeek.TableAccountId, Kbn, Item1, Account)
    End Function

    Private Shared Function MonthRow(ByVal typMonth As TypeC_FormMainTableMonthList, ByVal Kbn As Integer, ByVal Item1 As Integer, Optional ByVal Account As Integer = 0) As Integer
        Return RowOf(typMonth.TableDataKbn, typMonth.TableBalanceKbn, typMonth.TableItem1Id, typMonth.TableAccountId, Kbn, Item1, Account)
    End Function

    <Fact>
    Public Sub WeekAndMonthSummaryFollowTheCardDebitDateAndTheClosingDay()
        Book.OpenBook()
        ' 月度は 25 日から、年度は 4 月から、週は月曜日から
        gtypCommonSetting.FirstDayOfMonth = 25
        gtypCommonSetting.FirstMonthOfYear = 4
        gtypCommonSetting.FirstDayOfWeek = FirstDayOfWeek.Monday
        Dim intCard As Integer = AddAccount("カード", AccountKbnCard, CurrencyYen, 10)

        ' 4/12 のカード払いは 5/10 に締まり、翌月 27 日に引き落とされる（画面が引落日の欄に入れる日付）
        Dim datDebit As Date = gdatFncDebitDate(#4/12/2010#, 10, 1, 27, 1)
        Assert.Equal(#6/27/2010#, datDebit)
        Entry(0, #4/12/2010#, 500D, intCard, datDebit)
        ' The entries on 4/24 and 4/25 sit on either side of the month start (the 25th), so the
        ' week and month assertions can show which period each one falls in.
        Entry(0, #4/24/2010#, 1000D, AccountCash)
        Entry(0, #4/25/2010#, 2000D, AccountCash)

        ' 週（4/12 月曜から）：カード払いは記入日の列、月計は 3/25～4/24 の月度
        Dim typWeek As TypeC_FormMainTableWeekList = Control_FormMainTableWeekList(0, #4/14/2010#)
        Assert.Equal(0, typWeek.Status)
        Assert.Equal(#4/12/2010#, CDate(typWeek.TableDate(0)))
        Dim intRow As Integer = WeekRow(typWeek, BalanceKbnExpense, Food())
        Assert.Equal(500D, CDec(typWeek.TableAmountD1(intRow)))
        Assert.Equal(500D, CDec(typWeek.TableWeekAmount(intRow)))
        ' The month total covers 3/25–4/24: the card's 500 plus the cash 1000 makes 1500. The 2000
        ' spent on 4/25 belongs to the next month.
        Assert.Equal(1500D, CDec(typWeek.TableMonthAmount(intRow)))
        ' ProAmountD1 is the negative of the day's single 500 expense.
        Assert.Equal(-500D, typWeek.ProAmountD1)

        ' 2010 年度（4/25 から）の月表：4/25 の支出は 1 か月目、引落しは 6/25～7/24 の 3 か月目
        Dim typMonth As TypeC_FormMainTableMonthList = Control_FormMainTableMonthList(0, #4/25/2010#)
        Assert.Equal(0, typMonth.Status)
        Assert.Equal(#4/25/2010#, CDate(typMonth.TableDate(0)))
        intRow = MonthRow(typMonth, BalanceKbnExpense, Food())
        Assert.Equal(2000D, CDec(typMonth.TableAmountM1(intRow)))
        Assert.Equal(0D, CDec(typMonth.TableAmountM3(intRow)))
        ' No expense falls in month 3, but the card debit on 6/27 appears there twice: as a 500
        ' transfer out of cash and a 500 transfer into the card. The debit is counted as a
        ' transfer in its debit month.
        Assert.Equal(500D, CDec(typMonth.TableAmountM3(MonthRow(typMonth, BalanceKbnMoveOut, 0, AccountCash))))
        Assert.Equal(500D, CDec(typMonth.TableAmountM3(MonthRow(typMonth, BalanceKbnMoveIn, 0, intCard))))

        ' 前年度の月表：4/24 までの支出（カード払いを含む）は 12 か月目
        typMonth = Control_FormMainTableMonthList(0, #4/24/2010#)
        ' 4/24 belongs to the 2009 year, whose twelfth month is 3/25–4/24. That month's Food total
        ' is the card's 500 plus the cash 1000.
        Assert.Equal(1500D, CDec(typMonth.TableAmountM12(MonthRow(typMonth, BalanceKbnExpense, Food()))))
    End Sub

    <Fact>
    Public Sub EntryIsChangedAndDeleted()
        Book.OpenBook()
        Dim intId As Integer = Entry(0, #4/12/2010#, 800D, AccountCash).ToId

        ' 同じ行の金額を変える：前の金額が戻され、新しい金額が入る
        Dim typOut As TypeC_FormMainInput_Out = Entry(intId, #4/12/2010#, 1200D, AccountCash)
        Assert.Equal(intId, typOut.ToId)
        Assert.Equal(800D, typOut.FromAmount)
        Assert.Equal(1200D, typOut.ToAmount)
        Dim typList As TypeC_FormMainInputList = Control_FormMainInputList(0, #4/12/2010#, False)
        ' A count of 1 confirms that the second save changed the row rather than adding another.
        Assert.Equal(1, typList.InputID.Count)
        Assert.Equal(1200D, CDec(typList.InputAmount(0)))

        ' 右クリックの削除
        Dim typDelete As TypeC_FormMain_ToolStripMenuItemInputDelete_Click = Control_FormMain_ToolStripMenuItemInputDelete_Click(intId)
        Assert.Equal(0, typDelete.Status)
        ' The delete reports the amount that was removed, 1200, which is the amount after the
        ' change.
        Assert.Equal(1200D, typDelete.FromAmount)
        Assert.Equal(0, Control_FormMainInputList(0, #4/12/2010#, False).InputID.Count)
        Dim typWeek As TypeC_FormMainTableWeekList = Control_FormMainTableWeekList(0, #4/12/2010#)
        ' The Food sum row must still exist, now at 0, after its only entry is gone; if the row
        ' were missing, WeekRow would return -1 and the indexing would throw.
        Assert.Equal(0D, CDec(typWeek.TableWeekAmount(WeekRow(typWeek, BalanceKbnExpense, Food()))))
    End Sub

    <Fact>
    Public Sub ItemEditorOpensOnTheRowsOwnItemAndSavesOnlyAChoice()
        Book.OpenBook()
        ' The entry is dated Today because the grid search below expects the shown form's input
        ' grid to contain this row.
        Dim intId As Integer = Entry(0, Today, 3200D, AccountCash).ToId
        Dim typBefore As TypeC_FormMainInputList = Control_FormMainInputList(0, Today, False)
        Using frm As New FormMain
            frm.Show()
            Dim grid As DataGridView = frm.DataGridViewInput
            Dim intRow As Integer = -1
            ' Column 0 holds the entry Id as text. If no row matches, intRow stays -1 and setting
            ' CurrentCell then fails.
            For i As Integer = 0 To grid.RowCount - 1
                If CStr(grid(0, i).Value) = CStr(intId) Then intRow = i
            Next
            ' 費目のセルを編集する：コンボボックスは行の費目（食費）で開く
            grid.CurrentCell = grid(2, intRow)
            Assert.True(grid.BeginEdit(True))
            ' Values are compared as strings because the combo box's SelectedValue is a string;
            ' the test also sets it with CStr.
            Assert.Equal(CStr(Food()), CStr(CType(grid.EditingControl, ComboBox).SelectedValue))
            ' 何も選ばずに編集を終えても、帳簿は変わらない
            Assert.True(grid.EndEdit())
            Dim typList As TypeC_FormMainInputList = Control_FormMainInputList(0, Today, False)
            ' Comparing with the list read before the form was opened shows that ending an edit
            ' without a choice rewrites neither the item nor the sub-item.
            Assert.Equal(typBefore.InputItem1(0), typList.InputItem1(0))
            Assert.Equal(typBefore.InputItem2(0), typList.InputItem2(0))

            ' 別の費目（支出の 2 番目）を選ぶと、その費目が保存される
            Dim intOther As Integer = CInt(Model_SelectMstitem1List(BalanceKbnExpense).Id(1))
            Assert.True(grid.BeginEdit(True))
            CType(grid.EditingControl, ComboBox).SelectedValue = CStr(intOther)
            Assert.True(grid.EndEdit())
            ' Index 0 is this entry, the only one dated today that this test adds.
            Assert.Equal(intOther, CInt(Control_FormMainInputList(0, Today, False).InputItem1(0)))
        End Using
    End Sub

    <Fact>
    Public Sub TransferMovesMoneyBetweenAccountsAndIsDeleted()
        Book.OpenBook()
        Dim intBank As Integer = AddAccount("銀行", AccountKbnBank, CurrencyYen)
        Dim typOut As TypeC_FormMainInputMove_Out = Move(0, #4/12/2010#, AccountCash, intBank, 3000D, 3000D)

        Dim typList As TypeC_FormMainInputList = Control_FormMainInputList(0, #4/12/2010#, False)
        Assert.Equal(1, typList.InputMoveID.Count)
        Assert.Equal(AccountCash, CInt(typList.InputMoveAccountFrom(0)))
        Assert.Equal(intBank, CInt(typList.InputMoveAccountTo(0)))

        ' 週の表：現金の移動出金と銀行の移動入金、全口座の残高は変わらない
        Dim typWeek As TypeC_FormMainTableWeekList = Control_FormMainTableWeekList(0, #4/12/2010#)
        ' No week start is set in this test, and it expects 4/12 in the second column, so the
        ' transfer amounts are read from the D2 columns.
        Assert.Equal(#4/12/2010#, CDate(typWeek.TableDate(1)))
        Assert.Equal(3000D, CDec(typWeek.TableAmountD2(WeekRow(typWeek, BalanceKbnMoveOut, 0, AccountCash))))
        Assert.Equal(3000D, CDec(typWeek.TableAmountD2(WeekRow(typWeek, BalanceKbnMoveIn, 0, intBank))))
        ' Over all accounts the transfer out and the transfer in cancel, so ZanAmountD2 and
        ' Zan2AmountD2 are equal.
        Assert.Equal(typWeek.ZanAmountD2, typWeek.Zan2AmountD2)
        ' 口座を絞ると銀行の残高が増える
        typWeek = Control_FormMainTableWeekList(intBank, #4/12/2010#)
        ' Filtered to the bank alone, only the 3000 coming in counts, so the second value is 3000
        ' higher.
        Assert.Equal(typWeek.ZanAmountD2 + 3000D, typWeek.Zan2AmountD2)

        ' The transfer Id comes from the list read right after saving; deleting it leaves no
        ' transfer on that date.
        Dim typDelete As TypeC_FormMain_ToolStripMenuItemInputMoveDelete_Click = Control_FormMain_ToolStripMenuItemInputMoveDelete_Click(CInt(typList.InputMoveID(0)))
        Assert.Equal(0, typDelete.Status)
        Assert.Equal(0, Control_FormMainInputList(0, #4/12/2010#, False).InputMoveID.Count)
    End Sub

    <Fact>
    Public Sub TransferToAForeignCurrencyAccountKeepsBothAmountsAndSumsAtTheRate()
        Book.OpenBook()
        Dim intDollar As Integer = AddAccount("ドル預金", AccountKbnBank, CurrencyDollar)
        ' 為替レート：2010/4/1 から 1 ドル 90 円
        Dim typRate As New TypeC_FormRate_Input
        typRate.KeyCurrencyId = CurrencyDollar
        typRate.InputDate = #4/1/2010#
        typRate.InputRate = 90D
        typRate.NewAddFlag = True
        ' The rate is saved with the same Load, Input, OK sequence that the master screens use; OK
        ' is given two empty lists.
        Assert.Equal(0, Control_FormRate_Load().Status)
        Assert.Equal(0, Control_FormRate_Input(typRate).Status)
        Assert.Equal(0, Control_FormRate_OK(New ArrayList, New ArrayList).Status)

        ' 外貨の入力画面が見せる口座と通貨
        Dim typDialog As TypeC_FormForeingCurrency_Load = Control_FormForeingCurrency_Load(AccountCash, intDollar)
        Assert.Equal(0, typDialog.Status)
        Assert.Equal("ドル預金", typDialog.AccountNameTo)
        Assert.Equal(CurrencyYen, typDialog.CurrencyIdFrom)
        Assert.Equal(CurrencyDollar, typDialog.CurrencyIdTo)

        ' 元金額 9,000 円、先金額 100 ドル
        Move(0, #4/12/2010#, AccountCash, intDollar, 9000D, 100D)
        Dim typList As TypeC_FormMainInputList = Control_FormMainInputList(0, #4/12/2010#, False)
        Assert.Equal(9000D, CDec(typList.InputMoveAmountFrom(0)))
        Assert.Equal(100D, CDec(typList.InputMoveAmountTo(0)))

        ' 集計表は円に換算する：100 ドル × 90 円で、全口座の残高は変わらない
        Assert.Equal(90D, Control_FormMain_TableCalculate(CurrencyDollar, #4/12/2010#).Rate)
        Dim typWeek As TypeC_FormMainTableWeekList = Control_FormMainTableWeekList(0, #4/12/2010#)
        ' The dollar side is shown in yen: 100 × 90 = 9000.
        Assert.Equal(9000D, CDec(typWeek.TableAmountD2(WeekRow(typWeek, BalanceKbnMoveIn, 0, intDollar))))
        Assert.Equal(typWeek.ZanAmountD2, typWeek.Zan2AmountD2)
    End Sub

    <Fact>
    Public Sub ExpandStateIsSaved()
        Book.OpenBook()
        ' SaveAll(0) sets every sum row to one state, and Save(Food, 1) then changes Food alone,
        ' so the loop expects 1 on Food's sum row and 0 on every other sum row.
        Assert.Equal(0, Control_FormMain_TableExpand_SaveAll(0).Status)
        Assert.Equal(0, Control_FormMain_TableExpand_Save(Food(), 1).Status)
        Dim typWeek As TypeC_FormMainTableWeekList = Control_FormMainTableWeekList(0, #4/12/2010#)
        For i As Integer = 0 To typWeek.TableDataKbn.Count - 1
            If CInt(typWeek.TableDataKbn(i)) = gC_TableDataKbn_Sum Then
                Assert.Equal(If(CInt(typWeek.TableItem1Id(i)) = Food(), 1, 0), CInt(typWeek.TableExpand(i)))
            End If
        Next

        ' すべて展開
        Assert.Equal(0, Control_FormMain_TableExpand_SaveAll(1).Status)
        typWeek = Control_FormMainTableWeekList(0, #4/12/2010#)
        For i As Integer = 0 To typWeek.TableDataKbn.Count - 1
            If CInt(typWeek.TableDataKbn(i)) = gC_TableDataKbn_Sum Then
                Assert.Equal(1, CInt(typWeek.TableExpand(i)))
            End If
        Next
    End Sub

    <Fact>
    Public Sub SummaryCsvNamesRowsFromTheMastersAndWritesPlainNumbers()
        Book.OpenBook()
        Dim intFood As Integer = Food()
        Dim typItem2 As TypeC_FormMain_AssistItem2 = Control_FormMain_AssistItem2(intFood)
        Dim grid As New DataGridView
        ' With AllowUserToAddRows off, the grid has no trailing blank row that could be written as
        ' an extra CSV line.
        grid.AllowUserToAddRows = False
        grid.Columns.Add("Item", "費目")
        grid.Columns.Add("D1", "4/12(月)")
        grid.Columns.Add("Week", "週計")
        ' 集計表の行：前残、展開記号つきの費目の合計行、内訳の明細行
        grid.Rows.Add("前残", 154225D, Nothing)
        grid.Rows.Add("　- 食費", 1500D, 1500D)
        grid.Rows.Add("　   食料品", 1500D, 1500D)
        ' These lists line up with the grid rows by index. The first row's kinds are neither Sum
        ' nor Details, and its grid text "前残" is written as it is.
        Dim arrDataKbn As New ArrayList(New Object() {0, gC_TableDataKbn_Sum, gC_TableDataKbn_Details})
        Dim arrBalanceKbn As New ArrayList(New Object() {5, BalanceKbnExpense, BalanceKbnExpense})
        Dim arrItem1 As New ArrayList(New Object() {0, intFood, intFood})
        Dim arrItem2 As New ArrayList(New Object() {0, 0, typItem2.Id(1)})
        Dim strFile As String = IO.Path.Combine(Book.ScratchFolder(), "table.csv")

        Assert.Equal(0, Control_FormMain_CsvTable(grid, False, strFile, arrDataKbn, arrBalanceKbn, arrItem1, arrItem2).Status)

        ' Code page 932 is Shift_JIS. The expected lines show amounts written as plain integers,
        ' 154225 with no separator, and the empty week cell written as an empty last field.
        Dim strLines() As String = IO.File.ReadAllLines(strFile, System.Text.Encoding.GetEncoding(932))
        Assert.Equal(New String() {
            "費目,4/12(月),週計",
            "前残,154225,",
            Model_SelectMstItem1(intFood).ItemName & ",1500,1500",
            CStr(typItem2.ItemName(1)) & ",1500,1500"}, strLines)
    End Sub

    <Fact>
    Public Sub EntryCsvKeepsACommentWithACommaInOneField()
        Book.OpenBook()
        Entry(0, Today, 1500D, AccountCash, Comment:="米, 味噌")
        Dim strFile As String = IO.Path.Combine(Book.ScratchFolder(), "input.csv")
        Using frm As New FormMain
            frm.Show()
            Assert.Equal(0, Control_FormMain_CsvInput(frm.DataGridViewInput, frm.DataGridViewInputMove, strFile, 0).Status)
        End Using

        Dim strLines() As String = IO.File.ReadAllLines(strFile, System.Text.Encoding.GetEncoding(932))
        ' Two lines are expected, with the one entry on the second line.
        Assert.Equal(2, strLines.Length)
        ' The comment containing a comma is written as a single quoted field, so the comma does
        ' not split it into two columns.
        Assert.Contains(",""米, 味噌"",", strLines(1))
    End Sub

    <Fact>
    Public Sub BackupIsRestoredOverLaterEntries()
        Book.OpenBook()
        Entry(0, #4/12/2010#, 700D, AccountCash)
        Dim strBackup As String = IO.Path.Combine(Book.ScratchFolder(), "Test_20100412.bak")
        Assert.Equal(0, Control_FormMain_Backup(strBackup).Status)
        Assert.True(IO.File.Exists(strBackup))

        Entry(0, #4/13/2010#, 900D, AccountCash)
        ' With True as the third argument, the list queried for 4/12 also includes the 4/13 entry,
        ' giving two entries.
        Assert.Equal(2, Control_FormMainInputList(0, #4/12/2010#, True).InputID.Count)

        Assert.Equal(0, Control_FormMain_Restore(strBackup).Status)
        Dim typList As TypeC_FormMainInputList = Control_FormMainInputList(0, #4/12/2010#, True)
        ' After the restore only the 700 entry remains; the 900 entry saved after the backup is
        ' gone.
        Assert.Equal(1, typList.InputID.Count)
        Assert.Equal(700D, CDec(typList.InputAmount(0)))
    End Sub

End Class
