' Controller functions that sit between the master-data screens and the Model_ data functions.
' Detail-screen loads build dropdown lists and current record values, list refreshes pass Model
' list results to the screens, and the shop detail OK inserts or updates a shop row. Load, refresh
' and save functions set Status to 9 first and to 0 only after every step succeeds. The OK and
' Cancel functions instead start at 0 and drop to 9 only on an exception. A screen's Load begins a
' transaction on the shared gadoConnection and keeps it in gadoTransaction, where the matching OK
' commits it or Cancel rolls it back, so Load must run before either of them.
Option Strict Off
Option Explicit On
Imports System.Collections
Partial Module ModuleControl

#Region "店舗一覧画面で使う構造体"
#End Region

#Region "店舗一覧画面で使う機能"
    ''' <summary>
    ''' Saves the shop detail screen. ShopId 0 inserts a new row, and any other value updates the
    ''' existing row. A new shop takes the next id and goes to the end of the show order. An update
    ''' keeps the row's stored show order, so editing a shop never reorders the list. A failed Model
    ''' call exits early, and a failed lookup stops before the insert or update is called.
    ''' </summary>
    Function Control_FormMstShopDetails_OK(ByVal typArg As TypeC_FormMstShopDetails_OK) As TypeC_Common
        Dim typM_Common As TypeM_Common
        Dim typM_SelectMaxIdMstShop As TypeM_SelectMaxIdMstShop
        Dim typM_InsertMstShop As TypeM_InsertMstShop
        Dim typM_SelectMstShop As TypeM_SelectMstShop
        Dim typM_UpdateMstShop As TypeM_UpdateMstShop

        ' Any Exit Function below returns this 9; only the last line of the function sets 0.
        Control_FormMstShopDetails_OK.Status = 9

        If typArg.ShopId = 0 Then '新規
            typM_SelectMaxIdMstShop = Model_SelectMaxIdMstShop() 'Maxの項目IDと表示順を取得
            If typM_SelectMaxIdMstShop.Status = 0 Then
            Else
                Exit Function
            End If

            ' Id and show order are both the current maximum plus one. For example, max id 7 and
            ' max show order 12 give id 8 and show order 13.
            typM_InsertMstShop.Id = typM_SelectMaxIdMstShop.Id + 1
            typM_InsertMstShop.ShopName = typArg.Name
            typM_InsertMstShop.ShowOrder = typM_SelectMaxIdMstShop.ShowOrder + 1
            typM_InsertMstShop.Comment = typArg.Comment

            typM_Common = Model_InsertMstShop(typM_InsertMstShop)
            If typM_Common.Status = 0 Then
            Else
                Exit Function
            End If
        Else '更新
            ' The stored row is read only to carry its ShowOrder into the update. If that read
            ' fails, Model_UpdateMstShop is never called.
            typM_SelectMstShop = Model_SelectMstShop(typArg.ShopId)
            If typM_SelectMstShop.Status = 0 Then
            Else
                Exit Function
            End If

            typM_UpdateMstShop.Id = typArg.ShopId
            typM_UpdateMstShop.Name = typArg.Name
            typM_UpdateMstShop.ShowOrder = typM_SelectMstShop.ShowOrder

            typM_UpdateMstShop.Comment = typArg.Comment
            typM_Common = Model_UpdateMstShop(typM_UpdateMstShop)
            If typM_Common.Status = 0 Then
            Else
                Exit Function
            End If
        End If

        Control_FormMstShopDetails_OK.Status = 0
    End Function
#End Region

#Region "勘定マスタの詳細画面で使う"
#End Region

#Region "勘定マスタの詳細画面で使う"
    ''' <summary>
    ''' Builds everything the account detail screen needs. It first fills the dropdown lists from
    ''' the general master groups and the account list. Then, only for a nonzero AccountId, it fills
    ''' the account's stored values from the account master and its cash record. Each Model call
    ''' must return Status 0, or 0 or 1 for the account list; otherwise the function exits with
    ''' Status 9 and only the lists filled so far.
    ''' </summary>
    Function Control_FormMstAccountDetails_Load(ByVal AccountId As Integer) As TypeC_FormMstAccountDetails_Load
        Dim typM_SelectAccountCash As TypeM_SelectAccountCash
        Dim typM_SelectAccountList As TypeM_SelectAccountList
        Dim typM_SelectMstAccount As TypeM_SelectMstAccount
        Dim typM_SelectMstGeneralList As TypeM_SelectMstGeneralList
        Dim i As Integer

        ' These lists start empty, so an early exit still returns real ArrayLists. Later
        ' assignments replace these objects rather than filling them.
        Control_FormMstAccountDetails_Load.AssistAccountKbn = New ArrayList
        Control_FormMstAccountDetails_Load.AssistAccountKbnName = New ArrayList
        Control_FormMstAccountDetails_Load.AssistCloseDay = New ArrayList
        Control_FormMstAccountDetails_Load.AssistCloseDayName = New ArrayList

        Control_FormMstAccountDetails_Load.AssistDebitAccountId = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitAccountName = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitCurrencyId = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitDay = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitDayName = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitHolidayKey = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitHolidayName = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitMonthKey = New ArrayList
        Control_FormMstAccountDetails_Load.AssistDebitMonthName = New ArrayList

        Control_FormMstAccountDetails_Load.Status = 9

        '■アシスト用のデータを取得する

        '勘定区分を取得
        typM_SelectMstGeneralList = Model_SelectMstGeneralList("ACCOUNTKBN")
        If typM_SelectMstGeneralList.Status = 0 Then
        Else
            Exit Function
        End If
        Control_FormMstAccountDetails_Load.AssistAccountKbn = typM_SelectMstGeneralList.Id
        Control_FormMstAccountDetails_Load.AssistAccountKbnName = typM_SelectMstGeneralList.Name

        '締日アシストを取得する。DEBITDAYもここでいれる。とりあえず。。
        typM_SelectMstGeneralList = Model_SelectMstGeneralList("DAY")
        If typM_SelectMstGeneralList.Status = 0 Then
        Else
            Exit Function
        End If
        Control_FormMstAccountDetails_Load.AssistCloseDay = typM_SelectMstGeneralList.Id
        Control_FormMstAccountDetails_Load.AssistCloseDayName = typM_SelectMstGeneralList.Name

        ' The close-day and debit-day fields now reference the same two ArrayList objects from the
        ' DAY group, so a change made through one field shows through the other.
        Control_FormMstAccountDetails_Load.AssistDebitDay = typM_SelectMstGeneralList.Id
        Control_FormMstAccountDetails_Load.AssistDebitDayName = typM_SelectMstGeneralList.Name

        '通貨を取得する
        typM_SelectMstGeneralList = Model_SelectMstGeneralList("CURRENCYID")
        If typM_SelectMstGeneralList.Status = 0 Then
        Else
            Exit Function
        End If
        Control_FormMstAccountDetails_Load.AssistCurrencyKey = typM_SelectMstGeneralList.Id
        Control_FormMstAccountDetails_Load.AssistCurrencyName = typM_SelectMstGeneralList.Name

        typM_SelectAccountList = Model_SelectAccountList() '借方科目を取得。自己参照方式だと新規登録時に設定できないので今のテーブル構成ではこういう作りにするしかない
        ' Status 1 is accepted as well as 0, and the lists that result carries are used as they
        ' are. Any other status aborts.
        If typM_SelectAccountList.Status = 0 Or typM_SelectAccountList.Status = 1 Then
        Else
            Exit Function
        End If

        ' For a new account every account is offered as a debit account, and the result fields
        ' reference the Model's lists directly.
        If AccountId = 0 Then
            Control_FormMstAccountDetails_Load.AssistDebitAccountId = typM_SelectAccountList.Id
            Control_FormMstAccountDetails_Load.AssistDebitAccountName = typM_SelectAccountList.AccountName
            Control_FormMstAccountDetails_Load.AssistDebitCurrencyId = typM_SelectAccountList.CurrencyId
        Else '自分は含まない
            ' For an existing account, the account itself is left out. The three parallel lists
            ' are copied item by item so they stay index-aligned. For example, Ids 1, 2, 3 with
            ' AccountId 2 give 1 and 3, each with its own name and currency.
            For i = 0 To typM_SelectAccountList.Id.Count - 1
                'AccountIdと異なる場合に追加
                If typM_SelectAccountList.Id(i) = AccountId Then
                Else
                    Control_FormMstAccountDetails_Load.AssistDebitAccountId.Add(typM_SelectAccountList.Id(i))
                    Control_FormMstAccountDetails_Load.AssistDebitAccountName.Add(typM_SelectAccountList.AccountName(i))
                    Control_FormMstAccountDetails_Load.AssistDebitCurrencyId.Add(typM_SelectAccountList.CurrencyId(i))
                End If
            Next i
        End If

        '引き落とし月
        typM_SelectMstGeneralList = Model_SelectMstGeneralList("DEBITMONTH")
        If typM_SelectMstGeneralList.Status = 0 Then
        Else
            Exit Function
        End If
        Control_FormMstAccountDetails_Load.AssistDebitMonthKey = typM_SelectMstGeneralList.Id
        Control_FormMstAccountDetails_Load.AssistDebitMonthName = typM_SelectMstGeneralList.Name

        '休日設定
        typM_SelectMstGeneralList = Model_SelectMstGeneralList("HOLIDAYKBN")
        If typM_SelectMstGeneralList.Status = 0 Then
        Else
            Exit Function
        End If
        Control_FormMstAccountDetails_Load.AssistDebitHolidayKey = typM_SelectMstGeneralList.Id
        Control_FormMstAccountDetails_Load.AssistDebitHolidayName = typM_SelectMstGeneralList.Name

        '勘定マスタのAccountId=0が指定された場合は新規追加か詳細表示なのでマスタの値をセットする必要はない
        If AccountId = 0 Then
            ' This early return comes after all five general lists and the account list are
            ' loaded, so a new-account screen still has full dropdowns.
            Control_FormMstAccountDetails_Load.Status = 0
            Exit Function
        End If

        '■アシスト以外で必要なデータを取得する
        '勘定マスタテーブルより勘定を取得
        typM_SelectMstAccount = Model_SelectMstAccount(AccountId)
        If typM_SelectMstAccount.Status = 0 Then
        Else
            Exit Function
        End If

        '銀行勘定Monthテーブルより勘定を取得
        typM_SelectAccountCash = Model_SelectAccountCash(AccountId, #1/1/0100#)
        If typM_SelectAccountCash.Status = 0 Then
        Else
            Exit Function
        End If

        ' The id, name, kind and comment come from the account master. Currency, amount and all
        ' debit settings come from the cash record. Both reads have already succeeded before any
        ' of these fields is set.
        Control_FormMstAccountDetails_Load.AccountId = typM_SelectMstAccount.Id
        Control_FormMstAccountDetails_Load.AssetsId = typM_SelectAccountCash.AssetsId

        Control_FormMstAccountDetails_Load.AccountName = typM_SelectMstAccount.AccountName
        Control_FormMstAccountDetails_Load.AccountKbn = typM_SelectMstAccount.AccountKbn
        Control_FormMstAccountDetails_Load.CurrencyId = typM_SelectAccountCash.CurrencyId
        ' CDec turns Amount into a Decimal for the screen and throws if the value cannot be
        ' converted.
        Control_FormMstAccountDetails_Load.AccountAmount = CDec(typM_SelectAccountCash.Amount)

        Control_FormMstAccountDetails_Load.Comment = typM_SelectMstAccount.Comment
        ' Any nonzero ChartFlag counts as True here, so 2 gives True. The item screens treat only
        ' 1 as True.
        If typM_SelectMstAccount.ChartFlag = 0 Then
            Control_FormMstAccountDetails_Load.ChartFlag = False
        Else
            Control_FormMstAccountDetails_Load.ChartFlag = True
        End If

        ' Same rule as ChartFlag: 0 gives False and every other value gives True.
        If typM_SelectAccountCash.AutoInputKbn = 0 Then
            Control_FormMstAccountDetails_Load.AutoKbn = False
        Else
            Control_FormMstAccountDetails_Load.AutoKbn = True
        End If
        Control_FormMstAccountDetails_Load.CloseDay = typM_SelectAccountCash.CloseDay

        Control_FormMstAccountDetails_Load.DebitAccountId = typM_SelectAccountCash.DebitAccountId
        Control_FormMstAccountDetails_Load.DebitMonth = typM_SelectAccountCash.DebitMonth
        Control_FormMstAccountDetails_Load.DebitDay = typM_SelectAccountCash.DebitDay
        Control_FormMstAccountDetails_Load.DebitHoliday = typM_SelectAccountCash.HolidayKbn

        Control_FormMstAccountDetails_Load.Status = 0
    End Function
#End Region

#Region "項目マスタの詳細画面で使う"
#End Region

#Region "項目マスタの詳細画面で使う"
    ''' <summary>
    ''' Loads one item master row for the item detail screen. Id 0 returns Status 0 with no fields
    ''' set, which is the new-item case.
    ''' </summary>
    Function Control_FormMstItem1Details_Load(ByVal ItemId As Integer) As TypeC_FormMstItem1Details_Load
        Dim typM_SelectMstItem1 As TypeM_SelectMstItem1

        Control_FormMstItem1Details_Load.Status = 9

        If ItemId = 0 Then '新規
            Control_FormMstItem1Details_Load.Status = 0
            Exit Function
        End If

        '項目１マスタテーブルより項目１を取得
        typM_SelectMstItem1 = Model_SelectMstItem1(ItemId)
        If typM_SelectMstItem1.Status = 0 Then
        Else
            Exit Function
        End If

        Control_FormMstItem1Details_Load.ItemId = typM_SelectMstItem1.Id
        Control_FormMstItem1Details_Load.ItemName = typM_SelectMstItem1.ItemName
        Control_FormMstItem1Details_Load.ItemBalanceKbn = typM_SelectMstItem1.ItemBalanceKbn
        Control_FormMstItem1Details_Load.ItemComment = typM_SelectMstItem1.ItemComment
        ' Only a stored 1 maps to True; 0 or any other value, such as 2, gives False.
        If typM_SelectMstItem1.ItemChartFlag = 1 Then
            Control_FormMstItem1Details_Load.ItemChartFlag = True
        Else
            Control_FormMstItem1Details_Load.ItemChartFlag = False
        End If

        Control_FormMstItem1Details_Load.Status = 0
    End Function
#End Region

#Region "項目２マスタの詳細画面で使う"
#End Region

#Region "項目２マスタの詳細画面で使う"
    ''' <summary>
    ''' Loads the second-level item screen. A nonzero Item3Id reads that row's fields. The
    ''' first-level list for BalanceKbn is then always read to fill the parent dropdown. The row is
    ''' looked up by Item3Id, but the result exposes the row's Item2Id.
    ''' </summary>
    Function Control_FormMstItem2Details_Load(ByVal BalanceKbn As Integer, ByVal Item3Id As Integer) As TypeC_FormMstItem2Details_Load
        Dim typM_SelectMstItem2 As TypeM_SelectMstItem2
        Dim typM_SelectMstitem1List As TypeM_SelectMstitem1List

        Control_FormMstItem2Details_Load.Status = 9

        If Item3Id = 0 Then '新規
        Else
            '項目2マスタテーブルより項目を取得
            typM_SelectMstItem2 = Model_SelectMstItem2(Item3Id)

            If typM_SelectMstItem2.Status = 0 Then
            Else
                Exit Function
            End If

            Control_FormMstItem2Details_Load.Item2Id = typM_SelectMstItem2.Item2Id
            Control_FormMstItem2Details_Load.Item2Name = typM_SelectMstItem2.Item2Name
            Control_FormMstItem2Details_Load.Item2Comment = typM_SelectMstItem2.Comment
            If typM_SelectMstItem2.ChartFlag = 1 Then
                Control_FormMstItem2Details_Load.Item2ChartFlag = True
            Else
                Control_FormMstItem2Details_Load.Item2ChartFlag = False
            End If
        End If

        ' Runs for both new and existing rows, so a failure here leaves Status 9 even after a
        ' successful row read.
        typM_SelectMstitem1List = Model_SelectMstitem1List(BalanceKbn)
        If typM_SelectMstitem1List.Status = 0 Then
        Else
            Exit Function
        End If

        Control_FormMstItem2Details_Load.AssistItem1IdList = typM_SelectMstitem1List.Id
        Control_FormMstItem2Details_Load.AssistItem1NameList = typM_SelectMstitem1List.ItemName

        Control_FormMstItem2Details_Load.Status = 0
    End Function
#End Region

#Region "商品マスタの詳細画面で使う"
    ''' <summary>
    ''' Loads the goods detail screen. The parent category choices are the income list (10) followed
    ''' by the expense list (50). The goods fields are filled only for a nonzero GoodsId.
    ''' </summary>
    Function Control_FormMstGoodsDetails_Load(ByVal GoodsId As Integer) As TypeC_FormMstGoodsDetails_Load
        Dim typM_SelectMstGoods As TypeM_SelectMstGoods
        Dim typM_SelectMstitem1List As TypeM_SelectMstitem1List
        Dim i As Integer

        Control_FormMstGoodsDetails_Load.Item1Id = New ArrayList
        Control_FormMstGoodsDetails_Load.Item1Name = New ArrayList

        Control_FormMstGoodsDetails_Load.Status = 9

        '収入の項目１を取得
        typM_SelectMstitem1List = Model_SelectMstitem1List(10)
        If typM_SelectMstitem1List.Status = 0 Then
        Else
            Exit Function
        End If
        ' The result now references the Model's income lists, so the Add calls below append the
        ' expense entries onto those same objects.
        Control_FormMstGoodsDetails_Load.Item1Id = typM_SelectMstitem1List.Id
        Control_FormMstGoodsDetails_Load.Item1Name = typM_SelectMstitem1List.ItemName

        '支出の項目１を取得して追加
        typM_SelectMstitem1List = Model_SelectMstitem1List(50)
        If typM_SelectMstitem1List.Status = 0 Then
        Else
            Exit Function
        End If
        ' Appending keeps Item1Id and Item1Name index-aligned. For example, 3 income and 2 expense
        ' entries give 5 entries, with the expense ones at indices 3 and 4.
        For i = 0 To typM_SelectMstitem1List.Id.Count - 1
            Control_FormMstGoodsDetails_Load.Item1Id.Add(typM_SelectMstitem1List.Id(i))
            Control_FormMstGoodsDetails_Load.Item1Name.Add(typM_SelectMstitem1List.ItemName(i))
        Next i

        ' The new-goods path returns right after the category lists, leaving the name, amounts and
        ' comment at their defaults.
        If GoodsId = 0 Then '新規
            Control_FormMstGoodsDetails_Load.Status = 0
            Exit Function
        End If

        '商品マスタテーブルより商品を取得
        typM_SelectMstGoods = Model_SelectMstGoods(GoodsId)
        If typM_SelectMstGoods.Status = 0 Then
        Else
            Exit Function
        End If

        Control_FormMstGoodsDetails_Load.Name = typM_SelectMstGoods.Name
        Control_FormMstGoodsDetails_Load.HighAmount = typM_SelectMstGoods.HighAmount
        Control_FormMstGoodsDetails_Load.BottomAmount = typM_SelectMstGoods.BottomAmount
        Control_FormMstGoodsDetails_Load.Amount = typM_SelectMstGoods.Amount
        Control_FormMstGoodsDetails_Load.Comment = typM_SelectMstGoods.Comment

        Control_FormMstGoodsDetails_Load.Status = 0
    End Function
#End Region

#Region "店舗マスタの詳細画面で使う"
    ''' <summary>
    ''' Detail-screen counterpart of Control_FormMstShopDetails_OK. Id 0 reads nothing; any other id
    ''' copies the stored name and comment.
    ''' </summary>
    Function Control_FormMstShopDetails_Load(ByVal ShopId As Integer) As TypeC_FormMstShopDetails_Load
        Dim typM_SelectMstShop As TypeM_SelectMstShop

        Control_FormMstShopDetails_Load.Status = 9

        If ShopId = 0 Then '新規
            Control_FormMstShopDetails_Load.Status = 0
            Exit Function
        End If

        '店舗マスタテーブルより店舗を取得
        typM_SelectMstShop = Model_SelectMstShop(ShopId)
        If typM_SelectMstShop.Status = 0 Then
        Else
            Exit Function
        End If

        Control_FormMstShopDetails_Load.Name = typM_SelectMstShop.Name
        Control_FormMstShopDetails_Load.Comment = typM_SelectMstShop.Comment

        Control_FormMstShopDetails_Load.Status = 0
    End Function
#End Region

#Region "各画面のLoad（トランザクション開始）"
    ''' <summary>
    ''' Begins a transaction on the shared connection and keeps it in gadoTransaction for
    ''' Control_FormBudget_OK or Control_FormBudget_Cancel to end. There is no Try here, so an
    ''' exception from BeginTransaction reaches the caller instead of becoming Status 9.
    ''' </summary>
    Function Control_FormBudget_Load() As TypeC_Common
        Control_FormBudget_Load.Status = 9

        gadoTransaction = gadoConnection.BeginTransaction()

        Control_FormBudget_Load.Status = 0
    End Function

    ''' <summary>
    ''' Same pattern as the budget screen. Calling any Load again before OK or Cancel overwrites
    ''' gadoTransaction, and the earlier transaction can then no longer be reached through this
    ''' field.
    ''' </summary>
    Function Control_FormInputAuto_Load() As TypeC_Common
        Control_FormInputAuto_Load.Status = 9

        gadoTransaction = gadoConnection.BeginTransaction()

        Control_FormInputAuto_Load.Status = 0
    End Function

    ''' <summary>
    ''' Begins the transaction that Control_FormMstAccount_OK or Control_FormMstAccount_Cancel ends.
    ''' </summary>
    Function Control_FormMstAccount_Load() As TypeC_Common
        Control_FormMstAccount_Load.Status = 9

        gadoTransaction = gadoConnection.BeginTransaction()

        Control_FormMstAccount_Load.Status = 0
    End Function

    ''' <summary>
    ''' Begins the transaction that Control_FormMstItem_OK or Control_FormMstItem_Cancel ends.
    ''' </summary>
    Function Control_FormMstItem_Load() As TypeC_Common
        Control_FormMstItem_Load.Status = 9

        gadoTransaction = gadoConnection.BeginTransaction()

        Control_FormMstItem_Load.Status = 0
    End Function

    ''' <summary>
    ''' Unlike the other Load functions, this one also returns the income-then-expense category
    ''' lists, built the same way as in the goods detail load. The lists are read before the
    ''' transaction begins, so a failed read returns Status 9 and no transaction is started by this
    ''' call.
    ''' </summary>
    Function Control_FormMstGoods_Load() As TypeC_FormMstGoods_Load
        Dim typM_SelectMstitem1List As TypeM_SelectMstitem1List
        Dim i As Integer

        Control_FormMstGoods_Load.Item1Id = New ArrayList
        Control_FormMstGoods_Load.Item1Name = New ArrayList

        Control_FormMstGoods_Load.Status = 9

        '収入の項目１を取得
        typM_SelectMstitem1List = Model_SelectMstitem1List(10)
        If typM_SelectMstitem1List.Status = 0 Then
        Else
            Exit Function
        End If
        Control_FormMstGoods_Load.Item1Id = typM_SelectMstitem1List.Id
        Control_FormMstGoods_Load.Item1Name = typM_SelectMstitem1List.ItemName

        '支出の項目１を取得して追加
        typM_SelectMstitem1List = Model_SelectMstitem1List(50)
        If typM_SelectMstitem1List.Status = 0 Then
        Else
            Exit Function
        End If
        ' Appends the expense entries onto the income lists taken from the Model result.
        For i = 0 To typM_SelectMstitem1List.Id.Count - 1
            Control_FormMstGoods_Load.Item1Id.Add(typM_SelectMstitem1List.Id(i))
            Control_FormMstGoods_Load.Item1Name.Add(typM_SelectMstitem1List.ItemName(i))
        Next i

        ' Begins the transaction only after both category reads have succeeded.
        gadoTransaction = gadoConnection.BeginTransaction()

        Control_FormMstGoods_Load.Status = 0
    End Function

    ''' <summary>
    ''' Begins the transaction that Control_FormMstShop_OK commits.
    ''' </summary>
    Function Control_FormMstShop_Load() As TypeC_Common
        Control_FormMstShop_Load.Status = 9

        gadoTransaction = gadoConnection.BeginTransaction()

        Control_FormMstShop_Load.Status = 0
    End Function
#End Region

#Region "各一覧画面のリフレッシュ"
    ''' <summary>
    ''' Fills the account list view. For each account it looks up the account kind name, the cash
    ''' record's currency and amount, and the currency name. Each list gets exactly one entry per
    ''' account even when a lookup fails, so every list stays index-aligned with the account Ids.
    ''' </summary>
    Function Control_FormMstAccount_ListViewMainRefresh() As TypeC_FormMstAccount_ListViewMainRefresh
        Dim typM_SelectAccountCash As TypeM_SelectAccountCash
        Dim typM_SelectMstAccountList As TypeM_SelectMstAccountList
        Dim typM_SelectMstGeneral As TypeM_SelectMstGeneral
        Dim i As Integer

        Control_FormMstAccount_ListViewMainRefresh.Id = New ArrayList
        Control_FormMstAccount_ListViewMainRefresh.AccountName = New ArrayList
        Control_FormMstAccount_ListViewMainRefresh.AccountKbn = New ArrayList
        Control_FormMstAccount_ListViewMainRefresh.AccountKbnName = New ArrayList
        Control_FormMstAccount_ListViewMainRefresh.CurrencyId = New ArrayList
        Control_FormMstAccount_ListViewMainRefresh.CurrencyName = New ArrayList
        Control_FormMstAccount_ListViewMainRefresh.Amount = New ArrayList

        Control_FormMstAccount_ListViewMainRefresh.Status = 9

        '勘定マスタの一覧を取得
        typM_SelectMstAccountList = Model_SelectMstAccountList()
        ' Only Status 9 stops here; any other status goes on into the loop with whatever lists the
        ' Model returned.
        If typM_SelectMstAccountList.Status = 9 Then
            Exit Function
        End If

        For i = 0 To typM_SelectMstAccountList.AccountKbn.Count - 1
            Control_FormMstAccount_ListViewMainRefresh.AccountKbn.Add(typM_SelectMstAccountList.AccountKbn(i))

            '勘定区分の名称を取得
            typM_SelectMstGeneral = Model_SelectMstGeneral("ACCOUNTKBN", CInt(typM_SelectMstAccountList.AccountKbn(i)))
            If typM_SelectMstGeneral.Status = 0 Then
                Control_FormMstAccount_ListViewMainRefresh.AccountKbnName.Add(typM_SelectMstGeneral.Name)
            Else
                ' An empty name is added when the kind code has no general master entry, which
                ' keeps AccountKbnName the same length as AccountKbn.
                Control_FormMstAccount_ListViewMainRefresh.AccountKbnName.Add("")
            End If

            '通貨と残高を取得
            typM_SelectAccountCash = Model_SelectAccountCash(CInt(typM_SelectMstAccountList.Id(i)), #1/1/0100#)
            If typM_SelectAccountCash.Status = 0 Then
                Control_FormMstAccount_ListViewMainRefresh.CurrencyId.Add(typM_SelectAccountCash.CurrencyId)
                Control_FormMstAccount_ListViewMainRefresh.Amount.Add(typM_SelectAccountCash.Amount)
            Else
                ' Zero currency and zero amount are added when the cash record cannot be read, so
                ' the row still lines up with its account.
                Control_FormMstAccount_ListViewMainRefresh.CurrencyId.Add(0)
                Control_FormMstAccount_ListViewMainRefresh.Amount.Add(0)
            End If

            '通貨の名称を取得
            typM_SelectMstGeneral = Model_SelectMstGeneral("CURRENCYID", CInt(Control_FormMstAccount_ListViewMainRefresh.CurrencyId(i)))
            If typM_SelectMstGeneral.Status = 0 Then
                Control_FormMstAccount_ListViewMainRefresh.CurrencyName.Add(typM_SelectMstGeneral.Name)
            Else
                Control_FormMstAccount_ListViewMainRefresh.CurrencyName.Add("")
            End If
        Next i

        ' Id and AccountName are assigned after the loop, replacing the empty lists created at the
        ' top with the Model's own lists.
        Control_FormMstAccount_ListViewMainRefresh.Id = typM_SelectMstAccountList.Id
        Control_FormMstAccount_ListViewMainRefresh.AccountName = typM_SelectMstAccountList.AccountName
        Control_FormMstAccount_ListViewMainRefresh.ShowOrder = typM_SelectMstAccountList.ShowOrder
        Control_FormMstAccount_ListViewMainRefresh.Comment = typM_SelectMstAccountList.Comment

        Control_FormMstAccount_ListViewMainRefresh.Status = 0
    End Function

    ''' <summary>
    ''' Returns the income (10) and expense (50) first-level lists side by side, each field
    ''' referencing the Model result directly. Only Status 9 aborts. If the expense read fails, the
    ''' income lists are already filled but Status stays 9.
    ''' </summary>
    Function Control_FormMstItem_ListBoxItem1Refresh() As TypeC_FormMstItem_ListBoxItem1Refresh
        Dim typM_SelectMstitem1List As TypeM_SelectMstitem1List

        Control_FormMstItem_ListBoxItem1Refresh.SyunyuId = New ArrayList
        Control_FormMstItem_ListBoxItem1Refresh.SyunyuItemName = New ArrayList
        Control_FormMstItem_ListBoxItem1Refresh.SyunyuShowOrder = New ArrayList
        Control_FormMstItem_ListBoxItem1Refresh.SyunyuComment = New ArrayList
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuId = New ArrayList
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuItemName = New ArrayList
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuShowOrder = New ArrayList
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuComment = New ArrayList

        Control_FormMstItem_ListBoxItem1Refresh.Status = 9

        '収入の項目１を取得
        typM_SelectMstitem1List = Model_SelectMstitem1List(10)
        If typM_SelectMstitem1List.Status = 9 Then
            Exit Function
        End If
        ' The result holds the same ArrayList objects as the Model result for the income group.
        Control_FormMstItem_ListBoxItem1Refresh.SyunyuId = typM_SelectMstitem1List.Id
        Control_FormMstItem_ListBoxItem1Refresh.SyunyuItemName = typM_SelectMstitem1List.ItemName
        Control_FormMstItem_ListBoxItem1Refresh.SyunyuShowOrder = typM_SelectMstitem1List.ItemShowOrder
        Control_FormMstItem_ListBoxItem1Refresh.SyunyuComment = typM_SelectMstitem1List.ItemComment

        '支出の項目１を取得
        typM_SelectMstitem1List = Model_SelectMstitem1List(50)
        If typM_SelectMstitem1List.Status = 9 Then
            Exit Function
        End If
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuId = typM_SelectMstitem1List.Id
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuItemName = typM_SelectMstitem1List.ItemName
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuShowOrder = typM_SelectMstitem1List.ItemShowOrder
        Control_FormMstItem_ListBoxItem1Refresh.SisyutuComment = typM_SelectMstitem1List.ItemComment

        Control_FormMstItem_ListBoxItem1Refresh.Status = 0
    End Function

    ''' <summary>
    ''' Copies the second-level items under Item1Id, element by element, into the fresh lists made
    ''' at the top. The result therefore shares no ArrayList with the Model result. The Model's Id
    ''' list is exposed under the name Item3Id.
    ''' </summary>
    Function Control_FormMstItem_ListBoxItem2Refresh(ByVal Item1Id As Integer) As TypeC_FormMstItem_ListBoxItem2Refresh
        Dim typM_SelectMstitem2List As TypeM_SelectMstitem2List
        Dim i As Integer

        Control_FormMstItem_ListBoxItem2Refresh.Item3Id = New ArrayList
        Control_FormMstItem_ListBoxItem2Refresh.ItemName = New ArrayList
        Control_FormMstItem_ListBoxItem2Refresh.ShowOrder = New ArrayList

        Control_FormMstItem_ListBoxItem2Refresh.Status = 9

        typM_SelectMstitem2List = Model_SelectMstitem2List(Item1Id)
        If typM_SelectMstitem2List.Status = 0 Then
        Else
            Exit Function
        End If

        ' An empty Model list skips the loop and returns Status 0 with three empty lists.
        For i = 0 To typM_SelectMstitem2List.Id.Count - 1
            Control_FormMstItem_ListBoxItem2Refresh.Item3Id.Add(typM_SelectMstitem2List.Id(i))
            Control_FormMstItem_ListBoxItem2Refresh.ItemName.Add(typM_SelectMstitem2List.ItemName(i))
            Control_FormMstItem_ListBoxItem2Refresh.ShowOrder.Add(typM_SelectMstitem2List.ItemShowOrder(i))
        Next i

        Control_FormMstItem_ListBoxItem2Refresh.Status = 0
    End Function

    ''' <summary>
    ''' Passes both category ids to Model_SelectMstGoodsList and exposes its lists directly, with
    ''' GoodsName and GoodsComment renamed to Name and Comment.
    ''' </summary>
    Function Control_FormMstGoods_ListViewMainRefresh(ByVal Item1Id As Integer, ByVal Item2Id As Integer) As TypeC_FormMstGoods_ListViewMainRefresh
        Dim typM_SelectMstGoodsList As TypeM_SelectMstGoodsList

        Control_FormMstGoods_ListViewMainRefresh.Id = New ArrayList
        Control_FormMstGoods_ListViewMainRefresh.Name = New ArrayList
        Control_FormMstGoods_ListViewMainRefresh.HighAmount = New ArrayList
        Control_FormMstGoods_ListViewMainRefresh.BottomAmount = New ArrayList
        Control_FormMstGoods_ListViewMainRefresh.Amount = New ArrayList
        Control_FormMstGoods_ListViewMainRefresh.Comment = New ArrayList
        Control_FormMstGoods_ListViewMainRefresh.ShowOrder = New ArrayList

        Control_FormMstGoods_ListViewMainRefresh.Status = 9

        typM_SelectMstGoodsList = Model_SelectMstGoodsList(Item1Id, Item2Id)
        ' Only Status 9 aborts; any other status is handled as success.
        If typM_SelectMstGoodsList.Status = 9 Then
            Exit Function
        End If

        Control_FormMstGoods_ListViewMainRefresh.Id = typM_SelectMstGoodsList.Id
        Control_FormMstGoods_ListViewMainRefresh.Name = typM_SelectMstGoodsList.GoodsName
        Control_FormMstGoods_ListViewMainRefresh.HighAmount = typM_SelectMstGoodsList.HighAmount
        Control_FormMstGoods_ListViewMainRefresh.BottomAmount = typM_SelectMstGoodsList.BottomAmount
        Control_FormMstGoods_ListViewMainRefresh.Amount = typM_SelectMstGoodsList.Amount
        Control_FormMstGoods_ListViewMainRefresh.Comment = typM_SelectMstGoodsList.GoodsComment
        Control_FormMstGoods_ListViewMainRefresh.ShowOrder = typM_SelectMstGoodsList.ShowOrder

        Control_FormMstGoods_ListViewMainRefresh.Status = 0
    End Function

    ''' <summary>
    ''' Shop list counterpart: the Model's shop lists are returned as they are, with ShopName and
    ''' ShopComment exposed as Name and Comment.
    ''' </summary>
    Function Control_FormMstShop_ListViewMainRefresh() As TypeC_FormMstShop_ListViewMainRefresh
        Dim typM_SelectMstShopList As TypeM_SelectMstShopList

        Control_FormMstShop_ListViewMainRefresh.Id = New ArrayList
        Control_FormMstShop_ListViewMainRefresh.Name = New ArrayList
        Control_FormMstShop_ListViewMainRefresh.Comment = New ArrayList
        Control_FormMstShop_ListViewMainRefresh.ShowOrder = New ArrayList

        Control_FormMstShop_ListViewMainRefresh.Status = 9

        typM_SelectMstShopList = Model_SelectMstShopList()
        If typM_SelectMstShopList.Status = 9 Then
            Exit Function
        End If

        Control_FormMstShop_ListViewMainRefresh.Id = typM_SelectMstShopList.Id
        Control_FormMstShop_ListViewMainRefresh.Name = typM_SelectMstShopList.ShopName
        Control_FormMstShop_ListViewMainRefresh.Comment = typM_SelectMstShopList.ShopComment
        Control_FormMstShop_ListViewMainRefresh.ShowOrder = typM_SelectMstShopList.ShowOrder

        Control_FormMstShop_ListViewMainRefresh.Status = 0
    End Function
#End Region

#Region "各画面のOK（コミット）"
    ''' <summary>
    ''' Commits and disposes the transaction begun by Control_FormBudget_Load. If Commit throws,
    ''' Dispose is skipped, Status becomes 9, and gadoTransaction still holds the object.
    ''' </summary>
    Function Control_FormBudget_OK() As TypeC_Common
        Control_FormBudget_OK.Status = 0

        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormBudget_OK.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Commit counterpart of Control_FormInputAuto_Load, with the same Status handling.
    ''' </summary>
    Function Control_FormInputAuto_OK() As TypeC_Common
        Control_FormInputAuto_OK.Status = 0

        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormInputAuto_OK.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Commit counterpart of Control_FormMstAccount_Load.
    ''' </summary>
    Function Control_FormMstAccount_OK() As TypeC_Common
        Control_FormMstAccount_OK.Status = 0

        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormMstAccount_OK.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Besides committing, returns the first income category id as DefaultItem1. The category read
    ''' happens before the commit, and a failed read does not change Status.
    ''' </summary>
    Function Control_FormMstItem_OK() As TypeC_FormMstItem_OK
        Dim typM_SelectMstitem1List As TypeM_SelectMstitem1List

        Control_FormMstItem_OK.Status = 0

        '収入の項目１の先頭をデフォルトとする
        typM_SelectMstitem1List = Model_SelectMstitem1List(10)
        ' If the read fails, DefaultItem1 stays 0 and the commit still runs. The screen's OK keeps
        ' at least one income category, so the list is not empty.
        If typM_SelectMstitem1List.Status = 0 Then
            Control_FormMstItem_OK.DefaultItem1 = CInt(typM_SelectMstitem1List.Id(0))
        End If

        ' Only an exception from Commit or Dispose sets Status 9.
        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormMstItem_OK.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Commit counterpart of Control_FormMstGoods_Load.
    ''' </summary>
    Function Control_FormMstGoods_OK() As TypeC_Common
        Control_FormMstGoods_OK.Status = 0

        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormMstGoods_OK.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Commit counterpart of Control_FormMstShop_Load.
    ''' </summary>
    Function Control_FormMstShop_OK() As TypeC_Common
        Control_FormMstShop_OK.Status = 0

        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormMstShop_OK.Status = 9
        End Try
    End Function
#End Region

#Region "各画面のキャンセル（ロールバック）"
    ''' <summary>
    ''' Rolls back and disposes the transaction begun by Control_FormBudget_Load. Any exception,
    ''' such as gadoTransaction being Nothing, turns Status to 9.
    ''' </summary>
    Function Control_FormBudget_Cancel() As TypeC_Common
        Control_FormBudget_Cancel.Status = 0

        Try
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormBudget_Cancel.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Rollback counterpart of Control_FormInputAuto_Load.
    ''' </summary>
    Function Control_FormInputAuto_Cancel() As TypeC_Common
        Control_FormInputAuto_Cancel.Status = 0

        Try
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormInputAuto_Cancel.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Rollback counterpart of Control_FormMstAccount_Load.
    ''' </summary>
    Function Control_FormMstAccount_Cancel() As TypeC_Common
        Control_FormMstAccount_Cancel.Status = 0

        Try
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormMstAccount_Cancel.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Rollback counterpart of Control_FormMstItem_Load.
    ''' </summary>
    Function Control_FormMstItem_Cancel() As TypeC_Common
        Control_FormMstItem_Cancel.Status = 0

        Try
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormMstItem_Cancel.Status = 9
        End Try
    End Function

    ''' <summary>
    ''' Rollback counterpart of Control_FormMstGoods_Load. If Rollback throws, Dispose is skipped.
    ''' </summary>
    Function Control_FormMstGoods_Cancel() As TypeC_Common
        Control_FormMstGoods_Cancel.Status = 0

        Try
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
        Catch ex As Exception
            Control_FormMstGoods_Cancel.Status = 9
        End Try
    End Function
#End Region

End Module
