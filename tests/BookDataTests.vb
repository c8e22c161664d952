''' <summary>
''' 家計簿のデータ：初回起動、家計簿を開くと設定を読むこと、記入と振替の書き込み・読み出し、キーワード検索、
''' そして Jet の書き方（delete *・#日付#・&amp;・FORMAT・BLN.ID/IT2.ID）がそれを送る関数を通ること。
''' </summary>
Public Class BookDataTests

    ''' <summary>An expense on Day in cash under the first expense category, as FormMain's input grid saves it.</summary>
    Private Shared Function Expense(ByVal Day As Date, ByVal Goods As String, ByVal Shop As String, ByVal Amount As Decimal, ByVal Comment As String) As TypeC_FormMainInput_Out
        Dim typIn As New TypeC_FormMainInput_In
        typIn.InputDate = Day
        typIn.InputDebitDate = Day
        typIn.InputBalanceKbn = 50
        ' The category id is the first row of the category list for balance kind 50, so the entry
        ' follows whatever the book's template defines. InputItem2 of 0 then picks the sub-item
        ' row whose ITEM2ID is 0, which EntryIsWrittenAndReadBack looks up in MSTITEM2.
        typIn.InputItem1 = CInt(Model_SelectMstitem1List(50).Id(0))
        typIn.InputItem2 = 0
        typIn.InputGoods = Goods
        typIn.InputShop = Shop
        typIn.InputAmount = Amount
        ' Account 1 is the book's default account, the DefaultAccountId that
        ' OpeningABookReadsItsSettings expects.
        typIn.InputAccount = 1
        typIn.InputComment = Comment
        ' A non-zero Status fails the calling test here, so callers can use the returned ToId
        ' without checking it again.
        Dim typOut As TypeC_FormMainInput_Out = Control_FormMainInput(typIn)
        Assert.Equal(0, typOut.Status)
        Return typOut
    End Function

    <Fact>
    Public Sub FirstStartMakesTheFolderTheListAndTheFirstBook()
        ' Under Mono "My Documents" is $HOME, as the run command sets it.
        Assert.Equal(Environment.GetEnvironmentVariable("HOME"), Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        ' FirstStart closes any open connection and moves an existing book folder aside, so
        ' Control_FormDbSelect_Load starts from no folder at all.
        Dim typList As TypeC_FormDbSelect_Load = BooksTests.FirstStart()

        Assert.Equal(0, typList.Status)
        Assert.True(IO.File.Exists(BooksTests.BookFolder() & "/lifeplus.xml"))
        ' Ids and names come back from the list file as strings, so the expected arrays hold "1"
        ' rather than the number 1.
        Assert.Equal(New Object() {"1"}, typList.Id.ToArray())
        Assert.Equal(New Object() {"マイ家計簿"}, typList.DatabaseName.ToArray())
        ' The auto-start setting holds the id of the book to open at the next start, here the only
        ' book, id 1.
        Assert.Equal(1, typList.SettingAutoStart)
        ' The first book is made from the new-book template, so it asks for a category set when opened.
        gstrCurrentDatabaseFile = typList.FilePath(0) & "\マイ家計簿.mdb"
        ' ReadSettings reads the file named by gstrCurrentDatabaseFile, so the path is set first,
        ' joined with a backslash as the program joins it.
        Assert.True(Book.ReadSettings().InitializeFlag)
    End Sub

    <Fact>
    Public Sub OpeningABookReadsItsSettings()
        Book.OpenBook()
        Dim typSet As New TypeM_UpdateMstGeneral_N1
        typSet.GeneralCode = "OPTION"
        ' The three updates share one transaction on the shared connection, begun before the loop
        ' and committed after it.
        gadoTransaction = gadoConnection.BeginTransaction()
        ' Each pair is an OPTION row id and its new number: 201 gets 4, 202 gets 25 and 203 gets
        ' 2. ReadSettings returns them as the first month of the year, the first day of the month
        ' and the first day of the week.
        For Each intSet As Integer() In {New Integer() {201, 4}, New Integer() {202, 25}, New Integer() {203, 2}}
            typSet.Id = intSet(0)
            typSet.Number1 = intSet(1)
            Assert.Equal(0, Model_UpdateMstGeneral_N1(typSet).Status)
        Next
        gadoTransaction.Commit()

        Dim typRtn As TypeC_FormMain_Load = Book.ReadSettings()
        Assert.Equal(4, typRtn.FirstMonthOfYear)
        Assert.Equal(25, typRtn.FirstDayOfMonth)
        Assert.Equal(2, typRtn.FirstDayOfWeek)
        ' The default account and the initialize flag are not touched above, so they show the
        ' book's own values.
        Assert.Equal(1, typRtn.DefaultAccountId)
        Assert.False(typRtn.InitializeFlag)
    End Sub

    <Fact>
    Public Sub EntryIsWrittenAndReadBack()
        Book.OpenBook()
        Dim typOut As TypeC_FormMainInput_Out = Expense(#12/10/2026#, "りんご", "八百屋", 300D, "朝市")

        ' #date# in the insert; the list reads "BLN.ID" and "IT2.ID", two columns named ID.
        Dim typList As TypeC_FormMainInputList = Control_FormMainInputList(0, #12/10/2026#, False)
        Assert.Equal(0, typList.Status)
        ' Only one entry was written, so the list holds exactly its id.
        Assert.Equal(New Object() {typOut.ToId}, typList.InputID.ToArray())
        Assert.Equal(#12/10/2026#, CDate(typList.InputDate(0)))
        ' InputItem2ID is MSTITEM2's own ID column for the category and ITEM2ID 0 pair, not the 0
        ' that was entered.
        Assert.Equal(Rows("SELECT ID FROM MSTITEM2 WHERE ITEM1ID = " & Model_SelectMstitem1List(50).Id(0) & " AND ITEM2ID = 0"), CStr(typList.InputItem2ID(0)))
        ' CDec turns the stored amount back into 300 for the joined text comparison.
        Assert.Equal("りんご|八百屋|300|朝市", String.Join("|", typList.InputGoods(0), typList.InputShop(0), CDec(typList.InputAmount(0)), typList.InputComment(0)))
    End Sub

    <Fact>
    Public Sub TransferIsWrittenReadBackAndDeleted()
        Book.OpenBook()
        Dim typAccount As New TypeC_FormMstAccountDetails_OK
        typAccount.AccountName = "銀行"
        typAccount.AccountKbn = 20
        typAccount.Comment = ""
        ' The account master goes through its three steps in order: load, add the details, then OK
        ' to save them.
        Assert.Equal(0, Control_FormMstAccount_Load().Status)
        Assert.Equal(0, Control_FormMstAccountDetails_OK(typAccount).Status)
        Assert.Equal(0, Control_FormMstAccount_OK().Status)
        ' None of the account calls returns the new id, so it is read back from MSTACCOUNT by
        ' name.
        Dim intBank As Integer = CInt(Rows("SELECT ID FROM MSTACCOUNT WHERE ACCOUNTNM = '銀行'"))

        Dim typIn As New TypeC_FormMainInputMove_In
        typIn.InputMoveDate = #12/10/2026#
        typIn.InputMoveAccountFrom = 1
        typIn.InputMoveAccountTo = intBank
        typIn.InputMoveAmountFrom = 30000D
        typIn.InputMoveAmountTo = 30000D
        typIn.InputMoveComment = "預け入れ"
        Assert.Equal(0, Control_FormMainInputMove(typIn).Status)

        Dim typList As TypeC_FormMainInputList = Control_FormMainInputList(0, #12/10/2026#, False)
        ' A transfer is not listed among the entries, only in the InputMove lists.
        Assert.Equal(0, typList.InputID.Count)
        Assert.Equal("1|" & intBank & "|30000|30000|預け入れ", String.Join("|", typList.InputMoveAccountFrom(0), typList.InputMoveAccountTo(0), CDec(typList.InputMoveAmountFrom(0)), CDec(typList.InputMoveAmountTo(0)), typList.InputMoveComment(0)))

        ' "delete * from TRNBALANCE where ID = ..." for both rows of the pair.
        Assert.Equal(0, Control_FormMain_ToolStripMenuItemInputMoveDelete_Click(CInt(typList.InputMoveID(0))).Status)
        ' Rows returns COUNT(*) as the text "0"; nothing is left in TRNBALANCE once the pair is
        ' deleted.
        Assert.Equal("0", Rows("SELECT COUNT(*) FROM TRNBALANCE"))
    End Sub

    <Fact>
    Public Sub KeywordSearchFindsGoodsTextAndSkipsEntriesWithoutGoods()
        Book.OpenBook()
        Expense(#12/10/2026#, "りんご", "八百屋", 300D, "")
        ' The second entry has no goods and only a comment. Both dates lie inside the December
        ' search range used below.
        Expense(#12/11/2026#, "", "", 500D, "雑費")

        ' IT1.ITEM1NM&...&GOO.GOODSNM&... LIKE ?: the entry without goods has a Null there.
        Dim typFound As TypeC_FormSearch_InputSearch = Control_FormSearch_InputSearch("りんご", #12/1/2026#, #12/31/2026#)
        Assert.Equal(0, typFound.Status)
        ' Only the entry whose goods text contains the keyword is returned.
        Assert.Equal(New Object() {"りんご"}, typFound.InputGoodsName.ToArray())
        ' FORMAT(BALANCEDATE,'yyyy/mm/dd')
        Assert.Equal(New Object() {"2026/12/10"}, typFound.InputDate.ToArray())

        ' Null counts as empty text, so the entry without goods is still found by its comment.
        Assert.Equal(New Object() {"雑費"}, Control_FormSearch_InputSearch("雑費", #12/1/2026#, #12/31/2026#).InputComment.ToArray())
    End Sub

    ''' <summary>The rows of a query on the current book.</summary>
    Private Shared Function Rows(ByVal Sql As String) As String
        ' Queries go to whichever book gstrCurrentDatabaseFile names, which is the one the test
        ' last opened.
        Return BooksTests.Rows(gstrCurrentDatabaseFile, Sql)
    End Function

End Class
