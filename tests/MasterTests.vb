''' <summary>
''' マスタ：口座・品名・お店・費目の一覧画面と詳細画面の controllers（FormMstAccount, FormMstGoods,
''' FormMstShop, FormMstItem とその Details）。一覧画面の Load がトランザクションを始め、OK が確定、
''' キャンセルが取消する。
''' </summary>
Public Class MasterTests

    ''' <summary>
    ''' 新しい口座を口座の詳細画面（FormMstAccountDetails）の OK と同じ値で登録し、その Id を返す。
    ''' </summary>
    Private Shared Function AddAccount(ByVal Name As String, ByVal AccountKbn As Integer, ByVal Amount As Decimal) As Integer
        ' This helper calls only the details OK. The caller must call Control_FormMstAccount_Load
        ' before it and then either OK or Cancel after. The new Id is taken as the largest account
        ' Id, so it relies on a new account getting the highest Id.
        Dim typAccount As New TypeC_FormMstAccountDetails_OK
        typAccount.AccountName = Name
        typAccount.AccountKbn = AccountKbn
        typAccount.Amount = Amount
        typAccount.Comment = ""
        typAccount.ChartFlag = True
        Assert.Equal(0, Control_FormMstAccountDetails_OK(typAccount).Status)
        Return CInt(Model_SelectMaxIdMstAccount().Id)
    End Function

    ''' <summary>
    ''' 口座一覧（FormMstAccount が表示するもの）の口座名。
    ''' </summary>
    Private Shared Function AccountNames() As String()
        Dim typList As TypeC_FormMstAccount_ListViewMainRefresh = Control_FormMstAccount_ListViewMainRefresh()
        Assert.Equal(0, typList.Status)
        ' The list screen returns ArrayLists, so the names are cast to strings for array
        ' comparison.
        Return typList.AccountName.Cast(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' 最初の支出の費目・内訳に、口座・品名・お店を使った記入を 1 件加える（主画面の記入と同じ行）。
    ''' </summary>
    Private Shared Sub AddEntry(ByVal Item1Id As Integer, ByVal Item2Id As Integer, ByVal AccountId As Integer, ByVal GoodsId As Integer, ByVal ShopId As Integer)
        ' The entry is inserted through the model directly, not through a screen. Its only purpose
        ' is to reference the given account, item, sub-item, goods and shop, so that the delete
        ' checks find them in use.
        Dim typEntry As New TypeM_InsertTrnBalance
        typEntry.Id = 1
        typEntry.BalanceDate = Today
        ' 50 is the expense kind, the same value MainTests names BalanceKbnExpense.
        typEntry.BalanceKbn = 50
        typEntry.Item1Id = Item1Id
        typEntry.Item2Id = Item2Id
        typEntry.GoodsId = GoodsId
        typEntry.ShopId = ShopId
        typEntry.Amount = 200D
        typEntry.AccountIdFrom = AccountId
        typEntry.DebitDate = Today
        typEntry.Comment = ""
        Assert.Equal(0, Model_InsertTrnBalance(typEntry).Status)
    End Sub

    <Fact>
    Public Sub AccountIsAddedChangedMovedAndDeleted()
        Book.OpenBook()
        ' The default account from the settings is the cash account that the book starts with.
        Dim intCash As Integer = gtypCommonSetting.DefaultAccount
        ' Load starts the transaction that stays open through the add, change, sort and delete
        ' steps, until the OK near the end.
        Assert.Equal(0, Control_FormMstAccount_Load().Status)

        Dim intBank As Integer = AddAccount("銀行", 20, 50000D)

        ' カード：締日 20 日、翌月 27 日に銀行から引落、休日は翌日に。残高は符号を変えて持つ。
        Dim typCard As New TypeC_FormMstAccountDetails_OK
        typCard.AccountName = "カード"
        typCard.AccountKbn = 30
        typCard.Amount = -3000D
        typCard.CurrencyId = 0
        typCard.Comment = ""
        typCard.ChartFlag = True
        typCard.AutoInput = True
        typCard.CloseDay = 20
        typCard.DebitAccountId = intBank
        typCard.DebitMonth = 1
        typCard.DebitDay = 27
        typCard.DebitHoliday = 3
        Assert.Equal(0, Control_FormMstAccountDetails_OK(typCard).Status)
        Dim intCard As Integer = CInt(Model_SelectMaxIdMstAccount().Id)
        ' The list shows accounts in the order they were added, after the cash account the book
        ' starts with.
        Assert.Equal({"現金", "銀行", "カード"}, AccountNames())

        ' 変更：詳細画面が読んだ値に残高だけ変えて戻す
        Dim typLoad As TypeC_FormMstAccountDetails_Load = Control_FormMstAccountDetails_Load(intCard)
        Assert.Equal(0, typLoad.Status)
        Assert.Equal(20, typLoad.CloseDay)
        Assert.Equal(intBank, typLoad.DebitAccountId)
        Assert.Equal(27, typLoad.DebitDay)
        Assert.Equal(3, typLoad.DebitHoliday)
        typCard.AccountId = intCard
        typCard.AssetsId = typLoad.AssetsId
        typCard.Amount = -1000D
        Assert.Equal(0, Control_FormMstAccountDetails_OK(typCard).Status)

        ' 上へ（カードと銀行を入れ替え）
        Dim typSort As New TypeC_FormMstAccount_Sort
        typSort.AccountFromId = intCard
        typSort.AccountToId = intBank
        Assert.Equal(0, Control_FormMstAccount_Sort(typSort).Status)
        Assert.Equal({"現金", "カード", "銀行"}, AccountNames())

        ' 使われていない口座は削除できる
        Dim intTemp As Integer = AddAccount("一時", 10, 0D)
        Assert.Equal(0, Control_FormMstAccount_Delete(intTemp).Status)
        Assert.Equal(0, Control_FormMstAccount_OK().Status)

        ' 確定後：一覧と残高（主画面の前残の元）
        Dim typList As TypeC_FormMstAccount_ListViewMainRefresh = Control_FormMstAccount_ListViewMainRefresh()
        ' After the commit the order is cash, card, bank; the deleted account and the sort are
        ' both kept.
        Assert.Equal({intCash, intCard, intBank}, typList.Id.Cast(Of Integer)().ToArray())
        ' The card's balance is the -1000 from the change, not the -3000 it was created with.
        ' AutoInputKbn is 1 because the card was saved with AutoInput set.
        Assert.Equal(-1000D, CDec(Model_SelectAccountCash(intCard, #1/1/0100#).Amount))
        Assert.Equal(50000D, CDec(Model_SelectAccountCash(intBank, #1/1/0100#).Amount))
        Assert.Equal(1, Model_SelectAccountCash(intCard, #1/1/0100#).AutoInputKbn)
    End Sub

    <Fact>
    Public Sub CancelRollsBackTheAccountMaster()
        Book.OpenBook()
        Assert.Equal(0, Control_FormMstAccount_Load().Status)
        AddAccount("銀行", 20, 50000D)
        ' Cancel undoes the bank account added after Load, leaving only cash.
        Assert.Equal(0, Control_FormMstAccount_Cancel().Status)

        Assert.Equal({"現金"}, AccountNames())
    End Sub

    <Fact>
    Public Sub GoodsIsAddedChangedMovedAndDeleted()
        Book.OpenBook()
        Dim typLoad As TypeC_FormMstGoods_Load = Control_FormMstGoods_Load()
        Assert.Equal(0, typLoad.Status)
        ' 支出の最初の費目と、その内訳（(その他) の次）
        Dim intItem1 As Integer = CInt(Model_SelectMstitem1List(50).Id(0))
        Dim typItem2 As TypeC_FormMstGoods_AssistItem2 = Control_FormMstGoods_AssistItem2(intItem1)
        Dim intItem2 As Integer = CInt(typItem2.Id(1))
        Dim intOther As Integer = CInt(typItem2.Id(2))

        ' Both goods go under the same item and sub-item, so the list below shows them in
        ' insertion order.
        For Each strName As String In {"米", "パン"}
            Dim typGoods As New TypeC_FormMstGoodsDetails_OK
            typGoods.Item1Id = intItem1
            typGoods.Item2Id = intItem2
            typGoods.Name = strName
            typGoods.HighAmount = 2500D
            typGoods.BottomAmount = 1800D
            typGoods.Amount = 2000D
            typGoods.Comment = ""
            Assert.Equal(0, Control_FormMstGoodsDetails_OK(typGoods).Status)
        Next
        Dim typList As TypeC_FormMstGoods_ListViewMainRefresh = Control_FormMstGoods_ListViewMainRefresh(intItem1, intItem2)
        Assert.Equal({"米", "パン"}, typList.Name.Cast(Of String)().ToArray())
        Assert.Equal(1800D, CDec(typList.BottomAmount(0)))
        ' The Ids are read before the sort and the change. Later steps address goods by Id, not by
        ' position.
        Dim intRice As Integer = CInt(typList.Id(0))
        Dim intBread As Integer = CInt(typList.Id(1))

        ' 上へ
        Dim typSort As New TypeC_FormMstGoods_Sort
        typSort.FromId = intBread
        typSort.ToId = intRice
        Assert.Equal(0, Control_FormMstGoods_Sort(typSort).Status)
        Assert.Equal({"パン", "米"}, Control_FormMstGoods_ListViewMainRefresh(intItem1, intItem2).Name.Cast(Of String)().ToArray())

        ' 変更：別の内訳へ移し、高値を変える
        Dim typChange As New TypeC_FormMstGoodsDetails_OK
        typChange.GoodsId = intBread
        typChange.Item1Id = intItem1
        typChange.Item2Id = intOther
        typChange.Name = "パン"
        typChange.HighAmount = 350D
        typChange.BottomAmount = 150D
        typChange.Amount = 200D
        typChange.Comment = ""
        Assert.Equal(0, Control_FormMstGoodsDetails_OK(typChange).Status)
        Assert.Equal({"米"}, Control_FormMstGoods_ListViewMainRefresh(intItem1, intItem2).Name.Cast(Of String)().ToArray())
        Assert.Equal(350D, CDec(Control_FormMstGoods_ListViewMainRefresh(intItem1, intOther).HighAmount(0)))

        Assert.Equal(0, Control_FormMstGoods_Delete(intRice).Status)
        Assert.Equal(0, Control_FormMstGoods_OK().Status)
        ' Rice was the last goods under the first sub-item, so after the delete and commit that
        ' list is empty.
        Assert.Equal(0, Control_FormMstGoods_ListViewMainRefresh(intItem1, intItem2).Id.Count)
    End Sub

    <Fact>
    Public Sub ShopIsAddedChangedMovedAndDeleted()
        Book.OpenBook()
        Assert.Equal(0, Control_FormMstShop_Load().Status)
        For Each strName As String In {"スーパー", "薬局", "本屋"}
            Dim typShop As New TypeC_FormMstShopDetails_OK
            typShop.Name = strName
            typShop.Comment = ""
            Assert.Equal(0, Control_FormMstShopDetails_OK(typShop).Status)
        Next
        ' This list is read once, and its Ids are used for the rename, the sort and the delete.
        ' The order runs from [スーパー, 薬局, 本屋] to a renamed middle shop, then 本屋 moved up, then the
        ' first shop deleted, ending as [本屋, ドラッグストア].
        Dim typList As TypeC_FormMstShop_ListViewMainRefresh = Control_FormMstShop_ListViewMainRefresh()

        Dim typChange As New TypeC_FormMstShopDetails_OK
        typChange.ShopId = CInt(typList.Id(1))
        typChange.Name = "ドラッグストア"
        typChange.Comment = "駅前"
        Assert.Equal(0, Control_FormMstShopDetails_OK(typChange).Status)

        Dim typSort As New TypeC_FormMstShop_Sort
        typSort.FromId = CInt(typList.Id(2))
        typSort.ToId = CInt(typList.Id(1))
        Assert.Equal(0, Control_FormMstShop_Sort(typSort).Status)
        Assert.Equal(0, Control_FormMstShop_Delete(CInt(typList.Id(0))).Status)
        Assert.Equal(0, Control_FormMstShop_OK().Status)

        typList = Control_FormMstShop_ListViewMainRefresh()
        Assert.Equal({"本屋", "ドラッグストア"}, typList.Name.Cast(Of String)().ToArray())
        Assert.Equal("駅前", CStr(typList.Comment(1)))
    End Sub

    <Fact>
    Public Sub ShopScreenCommitsOnlyOnOk()
        Book.OpenBook()
        Dim typShop As New TypeC_FormMstShopDetails_OK
        typShop.Name = "スーパー"
        typShop.Comment = ""

        ' 閉じるボタン（OK 以外）で閉じると取消
        Using frmShop As New FormMstShop
            frmShop.Show()
            Assert.Equal(0, Control_FormMstShopDetails_OK(typShop).Status)
            frmShop.Close()
        End Using
        Assert.Equal(1, gtypCommonFormMstShop.Status)
        Assert.Equal(0, Control_FormMstShop_ListViewMainRefresh().Id.Count)

        ' The same record is sent again; its ShopId was never set, so it adds a new shop. Clicking
        ' OK commits it and sets the status to 0.
        Using frmShop As New FormMstShop
            frmShop.Show()
            Assert.Equal(0, Control_FormMstShopDetails_OK(typShop).Status)
            frmShop.ButtonOk.PerformClick()
        End Using
        Assert.Equal(0, gtypCommonFormMstShop.Status)
        Assert.Equal({"スーパー"}, Control_FormMstShop_ListViewMainRefresh().Name.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub GoodsDialogSavesUnderTheCategoryItWasGiven()
        Book.OpenBook()
        Dim intItem1 As Integer = CInt(Model_SelectMstitem1List(50).Id(0))
        Dim intItem2 As Integer = CInt(Control_FormMstGoods_AssistItem2(intItem1).Id(1))
        Assert.Equal(0, Control_FormMstGoods_Load().Status)

        ' 一覧画面が選んでいる費目・内訳に新しい品名を登録する
        gtypCommonFormMstGoodsDetails.GoodsId = 0
        gtypCommonFormMstGoodsDetails.Item1Id = intItem1
        gtypCommonFormMstGoodsDetails.Item2Id = intItem2
        Using frmDetails As New FormMstGoodsDetails
            frmDetails.Show()
            frmDetails.TextBoxName.Text = "牛乳"
            frmDetails.ButtonOK.PerformClick()
        End Using
        Assert.Equal(0, gtypCommonFormMstGoodsDetails.Status)
        ' The details OK only records the goods; the goods list OK commits the transaction begun
        ' by the Load above.
        Assert.Equal(0, Control_FormMstGoods_OK().Status)

        Assert.Equal({"牛乳"}, Control_FormMstGoods_ListViewMainRefresh(intItem1, intItem2).Name.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub CategoryAndSubItemAreAddedChangedMovedAndDeleted()
        Book.OpenBook()
        Assert.Equal(0, Control_FormMstItem_Load().Status)

        ' 収入の費目を追加すると、(その他) の内訳が付く
        Dim typItem1 As New TypeC_FormMstItem1Details_OK
        typItem1.ItemName = "副業"
        typItem1.ItemBalanceKbn = 10
        typItem1.ItemComment = ""
        typItem1.ItemChartFlag = True
        Assert.Equal(0, Control_FormMstItem1Details_OK(typItem1).Status)
        Dim typIncome As TypeC_FormMstItem_ListBoxItem1Refresh = Control_FormMstItem_ListBoxItem1Refresh()
        Dim intLast As Integer = typIncome.SyunyuId.Count - 1
        Assert.Equal("副業", CStr(typIncome.SyunyuItemName(intLast)))
        Dim intSide As Integer = CInt(typIncome.SyunyuId(intLast))

        ' 名前の変更と、上へ
        typItem1.ItemId = intSide
        typItem1.ItemName = "副収入"
        Assert.Equal(0, Control_FormMstItem1Details_OK(typItem1).Status)
        Dim typSort1 As New TypeC_FormMstItem1_Sort
        typSort1.FromId = intSide
        ' Sorting toward the item just above it moves the new item up by one, which is why it is
        ' then found at intLast - 1.
        typSort1.ToId = CInt(typIncome.SyunyuId(intLast - 1))
        Assert.Equal(0, Control_FormMstItem1_Sort(typSort1).Status)
        typIncome = Control_FormMstItem_ListBoxItem1Refresh()
        Assert.Equal("副収入", CStr(typIncome.SyunyuItemName(intLast - 1)))

        ' 内訳：追加 2 件、変更、上へ、削除
        For Each strName As String In {"原稿", "家庭教師"}
            Dim typItem2 As New TypeC_FormMstItem2Details_OK
            typItem2.Item1Id = intSide
            typItem2.ItemName = strName
            typItem2.ItemComment = ""
            typItem2.ItemChartFlag = True
            Assert.Equal(0, Control_FormMstItem2Details_OK(typItem2).Status)
        Next
        Dim typSub As TypeC_FormMstItem_ListBoxItem2Refresh = Control_FormMstItem_ListBoxItem2Refresh(intSide)
        Assert.Equal({"(その他)", "原稿", "家庭教師"}, typSub.ItemName.Cast(Of String)().ToArray())
        ' (その他) は変更も削除もできない（W129/W130）
        Assert.Equal(1, Control_FormMstItem_Item2Check(CInt(typSub.Item3Id(0))).Status)
        Assert.Equal(0, Control_FormMstItem_Item2Check(CInt(typSub.Item3Id(1))).Status)

        ' Item3Id values are record Ids, not positions, so the Ids read before the rename and the
        ' sort still address the same sub-items. 原稿 is renamed 執筆, 家庭教師 is moved above it, and
        ' then 執筆 is deleted.
        Dim typChange As New TypeC_FormMstItem2Details_OK
        typChange.Item3Id = CInt(typSub.Item3Id(1))
        typChange.Item1Id = intSide
        typChange.ItemName = "執筆"
        typChange.ItemComment = ""
        Assert.Equal(0, Control_FormMstItem2Details_OK(typChange).Status)
        Dim typSort2 As New TypeC_FormMstItem2_Sort
        typSort2.FromId = CInt(typSub.Item3Id(2))
        typSort2.ToId = CInt(typSub.Item3Id(1))
        Assert.Equal(0, Control_FormMstItem2_Sort(typSort2).Status)
        Assert.Equal(0, Control_FormMstItem_Item2Delete(CInt(typSub.Item3Id(1))).Status)
        Assert.Equal({"(その他)", "家庭教師"}, Control_FormMstItem_ListBoxItem2Refresh(intSide).ItemName.Cast(Of String)().ToArray())

        ' 内訳を別の費目（給与）に移すと、移した先の内訳の番号の続きになる
        Dim intSalary As Integer = CInt(typIncome.SyunyuId(0))
        ' The change record is reused. Pointing it at 家庭教師 with a different Item1Id moves that
        ' sub-item to the salary item.
        typChange.Item3Id = CInt(typSub.Item3Id(2))
        typChange.Item1Id = intSalary
        typChange.ItemName = "家庭教師"
        Assert.Equal(0, Control_FormMstItem2Details_OK(typChange).Status)
        Dim intItem2Ids() As Integer = Model_SelectMstitem2List(intSalary).Item2Id.Cast(Of Integer)().ToArray()
        ' After the move no Item2Id under the salary item is duplicated; Item2Id is numbered
        ' within its item, unlike the Item3Id record key.
        Assert.Equal(intItem2Ids.Length, intItem2Ids.Distinct().Count())

        ' 費目の削除は内訳ごと
        Assert.Equal(0, Control_FormMstItem_Item1Delete(intSide).Status)
        Assert.Equal(0, Control_FormMstItem_OK().Status)
        Assert.DoesNotContain("副収入", Control_FormMstItem_ListBoxItem1Refresh().SyunyuItemName.Cast(Of String)())
        Assert.Equal(0, Control_FormMstItem_ListBoxItem2Refresh(intSide).Item3Id.Count)
    End Sub

    <Fact>
    Public Sub MastersUsedByAnEntryAreNotDeleted()
        Book.OpenBook()
        Dim intCash As Integer = gtypCommonSetting.DefaultAccount
        Dim intItem1 As Integer = CInt(Model_SelectMstitem1List(50).Id(0))
        Dim typSub As TypeC_FormMstItem_ListBoxItem2Refresh = Control_FormMstItem_ListBoxItem2Refresh(intItem1)
        ' The row key (Item3Id) is used for the sub-item delete. The per-item number (Item2Id) is
        ' what goods and entries store. The sub-item count is saved to show later that none was
        ' removed.
        Dim intItem2Row As Integer = CInt(typSub.Item3Id(1))
        Dim intItem2 As Integer = Model_SelectMstItem2(intItem2Row).Item2Id
        Dim intSubCount As Integer = typSub.Item3Id.Count

        ' 品名とお店を登録して確定
        Assert.Equal(0, Control_FormMstGoods_Load().Status)
        Dim typGoods As New TypeC_FormMstGoodsDetails_OK
        typGoods.Item1Id = intItem1
        typGoods.Item2Id = intItem2
        typGoods.Name = "牛乳"
        typGoods.Comment = ""
        Assert.Equal(0, Control_FormMstGoodsDetails_OK(typGoods).Status)
        Assert.Equal(0, Control_FormMstGoods_OK().Status)
        Dim intGoods As Integer = CInt(Control_FormMstGoods_ListViewMainRefresh(intItem1, intItem2).Id(0))
        Assert.Equal(0, Control_FormMstShop_Load().Status)
        Dim typShop As New TypeC_FormMstShopDetails_OK
        typShop.Name = "スーパー"
        typShop.Comment = ""
        Assert.Equal(0, Control_FormMstShopDetails_OK(typShop).Status)
        Assert.Equal(0, Control_FormMstShop_OK().Status)
        Dim intShop As Integer = CInt(Control_FormMstShop_ListViewMainRefresh().Id(0))

        AddEntry(intItem1, intItem2, intCash, intGoods, intShop)

        ' それぞれの画面が警告を出す状態 1（W106, W108, W107, W109, W110）
        Assert.Equal(1, Control_FormMstAccount_Delete(intCash).Status)
        Assert.Equal(1, Control_FormMstGoods_Delete(intGoods).Status)
        Assert.Equal(1, Control_FormMstShop_Delete(intShop).Status)
        Assert.Equal(1, Control_FormMstItem_Item1Delete(intItem1).Status)
        Assert.Equal(1, Control_FormMstItem_Item2Delete(intItem2Row).Status)
        ' 使われている品名は別の内訳へ移せない（W118）
        typGoods.GoodsId = intGoods
        typGoods.Item2Id = 0
        Assert.Equal(1, Control_FormMstGoodsDetails_OK(typGoods).Status)

        Assert.Equal({"現金"}, AccountNames())
        Assert.Equal(intItem2, Model_SelectMstGoods(intGoods).Item2Id)
        Assert.Equal(1, Control_FormMstShop_ListViewMainRefresh().Id.Count)
        Assert.Equal(intSubCount, Control_FormMstItem_ListBoxItem2Refresh(intItem1).Item3Id.Count)
    End Sub

    <Fact>
    Public Sub CardCannotBeDebitedFromAnotherCard()
        Book.OpenBook()
        Assert.Equal(0, Control_FormMstAccount_Load().Status)
        Dim intCard As Integer = AddAccount("カード", 30, 0D)

        ' 詳細画面の「重複している場合」：状態 1 で W105（引落口座にクレジットの口座を指定できません）
        Dim typCard As New TypeC_FormMstAccountDetails_OK
        typCard.AccountName = "カード2"
        typCard.AccountKbn = 30
        typCard.Comment = ""
        typCard.AutoInput = True
        typCard.DebitAccountId = intCard
        ' The second card names the first card as its debit account, so the details OK returns
        ' status 1 and nothing is added.
        Assert.Equal(1, Control_FormMstAccountDetails_OK(typCard).Status)
        ' The first card shows in the list even though the transaction begun by Load is neither
        ' committed nor cancelled.
        Assert.Equal({"現金", "カード"}, AccountNames())
    End Sub

    <Fact>
    Public Sub DeletingTheDefaultAccountMakesTheFirstOneDefault()
        Book.OpenBook()
        Dim intCash As Integer = gtypCommonSetting.DefaultAccount
        Assert.Equal(0, Control_FormMstAccount_Load().Status)
        Dim intBank As Integer = AddAccount("銀行", 20, 0D)

        ' The default account has no entries here, so it can be deleted.
        Assert.Equal(0, Control_FormMstAccount_Delete(intCash).Status)
        Assert.Equal(0, Control_FormMstAccount_OK().Status)

        ' After the commit the first remaining account, the bank, becomes the default. This holds
        ' both in the shared setting and in the settings stored in the book.
        Assert.Equal(intBank, gtypCommonSetting.DefaultAccount)
        Assert.Equal(intBank, Book.ReadSettings().DefaultAccountId)
    End Sub

End Class
