' Control-layer entry points for the main form: two save routines, a disconnect routine and a
' start-up loader. The two save routines store a new transaction from gadoConnection in the shared
' gadoTransaction. They then copy the form input into a model request, call the model routine, and
' either roll back or commit, disposing the transaction on both return paths. The loader only
' reads, so it opens no transaction, and it fills parallel key/data lists from master-data reads.
' Each function first presets Status 9 and sets 0 only as its last step, so any early exit reports
' failure to the caller.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module ModuleControl

    '==========================================================================================
    '　機能：振替戻し
    '　備考：
    '------------------------------------------------------------------------------------------
    '　変更：
    '==========================================================================================
    Public Function Control_FormMainInputMove(ByVal typArg As TypeC_FormMainInputMove_In) As TypeC_FormMainInputMove_Out

        '定数宣言
        '変数宣言
        Dim typCommonFormMainInputMore_In As TypeM_CommonFormMainInputMove_In       'コモン入力
        Dim typCommonFormMainInputMore_Out As TypeM_CommonFormMainInputMove_Out     'コモン出力
        Dim typM_Common As TypeM_Common
        Dim typM_TrnBalanceInsert As TypeM_InsertTrnBalance
        Dim typM_AccountMove As TypeM_SelectItem2AccountMove
        Dim typM_AccountMoveSet As TypeM_SelectItem2AccountMove
        Dim typTrnBalanceSelect As TypeM_SelectTrnBalance
        Dim typMaxIdTrnBalance As TypeM_SelectMaxIdTrnBalance
        Dim typTrnBalanceInfo As TypeM_SelectTrnBalance
        Dim typTrnBalanceUpdate As TypeM_UpdateTrnBalance


        ' The result is created before anything else so that every early Exit Function returns an
        ' object carrying the failure status, never Nothing.
        Control_FormMainInputMove = New TypeC_FormMainInputMove_Out
        typM_Common = New TypeM_Common
        typM_TrnBalanceInsert = New TypeM_InsertTrnBalance
        typM_AccountMove = New TypeM_SelectItem2AccountMove
        typM_AccountMoveSet = New TypeM_SelectItem2AccountMove
        typMaxIdTrnBalance = New TypeM_SelectMaxIdTrnBalance
        typTrnBalanceSelect = New TypeM_SelectTrnBalance
        typTrnBalanceInfo = New TypeM_SelectTrnBalance
        typCommonFormMainInputMore_In = New TypeM_CommonFormMainInputMove_In
        typCommonFormMainInputMore_Out = New TypeM_CommonFormMainInputMove_Out

        typTrnBalanceUpdate = New TypeM_UpdateTrnBalance

        'エラーチェック
        Control_FormMainInputMove.Status = 9


        'トランザクション開始
        gadoTransaction = gadoConnection.BeginTransaction

        '入力モード
        'コモン入力初期化
        typCommonFormMainInputMore_In.InputMoveId = typArg.InputMoveId
        ' The input fields are copied one-to-one into the model request. A field added to the
        ' form's input type must also be copied here, or the model never receives it.
        typCommonFormMainInputMore_In.InputMoveAccountFrom = typArg.InputMoveAccountFrom
        typCommonFormMainInputMore_In.InputMoveAccountTo = typArg.InputMoveAccountTo
        typCommonFormMainInputMore_In.InputMoveAmountFrom = typArg.InputMoveAmountFrom
        typCommonFormMainInputMore_In.InputMoveAmountTo = typArg.InputMoveAmountTo
        typCommonFormMainInputMore_In.InputMoveComment = typArg.InputMoveComment
        typCommonFormMainInputMore_In.InputMoveDate = typArg.InputMoveDate


        'コモン入力処理
        typCommonFormMainInputMore_Out = Model_CommonFormMainInputMove(typCommonFormMainInputMore_In)
        'シーケンス図確認
        If typCommonFormMainInputMore_Out.Status = 0 Then
        Else
            ' Any model status other than 0 discards everything written inside the transaction.
            ' The result keeps Status 9 and none of its From_/To_ fields are filled, so the caller
            ' must check Status before reading them.
            gadoTransaction.Rollback()
            ' Both return paths after BeginTransaction dispose the transaction, so it is released
            ' whether the function exits here or after the commit below.
            gadoTransaction.Dispose()
            Exit Function
        End If
        ' The model output is copied back in two groups of twelve fields, prefixed From_ and To_.
        ' Each group holds account, amount, date, id and two item values for a From and a To
        ' position. The assignments are independent, so their order does not matter.
        Control_FormMainInputMove.From_FromAccount = typCommonFormMainInputMore_Out.From_FromAccount
        Control_FormMainInputMove.From_FromAmount = typCommonFormMainInputMore_Out.From_FromAmount
        Control_FormMainInputMove.From_FromDate = typCommonFormMainInputMore_Out.From_FromDate
        Control_FormMainInputMove.From_FromId = typCommonFormMainInputMore_Out.From_FromId
        Control_FormMainInputMove.From_FromItem1 = typCommonFormMainInputMore_Out.From_FromItem1
        Control_FormMainInputMove.From_FromItem2 = typCommonFormMainInputMore_Out.From_FromItem2
        Control_FormMainInputMove.From_ToAccount = typCommonFormMainInputMore_Out.From_ToAccount
        Control_FormMainInputMove.From_ToAmount = typCommonFormMainInputMore_Out.From_ToAmount
        Control_FormMainInputMove.From_ToDate = typCommonFormMainInputMore_Out.From_ToDate
        Control_FormMainInputMove.From_ToId = typCommonFormMainInputMore_Out.From_ToId
        Control_FormMainInputMove.From_ToItem1 = typCommonFormMainInputMore_Out.From_ToItem1
        Control_FormMainInputMove.From_ToItem2 = typCommonFormMainInputMore_Out.From_ToItem2
        Control_FormMainInputMove.To_FromAccount = typCommonFormMainInputMore_Out.To_FromAccount
        Control_FormMainInputMove.To_FromAmount = typCommonFormMainInputMore_Out.To_FromAmount
        Control_FormMainInputMove.To_FromDate = typCommonFormMainInputMore_Out.To_FromDate
        Control_FormMainInputMove.To_FromId = typCommonFormMainInputMore_Out.To_FromId
        Control_FormMainInputMove.To_FromItem1 = typCommonFormMainInputMore_Out.To_FromItem1
        Control_FormMainInputMove.To_FromItem2 = typCommonFormMainInputMore_Out.To_FromItem2
        Control_FormMainInputMove.To_ToAccount = typCommonFormMainInputMore_Out.To_ToAccount
        Control_FormMainInputMove.To_ToAmount = typCommonFormMainInputMore_Out.To_ToAmount
        Control_FormMainInputMove.To_ToDate = typCommonFormMainInputMore_Out.To_ToDate
        Control_FormMainInputMove.To_ToId = typCommonFormMainInputMore_Out.To_ToId
        Control_FormMainInputMove.To_ToItem1 = typCommonFormMainInputMore_Out.To_ToItem1
        Control_FormMainInputMove.To_ToItem2 = typCommonFormMainInputMore_Out.To_ToItem2

        'コミット
        gadoTransaction.Commit()
        gadoTransaction.Dispose()
        ' Status becomes 0 only after Commit returns, so a caller that sees 0 knows the model's
        ' writes were committed.
        Control_FormMainInputMove.Status = 0
    End Function

    '==========================================================================================
    '　機能：仕訳入力
    '　備考：
    '------------------------------------------------------------------------------------------
    '　変更：
    '==========================================================================================
    Public Function Control_FormMainInput(ByVal typArg As TypeC_FormMainInput_In) As TypeC_FormMainInput_Out

        '定数宣言
        '変数宣言
        Dim typCommonFormMainInput_In As TypeM_CommonFormMainInput_In       'コモン入力
        Dim typCommonFormMainInput_Out As TypeM_CommonFormMainInput_Out     'コモン出力

        ' Follows the same sequence as Control_FormMainInputMove, with a single-entry input that
        ' also carries goods, shop, a balance kind and a debit date.
        Control_FormMainInput = New TypeC_FormMainInput_Out
        typCommonFormMainInput_In = New TypeM_CommonFormMainInput_In
        typCommonFormMainInput_Out = New TypeM_CommonFormMainInput_Out

        'エラーチェック
        Control_FormMainInput.Status = 9


        'トランザクション開始
        gadoTransaction = gadoConnection.BeginTransaction

        '入力モード
        'コモン入力初期化
        typCommonFormMainInput_In.InputAccount = typArg.InputAccount
        ' All eleven input fields, InputAccount through InputDebitDate, are passed through
        ' unchanged. This function does no checking of them itself, so rejecting bad input depends
        ' on the status Model_CommonFormMainInput returns.
        typCommonFormMainInput_In.InputAmount = typArg.InputAmount
        typCommonFormMainInput_In.InputBalanceKbn = typArg.InputBalanceKbn
        typCommonFormMainInput_In.InputComment = typArg.InputComment
        typCommonFormMainInput_In.InputDate = typArg.InputDate
        typCommonFormMainInput_In.InputGoods = typArg.InputGoods
        typCommonFormMainInput_In.InputId = typArg.InputId
        typCommonFormMainInput_In.InputItem1 = typArg.InputItem1
        typCommonFormMainInput_In.InputItem2 = typArg.InputItem2
        typCommonFormMainInput_In.InputShop = typArg.InputShop
        typCommonFormMainInput_In.InputDebitDate = typArg.InputDebitDate

        'コモン入力処理
        typCommonFormMainInput_Out = Model_CommonFormMainInput(typCommonFormMainInput_In)
        'シーケンス図確認
        If typCommonFormMainInput_Out.Status = 0 Then
            'OK
        Else
            'NG
            gadoTransaction.Rollback()
            ' On a non-zero model status the transaction is rolled back and disposed before the
            ' early exit, leaving Status at 9 and every output field at its default.
            gadoTransaction.Dispose()
            Exit Function
        End If
        ' The outputs form several groups: From_ and To_ sets that each include a Credit value,
        ' unprefixed From/To sets with account, amount, date, id and two items, and goods and shop
        ' id, name and insert flag. All are copied exactly as the model returned them.
        Control_FormMainInput.From_Credit = typCommonFormMainInput_Out.From_Credit
        Control_FormMainInput.From_FromAccount = typCommonFormMainInput_Out.From_FromAccount
        Control_FormMainInput.From_FromAmount = typCommonFormMainInput_Out.From_FromAmount
        Control_FormMainInput.From_FromDate = typCommonFormMainInput_Out.From_FromDate
        Control_FormMainInput.From_FromId = typCommonFormMainInput_Out.From_FromId
        Control_FormMainInput.From_FromItem1 = typCommonFormMainInput_Out.From_FromItem1
        Control_FormMainInput.From_FromItem2 = typCommonFormMainInput_Out.From_FromItem2
        Control_FormMainInput.From_ToAccount = typCommonFormMainInput_Out.From_ToAccount
        Control_FormMainInput.From_ToAmount = typCommonFormMainInput_Out.From_ToAmount
        Control_FormMainInput.From_ToDate = typCommonFormMainInput_Out.From_ToDate
        Control_FormMainInput.From_ToId = typCommonFormMainInput_Out.From_ToId
        Control_FormMainInput.From_ToItem1 = typCommonFormMainInput_Out.From_ToItem1
        Control_FormMainInput.From_ToItem2 = typCommonFormMainInput_Out.From_ToItem2
        Control_FormMainInput.FromAccount = typCommonFormMainInput_Out.FromAccount
        Control_FormMainInput.FromAmount = typCommonFormMainInput_Out.FromAmount
        Control_FormMainInput.FromDate = typCommonFormMainInput_Out.FromDate
        Control_FormMainInput.FromId = typCommonFormMainInput_Out.FromId
        Control_FormMainInput.FromItem1 = typCommonFormMainInput_Out.FromItem1
        Control_FormMainInput.FromItem2 = typCommonFormMainInput_Out.FromItem2
        ' The goods and shop values, including their insert flags, come from the same model result
        ' as the journal fields, so they describe the same committed operation.
        Control_FormMainInput.GoodsId = typCommonFormMainInput_Out.GoodsId
        Control_FormMainInput.GoodsInsertFlag = typCommonFormMainInput_Out.GoodsInsertFlag
        Control_FormMainInput.GoodsName = typCommonFormMainInput_Out.GoodsName
        Control_FormMainInput.ShopId = typCommonFormMainInput_Out.ShopId
        Control_FormMainInput.ShopInsertFlag = typCommonFormMainInput_Out.ShopInsertFlag
        Control_FormMainInput.ShopName = typCommonFormMainInput_Out.ShopName
        Control_FormMainInput.To_Credit = typCommonFormMainInput_Out.To_Credit
        Control_FormMainInput.To_FromAccount = typCommonFormMainInput_Out.To_FromAccount
        Control_FormMainInput.To_FromAmount = typCommonFormMainInput_Out.To_FromAmount
        Control_FormMainInput.To_FromDate = typCommonFormMainInput_Out.To_FromDate
        Control_FormMainInput.To_FromId = typCommonFormMainInput_Out.To_FromId
        Control_FormMainInput.To_FromItem1 = typCommonFormMainInput_Out.To_FromItem1
        Control_FormMainInput.To_FromItem2 = typCommonFormMainInput_Out.To_FromItem2
        Control_FormMainInput.To_ToAccount = typCommonFormMainInput_Out.To_ToAccount
        Control_FormMainInput.To_ToAmount = typCommonFormMainInput_Out.To_ToAmount
        Control_FormMainInput.To_ToDate = typCommonFormMainInput_Out.To_ToDate
        Control_FormMainInput.To_ToId = typCommonFormMainInput_Out.To_ToId
        Control_FormMainInput.To_ToItem1 = typCommonFormMainInput_Out.To_ToItem1
        Control_FormMainInput.To_ToItem2 = typCommonFormMainInput_Out.To_ToItem2
        Control_FormMainInput.ToAccount = typCommonFormMainInput_Out.ToAccount
        Control_FormMainInput.ToAmount = typCommonFormMainInput_Out.ToAmount
        Control_FormMainInput.ToDate = typCommonFormMainInput_Out.ToDate
        Control_FormMainInput.ToId = typCommonFormMainInput_Out.ToId
        Control_FormMainInput.ToItem1 = typCommonFormMainInput_Out.ToItem1
        Control_FormMainInput.ToItem2 = typCommonFormMainInput_Out.ToItem2


        'コミット
        gadoTransaction.Commit()
        gadoTransaction.Dispose()
        ' As in the transfer routine, 0 is set only after the commit, so a returned 0 implies the
        ' journal entry is committed.
        Control_FormMainInput.Status = 0
    End Function

    '==========================================================================================
    '　機能：共通処理。DB切断
    '　備考：
    '------------------------------------------------------------------------------------------
    '　変更：2006/04/15
    '==========================================================================================
    Public Function Control_ConnectionClose() As TypeC_Common
        '定数宣言
        '変数宣言

        Control_ConnectionClose = New TypeC_Common

        ' Disconnection is delegated entirely to Model_CommonConnectionClose. Nothing it returns
        ' is checked, so Status is 0 whenever the call completes without raising.
        Call Model_CommonConnectionClose()

        Control_ConnectionClose.Status = 0
    End Function

    '==========================================================================================
    '　機能：共通処理。アイテム情報の初期化
    '　備考：2006/12/04
    '------------------------------------------------------------------------------------------
    '　変更：
    '==========================================================================================
    Public Function Control_FormMain_Initialize() As TypeC_FormMain_Initialize

        '定数宣言
        '変数宣言
        Dim typCommonSettingSelect As TypeM_CommonSettingSelect
        ' The result is created ahead of the remaining declarations so that every early exit below
        ' returns a non-null object carrying Status 9.
        Control_FormMain_Initialize = New TypeC_FormMain_Initialize
        Dim typMstGoodsList As TypeM_SelectMstGoodsList                     '商品名
        Dim typAccountList As TypeM_SelectAccountList                       '口座
        Dim typMstitem1List As TypeM_SelectMstitem1List
        Dim typMstItemList As TypeM_SelectMstItemList
        Dim typMstShopList As TypeM_SelectMstShopList

        ' Each of these list instances is later replaced by the object a Model_ call returns, so
        ' its initial contents are never read.
        typMstItemList = New TypeM_SelectMstItemList
        typMstShopList = New TypeM_SelectMstShopList
        typMstGoodsList = New TypeM_SelectMstGoodsList
        typAccountList = New TypeM_SelectAccountList
        typMstitem1List = New TypeM_SelectMstitem1List
        typCommonSettingSelect = New TypeM_CommonSettingSelect

        ' The item and balance-kind lists must exist before the loops below call Add on them. The
        ' shop, goods-data and currency lists created here are later replaced wholesale by model
        ' collections.
        Control_FormMain_Initialize.AssistItemKeyList = New ArrayList
        Control_FormMain_Initialize.AssistItemDataList = New ArrayList
        Control_FormMain_Initialize.AssistItemBalanceKbnDataList = New ArrayList
        Control_FormMain_Initialize.AssistItemBalanceKbnKeyList = New ArrayList
        Control_FormMain_Initialize.AssistItem1IDList = New ArrayList
        Control_FormMain_Initialize.AssistItem2IDList = New ArrayList
        Control_FormMain_Initialize.AssistShopKeyList = New ArrayList
        Control_FormMain_Initialize.AssistShopDataList = New ArrayList
        Control_FormMain_Initialize.AssistShopKeyList = New ArrayList
        Control_FormMain_Initialize.AssistGoodsDataList = New ArrayList
        Control_FormMain_Initialize.AssistCurrencyIdList = New ArrayList

        'エラーチェック
        Control_FormMain_Initialize.Status = 9

        'コモン処理に渡す項目を設定する。セレクトのみなのでトランザクション管理なし

        typMstItemList = Model_SelectMstItemList

        ' Only Status 9 counts as failure. On this and every later early exit, lists filled so far
        ' stay populated while Status is 9, so the caller should ignore partial data.
        If typMstItemList.Status = 9 Then
            'エラー
            Exit Function
        End If

        '仕訳①　トランザクション２（金額欄の項目①）
        For i As Integer = 0 To typMstItemList.Item1Id.Count - 1 Step 1
            'セット
            Control_FormMain_Initialize.AssistItem1IDList.Add(typMstItemList.Item1Id(i))
            ' Item1Id and Item2Id are read at the same index, so the two ID lists stay aligned
            ' position by position. The loop bound comes from Item1Id alone, so Item2Id must have
            ' at least as many entries or the indexing fails.
            Control_FormMain_Initialize.AssistItem2IDList.Add(typMstItemList.Item2Id(i))

        Next

        'メニュー項目コンボボックスに設定するIDとアイテム名をリストに設定
        '仕訳①　トランザクション２（金額欄の項目①）
        typMstitem1List = Model_SelectMstitem1List(10)
        ' Model_SelectMstitem1List is called three times, with 10, 50 and 0. The first two results
        ' go into the same key/data pair, and the third feeds the balance-kind lists.
        If typMstitem1List.Status = 9 Then
            'エラー
            Exit Function
        End If
        ' An empty result gives zero iterations and is not an error. Only Status 9 stops the load.
        For intCnt As Integer = 0 To typMstitem1List.Id.Count - 1 Step 1
            'セット
            Control_FormMain_Initialize.AssistItemKeyList.Add(typMstitem1List.Id(intCnt))
            Control_FormMain_Initialize.AssistItemDataList.Add(typMstitem1List.ItemName(intCnt))
        Next

        ' The second result is appended after the first, so the rows for 10 come before those for
        ' 50. For example, 3 rows then 2 rows occupy positions 0–2 and 3–4 in both
        ' AssistItemKeyList and AssistItemDataList.
        typMstitem1List = Model_SelectMstitem1List(50)
        If typMstitem1List.Status = 9 Then
            'エラー
            Exit Function
        End If
        For intCnt As Integer = 0 To typMstitem1List.Id.Count - 1 Step 1
            'セット
            Control_FormMain_Initialize.AssistItemKeyList.Add(typMstitem1List.Id(intCnt))
            ' Key and name are added in the same iteration, so position i in the key list always
            ' matches position i in the data list.
            Control_FormMain_Initialize.AssistItemDataList.Add(typMstitem1List.ItemName(intCnt))
        Next

        'メニュー項目コンボボックスに設定するIDとアイテム名をリストに設定
        '仕訳①　トランザクション２（金額欄の項目①）
        typMstitem1List = Model_SelectMstitem1List(0)
        ' The argument 0 result is used only for its Id and ItemBalanceKbn columns. ItemName is
        ' not read from it.
        If typMstitem1List.Status = 9 Then
            'エラー
            Exit Function
        End If
        For intCnt As Integer = 0 To typMstitem1List.Id.Count - 1 Step 1
            'セット
            Control_FormMain_Initialize.AssistItemBalanceKbnKeyList.Add(typMstitem1List.Id(intCnt))
            ' Each ItemBalanceKbn is stored at the same position as its Id, so finding an Id's
            ' index in AssistItemBalanceKbnKeyList gives its value at that index in
            ' AssistItemBalanceKbnDataList.
            Control_FormMain_Initialize.AssistItemBalanceKbnDataList.Add(typMstitem1List.ItemBalanceKbn(intCnt))
        Next
        ' Shops are read with no argument and checked for Status 9 like every other read.
        typMstShopList = Model_SelectMstShopList()

        If typMstShopList.Status = 9 Then
            'エラー
            Exit Function
        End If

        ' The shop lists are assigned directly from the model result rather than copied element by
        ' element as the item lists are. Both come from one result and follow its ordering.
        Control_FormMain_Initialize.AssistShopKeyList = typMstShopList.Id
        Control_FormMain_Initialize.AssistShopDataList = typMstShopList.ShopName


        '//データセットを作る
        typMstGoodsList = Model_SelectMstGoodsList(0, 0)
        'エラーチェック
        If typMstGoodsList.Status = 9 Then
            'エラー発生
            Exit Function
        End If

        '// データ設定
        Control_FormMain_Initialize.AssistGoodsKeyList = typMstGoodsList.Id
        ' The goods key and name lists are taken from the single Model_SelectMstGoodsList(0, 0)
        ' result, so they share its row order.
        Control_FormMain_Initialize.AssistGoodsDataList = typMstGoodsList.GoodsName

        ' Accounts are read last. A failure here still returns Status 9 even though the item, shop
        ' and goods lists are already filled.
        typAccountList = Model_SelectAccountList()
        If typAccountList.Status = 9 Then
            'エラー発生
            Exit Function
        End If

        ' Eight account attributes are exposed as separate lists taken from the one typAccountList
        ' result, so code that matches them by index relies on that result's shared row order.
        Control_FormMain_Initialize.AssistAccountKeyList = typAccountList.Id
        Control_FormMain_Initialize.AssistAccountDataList = typAccountList.AccountName
        Control_FormMain_Initialize.AssistAccountKbnList = typAccountList.AccountKbn
        Control_FormMain_Initialize.AssistAccountCloseDayList = typAccountList.CloseDay
        Control_FormMain_Initialize.AssistAccountDebitDayList = typAccountList.DebitDay
        Control_FormMain_Initialize.AssistAccountHolidayKbnList = typAccountList.HolidayKbn
        Control_FormMain_Initialize.AssistAccountDebitMonthList = typAccountList.DebitMonth
        Control_FormMain_Initialize.AssistAccountAutoInputKbnList = typAccountList.AutoInputKbn

        ''表データセットを作る
        Control_FormMain_Initialize.TableAccountKeyList = typAccountList.Id
        ' The Table and Assist account properties receive the very same Id and AccountName
        ' collections, so a change made through one is visible through the other.
        Control_FormMain_Initialize.TableAccountDataList = typAccountList.AccountName

        '通貨を取得
        Control_FormMain_Initialize.AssistCurrencyIdList = typAccountList.CurrencyId
        ' Status 0 is reached only when all seven model reads in this function returned a status
        ' other than 9.
        Control_FormMain_Initialize.Status = 0
    End Function
End Module
