' Builds the data behind the recurring-entry screens and writes the main form's grids to CSV
' files. The load function gathers the lookup lists (holiday kinds, income and outgo item 1,
' shops, accounts) and, for an existing entry, its stored fields. The item-2 function supplies the
' second-level list for a chosen item 1. The list refresh turns the ids of each recurring entry
' and each recurring move into display names, and uses mstrFncCycleKbnName for the cycle text.
' Every public function starts its result at Status 9 and sets 0 only at the end of its success
' path, so callers must check Status before using the lists. The CSV writers overwrite the target
' file in code page 932 and pass fields through mstrCsvField and mstrValue.
Option Strict Off
Option Explicit On

Imports System.Text

Partial Module ModuleControl

    ''' <summary>
    ''' Returns the item-2 ids and names under one item 1 as two parallel lists for the form's
    ''' second-level picker. On success the model's lists are handed back with Status 0. On a failed
    ''' lookup it returns Status 9 with both lists still the empty ArrayLists created below, so a
    ''' caller can clear the picker from them without a null check.
    ''' </summary>
    Public Function Control_FormInputAutoDetails_AssistItem2(ByVal Item1Id As Integer) As TypeC_FormInputAutoDetails_AssistItem2
        Dim typM_Common As TypeM_Common = Nothing
        Dim typC_FormInputAutoDetails_AssistItem2 As TypeC_FormInputAutoDetails_AssistItem2 = Nothing
        Dim typM_SelectMstitem2List As TypeM_SelectMstitem2List = Nothing

        ' 戻り値を初期化 
        typC_FormInputAutoDetails_AssistItem2.Id = New ArrayList
        typC_FormInputAutoDetails_AssistItem2.ItemName = New ArrayList
        ' Status stays 9 until the success path sets it to 0, so every jump to the error label
        ' reports failure without extra code.
        typC_FormInputAutoDetails_AssistItem2.Status = 9

        ' 項目２リスト取得 
        typM_SelectMstitem2List = Model_SelectMstitem2List(Item1Id)

        ' The "Then Else GoTo" form does nothing when the status is 0 and jumps to the error label
        ' for any other value.
        If typM_SelectMstitem2List.Status = 0 Then Else GoTo Control_FormInputAutoDetails_AssistItem2_Err

        ' Id and ItemName come from one model result, so index i of each list refers to the same
        ' item 2.
        typC_FormInputAutoDetails_AssistItem2.Id = typM_SelectMstitem2List.Item2Id
        typC_FormInputAutoDetails_AssistItem2.ItemName = typM_SelectMstitem2List.ItemName
        typC_FormInputAutoDetails_AssistItem2.Status = 0
        Return (typC_FormInputAutoDetails_AssistItem2)

Control_FormInputAutoDetails_AssistItem2_Err:
        Return (typC_FormInputAutoDetails_AssistItem2)
    End Function

    ''' <summary>
    ''' Gathers everything the recurring-entry detail form needs. Id 0 stands for a new entry and
    ''' leaves the entry fields at their defaults; any other Id also loads that stored entry. The
    ''' assist lists are filled only after every lookup has succeeded. So a failure at any step
    ''' returns Status 9 with every assist list empty and no entry fields copied.
    ''' </summary>
    Public Function Control_FormInputAutoDetails_Load(ByVal Id As Integer) As TypeC_FormInputAutoDetails_Load
        Dim typC_FormInputAutoDetails_Load As TypeC_FormInputAutoDetails_Load = Nothing
        Dim typM_SelectAccountList As TypeM_SelectAccountList = Nothing
        Dim typM_SelectMstGeneralList As TypeM_SelectMstGeneralList = Nothing
        Dim typM_SelectMstitem1List_Income As TypeM_SelectMstitem1List = Nothing
        Dim typM_SelectMstitem1List_Outgo As TypeM_SelectMstitem1List = Nothing
        Dim typM_SelectMstItem2 As TypeM_SelectMstItem2 = Nothing
        Dim typM_SelectMstShopList As TypeM_SelectMstShopList = Nothing
        Dim typM_SelectTrnAutoInput As TypeM_SelectTrnAutoInput = Nothing

        ' 戻り値を初期化 
        typC_FormInputAutoDetails_Load.AssistHolidayKey = New ArrayList
        typC_FormInputAutoDetails_Load.AssistHolidayData = New ArrayList
        typC_FormInputAutoDetails_Load.AssistItem1Key = New ArrayList
        typC_FormInputAutoDetails_Load.AssistItem1Data = New ArrayList
        typC_FormInputAutoDetails_Load.AssistShopKey = New ArrayList
        typC_FormInputAutoDetails_Load.AssistShopData = New ArrayList
        typC_FormInputAutoDetails_Load.AssistAccountKey = New ArrayList
        typC_FormInputAutoDetails_Load.AssistAccountData = New ArrayList
        typC_FormInputAutoDetails_Load.AssistCurrencyId = New ArrayList
        ' As in the other functions, Status 9 is the default and only the last step of the success
        ' path sets 0.
        typC_FormInputAutoDetails_Load.Status = 9

        ' 休日区分リスト取得 
        typM_SelectMstGeneralList = Model_SelectMstGeneralList("HOLIDAYKBN")

        ' The "HOLIDAYKBN" group of the general master supplies the Id and Name lists that become
        ' the holiday key and display lists.
        If typM_SelectMstGeneralList.Status = 0 Then Else GoTo Control_FormInputAutoDetails_Load_Err

        ' 項目１リスト取得（収入） 
        typM_SelectMstitem1List_Income = Model_SelectMstitem1List(10)

        If typM_SelectMstitem1List_Income.Status = 0 Then Else GoTo Control_FormInputAutoDetails_Load_Err

        ' 項目１リスト取得（支出） 
        typM_SelectMstitem1List_Outgo = Model_SelectMstitem1List(50)

        ' Item 1 is read twice, once per the income and outgo labels, and both results are merged
        ' later into one key list and one name list.
        If typM_SelectMstitem1List_Outgo.Status = 0 Then Else GoTo Control_FormInputAutoDetails_Load_Err

        ' 店舗リスト取得 
        typM_SelectMstShopList = Model_SelectMstShopList()

        ' Unlike the other checks here, only Status 9 aborts. Any other non-zero status from the
        ' shop lookup lets the load go on with whatever Id and ShopName lists the model returned.
        If typM_SelectMstShopList.Status = 9 Then GoTo Control_FormInputAutoDetails_Load_Err

        ' 勘定リスト取得 
        typM_SelectAccountList = Model_SelectAccountList()

        ' The account lookup also returns CurrencyId, which is kept parallel to the account ids
        ' and names.
        If typM_SelectAccountList.Status = 0 Then Else GoTo Control_FormInputAutoDetails_Load_Err

        ' 情報取得処理 
        If Id = 0 Then
        Else
            ' 自動入力情報取得 
            typM_SelectTrnAutoInput = Model_SelectTrnAutoInput(Id)

            ' Only reached for a non-zero Id. A failed fetch of the stored entry aborts before any
            ' of its fields are copied, so no half-filled entry comes back.
            If typM_SelectTrnAutoInput.Status = 0 Then Else GoTo Control_FormInputAutoDetails_Load_Err

            ' AutoInputId is set only on this branch, so for Id 0 it keeps its default value.
            typC_FormInputAutoDetails_Load.AutoInputId = Id
            typC_FormInputAutoDetails_Load.NextDate = typM_SelectTrnAutoInput.NextDate
            typC_FormInputAutoDetails_Load.Item1Id = typM_SelectTrnAutoInput.Item1Id
            typC_FormInputAutoDetails_Load.Item2Id = typM_SelectTrnAutoInput.Item2Id
            typC_FormInputAutoDetails_Load.GoodsId = typM_SelectTrnAutoInput.GoodsId
            typC_FormInputAutoDetails_Load.ShopId = typM_SelectTrnAutoInput.ShopId
            typC_FormInputAutoDetails_Load.Amount = typM_SelectTrnAutoInput.Amount
            typC_FormInputAutoDetails_Load.Comment = typM_SelectTrnAutoInput.Comment
            typC_FormInputAutoDetails_Load.AccountIdFrom = typM_SelectTrnAutoInput.AccountIdFrom
            typC_FormInputAutoDetails_Load.AccountIdTo = typM_SelectTrnAutoInput.AccountIdTo
            typC_FormInputAutoDetails_Load.CycleKbn = typM_SelectTrnAutoInput.CycleKbn
            typC_FormInputAutoDetails_Load.HolidayKbn = typM_SelectTrnAutoInput.HolidayKbn
            ' Month1 to Month12 are per-month flags. mstrFncCycleKbnName treats a value of 1 as
            ' selected, and reads them only when CycleKbn is 2.
            typC_FormInputAutoDetails_Load.Month1 = typM_SelectTrnAutoInput.Month1
            typC_FormInputAutoDetails_Load.Month2 = typM_SelectTrnAutoInput.Month2
            typC_FormInputAutoDetails_Load.Month3 = typM_SelectTrnAutoInput.Month3
            typC_FormInputAutoDetails_Load.Month4 = typM_SelectTrnAutoInput.Month4
            typC_FormInputAutoDetails_Load.Month5 = typM_SelectTrnAutoInput.Month5
            typC_FormInputAutoDetails_Load.Month6 = typM_SelectTrnAutoInput.Month6
            typC_FormInputAutoDetails_Load.Month7 = typM_SelectTrnAutoInput.Month7
            typC_FormInputAutoDetails_Load.Month8 = typM_SelectTrnAutoInput.Month8
            typC_FormInputAutoDetails_Load.Month9 = typM_SelectTrnAutoInput.Month9
            typC_FormInputAutoDetails_Load.Month10 = typM_SelectTrnAutoInput.Month10
            typC_FormInputAutoDetails_Load.Month11 = typM_SelectTrnAutoInput.Month11
            typC_FormInputAutoDetails_Load.Month12 = typM_SelectTrnAutoInput.Month12
        End If

        ' リストの設定 
        typC_FormInputAutoDetails_Load.AssistHolidayKey = typM_SelectMstGeneralList.Id
        ' Key and data come from the same general-master result, so index i of each names one
        ' holiday kind.
        typC_FormInputAutoDetails_Load.AssistHolidayData = typM_SelectMstGeneralList.Name

        ' Income entries are appended first and outgo entries after them, each pair added together
        ' so keys and names stay aligned. For example, 3 income and 2 outgo items put income keys
        ' at positions 0 to 2 and outgo keys at 3 and 4.
        For i As Integer = 0 To typM_SelectMstitem1List_Income.Id.Count - 1
            ' リスト追加（収入） 
            typC_FormInputAutoDetails_Load.AssistItem1Key.Add(typM_SelectMstitem1List_Income.Id(i))
            typC_FormInputAutoDetails_Load.AssistItem1Data.Add(typM_SelectMstitem1List_Income.ItemName(i))
        Next

        For i As Integer = 0 To typM_SelectMstitem1List_Outgo.Id.Count - 1
            ' リスト追加（支出） 
            typC_FormInputAutoDetails_Load.AssistItem1Key.Add(typM_SelectMstitem1List_Outgo.Id(i))
            typC_FormInputAutoDetails_Load.AssistItem1Data.Add(typM_SelectMstitem1List_Outgo.ItemName(i))
        Next

        typC_FormInputAutoDetails_Load.AssistShopKey = typM_SelectMstShopList.Id
        typC_FormInputAutoDetails_Load.AssistShopData = typM_SelectMstShopList.ShopName

        typC_FormInputAutoDetails_Load.AssistAccountKey = typM_SelectAccountList.Id
        typC_FormInputAutoDetails_Load.AssistAccountData = typM_SelectAccountList.AccountName
        ' CurrencyId is a third list parallel to the account keys and names, giving each account's
        ' currency at the same index.
        typC_FormInputAutoDetails_Load.AssistCurrencyId = typM_SelectAccountList.CurrencyId
        typC_FormInputAutoDetails_Load.Status = 0
        Return (typC_FormInputAutoDetails_Load)

Control_FormInputAutoDetails_Load_Err:
        Return (typC_FormInputAutoDetails_Load)
    End Function

    ''' <summary>
    ''' Builds the rows of the recurring list view from two sources, recurring entries and recurring
    ''' moves between accounts. Each stored id becomes a display name through a master lookup, and
    ''' the cycle columns become text through mstrFncCycleKbnName. Within each group all output
    ''' lists are parallel, with one element per row. A failed lookup anywhere stops the refresh
    ''' with Status 9 and keeps only the rows added so far.
    ''' </summary>
    Public Function Control_FormInputAuto_ListViewMainRefresh() As TypeC_FormInputAuto_ListViewMainRefresh
        Dim typC_FormInputAuto_ListViewMainRefresh As TypeC_FormInputAuto_ListViewMainRefresh = Nothing
        Dim typM_SelectMstAccount As TypeM_SelectMstAccount = Nothing
        Dim typM_SelectMstAccountFrom As TypeM_SelectMstAccount = Nothing
        Dim typM_SelectMstAccountTo As TypeM_SelectMstAccount = Nothing
        Dim typM_SelectMstAssets_AccountIdFrom As TypeM_SelectMstAssets_AccountId = Nothing
        Dim typM_SelectMstAssets_AccountIdTo As TypeM_SelectMstAssets_AccountId = Nothing
        Dim typM_SelectMstAssets As TypeM_SelectMstAssets_AccountId = Nothing
        Dim typM_SelectMstGoods As TypeM_SelectMstGoods = Nothing
        Dim typM_SelectMstItem1 As TypeM_SelectMstItem1 = Nothing
        Dim typM_SelectMstItem2 As TypeM_SelectMstItem2 = Nothing
        Dim typM_SelectMstShop As TypeM_SelectMstShop = Nothing
        Dim typM_SelectTrnAutoInput_List As TypeM_SelectTrnAutoInput_List = Nothing
        Dim typM_SelectTrnAutoInputMove_List As TypeM_SelectTrnAutoInputMove_List = Nothing

        ' 戻り値を初期化 
        typC_FormInputAuto_ListViewMainRefresh.InputId = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputDate = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputCycle = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputItem1 = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputItem2 = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputGoods = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputAmount = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputShop = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.inputAccount = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputComment = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputAccountCurrencyId = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveId = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveDate = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveCycle = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountFrom = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountTo = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveAmountFrom = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveAmountTo = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveComment = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountCurrencyIdFrom = New ArrayList
        typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountCurrencyIdTo = New ArrayList
        ' A caller must check Status, because on failure the lists can hold only part of the rows.
        typC_FormInputAuto_ListViewMainRefresh.Status = 9

        ' 自動入力リスト取得 
        typM_SelectTrnAutoInput_List = Model_SelectTrnAutoInput_List()

        If typM_SelectTrnAutoInput_List.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

        ' 自動入力移動リスト 
        typM_SelectTrnAutoInputMove_List = Model_SelectTrnAutoInputMove_List()

        ' Both source lists must load before any row is built, so a failure here returns with
        ' every output list empty.
        If typM_SelectTrnAutoInputMove_List.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

        ' Builds one row per recurring entry. Each row triggers several master reads, and any one
        ' of them can end the whole refresh.
        For i As Integer = 0 To typM_SelectTrnAutoInput_List.AutoInputId.Count - 1
            ' 項目1取得 
            typM_SelectMstItem1 = Model_SelectMstItem1(typM_SelectTrnAutoInput_List.Item1Id(i))

            If typM_SelectMstItem1.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' 項目2取得 
            typM_SelectMstItem2 = Model_SelectMstItem2(typM_SelectTrnAutoInput_List.Item1Id(i), typM_SelectTrnAutoInput_List.Item2Id(i))

            ' Item 2 is looked up by the pair of item-1 id and item-2 id, because an item-2 id is
            ' meaningful only under its item 1.
            If typM_SelectMstItem2.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' 品物取得 
            If typM_SelectTrnAutoInput_List.GoodsId(i) = 0 Then
                ' A goods id of 0 means no goods, so the name is set to empty instead of being
                ' looked up.
                typM_SelectMstGoods.Name = ""
            Else
                typM_SelectMstGoods = Model_SelectMstGoods(typM_SelectTrnAutoInput_List.GoodsId(i))

                ' For goods and for shops only Status 9 aborts. Any other status keeps the name
                ' the model returned.
                If typM_SelectMstGoods.Status = 9 Then GoTo Control_FormInputAuto_ListViewMainRefresh_Err
            End If

            ' 店舗取得 
            If typM_SelectTrnAutoInput_List.ShopId(i) = 0 Then
                ' As with goods, a shop id of 0 gives an empty shop name without a lookup.
                typM_SelectMstShop.Name = ""
            Else
                typM_SelectMstShop = Model_SelectMstShop(typM_SelectTrnAutoInput_List.ShopId(i))

                If typM_SelectMstShop.Status = 9 Then GoTo Control_FormInputAuto_ListViewMainRefresh_Err
            End If

            ' 勘定取得 
            typM_SelectMstAccount = Model_SelectMstAccount(typM_SelectTrnAutoInput_List.AccountIdFrom(i))

            ' Both the account name shown and the currency below come from AccountIdFrom of the
            ' entry.
            If typM_SelectMstAccount.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' 勘定(資産)取得 
            typM_SelectMstAssets = Model_SelectMstAssets_AccountId(typM_SelectTrnAutoInput_List.AccountIdFrom(i))

            ' The currency id comes from the asset record for that account, not from the account
            ' master.
            If typM_SelectMstAssets.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' リスト追加 
            typC_FormInputAuto_ListViewMainRefresh.InputId.Add(typM_SelectTrnAutoInput_List.AutoInputId(i))
            typC_FormInputAuto_ListViewMainRefresh.InputDate.Add(typM_SelectTrnAutoInput_List.NextDate(i))
            ' Example: CycleKbn 2 with only Month3 and Month9 equal to 1 gives "3月,9月". CycleKbn 1
            ' gives "毎月" whatever the month flags hold.
            typC_FormInputAuto_ListViewMainRefresh.InputCycle.Add(mstrFncCycleKbnName(typM_SelectTrnAutoInput_List.CycleKbn(i), typM_SelectTrnAutoInput_List.Month1(i), typM_SelectTrnAutoInput_List.Month2(i), typM_SelectTrnAutoInput_List.Month3(i), typM_SelectTrnAutoInput_List.Month4(i), typM_SelectTrnAutoInput_List.Month5(i), typM_SelectTrnAutoInput_List.Month6(i), typM_SelectTrnAutoInput_List.Month7(i), typM_SelectTrnAutoInput_List.Month8(i), typM_SelectTrnAutoInput_List.Month9(i), typM_SelectTrnAutoInput_List.Month10(i), typM_SelectTrnAutoInput_List.Month11(i), typM_SelectTrnAutoInput_List.Month12(i)))
            typC_FormInputAuto_ListViewMainRefresh.InputItem1.Add(typM_SelectMstItem1.ItemName)
            typC_FormInputAuto_ListViewMainRefresh.InputItem2.Add(typM_SelectMstItem2.Item2Name)
            typC_FormInputAuto_ListViewMainRefresh.InputGoods.Add(typM_SelectMstGoods.Name)
            typC_FormInputAuto_ListViewMainRefresh.InputAmount.Add(typM_SelectTrnAutoInput_List.Amount(i))
            typC_FormInputAuto_ListViewMainRefresh.InputShop.Add(typM_SelectMstShop.Name)
            typC_FormInputAuto_ListViewMainRefresh.inputAccount.Add(typM_SelectMstAccount.AccountName)
            typC_FormInputAuto_ListViewMainRefresh.InputComment.Add(typM_SelectTrnAutoInput_List.Comment(i))
            ' Each Add in this block runs once per iteration, so index i of every list describes
            ' the same entry.
            typC_FormInputAuto_ListViewMainRefresh.InputAccountCurrencyId.Add(typM_SelectMstAssets.CurrencyId)
        Next

        ' Each move row resolves both ends: the account name and the asset currency for the From
        ' account and for the To account. That is four lookups per row, and any failure aborts
        ' with Status 9.
        For i As Integer = 0 To typM_SelectTrnAutoInputMove_List.AutoInputMoveId.Count - 1
            ' 勘定取得 
            typM_SelectMstAccountFrom = Model_SelectMstAccount(typM_SelectTrnAutoInputMove_List.AccountIdFrom(i))

            If typM_SelectMstAccountFrom.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' 勘定(資産)取得 
            typM_SelectMstAssets_AccountIdFrom = Model_SelectMstAssets_AccountId(typM_SelectTrnAutoInputMove_List.AccountIdFrom(i))

            If typM_SelectMstAssets_AccountIdFrom.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' 勘定取得 
            typM_SelectMstAccountTo = Model_SelectMstAccount(typM_SelectTrnAutoInputMove_List.AccountIdTo(i))

            If typM_SelectMstAccountTo.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' 勘定(資産)取得 
            typM_SelectMstAssets_AccountIdTo = Model_SelectMstAssets_AccountId(typM_SelectTrnAutoInputMove_List.AccountIdTo(i))

            If typM_SelectMstAssets_AccountIdTo.Status = 0 Then Else GoTo Control_FormInputAuto_ListViewMainRefresh_Err

            ' リスト追加 
            typC_FormInputAuto_ListViewMainRefresh.InputMoveId.Add(typM_SelectTrnAutoInputMove_List.AutoInputMoveId(i))
            typC_FormInputAuto_ListViewMainRefresh.InputMoveDate.Add(typM_SelectTrnAutoInputMove_List.NextDate(i))
            typC_FormInputAuto_ListViewMainRefresh.InputMoveCycle.Add(mstrFncCycleKbnName(typM_SelectTrnAutoInputMove_List.CycleKbn(i), typM_SelectTrnAutoInputMove_List.Month1(i), typM_SelectTrnAutoInputMove_List.Month2(i), typM_SelectTrnAutoInputMove_List.Month3(i), typM_SelectTrnAutoInputMove_List.Month4(i), typM_SelectTrnAutoInputMove_List.Month5(i), typM_SelectTrnAutoInputMove_List.Month6(i), typM_SelectTrnAutoInputMove_List.Month7(i), typM_SelectTrnAutoInputMove_List.Month8(i), typM_SelectTrnAutoInputMove_List.Month9(i), typM_SelectTrnAutoInputMove_List.Month10(i), typM_SelectTrnAutoInputMove_List.Month11(i), typM_SelectTrnAutoInputMove_List.Month12(i)))
            typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountFrom.Add(typM_SelectMstAccountFrom.AccountName)
            typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountTo.Add(typM_SelectMstAccountTo.AccountName)
            ' The two amounts are kept apart, each matched to the currency id of its own account
            ' at the same index.
            typC_FormInputAuto_ListViewMainRefresh.InputMoveAmountFrom.Add(typM_SelectTrnAutoInputMove_List.AmountFrom(i))
            typC_FormInputAuto_ListViewMainRefresh.InputMoveAmountTo.Add(typM_SelectTrnAutoInputMove_List.AmountTo(i))
            typC_FormInputAuto_ListViewMainRefresh.InputMoveComment.Add(typM_SelectTrnAutoInputMove_List.Comment(i))
            typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountCurrencyIdFrom.Add(typM_SelectMstAssets_AccountIdFrom.CurrencyId)
            typC_FormInputAuto_ListViewMainRefresh.InputMoveAccountCurrencyIdTo.Add(typM_SelectMstAssets_AccountIdTo.CurrencyId)
        Next

        ' Reached only after every row of both source lists has been built.
        typC_FormInputAuto_ListViewMainRefresh.Status = 0
        Return (typC_FormInputAuto_ListViewMainRefresh)

Control_FormInputAuto_ListViewMainRefresh_Err:
        Return (typC_FormInputAuto_ListViewMainRefresh)
    End Function

    ''' <summary>
    ''' Turns a cycle kind and twelve month flags into display text. Kind 0 gives "しない", kind 1
    ''' gives "毎月" and kind 2 lists the flagged months. Any other kind falls through the Select and
    ''' returns an empty string.
    ''' </summary>
    Private Function mstrFncCycleKbnName(ByVal CycleKbn As Integer, ByVal Month1 As Integer, ByVal Month2 As Integer, ByVal Month3 As Integer, ByVal Month4 As Integer, ByVal Month5 As Integer, ByVal Month6 As Integer, ByVal Month7 As Integer, ByVal Month8 As Integer, ByVal Month9 As Integer, ByVal Month10 As Integer, ByVal Month11 As Integer, ByVal Month12 As Integer) As String
        Dim CnstSeparate As String
        Dim StrResult As String

        CnstSeparate = ","
        StrResult = ""

        Select Case CycleKbn
            Case 0
                ' 周期区分なし
                StrResult = "しない"
            Case 1
                ' 周期区分月単位
                StrResult = "毎月"
            ' For kind 2, months are checked in ascending order and added when their flag is
            ' exactly 1. The first match is written alone and later matches get a comma before
            ' them. Example: Month1, Month4 and Month10 equal to 1 give "1月,4月,10月", while no flag
            ' equal to 1 gives "".
            Case 2
                ' 周期区分月月単位
                If StrResult = "" Then
                    If Month1 = 1 Then
                        StrResult = "1月"
                    End If
                Else
                    If Month1 = 1 Then
                        StrResult = StrResult & CnstSeparate & "1月"
                    End If
                End If

                ' Each month block repeats this pattern. The empty test decides whether a comma
                ' goes before the month name.
                If StrResult = "" Then
                    If Month2 = 1 Then
                        StrResult = "2月"
                    End If
                Else
                    If Month2 = 1 Then
                        StrResult = StrResult & CnstSeparate & "2月"
                    End If
                End If

                If StrResult = "" Then
                    If Month3 = 1 Then
                        StrResult = "3月"
                    End If
                Else
                    If Month3 = 1 Then
                        StrResult = StrResult & CnstSeparate & "3月"
                    End If
                End If

                If StrResult = "" Then
                    If Month4 = 1 Then
                        StrResult = "4月"
                    End If
                Else
                    If Month4 = 1 Then
                        StrResult = StrResult & CnstSeparate & "4月"
                    End If
                End If

                If StrResult = "" Then
                    If Month5 = 1 Then
                        StrResult = "5月"
                    End If
                Else
                    If Month5 = 1 Then
                        StrResult = StrResult & CnstSeparate & "5月"
                    End If
                End If

                If StrResult = "" Then
                    If Month6 = 1 Then
                        StrResult = "6月"
                    End If
                Else
                    If Month6 = 1 Then
                        StrResult = StrResult & CnstSeparate & "6月"
                    End If
                End If

                If StrResult = "" Then
                    If Month7 = 1 Then
                        StrResult = "7月"
                    End If
                Else
                    If Month7 = 1 Then
                        StrResult = StrResult & CnstSeparate & "7月"
                    End If
                End If

                If StrResult = "" Then
                    If Month8 = 1 Then
                        StrResult = "8月"
                    End If
                Else
                    If Month8 = 1 Then
                        StrResult = StrResult & CnstSeparate & "8月"
                    End If
                End If

                If StrResult = "" Then
                    If Month9 = 1 Then
                        StrResult = "9月"
                    End If
                Else
                    If Month9 = 1 Then
                        StrResult = StrResult & CnstSeparate & "9月"
                    End If
                End If

                If StrResult = "" Then
                    If Month10 = 1 Then
                        StrResult = "10月"
                    End If
                Else
                    If Month10 = 1 Then
                        StrResult = StrResult & CnstSeparate & "10月"
                    End If
                End If

                If StrResult = "" Then
                    If Month11 = 1 Then
                        StrResult = "11月"
                    End If
                Else
                    If Month11 = 1 Then
                        StrResult = StrResult & CnstSeparate & "11月"
                    End If
                End If

                If StrResult = "" Then
                    If Month12 = 1 Then
                        StrResult = "12月"
                    End If
                Else
                    If Month12 = 1 Then
                        StrResult = StrResult & CnstSeparate & "12月"
                    End If
                End If
        End Select

        ' Assigning to the function name sets the value it returns.
        mstrFncCycleKbnName = StrResult
    End Function

    ''' <summary>
    ''' Returns a CSV field, enclosed in double quotes with inner quotes doubled when the text
    ''' contains a comma, a quote or a line break.
    ''' </summary>
    Private Function mstrCsvField(ByVal Value As Object) As String
        ' Nothing becomes an empty field, and any other value uses its ToString text.
        Dim StrValue As String = If(Value Is Nothing, "", Value.ToString())
        ' Only a comma, a double quote, a carriage return or a line feed triggers quoting. For
        ' example, "a,b" is written as "a,b" with surrounding quotes, and say "hi" becomes "say
        ' ""hi""" in quotes. Text with none of these characters passes through unchanged,
        ' including leading or trailing spaces.
        If StrValue.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            StrValue = """" & StrValue.Replace("""", """""") & """"
        End If
        Return StrValue
    End Function

    ''' <summary>
    ''' Writes the transaction grid when TabIndex is 0, and the move grid for any other TabIndex. A
    ''' row is exported only when its id cell is non-zero. Item and account columns hold ids, so
    ''' names read from the masters are written in their place. Status is 0 on success and 9 when
    ''' anything throws, for example a failed file open or a missing column.
    ''' </summary>
    Public Function Control_FormMain_CsvInput(ByVal dgvDataGridViewInput As DataGridView, ByVal dgvDataGridViewInputMove As DataGridView, ByVal FileName As String, ByVal TabIndex As Integer) As TypeC_Common
        Dim typC_Common As TypeC_Common = Nothing
        Dim outFile As IO.StreamWriter = Nothing  ' 書き込みファイル 
        Dim typM_SelectMstAccount As TypeM_SelectMstAccount = Nothing
        Dim typM_SelectMstAccountFrom As TypeM_SelectMstAccount = Nothing
        Dim typM_SelectMstAccountTo As TypeM_SelectMstAccount = Nothing
        Dim typM_SelectMstItem1 As TypeM_SelectMstItem1 = Nothing
        Dim typM_SelectMstItem2 As TypeM_SelectMstItem2 = Nothing

        ' 戻り値を初期化 
        typC_Common.Status = 9

        Try
            ' The False argument overwrites any existing file. The file is written in Shift_JIS
            ' (code page 932, the ANSI code page of Japanese Windows), not UTF-8.
            outFile = New IO.StreamWriter(FileName, False, System.Text.Encoding.GetEncoding(932))

            ' The header uses transaction columns 1 to 9. Column 0 holds the row's id and is left
            ' out, so header lines and data lines both have nine fields.
            If TabIndex = 0 Then
                ' 取引の場合 
                outFile.WriteLine("{0},{1},{2},{3},{4},{5},{6},{7},{8}", _
                                  dgvDataGridViewInput.Columns(1).HeaderText, _
                                  dgvDataGridViewInput.Columns(2).HeaderText, _
                                  dgvDataGridViewInput.Columns(3).HeaderText, _
                                  dgvDataGridViewInput.Columns(4).HeaderText, _
                                  dgvDataGridViewInput.Columns(5).HeaderText, _
                                  dgvDataGridViewInput.Columns(6).HeaderText, _
                                  dgvDataGridViewInput.Columns(7).HeaderText, _
                                  dgvDataGridViewInput.Columns(8).HeaderText, _
                                  dgvDataGridViewInput.Columns(9).HeaderText)

                For i As Integer = 0 To dgvDataGridViewInput.Rows.Count - 1
                    ' With Option Strict Off, the cell value is compared with 0 by late binding. A
                    ' row whose id cell is 0, the new-entry case by its label, gets no output
                    ' line.
                    If dgvDataGridViewInput.Rows(i).Cells(0).Value = 0 Then
                        ' 新規の場合 
                    Else
                        ' 更新の場合 
                        ' 項目１取得 
                        typM_SelectMstItem1 = Model_SelectMstItem1(dgvDataGridViewInput.Rows(i).Cells(2).Value)

                        ' 項目２取得 
                        typM_SelectMstItem2 = Model_SelectMstItem2(dgvDataGridViewInput.Rows(i).Cells(2).Value, dgvDataGridViewInput.Rows(i).Cells(3).Value)

                        ' 勘定取得 
                        typM_SelectMstAccount = Model_SelectMstAccount(dgvDataGridViewInput.Rows(i).Cells(7).Value)

                        ' Columns 2, 3 and 7 hold ids, so the item-1, item-2 and account names are
                        ' written in their place. The amount in column 5 is passed through
                        ' mstrValue. Every field goes through mstrCsvField.
                        outFile.WriteLine("{0},{1},{2},{3},{4},{5},{6},{7},{8}", _
                                          mstrCsvField(dgvDataGridViewInput.Rows(i).Cells(1).Value), _
                                          mstrCsvField(typM_SelectMstItem1.ItemName), _
                                          mstrCsvField(typM_SelectMstItem2.Item2Name), _
                                          mstrCsvField(dgvDataGridViewInput.Rows(i).Cells(4).Value), _
                                          mstrCsvField(mstrValue(dgvDataGridViewInput.Rows(i).Cells(5).Value)), _
                                          mstrCsvField(dgvDataGridViewInput.Rows(i).Cells(6).Value), _
                                          mstrCsvField(typM_SelectMstAccount.AccountName), _
                                          mstrCsvField(dgvDataGridViewInput.Rows(i).Cells(8).Value), _
                                          mstrCsvField(dgvDataGridViewInput.Rows(i).Cells(9).Value))
                    End If
                Next
            Else
                ' 移動履歴の場合 
                outFile.WriteLine("{0},{1},{2},{3},{4},{5}", _
                                         dgvDataGridViewInputMove.Columns(0).HeaderText, _
                                         dgvDataGridViewInputMove.Columns(1).HeaderText, _
                                         dgvDataGridViewInputMove.Columns(2).HeaderText, _
                                         dgvDataGridViewInputMove.Columns(3).HeaderText, _
                                         dgvDataGridViewInputMove.Columns(4).HeaderText, _
                                         dgvDataGridViewInputMove.Columns(5).HeaderText)

                ' The move header uses columns 0 to 5. The id that decides whether a row is
                ' exported sits in column 6, which is not written.
                For i As Integer = 0 To dgvDataGridViewInputMove.Rows.Count - 1
                    If dgvDataGridViewInputMove.Rows(i).Cells(6).Value = 0 Then
                        ' 新規の場合 
                    Else
                        ' 更新の場合 
                        ' 勘定取得(FROM)
                        typM_SelectMstAccountFrom = Model_SelectMstAccount(dgvDataGridViewInputMove.Rows(i).Cells(1).Value)

                        ' 勘定取得(TO)
                        typM_SelectMstAccountTo = Model_SelectMstAccount(dgvDataGridViewInputMove.Rows(i).Cells(2).Value)

                        ' Columns 1 and 2 hold account ids and are written as account names.
                        ' Columns 3 and 4 are amounts passed through mstrValue, and column 0 is
                        ' written from its own value.
                        outFile.WriteLine("{0},{1},{2},{3},{4},{5}", _
                                             dgvDataGridViewInputMove.Rows(i).Cells(0).Value, _
                                             mstrCsvField(typM_SelectMstAccountFrom.AccountName), _
                                             mstrCsvField(typM_SelectMstAccountTo.AccountName), _
                                             mstrValue(dgvDataGridViewInputMove.Rows(i).Cells(3).Value), _
                                             mstrValue(dgvDataGridViewInputMove.Rows(i).Cells(4).Value), _
                                             mstrCsvField(dgvDataGridViewInputMove.Rows(i).Cells(5).Value))
                    End If
                Next
            End If

            ' StreamWriter buffers its output, so Close flushes the last lines to disk and
            ' releases the file.
            outFile.Close()
        Catch ex As Exception
            ' On any exception the writer is closed if it was created and Status 9 is returned.
            ' Lines written before the error stay in the file.
            If outFile IsNot Nothing Then outFile.Close()
            typC_Common.Status = 9
            Return (typC_Common)
        End Try

        typC_Common.Status = 0
        Return (typC_Common)
    End Function

    ''' <summary>
    ''' Writes the summary grid to a CSV file: the grid's headers, then one line per row. Category
    ''' and sub-item rows are named from the masters (the grid's own text carries the expand mark);
    ''' the other rows keep their label. Amounts go through mstrValue. Status 0 on success, 9 when
    ''' writing throws.
    ''' </summary>
    Public Function Control_FormMain_CsvTable(ByVal dgvDataGridViewTable As DataGridView, ByVal MonthFlag As Boolean, ByVal FileName As String, _
                                              ByVal TableDataKbn As ArrayList, ByVal TableBalanceKbn As ArrayList, _
                                              ByVal TableItem1Id As ArrayList, ByVal TableItem2Id As ArrayList) As TypeC_Common
        Dim typC_Common As TypeC_Common = Nothing
        Dim outFile As IO.StreamWriter = Nothing  ' 書き込みファイル 
        Dim strLine As String
        Dim strName As String

        ' 戻り値を初期化 
        typC_Common.Status = 9

        Try
            ' As in the row export, the file is overwritten and encoded with code page 932.
            outFile = New IO.StreamWriter(FileName, False, System.Text.Encoding.GetEncoding(932))

            ' 見出し
            strLine = ""
            ' Header texts are joined with commas as they stand, without going through
            ' mstrCsvField.
            For j As Integer = 0 To dgvDataGridViewTable.Columns.Count - 1
                If j > 0 Then strLine = strLine & ","
                strLine = strLine & dgvDataGridViewTable.Columns(j).HeaderText
            Next
            outFile.WriteLine(strLine)

            ' TableDataKbn, TableItem1Id and TableItem2Id are read at the grid's row index. Each
            ' must therefore have at least as many entries as the grid has rows, in the same
            ' order. A shorter list throws, and the catch below returns Status 9.
            For i As Integer = 0 To dgvDataGridViewTable.Rows.Count - 1
                ' 項目名
                Select Case TableDataKbn(i)
                    Case gC_TableDataKbn_Sum
                        ' Sum rows need only the item-1 id. Detail rows look up item 2 by both ids
                        ' of the same row.
                        strName = Model_SelectMstItem1(TableItem1Id(i)).ItemName
                    Case gC_TableDataKbn_Details
                        strName = Model_SelectMstItem2(TableItem1Id(i), TableItem2Id(i)).Item2Name
                    Case Else
                        ' Any other kind of row keeps the text shown in its column 0.
                        strName = dgvDataGridViewTable.Rows(i).Cells(0).Value
                End Select
                strLine = mstrCsvField(strName)

                ' 金額
                For j As Integer = 1 To dgvDataGridViewTable.Columns.Count - 1
                    ' Column 0 holds the name, so amounts start at column 1. Each data line
                    ' therefore has as many fields as the header.
                    strLine = strLine & "," & mstrValue(dgvDataGridViewTable.Rows(i).Cells(j).Value)
                Next
                outFile.WriteLine(strLine)
            Next

            outFile.Close()
        Catch ex As Exception
            If outFile IsNot Nothing Then outFile.Close()
            typC_Common.Status = 9
            Return (typC_Common)
        End Try

        typC_Common.Status = 0
        Return (typC_Common)
    End Function

    ''' <summary>
    ''' An amount cell's value as CSV text: a plain number with no group separators, and empty
    ''' for an empty cell.
    ''' </summary>
    Private Function mstrValue(ByVal Value As Object) As String
        ' Nothing, DBNull and an empty string all give an empty field. IsDBNull is tested before
        ' CStr because CStr of a DBNull value throws, so a blank cell never reaches the
        ' conversion.
        If Value Is Nothing OrElse IsDBNull(Value) OrElse CStr(Value) = "" Then
            Return ""
        End If
        ' The text goes through gdecFncSpaceCDec to a Decimal and back through CStr. CStr writes a
        ' Decimal with no group separators and uses the current culture's decimal mark.
        Return CStr(gdecFncSpaceCDec(CStr(Value)))
    End Function

End Module ' ModuleControl
