Partial Module ModuleControl

    '-------------------------------------------------------------------------------
    '　機能：ＩＴｅｍ１削除をする
    '　引数：ＩＴｅｍ１Ｉｄ
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstItem_Item1Delete(ByVal Item1Id As Integer) As TypeC_Common
        ' typResult carries the status handed back to the form. The model calls each return their
        ' own result type, and this function only reads the Status field of each, plus Count for
        ' the two usage checks.
        Dim typResult As New TypeC_Common
        Dim typMResult As New TypeM_Common
        Dim typCount As New TypeM_SelectDataCount_Item1
        Dim typData As New TypeM_SelectDataCountAutoInput_Item1
        ' Status 9 is the default result, so every early return after a failed model call reports
        ' 9. Status 1 means transactions still use the Item1 and status 2 means automatic entries
        ' do. Status 0 is set only after all three deletes succeed.
        typResult.Status = 9

        'データの有無チェック(TrnCfInfo):データ有
        typCount = Model_SelectDataCount_Item1(Item1Id)
        ' A failed count query returns the default 9 rather than 1. A caller therefore cannot
        ' mistake a query failure for "still in use". A successful query with Count 0 falls
        ' through to the next check.
        If typCount.Status = 0 Then
            If typCount.Count > 0 Then
                typResult.Status = 1
                Return typResult
            End If
        Else
            Return typResult
        End If

        'データの有無チェック（自動入力:TrnCfInfo）:データ有
        typData = Model_SelectDataCountAutoInput_Item1(Item1Id)
        ' This second check runs only when the first count was zero. If the Item1 is used both
        ' ways, the caller sees only status 1.
        If typData.Status = 0 Then
            If typData.Count > 0 Then
                typResult.Status = 2
                Return typResult
            End If
        Else
            Return typResult
        End If

        ' Deleting starts only after both usage checks find zero rows. The Item1 row is removed
        ' first, then every Item2 under it, then its budget rows.
        typMResult = Model_DeleteMstItem1(Item1Id)
        ' Only the Else branch acts. Each delete either lets control reach the next step or
        ' returns 9. This function makes no call to undo earlier deletes, so if the Item2 or
        ' budget delete fails, the Item1 row removed here stays removed and the caller still gets
        ' 9.
        If typMResult.Status = 0 Then
        Else
            Return typResult
        End If

        ' The same Item1Id that keyed the Item1 delete is passed here, so the children are found
        ' by their parent key rather than by their own row Ids.
        typMResult = Model_DeleteMstItem2_Item1Key(Item1Id)
        If typMResult.Status = 0 Then
        Else
            Return typResult
        End If

        ' The budget delete is the last step. A failure here leaves the Item1 and its Item2 rows
        ' already deleted while the caller receives 9.
        typMResult = Model_DeleteTrnBudget_Item1(Item1Id)
        If typMResult.Status = 0 Then
        Else
            Return typResult
        End If

        ' Status 0 is reached only when both counts were zero and all three deletes returned
        ' Status 0.
        typResult.Status = 0
        Return typResult
    End Function

    '-------------------------------------------------------------------------------
    '　機能：ＩＴｅｍ２削除をする
    '　引数：ＩＴｅｍ２Ｉｄ
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstItem_Item2Delete(ByVal Item3Id As Integer) As TypeC_Common
        ' Same status scheme as the Item1 delete: 9 for any failed model call, 1 for transaction
        ' use, 2 for automatic-entry use, 0 after the delete.
        Dim typResult As New TypeC_Common
        Dim typMResult As New TypeM_Common
        Dim typCount As New TypeM_SelectDataCount_Item2
        Dim typData As New TypeM_SelectDataCountAutoInput_Item2
        Dim typItem2 As New TypeM_SelectMstItem2

        ' Status 9 stays in place until the final delete succeeds, so every early Return below
        ' reports 9 unless it sets 1 or 2 first.
        typResult.Status = 9

        ' The argument is the row Id. The usage counts are keyed by the Item1Id/Item2Id pair, so
        ' that pair is read from the row first. If the row cannot be read, status 9 is returned
        ' before any check.
        typItem2 = Model_SelectMstItem2(Item3Id)
        If typItem2.Status = 0 Then
        Else
            Return typResult
        End If


        'データの有無チェック(TrnCfInfo):データ有
        typCount = Model_SelectDataCount_Item2(typItem2.Item1Id, typItem2.Item2Id)
        ' The pair comes from the stored row, not from the caller. A row Id that reads fine but
        ' whose pair is in use returns 1 here without deleting anything.
        If typCount.Status = 0 Then
            If typCount.Count > 0 Then
                typResult.Status = 1
                Return typResult
            End If
        Else
            Return typResult
        End If

        'データの有無チェック（自動入力:TrnCfInfo）:データ有
        typData = Model_SelectDataCountAutoInput_Item2(typItem2.Item1Id, typItem2.Item2Id)
        ' This check runs only after the transaction count came back zero. Use in both places
        ' therefore reports 1, not 2.
        If typData.Status = 0 Then
            If typData.Count > 0 Then
                typResult.Status = 2
                Return typResult
            End If
        Else
            Return typResult
        End If

        ' The row is deleted by its row Id, and only after both checks on the Item1Id/Item2Id pair
        ' found no use.
        typMResult = Model_DeleteMstItem2(Item3Id)
        ' Unlike the Item1 delete, this removes a single row and no dependent tables. A failure
        ' leaves nothing half-deleted by this function.
        If typMResult.Status = 0 Then
        Else
            Return typResult
        End If

        ' Reached only when the read, both counts and the delete all returned Status 0.
        typResult.Status = 0
        Return typResult
    End Function

    '-------------------------------------------------------------------------------
    '　機能：ＩＴｅｍ２チェックをする
    '　引数：ＩＴｅｍ２Ｉｄ
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstItem_Item2Check(ByVal Item3Id As Integer) As TypeC_Common
        Dim typResult As New TypeC_Common
        Dim typItem2 As New TypeM_SelectMstItem2
        ' Three outcomes are possible: 9 if the row cannot be read, 1 for the row whose Item2Id is
        ' 0, and 0 for any other row.
        typResult.Status = 9

        '項目（子）マスタを取得する。
        typItem2 = Model_SelectMstItem2(Item3Id)
        ' A read failure returns 9 before Item2Id is looked at, so 9 never means "this is the
        ' Item2Id 0 row".
        If typItem2.Status = 0 Then
        Else
            Return typResult
        End If

        'H24.4.16　技術評価指摘事項
        'その他（例外処理として必要なので）で登録も削除もできてしまいます。
        'Select文に Item2Id を取得しているのでIteｍ２IDが０なら
        '例外（その他）として登録もできない
        If typItem2.Item2Id = 0 Then
            ' Item2Id 0 is the value Control_FormMstItem1Details_OK gives the "(その他)" child it
            ' creates with every new Item1. That row is the one reported with status 1.
            typResult.Status = 1
            Return typResult
        Else
            ' Any nonzero Item2Id gives 0. For example, a stored row with Item2Id 3 returns 0, and
            ' one with Item2Id 0 returns 1.
            typResult.Status = 0
            Return typResult
        End If
    End Function

    '-------------------------------------------------------------------------------
    '　機能：商品削除をする
    '　引数：商品Ｉｄ
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstGoods_Delete(ByVal GoodsId As Integer) As TypeC_Common
        Dim typResult As New TypeC_Common
        Dim typMResult As New TypeM_Common
        Dim typCount As New TypeM_SelectDataCount_Goods
        Dim typData As New TypeM_SelectDataCountAutoInput_Goods

        ' Same status scheme as the other deletes: 9 for failed model calls, 1 when transactions
        ' use the goods, 2 when automatic entries do, 0 after the delete.
        typResult.Status = 9

        'データの有無チェック(TrnCfInfo):データ有
        typCount = Model_SelectDataCount_Goods(GoodsId)
        ' A failed count query returns 9, not 1. Only a successful query with Count above zero
        ' blocks the delete with status 1.
        If typCount.Status = 0 Then
            If typCount.Count > 0 Then
                typResult.Status = 1
                Return typResult
            End If
        Else
            Return typResult
        End If

        'データの有無チェック（自動入力:TrnCfInfo）:データ有
        typData = Model_SelectDataCountAutoInput_Goods(GoodsId)
        ' Checked only after the transaction count was zero. Goods used in both places report 1.
        If typData.Status = 0 Then
            If typData.Count > 0 Then
                typResult.Status = 2
                Return typResult
            End If
        Else
            Return typResult
        End If

        ' The goods row is deleted by the same GoodsId used for both counts, and only after both
        ' found zero rows.
        typMResult = Model_DeleteMstGoods(GoodsId)
        If typMResult.Status = 0 Then
        Else
            Return typResult
        End If

        ' Status 0 means both counts were zero and the delete returned Status 0.
        typResult.Status = 0
        Return typResult
    End Function

    '-------------------------------------------------------------------------------
    '　機能：店削除をする
    '　引数：店Ｉｄ
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstShop_Delete(ByVal ShopId As Integer) As TypeC_Common
        Dim typResult As New TypeC_Common
        Dim typMResult As New TypeM_Common
        Dim typCount As New TypeM_SelectDataCount_Shop
        Dim typData As New TypeM_SelectDataCountAutoInput_Shop

        ' Same status scheme as the other deletes: 9 for failed model calls, 1 for transaction
        ' use, 2 for automatic-entry use, 0 after the delete.
        typResult.Status = 9

        'データの有無チェック(TrnCfInfo):データ有
        typCount = Model_SelectDataCount_Shop(ShopId)
        ' A failed count query returns 9. A successful query with Count above zero returns 1 and
        ' nothing is deleted.
        If typCount.Status = 0 Then
            If typCount.Count > 0 Then
                typResult.Status = 1
                Return typResult
            End If
        Else
            Return typResult
        End If

        'データの有無チェック（自動入力:TrnCfInfo）:データ有
        typData = Model_SelectDataCountAutoInput_Shop(ShopId)
        ' Reached only when the transaction count was zero. A shop used both ways reports 1.
        If typData.Status = 0 Then
            If typData.Count > 0 Then
                typResult.Status = 2
                Return typResult
            End If
        Else
            Return typResult
        End If

        ' The shop row is the only row this function deletes. A failure here returns 9 with
        ' nothing removed by this function.
        typMResult = Model_DeleteMstShop(ShopId)
        If typMResult.Status = 0 Then
        Else
            Return typResult
        End If

        ' Status 0 is reached only after both zero counts and a successful delete.
        typResult.Status = 0
        Return typResult
    End Function


    '-------------------------------------------------------------------------------
    '　機能：口座変更をする
    '　引数：TypeC_FormMstAccountDetails_OK
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstAccountDetails_OK(ByVal typArg As TypeC_FormMstAccountDetails_OK) As TypeC_Common
        ' Results this function can return: 9 for any failed model call, 1 for the automatic-input
        ' debit account check, 2 to 4 when a currency change is blocked, 12 to 14 when an
        ' auto-input change is blocked, and 0 on success.
        Dim typResult As New TypeC_Common
        Dim typMResult As New TypeM_Common

        Dim typMAccount As New TypeM_InsertMstAccount
        Dim typMAssets As New TypeM_InsertMstAssets
        Dim typMItem2 As New TypeM_InsertMstItem2

        'SelectのClass
        Dim typSelectDataCount_Account As New TypeM_SelectDataCount_Account
        Dim typSelectMaxIdMstAccount As New TypeM_SelectMaxIdMstAccount
        Dim typSelectMaxIdMstAssets As New TypeM_SelectMaxIdMstAssets
        Dim typSelectMaxIdMstItem2 As New TypeM_SelectMaxIdMstItem2

        Dim typSelectMstAssets As New TypeM_SelectMstAssets
        Dim typSelectMstItem1_BalanceKbn_Receipts As New TypeM_SelectMstItem1_BalanceKbn
        Dim typSelectMstItem1_BalanceKbn_Payment As New TypeM_SelectMstItem1_BalanceKbn

        'UPdateClass
        Dim typUpdateMstAccount As New TypeM_UpdateMstAccount
        Dim typUpdateMstAssets As New TypeM_UpdateMstAssets
        Dim typUpdateItem2 As New TypeM_UpdateItem2AccountName

        'H22.6.29 自動入力更新対応
        Dim typUpdateMstGeneral_N1 As New TypeM_UpdateMstGeneral_N1

        ' Every branch below that returns without setting a status reports this 9.
        typResult.Status = 9

        '自動入力の場合チェックをする
        If typArg.AccountKbn = 30 Then
            ' Only reached when the form's AccountKbn is 30. The debit account named on the form
            ' is read, and its own AccountKbn is tested.
            If typArg.AutoInput = True Then
                Dim typSelectMstAccount As New TypeM_SelectMstAccount

                '自動入力の口座を取得する
                typSelectMstAccount = Model_SelectMstAccount(typArg.DebitAccountId)
                ' If the debit account cannot be read, 9 is returned before any other check or
                ' write.
                If typSelectMstAccount.Status = 0 Then
                Else
                    typResult.Status = 9
                    Return typResult
                End If
                '自動買付の区分が買付けならNG
                If typSelectMstAccount.AccountKbn = 30 Then
                    ' When both the form's account and its debit account have AccountKbn 30,
                    ' status 1 is returned and nothing is written.
                    typResult.Status = 1
                    Return typResult
                End If
            End If
        End If

        '新規登録時以外
        If typArg.AccountId <> 0 Then

            '口座の有無チェックをする
            Dim typSelectAccountCash As New TypeM_SelectAccountCash
            ' The form holds auto input as a Boolean, while the stored record holds 0 or 1.
            ' AutoInputKbn is this Boolean turned into 0 or 1 so the two can be compared.
            Dim AutoInputKbn As Integer
            ' The stored record is read here to compare its currency and auto-input setting with
            ' the form. A read failure returns status 9.
            typSelectAccountCash = Model_SelectAccountCash(typArg.AccountId, #1/1/0100#)
            If typSelectAccountCash.Status = 0 Then
                '通常
            Else
                typResult.Status = 9
                Return typResult
            End If

            '同じ口座タイプ
            If typSelectAccountCash.CurrencyId = typArg.CurrencyId Then
                '通常
            Else
                '（修正）
                '通貨IDの変更チェック
                Dim typSelectDataCount As New TypeM_SelectDataCount_Account
                Dim typSelectDataCountAutoInput As New TypeM_SelectDataCountAutoInput_Account
                Dim typSelectDataCountAutoInputMove As New TypeM_SelectDataCountAutoInputMove_Account

                ' A currency change is refused while any data uses the account. The first nonzero
                ' count decides the status: transactions 2, auto-input entries 3, auto-input moves
                ' 4. Any failed count query returns 9.
                typSelectDataCount = Model_SelectDataCount_Account(typArg.AccountId)
                If typSelectDataCount.Status = 0 Then
                    If typSelectDataCount.Count > 0 Then
                        typResult.Status = 2
                        Return typResult
                    End If
                Else
                    Return typResult
                End If

                ' Runs only when the transaction count was zero, so an account used in several
                ' ways reports the lowest of 2, 3 and 4 that applies.
                typSelectDataCountAutoInput = Model_SelectDataCountAutoInput_Account(typArg.AccountId)
                If typSelectDataCountAutoInput.Status = 0 Then
                    If typSelectDataCountAutoInput.Count > 0 Then
                        typResult.Status = 3
                        Return typResult
                    End If
                Else
                    Return typResult
                End If

                ' The third count is checked last. A nonzero count here returns 4 only when the
                ' first two counts were zero.
                typSelectDataCountAutoInputMove = Model_SelectDataCountAutoInputMove_Account(typArg.AccountId)
                If typSelectDataCountAutoInputMove.Status = 0 Then
                    If typSelectDataCountAutoInputMove.Count > 0 Then
                        typResult.Status = 4
                        Return typResult
                    End If
                Else
                    Return typResult
                End If
            End If

            '自動入力区分が変わった場合
            If typArg.AutoInput = True Then
                ' True becomes 1 and False becomes 0, matching how the insert and update paths
                ' below store AutoInputKbn.
                AutoInputKbn = 1
            Else
                AutoInputKbn = 0
            End If
            ' Switching auto input on or off is blocked by the same three usage counts. These
            ' cases return 12, 13 and 14, so callers can tell them apart from the currency case.
            If AutoInputKbn = typSelectAccountCash.AutoInputKbn Then
                '通常
            Else
                ' When currency and auto input both change, the same three queries run twice.
                ' Reaching this block then means the first round found zero rows, so these counts
                ' can only return 12 to 14 if the data changed in between.
                Dim typSelectDataCount As New TypeM_SelectDataCount_Account
                Dim typSelectDataCountAutoInput As New TypeM_SelectDataCountAutoInput_Account
                Dim typSelectDataCountAutoInputMove As New TypeM_SelectDataCountAutoInputMove_Account

                typSelectDataCount = Model_SelectDataCount_Account(typArg.AccountId)
                If typSelectDataCount.Status = 0 Then
                    If typSelectDataCount.Count > 0 Then
                        typResult.Status = 12
                        Return typResult
                    End If
                Else
                    Return typResult
                End If

                typSelectDataCountAutoInput = Model_SelectDataCountAutoInput_Account(typArg.AccountId)
                If typSelectDataCountAutoInput.Status = 0 Then
                    If typSelectDataCountAutoInput.Count > 0 Then
                        typResult.Status = 13
                        Return typResult
                    End If
                Else
                    Return typResult
                End If

                typSelectDataCountAutoInputMove = Model_SelectDataCountAutoInputMove_Account(typArg.AccountId)
                If typSelectDataCountAutoInputMove.Status = 0 Then
                    If typSelectDataCountAutoInputMove.Count > 0 Then
                        typResult.Status = 14
                        Return typResult
                    End If
                Else
                    Return typResult
                End If
            End If

        End If

        '新規の場合(Insert)
        If typArg.AccountId = 0 Then
            '口座マスタMaxId取得
            typSelectMaxIdMstAccount = Model_SelectMaxIdMstAccount()
            ' All three max reads and both Item1 lookups must succeed before the first insert. A
            ' failure in this block therefore writes nothing.
            If typSelectMaxIdMstAccount.Status = 0 Then
            Else
                Return typResult
            End If
            '資産マスタMaxId取得
            typSelectMaxIdMstAssets = Model_SelectMaxIdMstAssets()
            If typSelectMaxIdMstAssets.Status = 0 Then
            Else
                Return typResult
            End If
            '項目（子）マスタMaxId取得
            typSelectMaxIdMstItem2 = Model_SelectMaxIdMstItem2()
            If typSelectMaxIdMstItem2.Status = 0 Then
            Else
                Return typResult
            End If

            '収入区分の取得をする
            typSelectMstItem1_BalanceKbn_Receipts = Model_SelectMstItem1_BalanceKbn(60)
            ' The Item1 returned for argument 60 becomes the parent of the receipts child row. The
            ' one for argument 20, read next, becomes the parent of the payment child row.
            If typSelectMstItem1_BalanceKbn_Receipts.Status = 0 Then
            Else
                Return typResult
            End If
            '支出区分の取得をする
            typSelectMstItem1_BalanceKbn_Payment = Model_SelectMstItem1_BalanceKbn(20)
            If typSelectMstItem1_BalanceKbn_Payment.Status = 0 Then
            Else
                Return typResult
            End If

            '（口座）
            typMAccount.Id = typSelectMaxIdMstAccount.Id + 1
            typMAccount.AccountName = typArg.AccountName
            typMAccount.AccountKbn = typArg.AccountKbn
            ' New accounts always start with ShowKbn 0, whatever the form holds.
            typMAccount.ShowKbn = 0
            typMAccount.ShowOrder = typSelectMaxIdMstAccount.Showorder + 1
            typMAccount.Comment = typArg.Comment
            ' The form's Boolean chart flag is stored as 1 or 0.
            If typArg.ChartFlag = True Then
                typMAccount.ChartFlag = 1
            Else
                typMAccount.ChartFlag = 0
            End If
            '新規口座を作成する
            typMResult = Model_InsertMstAccount(typMAccount)
            ' If the account insert fails, 9 is returned before any asset or child row is written.
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

            '（資産）
            typMAssets.Id = typSelectMaxIdMstAssets.Id + 1
            typMAssets.AccountId = typMAccount.Id
            typMAssets.Amount = typArg.Amount
            ' AssetsKbn, AssetsName, Comment, Quantity, ShowKbn and StockCode are fixed values for
            ' a new account. The amount, auto-input, closing and debit fields and the currency
            ' come from the form.
            typMAssets.AssetsKbn = 10
            typMAssets.AssetsName = "現金"
            typMAssets.Comment = ""
            If typArg.AutoInput = True Then
                typMAssets.AutoInputKbn = 1
            Else
                typMAssets.AutoInputKbn = 0
            End If
            typMAssets.CloseDay = typArg.CloseDay
            typMAssets.DebitAccountID = typArg.DebitAccountId
            typMAssets.DebitMonth = typArg.DebitMonth
            typMAssets.DebitDay = typArg.DebitDay
            typMAssets.HolidayKbn = typArg.DebitHoliday
            typMAssets.CurrencyId = typArg.CurrencyId
            typMAssets.Quantity = 0
            typMAssets.ShowKbn = 0
            typMAssets.ShowOrder = typSelectMaxIdMstAssets.Showorder + 1
            typMAssets.StockCode = ""
            '新規資産を作成する
            typMResult = Model_InsertMstAssets(typMAssets)
            ' If the asset insert fails, the account row already inserted stays, and 9 is
            ' returned.
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

            '項目子を作成する
            '（収入）
            typMItem2.Id = typSelectMaxIdMstItem2.Id + 1
            typMItem2.Item1Id = typSelectMstItem1_BalanceKbn_Receipts.Id
            ' The new account Id is used as both Item2Id and AccountId of the child rows.
            ' Model_UpdateItem2AccountName later finds these rows by AccountId to rename them.
            typMItem2.Item2Id = typMAccount.Id
            typMItem2.Item2Name = typArg.AccountName
            typMItem2.AccountId = typMAccount.Id
            typMItem2.ShowOrder = typSelectMaxIdMstItem2.Showorder + 1
            typMItem2.Comment = ""
            ' 口座の移動内訳はグラフに表示する（収入・支出とも）
            typMItem2.ChartFlag = 1
            ' The same typMItem2 object is reused for the payment row. Every field is set again
            ' except ChartFlag, which keeps the 1 set above.
            typMResult = Model_InsertMstItem2(typMItem2)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

            '（支出）
            typMItem2.Id = typSelectMaxIdMstItem2.Id + 2
            typMItem2.Item1Id = typSelectMstItem1_BalanceKbn_Payment.Id
            typMItem2.Item2Id = typMAccount.Id
            typMItem2.Item2Name = typArg.AccountName
            typMItem2.AccountId = typMAccount.Id
            typMItem2.ShowOrder = typSelectMaxIdMstItem2.Showorder + 2
            typMItem2.Comment = ""
            typMResult = Model_InsertMstItem2(typMItem2)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

            'H23.6.29 自動入力 デフォルト対応
            If gtypCommonSetting.DefaultAccount = 0 Then

                ' When no default account is set yet, the new account becomes the default. Its Id
                ' is written as Number1 of the general row with code "OPTION" and Id 101.
                typUpdateMstGeneral_N1.GeneralCode = "OPTION"
                typUpdateMstGeneral_N1.Id = 101
                typUpdateMstGeneral_N1.Number1 = typMAccount.Id

                typMResult = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)
                If typMResult.Status = 0 Then
                Else
                    Return typResult
                End If

                ' The in-memory setting changes only after the database write succeeds. If that
                ' write fails, 9 is returned with the global still 0, while the account, asset and
                ' child rows already inserted remain.
                gtypCommonSetting.DefaultAccount = typMAccount.Id
            End If

        Else
            '口座の取得をする
            Dim typSelectMstAccount As New TypeM_SelectMstAccount
            ' The account and the asset are read by separate Ids, AccountId and AssetsId, both
            ' taken from the form. Either read failing returns 9 before any update.
            typSelectMstAccount = Model_SelectMstAccount(typArg.AccountId)
            If typSelectMstAccount.Status = 0 Then
            Else
                Return typResult
            End If
            '資産の取得をする
            typSelectMstAssets = Model_SelectMstAssets(typArg.AssetsId)
            If typSelectMstAssets.Status = 0 Then
            Else
                Return typResult
            End If

            '口座を更新する
            typUpdateMstAccount.Id = typSelectMstAccount.Id
            typUpdateMstAccount.AccountKbn = typArg.AccountKbn
            typUpdateMstAccount.AccountName = typArg.AccountName
            typUpdateMstAccount.Comment = typArg.Comment
            ' ShowKbn and ShowOrder are kept from the stored account, so editing never changes its
            ' display position or visibility.
            typUpdateMstAccount.ShowKbn = typSelectMstAccount.ShowKbn
            typUpdateMstAccount.ShowOrder = typSelectMstAccount.ShowOrder
            If typArg.ChartFlag = True Then
                typUpdateMstAccount.ChartFlag = 1
            Else
                typUpdateMstAccount.ChartFlag = 0
            End If
            ' If this update fails, 9 is returned before the asset or child rows are touched.
            typMResult = Model_UpdateMstAccount(typUpdateMstAccount)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

            '資産を更新する
            typUpdateMstAssets.Id = typSelectMstAssets.Id
            ' AccountId, AssetsKbn, AssetsName, Comment, Quantity, ShowKbn, ShowOrder and
            ' StockCode are copied from the stored asset. Amount, auto input, closing and debit
            ' settings and currency come from the form.
            typUpdateMstAssets.AccountId = typSelectMstAssets.AccountId
            typUpdateMstAssets.Amount = typArg.Amount
            typUpdateMstAssets.AssetsKbn = typSelectMstAssets.AssetsKbn
            typUpdateMstAssets.AssetsName = typSelectMstAssets.AssetsName
            typUpdateMstAssets.Comment = typSelectMstAssets.Comment
            If typArg.AutoInput = True Then
                typUpdateMstAssets.AutoInputKbn = 1
            Else
                typUpdateMstAssets.AutoInputKbn = 0
            End If
            typUpdateMstAssets.CloseDay = typArg.CloseDay
            typUpdateMstAssets.DebitAccountID = typArg.DebitAccountId
            typUpdateMstAssets.DebitMonth = typArg.DebitMonth
            typUpdateMstAssets.DebitDay = typArg.DebitDay
            typUpdateMstAssets.HolidayKbn = typArg.DebitHoliday
            typUpdateMstAssets.CurrencyId = typArg.CurrencyId
            typUpdateMstAssets.Quantity = typSelectMstAssets.Quantity
            typUpdateMstAssets.ShowKbn = typSelectMstAssets.ShowKbn
            typUpdateMstAssets.ShowOrder = typSelectMstAssets.ShowOrder
            typUpdateMstAssets.StockCode = typSelectMstAssets.StockCode
            ' A failure here leaves the account update already applied while the caller receives
            ' 9.
            typMResult = Model_UpdateMstAssets(typUpdateMstAssets)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

            '項目子を更新する
            typUpdateItem2.AccountId = typSelectMstAccount.Id
            typUpdateItem2.AccountName = typArg.AccountName
            typMResult = Model_UpdateItem2AccountName(typUpdateItem2)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

        End If

        ' Status 0 is reached on the insert path after all inserts and the optional
        ' default-account write succeed, and on the update path after all three updates succeed.
        typResult.Status = 0
        Return typResult
    End Function

    '-------------------------------------------------------------------------------
    '　機能：ＩＴｅｍ１変更をする
    '　引数：TypeC_FormMstItem1Details_OK
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstItem1Details_OK(ByVal typArg As TypeC_FormMstItem1Details_OK) As TypeC_Common
        Dim typMResult As New TypeM_Common
        Dim typMItem1 As New TypeM_InsertMstItem1
        Dim typMItem2 As New TypeM_InsertMstItem2
        Dim typResult As New TypeC_Common
        Dim typSelectMaxIdMstItem1 As New TypeM_SelectMaxIdMstItem1
        Dim typSelectMaxIdMstItem2 As New TypeM_SelectMaxIdMstItem2
        Dim typSelectMstItem1 As New TypeM_SelectMstItem1
        Dim typUpdateMstItem1 As New TypeM_UpdateMstItem1

        ' Status 9 is returned for any failed model call, and 0 after the insert or update
        ' completes. This function has no usage checks, so it returns no other status.
        typResult.Status = 9

        ' An ItemId of 0 means a new Item1. Any other value updates the stored row with that Id.
        If typArg.ItemId = 0 Then
            'Insert

            'ID Max取得(MstItem1)
            typSelectMaxIdMstItem1 = Model_SelectMaxIdMstItem1()
            ' Both max reads happen before the first insert, so a failure here writes nothing.
            If typSelectMaxIdMstItem1.Status = 0 Then
            Else
                Return typResult
            End If

            'ID Max取得(MstItem2)
            typSelectMaxIdMstItem2 = Model_SelectMaxIdMstItem2()
            If typSelectMaxIdMstItem2.Status = 0 Then
            Else
                Return typResult
            End If


            'ITem1
            typMItem1.Id = typSelectMaxIdMstItem1.Id + 1
            typMItem1.Name = typArg.ItemName
            typMItem1.BalanceKbn = typArg.ItemBalanceKbn
            ' A new Item1 starts with Expand 0 and is placed after the current highest ShowOrder.
            typMItem1.Expand = 0
            typMItem1.ShowOrder = typSelectMaxIdMstItem1.Showorder + 1
            typMItem1.Comment = typArg.ItemComment
            ' The form's Boolean chart flag is stored as 1 or 0, and the child row below copies
            ' the resulting number.
            If typArg.ItemChartFlag = True Then
                typMItem1.ChartFlag = 1
            Else
                typMItem1.ChartFlag = 0
            End If
            '新規ITem1を作成する
            typMResult = Model_InsertMstItem1(typMItem1)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

            '項目子を作成する
            '（その他）
            typMItem2.Id = typSelectMaxIdMstItem2.Id + 1
            typMItem2.Item1Id = typMItem1.Id
            ' Item2Id 0 and ShowOrder 0 mark this row as the "(その他)" child.
            ' Control_FormMstItem_Item2Check treats Item2Id 0 as this row and reports it with
            ' status 1.
            typMItem2.Item2Id = 0
            typMItem2.Item2Name = "(その他)"
            ' AccountId 0 keeps this row apart from the account-linked child rows created by
            ' Control_FormMstAccountDetails_OK, which carry a nonzero account Id.
            typMItem2.AccountId = 0
            typMItem2.ShowOrder = 0
            typMItem2.Comment = ""
            ' グラフ表示は費目に合わせる
            typMItem2.ChartFlag = typMItem1.ChartFlag
            '新規項目子を作成する
            typMResult = Model_InsertMstItem2(typMItem2)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

        Else
            'Update

            'Item1の取得をする
            typSelectMstItem1 = Model_SelectMstItem1(typArg.ItemId)
            If typSelectMstItem1.Status = 0 Then
            Else
                Return typResult
            End If

            'Item1を更新する
            typUpdateMstItem1.Id = typArg.ItemId
            typUpdateMstItem1.Item1Name = typArg.ItemName
            typUpdateMstItem1.BalanceKbn = typArg.ItemBalanceKbn
            'H24.5.2 展開フラグ値を変更しないように修正
            typUpdateMstItem1.Expand = typSelectMstItem1.ItemExpand
            typUpdateMstItem1.Comment = typArg.ItemComment
            typUpdateMstItem1.ShowOrder = typSelectMstItem1.ItemShowOrder
            If typArg.ItemChartFlag = True Then
                typUpdateMstItem1.ChartFlag = 1
            Else
                typUpdateMstItem1.ChartFlag = 0
            End If
            ' A failed update returns 9. A successful one reaches the common status 0 below.
            typMResult = Model_UpdateMstItem1(typUpdateMstItem1)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

        End If

        typResult.Status = 0
        Return typResult
    End Function

    '-------------------------------------------------------------------------------
    '　機能：ＩＴｅｍ２変更をする
    '　引数：TypeC_FormMstItem2Details_OK
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstItem2Details_OK(ByVal typArg As TypeC_FormMstItem2Details_OK) As TypeC_Common
        Dim typMResult As New TypeM_Common
        Dim typMItem2 As New TypeM_InsertMstItem2
        Dim typResult As New TypeC_Common
        Dim typSelectDataCount As New TypeM_SelectDataCount_Item2
        Dim typSelectDataCountAutoInput As New TypeM_SelectDataCountAutoInput_Item2
        Dim typSelectMaxIdMstItem2 As New TypeM_SelectMaxIdMstItem2
        Dim typSelectMaxItem2IdMstItem2 As New TypeM_SelectMaxItem2IdMstItem2
        Dim typSelectMstItem2 As New TypeM_SelectMstItem2
        Dim typUpdateMstItem2 As New TypeM_UpdateMstItem2

        ' Status 9 is returned for failed model calls, 1 or 2 when a used child would move to
        ' another parent, and 0 on success.
        typResult.Status = 9

        ' An Item3Id of 0 means a new child row. Any other value is the row Id of the child being
        ' edited.
        If typArg.Item3Id = 0 Then
            'Insert

            'ID Max取得(MstItem2)
            typSelectMaxIdMstItem2 = Model_SelectMaxIdMstItem2()
            ' The table-wide row Id maximum and the per-parent Item2Id maximum are both read
            ' before the insert. If either read fails, nothing is written.
            If typSelectMaxIdMstItem2.Status = 0 Then
            Else
                Return typResult
            End If

            'Item2Id Max取得(MstItem2)
            typSelectMaxItem2IdMstItem2 = Model_SelectMaxItem2IdMstItem2(typArg.Item1Id)
            ' This read is limited to the form's Item1Id. Its Id is the highest Item2Id under that
            ' parent, and ShowOrderby is the highest ShowOrder under it.
            If typSelectMaxItem2IdMstItem2.Status = 0 Then
            Else
                Return typResult
            End If

            '項目子を作成する
            typMItem2.Id = typSelectMaxIdMstItem2.Id + 1
            typMItem2.Item1Id = typArg.Item1Id
            ' Id is unique across the whole table, but Item2Id is numbered within one Item1 only.
            ' For example, if an Item1 already has children with Item2Id 0 to 3, the new child
            ' gets Item2Id 4, whatever its row Id is.
            typMItem2.Item2Id = typSelectMaxItem2IdMstItem2.Id + 1
            typMItem2.Item2Name = typArg.ItemName
            ' Children created here always get AccountId 0. Only the account form creates children
            ' with a nonzero AccountId.
            typMItem2.AccountId = 0
            ' ShowOrder is the highest order within this Item1 plus one, so the new child is
            ' listed last under its parent.
            typMItem2.ShowOrder = typSelectMaxItem2IdMstItem2.ShowOrderby + 1
            typMItem2.Comment = typArg.ItemComment
            If typArg.ItemChartFlag = True Then
                typMItem2.ChartFlag = 1
            Else
                typMItem2.ChartFlag = 0
            End If
            '新規項目子を作成する
            typMResult = Model_InsertMstItem2(typMItem2)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

        Else
            'Update


            '項目子を更新する
            '項目子の取得をする
            typSelectMstItem2 = Model_SelectMstItem2(typArg.Item3Id)
            ' The stored row supplies the current parent and Item2Id that the usage checks and the
            ' renumbering below depend on.
            If typSelectMstItem2.Status = 0 Then
            Else
                Return typResult
            End If

            'H24.4.18 技術評価指摘事項
            '変更者で項目１一致しなければ行っていたSelect文を飛ばすように修正
            '項目1と元の項目１を比べる
            'もし異なっていれば今までと同じように処理
            '同じならば felect文は飛ばす
            If typArg.Item1Id = typSelectMstItem2.Item1Id Then
                '何も処理はない
            Else
                '項目2で使用していればNG(トランザクション)
                typSelectDataCount = Model_SelectDataCount_Item2(typSelectMstItem2.Item1Id, typSelectMstItem2.Item2Id)
                If typSelectDataCount.Status = 0 Then
                    If typSelectDataCount.Count > 0 Then
                        typResult.Status = 1
                        Return typResult
                    End If
                Else
                    Return typResult
                End If

                '項目2で使用していればNG(メモ)
                typSelectDataCountAutoInput = Model_SelectDataCountAutoInput_Item2(typSelectMstItem2.Item1Id, typSelectMstItem2.Item2Id)
                If typSelectDataCountAutoInput.Status = 0 Then
                    If typSelectDataCountAutoInput.Count > 0 Then
                        typResult.Status = 2
                        Return typResult
                    End If
                Else
                    Return typResult
                End If
            End If
            '（修正）

            typUpdateMstItem2.Id = typArg.Item3Id
            typUpdateMstItem2.Item1Id = typArg.Item1Id
            ' AccountId always comes from the stored row. Item2Id is kept from the stored row unless
            ' the parent changes, when it is numbered after the highest Item2Id of the new parent.
            ' Only the parent, name, comment and chart flag take values from the form.
            typUpdateMstItem2.Item2Id = typSelectMstItem2.Item2Id
            ' For example, moving a child with Item2Id 2 to an Item1 whose highest Item2Id is 5
            ' stores it with Item2Id 6. Staying under the same parent keeps 2.
            If typArg.Item1Id <> typSelectMstItem2.Item1Id Then
                'Item2Id Max取得(MstItem2)
                typSelectMaxItem2IdMstItem2 = Model_SelectMaxItem2IdMstItem2(typArg.Item1Id)
                If typSelectMaxItem2IdMstItem2.Status = 0 Then
                Else
                    Return typResult
                End If
                typUpdateMstItem2.Item2Id = typSelectMaxItem2IdMstItem2.Id + 1
            End If
            typUpdateMstItem2.Item2Name = typArg.ItemName
            typUpdateMstItem2.AccountId = typSelectMstItem2.AccountId
            ' ShowOrder is kept from the stored row even when the parent changes, so a moved child
            ' keeps the order number it had under its old parent.
            typUpdateMstItem2.ShowOrder = typSelectMstItem2.ShowOrder
            typUpdateMstItem2.Comment = typArg.ItemComment
            If typArg.ItemChartFlag = True Then
                typUpdateMstItem2.ChartFlag = 1
            Else
                typUpdateMstItem2.ChartFlag = 0
            End If
            ' A failed update returns 9. On success the common status 0 below is returned.
            typMResult = Model_UpdateMstItem2(typUpdateMstItem2)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

        End If

        typResult.Status = 0
        Return typResult
    End Function

    '-------------------------------------------------------------------------------
    '　機能：商品データの変更をする
    '　引数：TypeC_FormMstGoodsDetails_OK
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function Control_FormMstGoodsDetails_OK(ByVal typArg As TypeC_FormMstGoodsDetails_OK) As TypeC_Common
        Dim typMResult As New TypeM_Common
        Dim typMGoods As New TypeM_InsertMstGoods
        Dim typResult As New TypeC_Common
        Dim typSelectDataCount As New TypeM_SelectDataCount_Goods
        Dim typSelectDataCountAutoInput As New TypeM_SelectDataCountAutoInput_Goods
        Dim typSelectMaxIdMstGoods As New TypeM_SelectMaxIdMstGoods
        Dim typSelectMstGoods As New TypeM_SelectMstGoods
        Dim typUpdateMstGoods As New TypeM_UpdateMstGoods

        ' Status 9 is returned for failed model calls, 1 or 2 when goods in use would change item,
        ' and 0 on success.
        typResult.Status = 9

        ' A GoodsId of 0 means a new goods record. Any other value updates the stored record.
        If typArg.GoodsId = 0 Then
            'Insert

            'ID Max取得(MstGoods)
            typSelectMaxIdMstGoods = Model_SelectMaxIdMstGoods()
            ' If the max read fails, 9 is returned and nothing is inserted.
            If typSelectMaxIdMstGoods.Status = 0 Then
            Else
                Return typResult
            End If

            '商品マスタを作成する
            typMGoods.Id = typSelectMaxIdMstGoods.Id + 1
            typMGoods.Item1Id = typArg.Item1Id
            typMGoods.Item2Id = typArg.Item2Id
            typMGoods.GoodsName = typArg.Name
            typMGoods.HighAmount = typArg.HighAmount
            typMGoods.BottomAmount = typArg.BottomAmount
            typMGoods.Amount = typArg.Amount
            typMGoods.ShowOrder = typSelectMaxIdMstGoods.Showorder + 1
            typMGoods.Comment = typArg.Comment
            '新規商品を作成する
            typMResult = Model_InsertMstGoods(typMGoods)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

        Else
            'Update


            '編集前の商品マスタを取得する。
            typSelectMstGoods = Model_SelectMstGoods(typArg.GoodsId)
            If typSelectMstGoods.Status = 0 Then
            Else
                Return typResult
            End If

            '項目が異なる場合
            If typSelectMstGoods.Item1Id = typArg.Item1Id And typSelectMstGoods.Item2Id = typArg.Item2Id Then
                '通常
            Else
                '項目2で使用していればNG(トランザクション)
                typSelectDataCount = Model_SelectDataCount_Goods(typArg.GoodsId)
                If typSelectDataCount.Status = 0 Then
                    If typSelectDataCount.Count > 0 Then
                        typResult.Status = 1
                        Return typResult
                    End If
                Else
                    Return typResult
                End If

                '項目2で使用していればNG（メモ）
                typSelectDataCountAutoInput = Model_SelectDataCountAutoInput_Goods(typArg.GoodsId)
                If typSelectDataCountAutoInput.Status = 0 Then
                    If typSelectDataCountAutoInput.Count > 0 Then
                        typResult.Status = 2
                        Return typResult
                    End If
                Else
                    Return typResult
                End If
            End If


            ' The update is keyed by the form's GoodsId, the same Id used for the read and the
            ' usage counts.
            typUpdateMstGoods.Id = typArg.GoodsId
            typUpdateMstGoods.Item1Id = typArg.Item1Id
            typUpdateMstGoods.Item2Id = typArg.Item2Id
            typUpdateMstGoods.Name = typArg.Name
            typUpdateMstGoods.HighAmount = typArg.HighAmount
            typUpdateMstGoods.BottomAmount = typArg.BottomAmount
            typUpdateMstGoods.Amount = typArg.Amount
            ' ShowOrder is kept from the stored goods record, and every other field takes its
            ' value from the form.
            typUpdateMstGoods.ShowOrder = typSelectMstGoods.ShowOrder
            typUpdateMstGoods.Comment = typArg.Comment
            ' A failed update returns 9 after any checks have passed. A successful one reaches
            ' status 0.
            typMResult = Model_UpdateMstGoods(typUpdateMstGoods)
            If typMResult.Status = 0 Then
            Else
                Return typResult
            End If

        End If

        ' Status 0 is reached only after the insert, or the read, the checks and the update, all
        ' succeed.
        typResult.Status = 0
        Return typResult
    End Function


End Module
