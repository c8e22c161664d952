''' <summary>
''' Restores a backup book into the open database and upgrades its schema, adds and edits income,
''' expense and transfer rows, keeps the linked rows of card payments in step, reads settings and
''' window positions from the general master, and opens, copies and closes database files. Every
''' function reports through a Status field that starts as C_RETURN_NG and becomes C_RETURN_OK only
''' on its last step, so any early Return reports failure. The open routines set the module-level
''' gadoConnection and gstrCurrentDatabaseFile, and Model_CommonConnectionClose clears
''' gadoConnection and gadoTransaction. Rows that belong together in the balance table are tied by
''' LinkId, each row naming its partner, and the credit helpers here insert, rewrite or delete both
''' rows of such a pair.
''' </summary>
Module ModuleModelCommon

    '処理結果ステータス
    Public Const C_RETURN_OK As Integer = 0                     '正常
    ''' <summary>
    ''' Failure value. Each function stores it in Status on entry, so any Return before the closing
    ''' assignment reports failure with no further bookkeeping. Model_CommonGoodsInsertUpdate and
    ''' Model_CommonShopInsert can also return 1, a third outcome meaning a master row was added.
    ''' </summary>
    Public Const C_RETURN_NG As Integer = 9                     '異常

    'フォーム表示位置：Key
    Private Const mC_FormPosition_WindowState As Integer = 100  '表示状態
    Private Const mC_FormPosition_Left As Integer = 110         '左位置
    Private Const mC_FormPosition_Top As Integer = 120          '上位置
    Private Const mC_FormPosition_Width As Integer = 130        '幅
    Private Const mC_FormPosition_Height As Integer = 140       '高さ

    '■型定義

    '共通項目
    Public Structure TypeM_Common
        ''' <summary>
        ''' Result code, C_RETURN_OK or C_RETURN_NG, returned by routines that have nothing else to
        ''' report.
        ''' </summary>
        Dim Status As Integer       '状態
    End Structure

#Region "バックアップデータより再設定(Model_CommonRestore)"

    ''' <summary>
    ''' Replaces the contents of the open book with the rows of a backup book and brings them up to
    ''' the current schema, all inside one transaction begun on gadoConnection. The book's tables
    ''' are emptied first, then each backup table is read through BackUpConnection and inserted row
    ''' by row through the insert helpers. After the copies, blocks keyed on BackUpDBVersion below
    ''' 2, 3, 4, 5, 6 and 7 fill in what older books need. Any helper that fails rolls back and
    ''' disposes the transaction and returns NG; the commit happens only after the VERSION row is
    ''' written.
    ''' </summary>
    Public Function Model_CommonRestore( _
                    ByVal BackUpConnection As System.Data.OleDb.OleDbConnection, _
                    ByVal BackUpDBVersion As Integer _
                    ) As TypeM_Common
        '   機能      :バックアップデータより再設定
        '   引数      :BackUpConnection       (IN)    バックアップデータのデータベース接続オブジェクト
        '             :BackUpDBVersion        (IN)    バックアップデータのバージョン
        '   備考      :
        Dim typReturn As New TypeM_Common
        ' Receives the result of every helper call; only its Status is read.
        Dim typSelect As ModuleModelCommon.TypeM_Common : typSelect = New ModuleModelCommon.TypeM_Common
        ' One command object serves every read from the backup and, later, the CHARTFLAG updates.
        ' Connection and CommandText are assigned again before each use.
        Dim adoBackUpCommand As New System.Data.OleDb.OleDbCommand
        Dim adoBackUpDataReader As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New System.Text.StringBuilder
        ' Each insert structure is created once and refilled for every row, so a field a loop does
        ' not assign keeps the value from the previous row, or its initial value if no row has set
        ' it yet.
        Dim typInsertMstAccount As ModuleModelInsert.TypeM_InsertMstAccount : typInsertMstAccount = New ModuleModelInsert.TypeM_InsertMstAccount
        Dim typInsertMstAssets As ModuleModelInsert.TypeM_InsertMstAssets : typInsertMstAssets = New ModuleModelInsert.TypeM_InsertMstAssets
        Dim typInsertMstGeneral As ModuleModelInsert.TypeM_InsertMstGeneral : typInsertMstGeneral = New ModuleModelInsert.TypeM_InsertMstGeneral
        Dim typInsertMstGoods As ModuleModelInsert.TypeM_InsertMstGoods : typInsertMstGoods = New ModuleModelInsert.TypeM_InsertMstGoods
        Dim typInsertMstItem1 As ModuleModelInsert.TypeM_InsertMstItem1 : typInsertMstItem1 = New ModuleModelInsert.TypeM_InsertMstItem1
        Dim typInsertMstItem2 As ModuleModelInsert.TypeM_InsertMstItem2 : typInsertMstItem2 = New ModuleModelInsert.TypeM_InsertMstItem2
        Dim typInsertMstShop As ModuleModelInsert.TypeM_InsertMstShop : typInsertMstShop = New ModuleModelInsert.TypeM_InsertMstShop
        Dim typInsertTrnBalance As ModuleModelInsert.TypeM_InsertTrnBalance : typInsertTrnBalance = New ModuleModelInsert.TypeM_InsertTrnBalance
        Dim typInsertTrnBudget As ModuleModelInsert.TypeM_InsertTrnBudget : typInsertTrnBudget = New ModuleModelInsert.TypeM_InsertTrnBudget
        Dim typInsertTrnAutoInput As ModuleModelInsert.TypeM_InsertTrnAutoInput : typInsertTrnAutoInput = New ModuleModelInsert.TypeM_InsertTrnAutoInput
        Dim typInsertTrnAutoInputMove As ModuleModelInsert.TypeM_InsertTrnAutoInputMove : typInsertTrnAutoInputMove = New ModuleModelInsert.TypeM_InsertTrnAutoInputMove
        Dim typInsertTrnCalendar As ModuleModelInsert.TypeM_InsertTrnCalendar : typInsertTrnCalendar = New ModuleModelInsert.TypeM_InsertTrnCalendar
        Dim typInsertTrnCurrency As ModuleModelInsert.TypeM_InsertTrnCurrency : typInsertTrnCurrency = New ModuleModelInsert.TypeM_InsertTrnCurrency
        Dim typUpdateMstGeneral_N1 As ModuleModelUpdate.TypeM_UpdateMstGeneral_N1 : typUpdateMstGeneral_N1 = New ModuleModelUpdate.TypeM_UpdateMstGeneral_N1
        ' Running show-order number used only when renumbering the shops of a book older than
        ' version 6.
        Dim intCnter As Integer

        ' Preset to failure so that every early Return below reports NG; only the end of the
        ' function, after Commit, sets OK.
        typReturn.Status = C_RETURN_NG

        'トランザクション開始()
        gadoTransaction = gadoConnection.BeginTransaction

        'マスタ・明細テーブル行削除
        typSelect = Model_DeleteALL_MstAccount()
        ' The book's master and detail tables are emptied first, in this order, so the rows copied
        ' from the backup below do not meet rows that already use the same Ids. Each failure rolls
        ' back and disposes the transaction before returning NG, and the same three lines follow
        ' every helper call in this function.
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        ' The assets master is emptied through a helper named differently from the others; it
        ' still returns a TypeM_Common whose Status is tested the same way.
        typSelect = Model_DeleteALL_MstAssets_AccountId()
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        typSelect = Model_DeleteALL_MstGeneral()
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        typSelect = Model_DeleteALL_MstGoods()
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        typSelect = Model_DeleteALL_MstItem1()
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        typSelect = Model_DeleteALL_MstItem2()
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        ' Balance and budget rows are cleared here with the masters. The shop, auto-input,
        ' calendar and currency tables are cleared later inside the version blocks, because what
        ' replaces them depends on BackUpDBVersion.
        typSelect = Model_DeleteALL_TrnBalance()
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        ' After this step both detail tables are empty, so a backup table with no rows leaves the
        ' matching table in the book empty.
        typSelect = Model_DeleteALL_TrnBudget()
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        '勘定科目マスタ追加
        strSQL.Remove(0, strSQL.Length)
        ' Each table copy clears the shared StringBuilder with Remove(0, Length) before building
        ' its SELECT; without that the previous statement would be prefixed to the new one.
        With strSQL
            .Append(" select   *")
            .Append(" from     MSTACCOUNT")
        End With
        ' The command reads from the backup book and is given no transaction; only writes to the
        ' current book go through gadoTransaction.
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        ' Read moves one row forward and returns False after the last, so a backup table with no
        ' rows inserts nothing and the copy moves on to the next table.
        Do While adoBackUpDataReader.Read
            ' Item returns Object, and each value is converted implicitly to the type of the
            ' matching field in the insert structure. Every column named here must exist in the
            ' backup, since Item raises an exception for an unknown column name.
            typInsertMstAccount.Id = adoBackUpDataReader.Item("ID") '勘定科目マスタID
            typInsertMstAccount.AccountName = adoBackUpDataReader.Item("ACCOUNTNM") '勘定科目名
            typInsertMstAccount.AccountKbn = adoBackUpDataReader.Item("ACCOUNTKBN") '勘定科目区分
            typInsertMstAccount.ShowKbn = adoBackUpDataReader.Item("SHOWKBN") '表示区分
            typInsertMstAccount.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
            typInsertMstAccount.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
            ' Rows keep their backup Ids, so other tables that refer to an account by Id still
            ' match after the restore.
            typSelect = Model_InsertMstAccount(typInsertMstAccount)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        ' The reader is closed before the next ExecuteReader, which frees the backup connection
        ' for the following table.
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        '資産マスタ追加
        strSQL.Remove(0, strSQL.Length)
        With strSQL
            .Append(" select   *")
            .Append(" from     MSTASSETS")
        End With
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        Do While adoBackUpDataReader.Read
            ' Asset Ids and their ACCOUNTID references are copied unchanged, so each asset stays
            ' attached to the account rows inserted above.
            typInsertMstAssets.Id = adoBackUpDataReader.Item("ID") '資産マスタID
            typInsertMstAssets.AccountId = adoBackUpDataReader.Item("ACCOUNTID") '勘定科目ID
            typInsertMstAssets.AssetsName = adoBackUpDataReader.Item("ASSETSNM") '資産名
            typInsertMstAssets.AssetsKbn = adoBackUpDataReader.Item("ASSETSKBN") '資産区分
            ' Books before version 5 have no CURRENCYID column; the version 5 step below gives
            ' their assets currency 0.
            If BackUpDBVersion >= 5 Then
                typInsertMstAssets.CurrencyId = adoBackUpDataReader.Item("CURRENCYID") '通貨ID
            End If
            typInsertMstAssets.Quantity = adoBackUpDataReader.Item("QUANTITY") '数量
            typInsertMstAssets.Amount = adoBackUpDataReader.Item("AMOUNT") '金額
            typInsertMstAssets.StockCode = adoBackUpDataReader.Item("STOCKCODE") '銘柄コード
            typInsertMstAssets.ShowKbn = adoBackUpDataReader.Item("SHOWKBN") '表示区分
            typInsertMstAssets.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
            typInsertMstAssets.CloseDay = adoBackUpDataReader.Item("CLOSEDAY") '締日
            typInsertMstAssets.DebitAccountID = adoBackUpDataReader.Item("DEBITACCOUNTID") '引落口座
            typInsertMstAssets.DebitMonth = adoBackUpDataReader.Item("DEBITMONTH") '引落月
            typInsertMstAssets.DebitDay = adoBackUpDataReader.Item("DEBITDAY") '引落日
            typInsertMstAssets.HolidayKbn = adoBackUpDataReader.Item("HOLIDAYKBN") '休日処理区分
            typInsertMstAssets.AutoInputKbn = adoBackUpDataReader.Item("AUTOINPUTKBN") '自動連動区分
            typInsertMstAssets.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
            ' For a book below version 5 this loop never assigns CurrencyId, so every asset is
            ' inserted with the structure's initial value until the update in the version 5 block
            ' sets it explicitly.
            typSelect = Model_InsertMstAssets(typInsertMstAssets)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        '汎用マスタ追加
        strSQL.Remove(0, strSQL.Length)
        With strSQL
            .Append(" select   *")
            .Append(" from     MSTGENERAL")
        End With
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        ' The whole general master is copied, including the VERSION row, the option rows and any
        ' saved form positions. The VERSION value copied here is overwritten by the update at the
        ' end of this function.
        Do While adoBackUpDataReader.Read
            typInsertMstGeneral.GeneralCode = adoBackUpDataReader.Item("GENERALCODE") '一般コード
            typInsertMstGeneral.Id = adoBackUpDataReader.Item("KBNID") '区分ID
            typInsertMstGeneral.Name = adoBackUpDataReader.Item("KBNNM") '区分名称
            ' Number1 to Number3 and String1 to String3 map to the DATAN and DATAS columns;
            ' Model_CommonSelectBackupFileVersion reads a book's version from DATAN1 of this
            ' table.
            typInsertMstGeneral.Number1 = adoBackUpDataReader.Item("DATAN1") 'データ数値１
            typInsertMstGeneral.Number2 = adoBackUpDataReader.Item("DATAN2") 'データ数値２
            typInsertMstGeneral.Number3 = adoBackUpDataReader.Item("DATAN3") 'データ数値３
            typInsertMstGeneral.String1 = adoBackUpDataReader.Item("DATAS1") 'データ文字列１
            typInsertMstGeneral.String2 = adoBackUpDataReader.Item("DATAS2") 'データ文字列２
            typInsertMstGeneral.String3 = adoBackUpDataReader.Item("DATAS3") 'データ文字列３
            typInsertMstGeneral.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        '商品マスタ追加
        strSQL.Remove(0, strSQL.Length)
        With strSQL
            .Append(" select   *")
            .Append(" from     MSTGOODS")
        End With
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        ' Goods keep their Id, item pair and stored high, low and last amounts, the values that
        ' Model_CommonGoodsInsertUpdate compares later entries against.
        Do While adoBackUpDataReader.Read
            typInsertMstGoods.Id = adoBackUpDataReader.Item("ID") '商品マスタID
            typInsertMstGoods.Item1Id = adoBackUpDataReader.Item("ITEM1ID") '品目１ID
            typInsertMstGoods.Item2Id = adoBackUpDataReader.Item("ITEM2ID") '品目２ID
            typInsertMstGoods.GoodsName = adoBackUpDataReader.Item("GOODSNM") '商品名
            typInsertMstGoods.HighAmount = adoBackUpDataReader.Item("HIGHAMOUNT") '最高額
            typInsertMstGoods.BottomAmount = adoBackUpDataReader.Item("BOTTOMAMOUNT") '最低額
            typInsertMstGoods.Amount = adoBackUpDataReader.Item("AMOUNT") '最終金額
            typInsertMstGoods.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
            typInsertMstGoods.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
            typSelect = Model_InsertMstGoods(typInsertMstGoods)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        '品目１マスタ追加
        strSQL.Remove(0, strSQL.Length)
        With strSQL
            .Append(" select   *")
            .Append(" from     MSTITEM1")
        End With
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        ' Item1 rows are copied with their balance kind, show order and Expand value as stored.
        Do While adoBackUpDataReader.Read
            typInsertMstItem1.Id = adoBackUpDataReader.Item("ID") '品目１マスタID
            typInsertMstItem1.Name = adoBackUpDataReader.Item("ITEM1NM") '品目１名
            typInsertMstItem1.BalanceKbn = adoBackUpDataReader.Item("BALANCEKBN") '収支区分
            typInsertMstItem1.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
            typInsertMstItem1.Expand = adoBackUpDataReader.Item("EXPAND") '展開状態
            typInsertMstItem1.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
            typSelect = Model_InsertMstItem1(typInsertMstItem1)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        '品目２マスタ追加
        strSQL.Remove(0, strSQL.Length)
        With strSQL
            .Append(" select   *")
            .Append(" from     MSTITEM2")
        End With
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        Do While adoBackUpDataReader.Read
            typInsertMstItem2.Id = adoBackUpDataReader.Item("ID") '品目２マスタID
            typInsertMstItem2.Item1Id = adoBackUpDataReader.Item("ITEM1ID") '品目１ID
            typInsertMstItem2.Item2Id = adoBackUpDataReader.Item("ITEM2ID") '品目２ID
            typInsertMstItem2.Item2Name = adoBackUpDataReader.Item("ITEM2NM") '品目２名
            ' The backup column holding the item2 account id is named ACCOUNT, not ACCOUNTID as in
            ' the assets table.
            typInsertMstItem2.AccountId = adoBackUpDataReader.Item("ACCOUNT") '勘定科目ID
            typInsertMstItem2.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
            typInsertMstItem2.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
            typSelect = Model_InsertMstItem2(typInsertMstItem2)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        '収支一覧テーブル追加
        strSQL.Remove(0, strSQL.Length)
        With strSQL
            .Append(" select   *")
            .Append(" from     TRNBALANCE")
        End With
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        ' Balance rows keep both Id and LinkId, so each entry and its partner still name each
        ' other after the restore. Renumbering either column would break the pairs that the
        ' transfer and credit functions below find through LinkID.
        Do While adoBackUpDataReader.Read
            typInsertTrnBalance.Id = adoBackUpDataReader.Item("ID") '収支一覧ID
            typInsertTrnBalance.BalanceDate = adoBackUpDataReader.Item("BALANCEDATE") '収支年月日
            typInsertTrnBalance.BalanceKbn = adoBackUpDataReader.Item("BALANCEKBN") '収支区分
            typInsertTrnBalance.Item1Id = adoBackUpDataReader.Item("ITEM1ID") '品目１ID
            typInsertTrnBalance.Item2Id = adoBackUpDataReader.Item("ITEM2ID") '品目２ID
            typInsertTrnBalance.GoodsId = adoBackUpDataReader.Item("GOODSID") '商品ID
            typInsertTrnBalance.ShopId = adoBackUpDataReader.Item("SHOPID") '店ID
            typInsertTrnBalance.Amount = adoBackUpDataReader.Item("AMOUNT") '金額
            typInsertTrnBalance.Quantity = adoBackUpDataReader.Item("QUANTITY") '数量
            typInsertTrnBalance.Price = adoBackUpDataReader.Item("PRICE") '単価
            typInsertTrnBalance.AccountIdFrom = adoBackUpDataReader.Item("ACCOUNTIDFROM") '勘定科目ID_FROM
            typInsertTrnBalance.AccountIdTo = adoBackUpDataReader.Item("ACCOUNTIDTO") '勘定科目ID_TO
            typInsertTrnBalance.AutoInput = adoBackUpDataReader.Item("AUTOINPUT") '自動入力区分
            typInsertTrnBalance.LinkId = adoBackUpDataReader.Item("LINKID") 'リンクID
            typInsertTrnBalance.DebitDate = adoBackUpDataReader.Item("DEBITDATE") '引落日
            typInsertTrnBalance.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
            typSelect = Model_InsertTrnBalance(typInsertTrnBalance)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        '予算テーブル追加
        strSQL.Remove(0, strSQL.Length)
        With strSQL
            .Append(" select   *")
            .Append(" from     TRNBUDGET")
        End With
        adoBackUpCommand.Connection = BackUpConnection
        adoBackUpCommand.CommandText = strSQL.ToString
        adoBackUpDataReader = adoBackUpCommand.ExecuteReader
        adoBackUpCommand.Dispose()
        ' Budget rows have no Id; each is keyed by KEYYEAR, KEYMONTH and ITEM1ID, the same three
        ' values Model_CommonBudgetInput uses to find them.
        Do While adoBackUpDataReader.Read
            typInsertTrnBudget.Year = adoBackUpDataReader.Item("KEYYEAR") 'キー年
            typInsertTrnBudget.Month = adoBackUpDataReader.Item("KEYMONTH") 'キー月
            typInsertTrnBudget.Item1Id = adoBackUpDataReader.Item("ITEM1ID") '品目１ID
            typInsertTrnBudget.Amount = adoBackUpDataReader.Item("AMOUNT") '予算金額
            typSelect = Model_InsertTrnBudget(typInsertTrnBudget)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Loop
        adoBackUpDataReader.Close()
        adoBackUpCommand.Dispose()

        'バージョン1.0→1.1
        '自動入力区分（0:項目による 1:口座による）
        If BackUpDBVersion < 2 Then
            ' A backup below version 2 is not read for TRNAUTOINPUT or TRNAUTOINPUTMOVE, so the
            ' book's tables are only emptied and the restored book has no recurring entries.
            typSelect = Model_DeleteALL_TrnAutoInput()
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typSelect = Model_DeleteALL_TrnAutoInputMove()
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Else
            '定期収支設定テーブル追加
            typSelect = Model_DeleteALL_TrnAutoInput()
            ' For version 2 and later both tables are emptied and then refilled from the backup,
            ' so the book ends up with exactly the backup's recurring settings.
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typSelect = Model_DeleteALL_TrnAutoInputMove()
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" select   *")
                .Append(" from     TRNAUTOINPUT")
            End With
            adoBackUpCommand.Connection = BackUpConnection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            ' All twelve month columns are copied; each MonthN field receives the column with the
            ' same number, whatever order the lines are written in.
            Do While adoBackUpDataReader.Read
                typInsertTrnAutoInput.AccountIdFrom = adoBackUpDataReader.Item("ACCOUNTIDFROM") '勘定科目ID_FROM
                typInsertTrnAutoInput.AccountIdTo = adoBackUpDataReader.Item("ACCOUNTIDTO") '勘定科目ID_TO
                typInsertTrnAutoInput.Amount = adoBackUpDataReader.Item("AMOUNT") '金額
                typInsertTrnAutoInput.AutoInputId = adoBackUpDataReader.Item("AUTOINPUTID") '自動入力ID
                typInsertTrnAutoInput.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
                typInsertTrnAutoInput.CycleKbn = adoBackUpDataReader.Item("CYCLEKBN") '周期区分
                typInsertTrnAutoInput.GoodsId = adoBackUpDataReader.Item("GOODSID") '商品ID
                typInsertTrnAutoInput.HolidayKbn = adoBackUpDataReader.Item("HOLIDAYKBN") '休日処理区分
                typInsertTrnAutoInput.Item1Id = adoBackUpDataReader.Item("ITEM1ID") '品目１ID
                typInsertTrnAutoInput.Item2Id = adoBackUpDataReader.Item("ITEM2ID") '品目２ID
                typInsertTrnAutoInput.Month1 = adoBackUpDataReader.Item("MONTH1") '月１
                typInsertTrnAutoInput.Month10 = adoBackUpDataReader.Item("MONTH10") '月１０
                typInsertTrnAutoInput.Month11 = adoBackUpDataReader.Item("MONTH11") '月１１
                typInsertTrnAutoInput.Month12 = adoBackUpDataReader.Item("MONTH12") '月１２
                typInsertTrnAutoInput.Month2 = adoBackUpDataReader.Item("MONTH2") '月２
                typInsertTrnAutoInput.Month3 = adoBackUpDataReader.Item("MONTH3") '月３
                typInsertTrnAutoInput.Month4 = adoBackUpDataReader.Item("MONTH4") '月４
                typInsertTrnAutoInput.Month5 = adoBackUpDataReader.Item("MONTH5") '月５
                typInsertTrnAutoInput.Month6 = adoBackUpDataReader.Item("MONTH6") '月６
                typInsertTrnAutoInput.Month7 = adoBackUpDataReader.Item("MONTH7") '月７
                typInsertTrnAutoInput.Month8 = adoBackUpDataReader.Item("MONTH8") '月８
                typInsertTrnAutoInput.Month9 = adoBackUpDataReader.Item("MONTH9") '月９
                typInsertTrnAutoInput.NextDate = adoBackUpDataReader.Item("NEXTDATE") '次回予定日
                typInsertTrnAutoInput.Price = adoBackUpDataReader.Item("PRICE") '単価
                typInsertTrnAutoInput.Quantity = adoBackUpDataReader.Item("QUANTITY") '数量
                typInsertTrnAutoInput.ShopId = adoBackUpDataReader.Item("SHOPID") '店ID
                typInsertTrnAutoInput.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
                typSelect = Model_InsertTrnAutoInput(typInsertTrnAutoInput)
                If typSelect.Status = C_RETURN_OK Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return typReturn
                End If
            Loop
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()
            '定期移動設定テーブル追加
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" select   *")
                .Append(" from     TRNAUTOINPUTMOVE")
            End With
            adoBackUpCommand.Connection = BackUpConnection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            ' Recurring transfers carry the same fields as TRNAUTOINPUT apart from goods, shop and
            ' item columns, and they hold a separate amount for each side.
            Do While adoBackUpDataReader.Read
                typInsertTrnAutoInputMove.AccountIdFrom = adoBackUpDataReader.Item("ACCOUNTIDFROM") '勘定科目ID_FROM
                typInsertTrnAutoInputMove.AccountIdTo = adoBackUpDataReader.Item("ACCOUNTIDTO") '勘定科目ID_TO
                ' Books below version 5 store a single AMOUNT, which fills both sides: a backup
                ' row with AMOUNT 5000 becomes AmountFrom 5000 and AmountTo 5000.
                If BackUpDBVersion < 5 Then
                    typInsertTrnAutoInputMove.AmountFrom = adoBackUpDataReader.Item("AMOUNT") '金額
                    typInsertTrnAutoInputMove.AmountTo = adoBackUpDataReader.Item("AMOUNT") '金額
                Else
                    typInsertTrnAutoInputMove.AmountFrom = adoBackUpDataReader.Item("AMOUNTFROM") '金額FROM
                    typInsertTrnAutoInputMove.AmountTo = adoBackUpDataReader.Item("AMOUNTTO") '金額TO
                End If
                typInsertTrnAutoInputMove.AutoInputMoveId = adoBackUpDataReader.Item("AUTOINPUTMOVEID") '自動入力ID
                typInsertTrnAutoInputMove.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
                typInsertTrnAutoInputMove.CycleKbn = adoBackUpDataReader.Item("CYCLEKBN") '周期区分
                typInsertTrnAutoInputMove.HolidayKbn = adoBackUpDataReader.Item("HOLIDAYKBN") '休日処理区分
                typInsertTrnAutoInputMove.Month1 = adoBackUpDataReader.Item("MONTH1") '月１
                typInsertTrnAutoInputMove.Month10 = adoBackUpDataReader.Item("MONTH10") '月１０
                typInsertTrnAutoInputMove.Month11 = adoBackUpDataReader.Item("MONTH11") '月１１
                typInsertTrnAutoInputMove.Month12 = adoBackUpDataReader.Item("MONTH12") '月１２
                typInsertTrnAutoInputMove.Month2 = adoBackUpDataReader.Item("MONTH2") '月２
                typInsertTrnAutoInputMove.Month3 = adoBackUpDataReader.Item("MONTH3") '月３
                typInsertTrnAutoInputMove.Month4 = adoBackUpDataReader.Item("MONTH4") '月４
                typInsertTrnAutoInputMove.Month5 = adoBackUpDataReader.Item("MONTH5") '月５
                typInsertTrnAutoInputMove.Month6 = adoBackUpDataReader.Item("MONTH6") '月６
                typInsertTrnAutoInputMove.Month7 = adoBackUpDataReader.Item("MONTH7") '月７
                typInsertTrnAutoInputMove.Month8 = adoBackUpDataReader.Item("MONTH8") '月８
                typInsertTrnAutoInputMove.Month9 = adoBackUpDataReader.Item("MONTH9") '月９
                typInsertTrnAutoInputMove.NextDate = adoBackUpDataReader.Item("NEXTDATE") '次回予定日
                typInsertTrnAutoInputMove.Price = adoBackUpDataReader.Item("PRICE") '単価
                typInsertTrnAutoInputMove.Quantity = adoBackUpDataReader.Item("QUANTITY") '数量
                typInsertTrnAutoInputMove.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
                typSelect = Model_InsertTrnAutoInputMove(typInsertTrnAutoInputMove)
                If typSelect.Status = C_RETURN_OK Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return typReturn
                End If
            Loop
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()
        End If

        'バージョン1.1→1.2
        If BackUpDBVersion < 3 Then
            ' For books below version 3 the option rows 321 and 322 are inserted with the values
            ' set here. Model_CommonSettingSelect reads both keys and returns NG when either
            ' cannot be read.
            typInsertMstGeneral.GeneralCode = "OPTION"
            ' Every field of the reused general-master structure is assigned, so nothing from the
            ' last copied backup row reaches these inserted rows.
            typInsertMstGeneral.Id = 321
            typInsertMstGeneral.Name = "色：選択列"
            typInsertMstGeneral.Number1 = &H6B            '【107】107:薄い緑(u)
            typInsertMstGeneral.Number2 = &H6B            '【107】107:薄い緑(u)
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            ' The second option row follows the same pattern with Id 322.
            typInsertMstGeneral.GeneralCode = "OPTION"
            typInsertMstGeneral.Id = 322
            typInsertMstGeneral.Name = "色：クレジット行"
            typInsertMstGeneral.Number1 = &H58            '【88】88:薄い青(c)
            typInsertMstGeneral.Number2 = &H58            '【88】88:薄い青(c)
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        End If

        'バージョン1.2→1.3
        If BackUpDBVersion < 4 Then
            '行事予定テーブル削除
            typSelect = Model_DeleteALL_TrnCalendar()
            ' A backup below version 4 is not read for TRNCALENDAR, so the book's calendar ends up
            ' empty; newer backups refill it in the other branch.
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
        Else
            '行事予定テーブル追加
            typSelect = Model_DeleteALL_TrnCalendar()
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            ' Calendar rows are copied with their Id, date and comment as stored.
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" select   *")
                .Append(" from     TRNCALENDAR")
            End With
            adoBackUpCommand.Connection = BackUpConnection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            Do While adoBackUpDataReader.Read
                typInsertTrnCalendar.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
                typInsertTrnCalendar.Id = adoBackUpDataReader.Item("ID") '行事予定ID
                typInsertTrnCalendar.ScDate = adoBackUpDataReader.Item("SCDATE") '予定日
                typSelect = Model_InsertTrnCalendar(typInsertTrnCalendar)
                If typSelect.Status = C_RETURN_OK Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return typReturn
                End If
            Loop
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()
        End If

        'バージョン1.3→1.4
        If BackUpDBVersion < 5 Then
            '外貨為替レート
            typSelect = Model_DeleteALL_TrnCurrency_Initialize()
            ' For books below version 5 the rate table is cleared through its own initialising
            ' delete helper, then nine CURRENCYID rows with Ids 0 to 8 are added to the general
            ' master, each with zero numbers, empty strings and show order 0.
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            ' Id 0 is the currency value that the asset update below writes into every restored
            ' asset.
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 0
            typInsertMstGeneral.Name = "日本円"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 1
            typInsertMstGeneral.Name = "米ドル"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 2
            typInsertMstGeneral.Name = "ユーロ"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 3
            typInsertMstGeneral.Name = "英ポンド"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 4
            typInsertMstGeneral.Name = "カナダドル"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 5
            typInsertMstGeneral.Name = "豪ドル"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 6
            typInsertMstGeneral.Name = "ＮＺドル"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 7
            typInsertMstGeneral.Name = "スイスフラン"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            typInsertMstGeneral.GeneralCode = "CURRENCYID"
            typInsertMstGeneral.Id = 8
            typInsertMstGeneral.Name = "香港ドル"
            typInsertMstGeneral.Number1 = 0
            typInsertMstGeneral.Number2 = 0
            typInsertMstGeneral.Number3 = 0
            typInsertMstGeneral.String1 = ""
            typInsertMstGeneral.String2 = ""
            typInsertMstGeneral.String3 = ""
            typInsertMstGeneral.ShowOrder = 0
            typSelect = Model_InsertMstGeneral(typInsertMstGeneral)
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            ' The backup MSTASSETS is read a second time, and each asset already inserted above is
            ' updated by Id with its backup values and CurrencyId 0, so every asset of an older
            ' book refers to currency row 0 added above.
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" select   *")
                .Append(" from     MSTASSETS")
            End With
            adoBackUpCommand.Connection = BackUpConnection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            ' The update structure is built afresh for each row with an object initialiser, so no
            ' value carries over between rows the way it can with the reused insert structures.
            Do While adoBackUpDataReader.Read
                '資産マスタ更新
                typSelect = Model_UpdateMstAssets( _
                            New ModuleModelUpdate.TypeM_UpdateMstAssets With { _
                            .Id = adoBackUpDataReader.Item("ID"), _
                            .AccountId = adoBackUpDataReader.Item("ACCOUNTID"), _
                            .Amount = adoBackUpDataReader.Item("AMOUNT"), _
                            .AssetsKbn = adoBackUpDataReader.Item("ASSETSKBN"), _
                            .AssetsName = adoBackUpDataReader.Item("ASSETSNM"), _
                            .AutoInputKbn = adoBackUpDataReader.Item("AUTOINPUTKBN"), _
                            .CloseDay = adoBackUpDataReader.Item("CLOSEDAY"), _
                            .Comment = adoBackUpDataReader.Item("COMMENT"), _
                            .CurrencyId = 0, _
                            .DebitAccountID = adoBackUpDataReader.Item("DEBITACCOUNTID"), _
                            .DebitDay = adoBackUpDataReader.Item("DEBITDAY"), _
                            .DebitMonth = adoBackUpDataReader.Item("DEBITMONTH"), _
                            .HolidayKbn = adoBackUpDataReader.Item("HOLIDAYKBN"), _
                            .Quantity = adoBackUpDataReader.Item("QUANTITY"), _
                            .ShowKbn = adoBackUpDataReader.Item("SHOWKBN"), _
                            .ShowOrder = adoBackUpDataReader.Item("SHOWORDER"), _
                            .StockCode = adoBackUpDataReader.Item("STOCKCODE")})
                If typSelect.Status = C_RETURN_OK Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return typReturn
                End If
            Loop
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()
        Else
            '外貨為替レート
            typSelect = Model_DeleteALL_TrnCurrency()
            ' From version 5 the book's rate table is cleared with the ordinary delete helper and
            ' refilled from the backup's TRNCURRENCY. The CURRENCYID rows themselves arrive with
            ' the general master copy above.
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" select   *")
                .Append(" from     TRNCURRENCY")
            End With
            adoBackUpCommand.Connection = BackUpConnection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            ' Rates are copied with their currency, application date and rate unchanged.
            Do While adoBackUpDataReader.Read
                typInsertTrnCurrency.CurrencyId = adoBackUpDataReader.Item("CURRENCYID") '通貨コード
                typInsertTrnCurrency.ApplicationDate = adoBackUpDataReader.Item("APPLICATIONDATE") '適用年月日
                typInsertTrnCurrency.Rate = adoBackUpDataReader.Item("RATE") '為替レート
                typSelect = Model_InsertTrnCurrency(typInsertTrnCurrency)
                If typSelect.Status = C_RETURN_OK Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return typReturn
                End If
            Loop
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()
        End If

        'バージョン1.4→1.5
        If BackUpDBVersion < 6 Then
            'マスタ・明細テーブル行削除
            typSelect = Model_DeleteALL_MstShop()
            ' Both version branches empty MSTSHOP and read the backup shops sorted by SHOWORDER;
            ' they differ only in whether the stored show order is kept.
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" select   *")
                .Append(" from     MSTSHOP")
                .Append(" order by SHOWORDER")
            End With
            adoBackUpCommand.Connection = BackUpConnection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            ' For books below version 6 the show order is renumbered from 1 in sorted order:
            ' stored values 5, 5 and 9 become 1, 2 and 3. Rows that share a SHOWORDER come back in
            ' whatever order the database returns them.
            intCnter = 1
            Do While adoBackUpDataReader.Read
                typInsertMstShop.Id = adoBackUpDataReader.Item("ID") '店マスタID
                typInsertMstShop.ShopName = adoBackUpDataReader.Item("SHOPNM") '店名
                typInsertMstShop.ShowOrder = intCnter '表示順
                typInsertMstShop.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
                typSelect = Model_InsertMstShop(typInsertMstShop)
                If typSelect.Status = C_RETURN_OK Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return typReturn
                End If
                intCnter = intCnter + 1
            Loop
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()
        Else
            'マスタ・明細テーブル行削除
            typSelect = Model_DeleteALL_MstShop()
            If typSelect.Status = C_RETURN_OK Then
            Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return typReturn
            End If
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" select   *")
                .Append(" from     MSTSHOP")
                .Append(" order by SHOWORDER")
            End With
            adoBackUpCommand.Connection = BackUpConnection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            Do While adoBackUpDataReader.Read
                typInsertMstShop.Id = adoBackUpDataReader.Item("ID") '店マスタID
                typInsertMstShop.ShopName = adoBackUpDataReader.Item("SHOPNM") '店名
                ' Version 6 and later books keep each shop's stored show order as it is.
                typInsertMstShop.ShowOrder = adoBackUpDataReader.Item("SHOWORDER") '表示順
                typInsertMstShop.Comment = adoBackUpDataReader.Item("COMMENT") 'コメント
                typSelect = Model_InsertMstShop(typInsertMstShop)
                If typSelect.Status = C_RETURN_OK Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return typReturn
                End If
            Loop
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()
        End If

        'バージョン1.5→1.6
        If BackUpDBVersion < 7 Then
            '勘定科目マスタ更新
            strSQL.Remove(0, strSQL.Length)
            ' Books below version 7 get CHARTFLAG set to 1 on every row of the account, item1 and
            ' item2 masters just restored.
            With strSQL
                .Append(" UPDATE   MSTACCOUNT SET ")
                .Append("          CHARTFLAG = 1")
            End With
            ' These statements change the current book, so the command is switched to
            ' gadoConnection and given gadoTransaction. An OleDb command on a connection with a
            ' pending local transaction must be enlisted in it, and enlisting also makes these
            ' updates roll back or commit with the rest of the restore.
            adoBackUpCommand.Connection = gadoConnection
            adoBackUpCommand.Transaction = gadoTransaction
            adoBackUpCommand.CommandText = strSQL.ToString
            ' The affected-row count is not used; a master with no rows is simply left unchanged.
            adoBackUpCommand.ExecuteNonQuery()
            adoBackUpCommand.Dispose()

            '品目１マスタ更新
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" UPDATE   MSTITEM1 SET ")
                .Append("          CHARTFLAG = 1")
            End With
            adoBackUpCommand.Connection = gadoConnection
            adoBackUpCommand.Transaction = gadoTransaction
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpCommand.ExecuteNonQuery()
            adoBackUpCommand.Dispose()

            '品目２マスタ更新
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" UPDATE   MSTITEM2 SET ")
                .Append("          CHARTFLAG = 1")
            End With
            adoBackUpCommand.Connection = gadoConnection
            adoBackUpCommand.Transaction = gadoTransaction
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpCommand.ExecuteNonQuery()
            adoBackUpCommand.Dispose()
        End If
        'バージョン更新
        typUpdateMstGeneral_N1.GeneralCode = "VERSION"
        ' KBNID 0 under the VERSION code is the row Model_CommonSelectBackupFileVersion reads.
        ' Writing 7 marks the restored book as having passed every version block above, so a new
        ' upgrade block and this number have to change together.
        typUpdateMstGeneral_N1.Id = 0
        typUpdateMstGeneral_N1.Number1 = 7
        typSelect = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)
        If typSelect.Status = C_RETURN_OK Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return typReturn
        End If

        'トランザクション終了()
        gadoTransaction.Commit()
        ' Commit happens only here, once every step has succeeded; every Return path in this
        ' function disposes the transaction, whether it committed or rolled back.
        gadoTransaction.Dispose()

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "メイン画面_収支_入力_移動_通常入力は削除(Model_CommonFormMainInputMove)"

    ''' <summary>
    ''' Input for one transfer between two accounts. InputMoveId 0 asks for a new pair of rows; any
    ''' other value names the stored source-side row to rewrite.
    ''' </summary>
    Public Structure TypeM_CommonFormMainInputMove_In
        Dim InputMoveId As Integer                  'ID
        Dim InputMoveDate As Date                   '日付
        Dim InputMoveAccountFrom As Integer         '勘定科目_FROM
        Dim InputMoveAccountTo As Integer           '勘定科目_TO
        ''' <summary>
        ''' The two amounts are stored separately, one on each row of the pair, so the two sides of
        ''' a transfer can record different sums.
        ''' </summary>
        Dim InputMoveAmountFrom As Decimal          '金額_FROM
        Dim InputMoveAmountTo As Decimal            '金額_TO
        Dim InputMoveComment As String              'コメント
    End Structure

    ''' <summary>
    ''' Result of a transfer edit. The From_ group describes the pair as it was before the call and
    ''' has zero Ids for a new transfer, while the To_ group describes the pair as written; in each
    ''' group the _From fields are the source-side row and the _To fields its linked destination
    ''' row.
    ''' </summary>
    Public Structure TypeM_CommonFormMainInputMove_Out
        Dim Status As Integer                       '状態

        'クレジット追加情報_FROM一般口座（Update用）
        Dim From_FromId As Integer                  'ID_FROM
        Dim From_FromDate As Date                   '日付
        Dim From_FromItem1 As Integer               '品目１ID
        Dim From_FromItem2 As Integer               '品目２ID
        Dim From_FromAmount As Decimal              '金額_FROM
        Dim From_FromAccount As Integer             '勘定科目_FROM

        'クレジット追加情報_FROMクレジットカード口座
        Dim From_ToId As Integer                    'ID_TO
        Dim From_ToDate As Date                     '日付
        Dim From_ToItem1 As Integer                 '品目１ID
        Dim From_ToItem2 As Integer                 '品目２ID
        Dim From_ToAmount As Decimal                '金額_TO
        Dim From_ToAccount As Integer               '勘定科目_TO

        'クレジット追加情報_TO一般口座（Insert用）
        Dim To_FromId As Integer                    'ID_FROM
        Dim To_FromDate As Date                     '日付
        Dim To_FromItem1 As Integer                 '品目１ID
        Dim To_FromItem2 As Integer                 '品目２ID
        Dim To_FromAmount As Decimal                '金額_FROM
        Dim To_FromAccount As Integer               '勘定科目_FROM

        'クレジット追加情報_TOクレジットカード口座
        Dim To_ToId As Integer                      'ID_TO
        Dim To_ToDate As Date                       '日付
        Dim To_ToItem1 As Integer                   '品目１ID
        Dim To_ToItem2 As Integer                   '品目２ID
        Dim To_ToAmount As Decimal                  '金額_TO
        Dim To_ToAccount As Integer                 '勘定科目_TO
    End Structure

    ''' <summary>
    ''' Writes a transfer as two linked balance rows: a source-side row with BalanceKbn 60 and a
    ''' destination-side row with BalanceKbn 20 whose accounts are swapped, each carrying the
    ''' other's Id as LinkId. With InputMoveId 0 both rows are inserted; otherwise the stored pair
    ''' is read and both rows are rewritten. The item pair for each row is looked up from its
    ''' account through Model_SelectItem2AccountMove, and the result carries before and after
    ''' snapshots of the pair.
    ''' </summary>
    Public Function Model_CommonFormMainInputMove(ByVal typArg As TypeM_CommonFormMainInputMove_In) As TypeM_CommonFormMainInputMove_Out
        '   機能      :編集モード・キーボードからの修正終了
        '   引数      :typArg         (IN)    
        '   戻り値    :   typReturn.Status 
        '   備考      :なし
        Dim typReturn As New TypeM_CommonFormMainInputMove_Out
        ' Receives the Status of each insert or update helper.
        Dim typCommon As New TypeM_Common
        Dim typInsertTrnBalance As New ModuleModelInsert.TypeM_InsertTrnBalance
        Dim typSelectMoveItem2_FROM As New ModuleModelSelect.TypeM_SelectItem2AccountMove
        Dim typSelectMoveItem2_TO As New ModuleModelSelect.TypeM_SelectItem2AccountMove
        Dim typSelectTrnBalance As ModuleModelSelect.TypeM_SelectTrnBalance
        Dim typMaxIdTrnBalance As New ModuleModelSelect.TypeM_SelectMaxIdTrnBalance
        Dim typSelectTrnBalance_Link As ModuleModelSelect.TypeM_SelectTrnBalance
        Dim typUpdateTrnBalance As New ModuleModelUpdate.TypeM_UpdateTrnBalance

        typReturn.Status = C_RETURN_NG

        '登録モード
        If typArg.InputMoveId = 0 Then
            'TRNBALANCE：最大ID取得
            typMaxIdTrnBalance = Model_SelectMaxIdTrnBalance()
            ' New Ids come from the current maximum, and both rows of the pair are numbered from
            ' this one read, so it must succeed before either insert.
            If typMaxIdTrnBalance.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '対応している品目１品目２名の取得_FROM
            typSelectMoveItem2_FROM = Model_SelectItem2AccountMove( _
            60, _
            typArg.InputMoveAccountFrom)
            ' 60 and 20 are the balance kinds written on the source and destination rows below;
            ' each lookup supplies Item1ID and Item2ID for one side, and a failure on either side
            ' returns NG before anything is written.
            If typSelectMoveItem2_FROM.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '対応している品目１品目２名の取得_TO
            typSelectMoveItem2_TO = Model_SelectItem2AccountMove( _
            20, _
            typArg.InputMoveAccountTo)
            If typSelectMoveItem2_TO.Status = C_RETURN_NG Then
                Return typReturn
            End If

            'TRNBALANCE追加
            typInsertTrnBalance.Id = typMaxIdTrnBalance.Id + 1                      'ID
            ' Worked example: with a current maximum Id of 120 the source row gets Id 121 and
            ' LinkId 122, and the destination row gets Id 122 and LinkId 121, so each row names
            ' the other.
            typInsertTrnBalance.BalanceDate = typArg.InputMoveDate                  '収支年月日
            typInsertTrnBalance.BalanceKbn = 60                                     '収支区分＝移動
            typInsertTrnBalance.Item1Id = typSelectMoveItem2_FROM.Item1ID           '品目１ID
            typInsertTrnBalance.Item2Id = typSelectMoveItem2_FROM.Item2ID           '品目２ID
            ' Transfers carry no goods, shop, quantity or price, so those fields are written as 0.
            typInsertTrnBalance.GoodsId = 0                                         '商品ID
            typInsertTrnBalance.ShopId = 0                                          '店ID
            typInsertTrnBalance.Amount = typArg.InputMoveAmountFrom                 '金額
            typInsertTrnBalance.Quantity = 0                                        '数量
            typInsertTrnBalance.Price = 0                                           '単価
            typInsertTrnBalance.AccountIdFrom = typArg.InputMoveAccountFrom         '勘定科目ID_FROM
            typInsertTrnBalance.AccountIdTo = typArg.InputMoveAccountTo             '勘定科目ID_TO
            typInsertTrnBalance.AutoInput = 0                                       '自動入力区分
            typInsertTrnBalance.LinkId = typMaxIdTrnBalance.Id + 2                  'リンクID
            ' Both rows of a new transfer use the transfer date as DebitDate.
            typInsertTrnBalance.DebitDate = typArg.InputMoveDate                    '引落日
            typInsertTrnBalance.Comment = typArg.InputMoveComment                   'コメント
            typCommon = Model_InsertTrnBalance(typInsertTrnBalance)
            If typCommon.Status = C_RETURN_NG Then
                Return typReturn
            End If

            ' The destination row reuses the insert structure; every field is assigned again, so
            ' nothing from the source row is left behind.
            typInsertTrnBalance.Id = typMaxIdTrnBalance.Id + 2                      'ID
            typInsertTrnBalance.BalanceDate = typArg.InputMoveDate                  '収支年月日
            typInsertTrnBalance.BalanceKbn = 20                                     '収支区分＝移動
            typInsertTrnBalance.Item1Id = typSelectMoveItem2_TO.Item1ID             '品目１ID
            typInsertTrnBalance.Item2Id = typSelectMoveItem2_TO.Item2ID             '品目２ID
            typInsertTrnBalance.GoodsId = 0                                         '商品ID
            typInsertTrnBalance.ShopId = 0                                          '店ID
            typInsertTrnBalance.Amount = typArg.InputMoveAmountTo                   '金額
            typInsertTrnBalance.Quantity = 0                                        '数量
            typInsertTrnBalance.Price = 0                                           '単価
            ' The accounts are swapped on this row, so on each row of a pair written here
            ' AccountIdFrom names the account the row belongs to: the source account on the first
            ' row and the destination account on this one.
            typInsertTrnBalance.AccountIdFrom = typArg.InputMoveAccountTo           '勘定科目ID_FROM
            typInsertTrnBalance.AccountIdTo = typArg.InputMoveAccountFrom           '勘定科目ID_TO
            typInsertTrnBalance.AutoInput = 0                                       '自動入力区分
            typInsertTrnBalance.LinkId = typMaxIdTrnBalance.Id + 1                  'リンクID
            typInsertTrnBalance.DebitDate = typArg.InputMoveDate                    '引落日
            typInsertTrnBalance.Comment = typArg.InputMoveComment                   'コメント
            typCommon = Model_InsertTrnBalance(typInsertTrnBalance)
            If typCommon.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '情報設定
            typReturn.From_FromId = 0
            ' Zero Ids in the From_ group mark that no earlier pair existed; the To_ group
            ' describes the two rows just inserted.
            typReturn.From_ToId = 0
            typReturn.To_FromId = typMaxIdTrnBalance.Id + 1                     'ID_FROM
            typReturn.To_FromDate = typArg.InputMoveDate                            '日付
            typReturn.To_FromItem1 = typSelectMoveItem2_FROM.Item1ID                '品目１ID
            typReturn.To_FromItem2 = typSelectMoveItem2_FROM.Item2ID                '品目２ID
            typReturn.To_FromAccount = typArg.InputMoveAccountFrom                  '勘定科目_FROM
            typReturn.To_FromAmount = typArg.InputMoveAmountFrom                    '金額_FROM
            typReturn.To_ToId = typMaxIdTrnBalance.Id + 2                       'ID_TO
            typReturn.To_ToDate = typArg.InputMoveDate                              '日付
            typReturn.To_ToItem1 = typSelectMoveItem2_TO.Item1ID                    '品目１ID
            typReturn.To_ToItem2 = typSelectMoveItem2_TO.Item2ID                    '品目２ID
            typReturn.To_ToAccount = typArg.InputMoveAccountTo                      '勘定科目_TO
            typReturn.To_ToAmount = typArg.InputMoveAmountTo                        '金額_TO
        Else
            'TRNBALANCE：BASEデータ
            typSelectTrnBalance = Model_SelectTrnBalance(typArg.InputMoveId)
            ' The row named by InputMoveId is treated as the source side and its LinkID partner as
            ' the destination side; both are read before any update, so the From_ snapshot below
            ' holds their stored values.
            If typSelectTrnBalance.Status = C_RETURN_NG Then
                Return typReturn
            End If

            'TRNBALANCE：LINKデータ
            typSelectTrnBalance_Link = Model_SelectTrnBalance(typSelectTrnBalance.LinkID)
            ' If the partner row cannot be read, the function returns NG before changing either
            ' row.
            If typSelectTrnBalance_Link.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '対応している品目１品目２名の取得_FROM
            typSelectMoveItem2_FROM = Model_SelectItem2AccountMove( _
            60, _
            typArg.InputMoveAccountFrom)
            If typSelectMoveItem2_FROM.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '対応している品目１品目２名の取得_TO
            typSelectMoveItem2_TO = Model_SelectItem2AccountMove( _
            20, _
            typArg.InputMoveAccountTo)
            If typSelectMoveItem2_TO.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '移動 FROM

            'TRNBALANCE更新
            typUpdateTrnBalance.Id = typSelectTrnBalance.Id                         'ID
            typUpdateTrnBalance.BalanceDate = typArg.InputMoveDate                  '収支年月日
            typUpdateTrnBalance.BalanceKbn = 60                                     '収支区分＝移動
            typUpdateTrnBalance.Item1Id = typSelectMoveItem2_FROM.Item1ID           '品目１ID
            typUpdateTrnBalance.Item2Id = typSelectMoveItem2_FROM.Item2ID           '品目２ID
            ' Only the date, items, amount, accounts and comment take new values. Goods, shop,
            ' quantity, price, the auto-input flag and LinkId are kept from the stored row, so the
            ' pair stays linked.
            typUpdateTrnBalance.GoodsId = typSelectTrnBalance.GoodsID               '商品ID
            typUpdateTrnBalance.ShopId = typSelectTrnBalance.ShopID                 '店ID
            typUpdateTrnBalance.Amount = typArg.InputMoveAmountFrom                 '金額
            typUpdateTrnBalance.Quantity = typSelectTrnBalance.Quantity             '数量
            typUpdateTrnBalance.Price = typSelectTrnBalance.Price                   '単価
            typUpdateTrnBalance.AccountIdFrom = typArg.InputMoveAccountFrom         '勘定科目ID_FROM
            typUpdateTrnBalance.AccountIdTo = typArg.InputMoveAccountTo             '勘定科目ID_TO
            typUpdateTrnBalance.AutoInput = typSelectTrnBalance.AutoInput           '自動入力区分
            typUpdateTrnBalance.LinkId = typSelectTrnBalance.LinkID                 'リンクID
            typUpdateTrnBalance.DebitDate = typArg.InputMoveDate                    '引落日
            typUpdateTrnBalance.Comment = typArg.InputMoveComment                   'コメント
            typCommon = Model_UpdateTrnBalance(typUpdateTrnBalance)
            If typCommon.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '移動 TO

            'TRNBALANCE更新
            typUpdateTrnBalance.Id = typSelectTrnBalance_Link.Id                    'ID
            typUpdateTrnBalance.BalanceDate = typArg.InputMoveDate                  '収支年月日
            typUpdateTrnBalance.BalanceKbn = 20                                     '収支区分＝移動
            typUpdateTrnBalance.Item1Id = typSelectMoveItem2_TO.Item1ID             '品目１ID
            typUpdateTrnBalance.Item2Id = typSelectMoveItem2_TO.Item2ID             '品目２ID
            typUpdateTrnBalance.GoodsId = typSelectTrnBalance_Link.GoodsID          '商品ID
            typUpdateTrnBalance.ShopId = typSelectTrnBalance_Link.ShopID            '店ID
            typUpdateTrnBalance.Amount = typArg.InputMoveAmountTo                   '金額
            typUpdateTrnBalance.Quantity = typSelectTrnBalance_Link.Quantity        '数量
            typUpdateTrnBalance.Price = typSelectTrnBalance_Link.Price              '単価
            typUpdateTrnBalance.AccountIdFrom = typArg.InputMoveAccountTo           '勘定科目ID_FROM
            typUpdateTrnBalance.AccountIdTo = typArg.InputMoveAccountFrom           '勘定科目ID_TO
            typUpdateTrnBalance.AutoInput = typSelectTrnBalance_Link.AutoInput      '自動入力区分
            typUpdateTrnBalance.LinkId = typSelectTrnBalance_Link.LinkID            'リンクID
            typUpdateTrnBalance.DebitDate = typArg.InputMoveDate                    '引落日
            typUpdateTrnBalance.Comment = typArg.InputMoveComment                   'コメント
            typCommon = Model_UpdateTrnBalance(typUpdateTrnBalance)
            If typCommon.Status = C_RETURN_NG Then
                Return typReturn
            End If

            ' For a pair whose source row has AutoInput 1, a changed date triggers one more
            ' rewrite. The comparison uses the date as stored before this call, so an unchanged
            ' date skips the extra read and update.
            If typSelectTrnBalance.AutoInput = 1 Then
                '移動 自動入力

                If typSelectTrnBalance.BalanceDate = typArg.InputMoveDate Then
                Else
                    ' Declared inside the branch because it is needed only when an auto-input
                    ' transfer has moved to another date.
                    Dim typSelectTrnBalance_BaseLinkID As New ModuleModelSelect.TypeM_SelectTrnBalance_BaseLinkID

                    'TRNBALANCE：BASE＋LINKデータ
                    typSelectTrnBalance_BaseLinkID = Model_SelectTrnBalance_BaseLinkID(typArg.InputMoveId)
                    If typSelectTrnBalance_BaseLinkID.Status = C_RETURN_NG Then
                        Return typReturn
                    End If

                    'TRNBALANCE更新
                    typUpdateTrnBalance.Id = typSelectTrnBalance_BaseLinkID.Id                      'ID
                    ' Every field except DebitDate is written back with the value just read, so
                    ' this update changes only the debit date of the row
                    ' Model_SelectTrnBalance_BaseLinkID returns.
                    typUpdateTrnBalance.BalanceDate = typSelectTrnBalance_BaseLinkID.BalanceDate    '収支年月日
                    typUpdateTrnBalance.BalanceKbn = typSelectTrnBalance_BaseLinkID.BalanceKbn      '収支区分
                    typUpdateTrnBalance.Item1Id = typSelectTrnBalance_BaseLinkID.Item1ID            '品目１ID
                    typUpdateTrnBalance.Item2Id = typSelectTrnBalance_BaseLinkID.Item2ID            '品目２ID
                    typUpdateTrnBalance.GoodsId = typSelectTrnBalance_BaseLinkID.GoodsID            '商品ID
                    typUpdateTrnBalance.ShopId = typSelectTrnBalance_BaseLinkID.ShopID              '店ID
                    typUpdateTrnBalance.Amount = typSelectTrnBalance_BaseLinkID.Amount              '金額
                    typUpdateTrnBalance.Quantity = typSelectTrnBalance_BaseLinkID.Quantity          '数量
                    typUpdateTrnBalance.Price = typSelectTrnBalance_BaseLinkID.Price                '単価
                    typUpdateTrnBalance.AccountIdFrom = typSelectTrnBalance_BaseLinkID.AccountIDFrom '勘定科目ID_FROM
                    typUpdateTrnBalance.AccountIdTo = typSelectTrnBalance_BaseLinkID.AccountIDTo    '勘定科目ID_TO
                    typUpdateTrnBalance.AutoInput = typSelectTrnBalance_BaseLinkID.AutoInput        '自動入力区分
                    typUpdateTrnBalance.LinkId = typSelectTrnBalance_BaseLinkID.LinkID              'リンクID
                    ' The debit date follows the new transfer date.
                    typUpdateTrnBalance.DebitDate = typArg.InputMoveDate                            '引落日
                    typUpdateTrnBalance.Comment = typSelectTrnBalance_BaseLinkID.Comment            'コメント
                    typCommon = Model_UpdateTrnBalance(typUpdateTrnBalance)
                    If typCommon.Status = C_RETURN_NG Then
                        Return typReturn
                    End If
                End If
            End If

            ' From_ fields copy the two rows as read before the updates. From_ToAccount takes the
            ' link row's AccountIDFrom, which on a destination row is the destination account.
            typReturn.From_FromId = typSelectTrnBalance.Id
            typReturn.From_FromDate = typSelectTrnBalance.BalanceDate
            typReturn.From_FromItem1 = typSelectTrnBalance.Item1ID
            typReturn.From_FromItem2 = typSelectTrnBalance.Item2ID
            typReturn.From_FromAccount = typSelectTrnBalance.AccountIDFrom
            typReturn.From_FromAmount = typSelectTrnBalance.Amount

            typReturn.From_ToId = typSelectTrnBalance_Link.Id
            typReturn.From_ToDate = typSelectTrnBalance_Link.BalanceDate
            typReturn.From_ToItem1 = typSelectTrnBalance_Link.Item1ID
            typReturn.From_ToItem2 = typSelectTrnBalance_Link.Item2ID
            typReturn.From_ToAccount = typSelectTrnBalance_Link.AccountIDFrom
            typReturn.From_ToAmount = typSelectTrnBalance_Link.Amount

            'TRNBALANCE_FROM
            typReturn.To_FromId = typSelectTrnBalance.Id                        'ID_FROM
            ' An edit never renumbers the pair, so the To_ group reuses the stored Ids together
            ' with the values just written.
            typReturn.To_FromDate = typArg.InputMoveDate                            '日付
            typReturn.To_FromItem1 = typSelectMoveItem2_FROM.Item1ID                '品目１ID
            typReturn.To_FromItem2 = typSelectMoveItem2_FROM.Item2ID                '品目２ID
            typReturn.To_FromAccount = typArg.InputMoveAccountFrom                  '勘定科目_FROM
            typReturn.To_FromAmount = typArg.InputMoveAmountFrom                    '金額_FROM
            'TRNBALANCE_TO
            typReturn.To_ToId = typSelectTrnBalance_Link.Id                     'ID_TO
            typReturn.To_ToDate = typArg.InputMoveDate                              '日付
            typReturn.To_ToItem1 = typSelectMoveItem2_TO.Item1ID                    '品目１ID
            typReturn.To_ToItem2 = typSelectMoveItem2_TO.Item2ID                    '品目２ID
            typReturn.To_ToAccount = typArg.InputMoveAccountTo                      '勘定科目_TO
            typReturn.To_ToAmount = typArg.InputMoveAmountTo                        '金額_TO
        End If

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "メイン画面_収支_入力_通常入力は削除(Model_CommonFormMainInput)"

    ''' <summary>
    ''' Input for one income or expense entry. InputId 0 asks for a new row; any other value names
    ''' the stored row to rewrite.
    ''' </summary>
    Public Structure TypeM_CommonFormMainInput_In
        Dim InputId As Integer                      'ID
        Dim InputDate As Date                       '日付
        Dim InputBalanceKbn As Integer              '収支区分
        Dim InputItem1 As Integer                   '品目１ID
        Dim InputItem2 As Integer                   '品目２ID
        ''' <summary>
        ''' Goods and shop arrive as names, not Ids. An empty name is stored as Id 0, and a name not
        ''' yet in its master is added there.
        ''' </summary>
        Dim InputGoods As String                    '商品名
        Dim InputAmount As Decimal                  '金額
        Dim InputShop As String                     '店名
        Dim InputAccount As Integer                 '勘定科目ID
        Dim InputComment As String                  'コメント
        ''' <summary>
        ''' Debit date from the caller. It dates the linked card-payment rows, and it becomes the
        ''' entry's own DebitDate only when a card entry is edited.
        ''' </summary>
        Dim InputDebitDate As Date                  '引落日
    End Structure

    ''' <summary>
    ''' Result of an entry edit. FromId to FromAccount describe the entry before the call, with
    ''' FromId 0 for a new entry, and ToId to ToAccount describe it as written. The goods and shop
    ''' fields report master rows that were added, and the From_ and To_ groups report the linked
    ''' card-payment pair before and after, as returned by the credit helpers.
    ''' </summary>
    Public Structure TypeM_CommonFormMainInput_Out
        Dim Status As Integer                       '状態

        'クレジット追加情報
        Dim FromId As Integer                       'クレジット追加情報：ID
        Dim FromDate As Date                        'クレジット追加情報：日付
        Dim FromItem1 As Integer                    'クレジット追加情報：品目１ID
        Dim FromItem2 As Integer                    'クレジット追加情報：品目２ID
        Dim FromAmount As Decimal                   'クレジット追加情報：金額
        Dim FromAccount As Integer                  'クレジット追加情報：勘定科目
        ''' <summary>
        ''' True when a stored card-payment pair was updated or deleted, False when no pair existed
        ''' before the call.
        ''' </summary>
        Dim From_Credit As Boolean                  'FROM側のDELETEのときTrue

        'クレジット追加情報
        Dim ToId As Integer                         'クレジット追加情報：ID
        Dim ToDate As Date                          'クレジット追加情報：日付
        Dim ToItem1 As Integer                      'クレジット追加情報：品目１ID
        Dim ToItem2 As Integer                      'クレジット追加情報：品目２ID
        Dim ToAmount As Decimal                     'クレジット追加情報：金額
        Dim ToAccount As Integer                    'クレジット追加情報：勘定科目
        ''' <summary>
        ''' True when a card-payment pair exists after the call, False when none does.
        ''' </summary>
        Dim To_Credit As Boolean                    'TO側のDELETEのときTrue

        Dim GoodsInsertFlag As Boolean              '商品が追加された時(Insert)True
        Dim GoodsId As Integer                      '商品ID
        Dim GoodsName As String                     '商品名

        Dim ShopInsertFlag As Boolean               '店名が追加された時(Insert)True
        Dim ShopId As Integer                       '店ID
        Dim ShopName As String                      '店名

        'クレジット更新情報
        'クレジット更新情報_FROM一般口座（Update用）
        Dim From_FromId As Integer                  'ID_FROM
        Dim From_FromDate As Date                   '日付
        Dim From_FromItem1 As Integer               '品目１ID
        Dim From_FromItem2 As Integer               '品目２ID
        Dim From_FromAmount As Decimal              '金額_FROM
        Dim From_FromAccount As Integer             '勘定科目_FROM

        'クレジット更新情報_FROMクレジットカード口座
        Dim From_ToId As Integer                    'ID_TO
        Dim From_ToDate As Date                     '日付
        Dim From_ToItem1 As Integer                 '品目１ID
        Dim From_ToItem2 As Integer                 '品目２ID
        Dim From_ToAmount As Decimal                '金額_TO
        Dim From_ToAccount As Integer               '勘定科目_TO

        'クレジット更新情報_TO一般口座（Insert用）
        Dim To_FromId As Integer                    'ID_FROM
        Dim To_FromDate As Date                     '日付
        Dim To_FromItem1 As Integer                 '品目１ID
        Dim To_FromItem2 As Integer                 '品目２ID
        Dim To_FromAmount As Decimal                '金額_FROM
        Dim To_FromAccount As Integer               '勘定科目_FROM

        'クレジット更新情報_TOクレジットカード口座
        Dim To_ToId As Integer                      'ID_TO
        Dim To_ToDate As Date                       '日付
        Dim To_ToItem1 As Integer                   '品目１ID
        Dim To_ToItem2 As Integer                   '品目２ID
        Dim To_ToAmount As Decimal                  '金額_TO
        Dim To_ToAccount As Integer                 '勘定科目_TO
    End Structure

    ''' <summary>
    ''' Writes one income or expense entry and keeps its card-payment pair in step. A card account
    ''' here is one with AccountKbn 30 whose account details have AutoInputKbn 1; for such an entry
    ''' a separate pair of linked transfer rows is created or updated through the credit helpers,
    ''' and the entry's LinkId points at the first row of that pair. Goods and shop names are
    ''' resolved to Ids first, adding master rows when needed.
    ''' </summary>
    Public Function Model_CommonFormMainInput(ByVal typArg As TypeM_CommonFormMainInput_In) As TypeM_CommonFormMainInput_Out
        '   機能      :編集モード・キーボードからの修正終了
        '   引数      :typArg         (IN)    
        '   戻り値    :   typReturn.Status 
        '   備考      :なし
        Dim typReturn As New TypeM_CommonFormMainInput_Out
        Dim typCommon As New TypeM_Common
        Dim typInsertTrnBalance As New ModuleModelInsert.TypeM_InsertTrnBalance
        Dim typSelectTrnBalance As ModuleModelSelect.TypeM_SelectTrnBalance
        Dim typSelectMstAccount As ModuleModelSelect.TypeM_SelectMstAccount
        ' Declared without New, so it is a structure with default fields. It is filled only for
        ' AccountKbn 30; otherwise AutoInputKbn stays 0, and because And evaluates both sides the
        ' card tests below still read it, the AccountKbn test alone making them False.
        Dim typSelectAccountCash As ModuleModelSelect.TypeM_SelectAccountCash
        Dim typSelectItem2_FROM As New ModuleModelSelect.TypeM_SelectItem2AccountMove
        Dim typSelectItem2_TO As New ModuleModelSelect.TypeM_SelectItem2AccountMove
        Dim typUpdateTrnBalance As New ModuleModelUpdate.TypeM_UpdateTrnBalance
        Dim typMaxIdTrnBalance As New ModuleModelSelect.TypeM_SelectMaxIdTrnBalance
        Dim typCommonGoodsInsertUpdate As New TypeM_CommonGoodsInsertUpdate
        Dim typCommonShopInsert As New TypeM_CommonShopInsert
        Dim typInsertCredit_Out As New TypeM_CommonInsertCredit_Out
        Dim typUpdateCredit_Out As New TypeM_CommonUpdateCredit_Out
        Dim typDeleteCredit_Out As New TypeM_CommonDeleteCredit_Out

        typReturn.Status = C_RETURN_NG

        '登録モード
        If typArg.InputId = 0 Then
            'TRNBALANCE：最大ID取得
            typMaxIdTrnBalance = Model_SelectMaxIdTrnBalance()
            ' The maximum Id is read before anything is written: the entry takes maximum plus 1,
            ' and a card-payment pair takes the next two.
            If typMaxIdTrnBalance.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '勘定科目マスタの取得
            typSelectMstAccount = Model_SelectMstAccount(typArg.InputAccount)
            If typSelectMstAccount.Status = C_RETURN_OK Then
            Else
                Return typReturn
            End If

            '勘定科目詳細データの取得（現金・預金）
            If typSelectMstAccount.AccountKbn = 30 Then
                ' The account details are read with the date literal given here as the reference
                ' date; their AutoInputKbn and their closing and debit settings decide the card
                ' path below.
                typSelectAccountCash = Model_SelectAccountCash(typArg.InputAccount, #1/1/0100#)
                If typSelectAccountCash.Status = C_RETURN_OK Then
                Else
                    Return typReturn
                End If
            End If

            'MSTGOODS_登録・更新
            typCommonGoodsInsertUpdate = Model_CommonGoodsInsertUpdate( _
            typArg.InputItem1, _
            typArg.InputItem2, _
            typArg.InputGoods, _
            typArg.InputAmount)
            ' Goods and shop are resolved before the entry is written so their Ids can go into the
            ' insert; a failure in either returns NG with the entry unwritten.
            If typCommonGoodsInsertUpdate.Status = C_RETURN_NG Then
                Return typReturn
            End If

            'MSTSHOP_登録
            typCommonShopInsert = Model_CommonShopInsert( _
            typArg.InputShop)
            If typCommonShopInsert.Status = C_RETURN_NG Then
                Return typReturn
            End If

            'TRNBALANCE追加
            typInsertTrnBalance.Id = typMaxIdTrnBalance.Id + 1                      'ID
            ' Worked example for a card account with a current maximum Id of 200: the entry
            ' becomes Id 201 with LinkId 202, and Model_CommonInsertCredit writes rows 202 and 203
            ' linked to each other. Row 202's own LinkId is 203, so the link from the entry to the
            ' pair runs one way.
            typInsertTrnBalance.BalanceDate = typArg.InputDate                      '収支年月日
            typInsertTrnBalance.BalanceKbn = typArg.InputBalanceKbn                 '収支区分（本処理では、流動・固定資産の区分なし）
            typInsertTrnBalance.Item1Id = typArg.InputItem1                         '品目１ID
            typInsertTrnBalance.Item2Id = typArg.InputItem2                         '品目２ID
            typInsertTrnBalance.GoodsId = typCommonGoodsInsertUpdate.Id             '商品ID
            typInsertTrnBalance.ShopId = typCommonShopInsert.Id                     '店ID
            typInsertTrnBalance.Amount = typArg.InputAmount                         '金額
            typInsertTrnBalance.Quantity = 0                                        '数量
            typInsertTrnBalance.Price = 0                                           '単価
            typInsertTrnBalance.AccountIdFrom = typArg.InputAccount                 '勘定科目ID_FROM
            typInsertTrnBalance.AccountIdTo = 0                                     '勘定科目ID_TO（収支入力では0を登録する）
            typInsertTrnBalance.AutoInput = 0                                       '自動入力区分
            typInsertTrnBalance.LinkId = 0                                          'リンクID
            '自動入力区分
            '   0.項目で選択
            '   1.口座で選択
            '   2.口座→口座　で選択
            '自動入力区分が"1:口座で選択"の時、LinkIdを登録する
            If typSelectMstAccount.AccountKbn = 30 And typSelectAccountCash.AutoInputKbn = 1 Then
                ' For a card entry the entry's own DebitDate is computed by gdatFncDebitDate from
                ' the entry date and the account's closing day, debit month, debit day and holiday
                ' setting; other entries keep their own date as DebitDate.
                typInsertTrnBalance.LinkId = typMaxIdTrnBalance.Id + 2              'リンクID
                typInsertTrnBalance.DebitDate = gdatFncDebitDate( _
                                                typArg.InputDate, _
                                                typSelectAccountCash.CloseDay, _
                                                typSelectAccountCash.DebitMonth, _
                                                typSelectAccountCash.DebitDay, _
                                                typSelectAccountCash.HolidayKbn)        '引落日
            Else
                typInsertTrnBalance.LinkId = 0                                          'リンクID
                typInsertTrnBalance.DebitDate = typArg.InputDate                        '引落日
            End If
            typInsertTrnBalance.Comment = typArg.InputComment                       'コメント
            typCommon = Model_InsertTrnBalance(typInsertTrnBalance)
            If typCommon.Status = C_RETURN_NG Then
                Return typReturn
            End If

            'クレジット追加
            If typSelectMstAccount.AccountKbn = 30 And typSelectAccountCash.AutoInputKbn = 1 Then
                ' The card-payment pair is dated with the caller's InputDebitDate and runs between
                ' the account's DebitAccountId and the card account; the entry's balance kind
                ' decides the sign stored on its rows inside Model_CommonInsertCredit.
                typInsertCredit_Out = Model_CommonInsertCredit( _
                typMaxIdTrnBalance.Id + 2, _
                typArg.InputDebitDate, _
                typArg.InputAccount, _
                typSelectAccountCash.DebitAccountId, _
                typArg.InputBalanceKbn, _
                typArg.InputAmount, _
                typArg.InputDate, _
                typCommonShopInsert.Id, _
                typArg.InputItem1, _
                typArg.InputItem2)
                If typInsertCredit_Out.Status = C_RETURN_NG Then
                    Return typReturn
                End If

                'クレジット戻り値
                typReturn.From_Credit = False
                ' Nothing existed before a new entry, so From_Credit is False and the helper's
                ' zero From_ Ids are passed through.
                typReturn.From_FromAccount = typInsertCredit_Out.From_FromAccount
                typReturn.From_FromAmount = typInsertCredit_Out.From_FromAmount
                typReturn.From_FromDate = typInsertCredit_Out.From_FromDate
                typReturn.From_FromId = typInsertCredit_Out.From_FromId
                typReturn.From_FromItem1 = typInsertCredit_Out.From_FromItem1
                typReturn.From_FromItem2 = typInsertCredit_Out.From_FromItem2
                typReturn.From_ToAccount = typInsertCredit_Out.From_ToAccount
                typReturn.From_ToAmount = typInsertCredit_Out.From_ToAmount
                typReturn.From_ToDate = typInsertCredit_Out.From_ToDate
                typReturn.From_ToId = typInsertCredit_Out.From_ToId
                typReturn.From_ToItem1 = typInsertCredit_Out.From_ToItem1
                typReturn.From_ToItem2 = typInsertCredit_Out.From_ToItem2
                typReturn.To_Credit = True
                typReturn.To_FromAccount = typInsertCredit_Out.To_FromAccount
                typReturn.To_FromAmount = typInsertCredit_Out.To_FromAmount
                typReturn.To_FromDate = typInsertCredit_Out.To_FromDate
                typReturn.To_FromId = typInsertCredit_Out.To_FromId
                typReturn.To_FromItem1 = typInsertCredit_Out.To_FromItem1
                typReturn.To_FromItem2 = typInsertCredit_Out.To_FromItem2
                typReturn.To_ToAccount = typInsertCredit_Out.To_ToAccount
                typReturn.To_ToAmount = typInsertCredit_Out.To_ToAmount
                typReturn.To_ToDate = typInsertCredit_Out.To_ToDate
                typReturn.To_ToId = typInsertCredit_Out.To_ToId
                typReturn.To_ToItem1 = typInsertCredit_Out.To_ToItem1
                typReturn.To_ToItem2 = typInsertCredit_Out.To_ToItem2
            End If

            '情報設定
            typReturn.FromId = 0                                '
            ' FromId 0 marks a new entry with no earlier state; ToId is the Id just inserted.
            typReturn.ToId = typInsertTrnBalance.Id             '
            typReturn.ToAccount = typArg.InputAccount           '勘定科目ID
            typReturn.ToAmount = typArg.InputAmount             '金額
            typReturn.ToDate = typArg.InputDate                 '年月日
            typReturn.ToItem1 = typArg.InputItem1               '品目１ID
            typReturn.ToItem2 = typArg.InputItem2               '品目２ID
            ' Status OK from the goods helper means an existing row or an empty name and is
            ' reported as not inserted; the only other value that reaches here is 1, a new row,
            ' because NG returned earlier.
            If typCommonGoodsInsertUpdate.Status = C_RETURN_OK Then
                typReturn.GoodsInsertFlag = False           '追加しなかった時False
            Else
                typReturn.GoodsInsertFlag = True            '追加した時True
            End If
            typReturn.GoodsId = typCommonGoodsInsertUpdate.Id               '商品ID
            typReturn.GoodsName = typArg.InputGoods
            If typCommonShopInsert.Status = C_RETURN_OK Then
                typReturn.ShopInsertFlag = False            '追加しなかった時False
            Else
                typReturn.ShopInsertFlag = True             '追加した時True
            End If
            typReturn.ShopId = typCommonShopInsert.Id            '店ID
            typReturn.ShopName = typArg.InputShop
            If typSelectMstAccount.AccountKbn = 30 And typSelectAccountCash.AutoInputKbn = 1 Then
                typReturn.To_Credit = True                  'TO側がクレジット口座
            Else
                typReturn.To_Credit = False                 'TO側がクレジット口座以外
            End If

        Else
            '修正モード
            'TRNBALANCE：データ
            typSelectTrnBalance = Model_SelectTrnBalance(typArg.InputId)
            ' Edit mode reads the stored entry first: its LinkID decides whether a card-payment
            ' pair is added, updated or deleted, and its values fill the From fields of the
            ' result.
            If typSelectTrnBalance.Status = C_RETURN_NG Then
                Return typReturn
            End If

            '勘定科目マスタの取得
            typSelectMstAccount = Model_SelectMstAccount(typArg.InputAccount)
            If typSelectMstAccount.Status = C_RETURN_OK Then
            Else
                Return typReturn
            End If

            '勘定科目詳細データの取得（現金・預金）
            If typSelectMstAccount.AccountKbn = 30 Then
                typSelectAccountCash = Model_SelectAccountCash(typArg.InputAccount, #1/1/0100#)
                If typSelectAccountCash.Status = C_RETURN_OK Then
                    'クレジット条件　mstaccount=30(typSelectMstAccount.AccountKbn),autoinputkbn=1(typSelectAccountCash.AutoInputKbn)
                    If typSelectMstAccount.AccountKbn = 30 And typSelectAccountCash.AutoInputKbn = 1 Then
                        'TRNBALANCE：最大ID取得
                        typMaxIdTrnBalance = Model_SelectMaxIdTrnBalance()
                        ' The maximum Id is needed only when a card entry may have to gain a new
                        ' pair; for other accounts the structure keeps its default value.
                        If typMaxIdTrnBalance.Status = C_RETURN_NG Then
                            Return typReturn
                        End If
                    End If
                Else
                    Return typReturn
                End If
            End If

            'MSTGOODS_登録・更新
            typCommonGoodsInsertUpdate = Model_CommonGoodsInsertUpdate( _
            typArg.InputItem1, _
            typArg.InputItem2, _
            typArg.InputGoods, _
            typArg.InputAmount)
            If typCommonGoodsInsertUpdate.Status = C_RETURN_NG Then
                Return typReturn
            End If

            'MSTSHOP_登録
            typCommonShopInsert = Model_CommonShopInsert( _
            typArg.InputShop)
            If typCommonShopInsert.Status = C_RETURN_NG Then
                Return typReturn
            End If

            'TRNBALANCE更新
            typUpdateTrnBalance.Id = typArg.InputId                         'ID
            ' The entry keeps its own Id; only its contents change.
            typUpdateTrnBalance.BalanceDate = typArg.InputDate              '収支年月日
            typUpdateTrnBalance.BalanceKbn = typArg.InputBalanceKbn         '収支区分（本処理では、流動・固定資産の区分なし）
            typUpdateTrnBalance.Item1Id = typArg.InputItem1                 '品目１ID
            typUpdateTrnBalance.Item2Id = typArg.InputItem2                 '品目２ID
            typUpdateTrnBalance.GoodsId = typCommonGoodsInsertUpdate.Id     '商品ID
            typUpdateTrnBalance.ShopId = typCommonShopInsert.Id             '店ID
            typUpdateTrnBalance.Amount = typArg.InputAmount                 '金額
            typUpdateTrnBalance.Quantity = 0                                '数量
            typUpdateTrnBalance.Price = 0                                   '単価
            typUpdateTrnBalance.AccountIdFrom = typArg.InputAccount         '勘定科目ID_FROM
            typUpdateTrnBalance.AccountIdTo = 0                             '勘定科目ID_TO（収支入力では0を登録する）
            typUpdateTrnBalance.AutoInput = 0                               '自動入力区分
            '自動入力区分
            '   0.項目で選択
            '   1.口座で選択
            '   2.口座→口座　で選択
            '自動入力区分が"1:口座で選択"の時、LinkIdを登録する
            If typSelectMstAccount.AccountKbn = 30 And typSelectAccountCash.AutoInputKbn = 1 Then
                ' A card entry without a link gets maximum plus 1 as its new LinkId, the Id of the
                ' first pair row inserted below; one that already has a link keeps it so the
                ' stored pair is updated in place. Either way the entry's DebitDate becomes
                ' InputDebitDate.
                If typSelectTrnBalance.LinkID = 0 Then
                    typUpdateTrnBalance.LinkId = typMaxIdTrnBalance.Id + 1                          'リンクID
                    typUpdateTrnBalance.DebitDate = typArg.InputDebitDate                           '引落日
                Else
                    typUpdateTrnBalance.LinkId = typSelectTrnBalance.LinkID                         'リンクID
                    typUpdateTrnBalance.DebitDate = typArg.InputDebitDate                           '引落日
                End If
            Else
                ' An entry on a non-card account has its link cleared and DebitDate set back to
                ' the entry date; any stored pair is deleted below.
                typUpdateTrnBalance.LinkId = 0                                                      'リンクID
                typUpdateTrnBalance.DebitDate = typArg.InputDate                                    '引落日
            End If
            typUpdateTrnBalance.Comment = typArg.InputComment               'コメント
            typCommon = Model_UpdateTrnBalance(typUpdateTrnBalance)
            If typCommon.Status = C_RETURN_NG Then
                Return typReturn
            End If

            ' Pair maintenance runs after the entry update and uses the link decided above: an
            ' insert at maximum plus 1 when there was no link, or an update through the stored
            ' LinkID.
            If typSelectMstAccount.AccountKbn = 30 And typSelectAccountCash.AutoInputKbn = 1 Then
                If typSelectTrnBalance.LinkID = 0 Then
                    'クレジット追加
                    typInsertCredit_Out = Model_CommonInsertCredit( _
                    typMaxIdTrnBalance.Id + 1, _
                    typArg.InputDebitDate, _
                    typArg.InputAccount, _
                    typSelectAccountCash.DebitAccountId, _
                    typArg.InputBalanceKbn, _
                    typArg.InputAmount, _
                    typArg.InputDate, _
                    typCommonShopInsert.Id, _
                    typArg.InputItem1, _
                    typArg.InputItem2)
                    If typInsertCredit_Out.Status = C_RETURN_NG Then
                        Return typReturn
                    End If

                    'クレジット戻り値
                    typReturn.From_Credit = False
                    typReturn.From_FromAccount = typInsertCredit_Out.From_FromAccount
                    typReturn.From_FromAmount = typInsertCredit_Out.From_FromAmount
                    typReturn.From_FromDate = typInsertCredit_Out.From_FromDate
                    typReturn.From_FromId = typInsertCredit_Out.From_FromId
                    typReturn.From_FromItem1 = typInsertCredit_Out.From_FromItem1
                    typReturn.From_FromItem2 = typInsertCredit_Out.From_FromItem2
                    typReturn.From_ToAccount = typInsertCredit_Out.From_ToAccount
                    typReturn.From_ToAmount = typInsertCredit_Out.From_ToAmount
                    typReturn.From_ToDate = typInsertCredit_Out.From_ToDate
                    typReturn.From_ToId = typInsertCredit_Out.From_ToId
                    typReturn.From_ToItem1 = typInsertCredit_Out.From_ToItem1
                    typReturn.From_ToItem2 = typInsertCredit_Out.From_ToItem2
                    typReturn.To_Credit = True
                    typReturn.To_FromAccount = typInsertCredit_Out.To_FromAccount
                    typReturn.To_FromAmount = typInsertCredit_Out.To_FromAmount
                    typReturn.To_FromDate = typInsertCredit_Out.To_FromDate
                    typReturn.To_FromId = typInsertCredit_Out.To_FromId
                    typReturn.To_FromItem1 = typInsertCredit_Out.To_FromItem1
                    typReturn.To_FromItem2 = typInsertCredit_Out.To_FromItem2
                    typReturn.To_ToAccount = typInsertCredit_Out.To_ToAccount
                    typReturn.To_ToAmount = typInsertCredit_Out.To_ToAmount
                    typReturn.To_ToDate = typInsertCredit_Out.To_ToDate
                    typReturn.To_ToId = typInsertCredit_Out.To_ToId
                    typReturn.To_ToItem1 = typInsertCredit_Out.To_ToItem1
                    typReturn.To_ToItem2 = typInsertCredit_Out.To_ToItem2
                Else
                    'クレジット更新
                    typUpdateCredit_Out = Model_CommonUpdateCredit( _
                    typSelectTrnBalance.LinkID, _
                    typArg.InputDebitDate, _
                    typArg.InputAccount, _
                    typSelectAccountCash.DebitAccountId, _
                    typArg.InputBalanceKbn, _
                    typArg.InputAmount, _
                    typArg.InputDate, _
                    typCommonShopInsert.Id, _
                    typArg.InputItem1, _
                    typArg.InputItem2)
                    ' Model_CommonUpdateCredit receives the stored LinkID, reads that row and its
                    ' partner, and returns both their stored and their written states.
                    If typUpdateCredit_Out.Status = C_RETURN_NG Then
                        Return typReturn
                    End If

                    'クレジット戻り値
                    typReturn.From_Credit = True
                    typReturn.From_FromAccount = typUpdateCredit_Out.From_FromAccount
                    typReturn.From_FromAmount = typUpdateCredit_Out.From_FromAmount
                    typReturn.From_FromDate = typUpdateCredit_Out.From_FromDate
                    typReturn.From_FromId = typUpdateCredit_Out.From_FromId
                    typReturn.From_FromItem1 = typUpdateCredit_Out.From_FromItem1
                    typReturn.From_FromItem2 = typUpdateCredit_Out.From_FromItem2
                    typReturn.From_ToAccount = typUpdateCredit_Out.From_ToAccount
                    typReturn.From_ToAmount = typUpdateCredit_Out.From_ToAmount
                    typReturn.From_ToDate = typUpdateCredit_Out.From_ToDate
                    typReturn.From_ToId = typUpdateCredit_Out.From_ToId
                    typReturn.From_ToItem1 = typUpdateCredit_Out.From_ToItem1
                    typReturn.From_ToItem2 = typUpdateCredit_Out.From_ToItem2
                    typReturn.To_Credit = True
                    typReturn.To_FromAccount = typUpdateCredit_Out.To_FromAccount
                    typReturn.To_FromAmount = typUpdateCredit_Out.To_FromAmount
                    typReturn.To_FromDate = typUpdateCredit_Out.To_FromDate
                    typReturn.To_FromId = typUpdateCredit_Out.To_FromId
                    typReturn.To_FromItem1 = typUpdateCredit_Out.To_FromItem1
                    typReturn.To_FromItem2 = typUpdateCredit_Out.To_FromItem2
                    typReturn.To_ToAccount = typUpdateCredit_Out.To_ToAccount
                    typReturn.To_ToAmount = typUpdateCredit_Out.To_ToAmount
                    typReturn.To_ToDate = typUpdateCredit_Out.To_ToDate
                    typReturn.To_ToId = typUpdateCredit_Out.To_ToId
                    typReturn.To_ToItem1 = typUpdateCredit_Out.To_ToItem1
                    typReturn.To_ToItem2 = typUpdateCredit_Out.To_ToItem2
                End If
            Else
                'クレジット削除
                If typSelectTrnBalance.LinkID = 0 Then
                    ' A non-card entry that never had a pair reports zero Ids on both sides,
                    ' meaning no card rows changed.
                    typReturn.From_Credit = False
                    typReturn.From_FromId = 0
                    typReturn.From_ToId = 0
                    typReturn.To_Credit = False
                    typReturn.To_FromId = 0
                    typReturn.To_ToId = 0
                Else
                    ' A non-card entry that had a pair loses both of its rows; the helper returns
                    ' their values as the From_ group.
                    typDeleteCredit_Out = Model_CommonDeleteCredit(typSelectTrnBalance.LinkID)
                    If typDeleteCredit_Out.Status = C_RETURN_NG Then
                        Return typReturn
                    End If

                    typReturn.From_Credit = True
                    typReturn.From_FromAccount = typDeleteCredit_Out.From_FromAccount
                    typReturn.From_FromAmount = typDeleteCredit_Out.From_FromAmount
                    typReturn.From_FromDate = typDeleteCredit_Out.From_FromDate
                    typReturn.From_FromId = typDeleteCredit_Out.From_FromId
                    typReturn.From_FromItem1 = typDeleteCredit_Out.From_FromItem1
                    typReturn.From_FromItem2 = typDeleteCredit_Out.From_FromItem2
                    typReturn.From_ToAccount = typDeleteCredit_Out.From_ToAccount
                    typReturn.From_ToAmount = typDeleteCredit_Out.From_ToAmount
                    typReturn.From_ToDate = typDeleteCredit_Out.From_ToDate
                    typReturn.From_ToId = typDeleteCredit_Out.From_ToId
                    typReturn.From_ToItem1 = typDeleteCredit_Out.From_ToItem1
                    typReturn.From_ToItem2 = typDeleteCredit_Out.From_ToItem2
                    typReturn.To_Credit = False
                    typReturn.To_FromAccount = typDeleteCredit_Out.To_FromAccount
                    typReturn.To_FromAmount = typDeleteCredit_Out.To_FromAmount
                    typReturn.To_FromDate = typDeleteCredit_Out.To_FromDate
                    typReturn.To_FromId = typDeleteCredit_Out.To_FromId
                    typReturn.To_FromItem1 = typDeleteCredit_Out.To_FromItem1
                    typReturn.To_FromItem2 = typDeleteCredit_Out.To_FromItem2
                    typReturn.To_ToAccount = typDeleteCredit_Out.To_ToAccount
                    typReturn.To_ToAmount = typDeleteCredit_Out.To_ToAmount
                    typReturn.To_ToDate = typDeleteCredit_Out.To_ToDate
                    typReturn.To_ToId = typDeleteCredit_Out.To_ToId
                    typReturn.To_ToItem1 = typDeleteCredit_Out.To_ToItem1
                    typReturn.To_ToItem2 = typDeleteCredit_Out.To_ToItem2
                End If
            End If

            ' In edit mode FromId equals ToId because the entry is rewritten in place; the From
            ' fields hold its values from before the update.
            typReturn.FromId = typArg.InputId                   '
            typReturn.FromAccount = typSelectTrnBalance.AccountIDFrom
            typReturn.FromAmount = typSelectTrnBalance.Amount
            typReturn.FromDate = typSelectTrnBalance.BalanceDate
            typReturn.FromItem1 = typSelectTrnBalance.Item1ID
            typReturn.FromItem2 = typSelectTrnBalance.Item2ID

            typReturn.ToId = typArg.InputId                 '
            typReturn.ToAccount = typArg.InputAccount       '勘定科目ID
            typReturn.ToAmount = typArg.InputAmount         '金額
            typReturn.ToDate = typArg.InputDate             '年月日
            typReturn.ToItem1 = typArg.InputItem1           '品目１ID
            typReturn.ToItem2 = typArg.InputItem2           '品目２ID
            ' Unlike new-entry mode, GoodsId and ShopId are reported here only when a master row
            ' was added; otherwise they are 0.
            If typCommonGoodsInsertUpdate.Status = C_RETURN_OK Then
                typReturn.GoodsId = 0                       '商品ID
                typReturn.GoodsName = typArg.InputGoods     '商品名
                typReturn.GoodsInsertFlag = False           '追加しなかった時False
            Else
                typReturn.GoodsId = typCommonGoodsInsertUpdate.Id               '商品ID
                typReturn.GoodsName = typArg.InputGoods     '商品名
                typReturn.GoodsInsertFlag = True            '追加した時True
            End If
            If typCommonShopInsert.Status = C_RETURN_OK Then
                typReturn.ShopId = 0                        '店ID
                typReturn.ShopName = typArg.InputShop       '店名
                typReturn.ShopInsertFlag = False            '追加しなかった時False
            Else
                typReturn.ShopId = typCommonShopInsert.Id            '店ID
                typReturn.ShopName = typArg.InputShop       '店名
                typReturn.ShopInsertFlag = True             '追加した時True
            End If
        End If

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "表示位置・大きさを復元(Model_CommonFormPosition_Load)"

    ''' <summary>
    ''' Window state and bounds read back for one form; the fields mean something only when Status
    ''' is OK.
    ''' </summary>
    Public Structure TypeM_CommonFormPosition_Load
        Dim Status As Integer               '状態
        Dim WindowState As FormWindowState  '表示状態
        Dim Left As Integer                 '左位置
        Dim Top As Integer                  '上位置
        Dim Width As Integer                '幅
        Dim Height As Integer               '高さ
    End Structure

    ''' <summary>
    ''' Reads the five window settings saved under FormName, one Model_SelectMstGeneral call per
    ''' key, in the order state, left, top, width, height. The first key that cannot be read ends
    ''' the function with NG and leaves the later fields at 0, so a form with nothing saved yet gets
    ''' NG.
    ''' </summary>
    Public Function Model_CommonFormPosition_Load( _
                    ByVal FormName As String _
                    ) As TypeM_CommonFormPosition_Load
        '   機能      :表示位置・大きさを復元
        '   引数      :FormName           (IN)    フォーム名称
        '   備考      :なし
        Dim typReturn As New TypeM_CommonFormPosition_Load
        Dim typSelect As New ModuleModelSelect.TypeM_SelectMstGeneral

        typReturn.Status = C_RETURN_NG

        '表示状態
        typSelect = Model_SelectMstGeneral(FormName, mC_FormPosition_WindowState)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        ' Number1 is converted straight to FormWindowState; Model_CommonFormPosition_Save stores
        ' the enum's integer value there.
        typReturn.WindowState = CType(typSelect.Number1, FormWindowState)
        '左位置
        typSelect = Model_SelectMstGeneral(FormName, mC_FormPosition_Left)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.Left = typSelect.Number1
        '上位置
        typSelect = Model_SelectMstGeneral(FormName, mC_FormPosition_Top)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.Top = typSelect.Number1
        '幅
        typSelect = Model_SelectMstGeneral(FormName, mC_FormPosition_Width)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.Width = typSelect.Number1
        '高さ
        typSelect = Model_SelectMstGeneral(FormName, mC_FormPosition_Height)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.Height = typSelect.Number1

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "表示位置・大きさを保存(Model_CommonFormPosition_Save)"

    ''' <summary>
    ''' Window state and bounds to store for the form named in FormName; WindowState holds the
    ''' integer value of a FormWindowState.
    ''' </summary>
    Public Structure TypeM_CommonFormPosition_Save
        Dim Status As Integer               '状態
        Dim FormName As String              'フォーム名称
        Dim WindowState As Integer          '表示状態
        Dim Left As Integer                 '左位置
        Dim Top As Integer                  '上位置
        Dim Width As Integer                '幅
        Dim Height As Integer               '高さ
    End Structure

    ''' <summary>
    ''' Stores a form's window state under its name as GENERALCODE. A minimized form stores nothing
    ''' and returns OK, so a minimized state is never recorded here. A normal window stores its
    ''' state and all four bounds; a maximized one stores only its state, leaving the bounds saved
    ''' in the last normal state in place.
    ''' </summary>
    Public Function Model_CommonFormPosition_Save( _
                    ByVal typArg As TypeM_CommonFormPosition_Save _
                    ) As TypeM_Common
        '   機能      :表示位置・大きさを保存
        '   引数      :typArg                     (IN)   引数群
        '   戻値      :typReturn.Status           状態
        '   備考      :なし
        Dim typReturn As New TypeM_Common
        Dim typCommon As New TypeM_Common
        Dim typUpdateMstGeneral_N1 As New ModuleModelUpdate.TypeM_UpdateMstGeneral_N1

        typReturn.Status = C_RETURN_NG

        If typArg.WindowState = FormWindowState.Minimized Then
            '最小化のときは終了
            typReturn.Status = C_RETURN_OK
            Return typReturn
        End If

        '表示状態
        typUpdateMstGeneral_N1.GeneralCode = typArg.FormName
        typUpdateMstGeneral_N1.Id = mC_FormPosition_WindowState
        typUpdateMstGeneral_N1.Number1 = typArg.WindowState
        typCommon = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)
        Select Case typArg.WindowState
            Case FormWindowState.Normal         '標準表示
                '左位置
                typUpdateMstGeneral_N1.GeneralCode = typArg.FormName
                typUpdateMstGeneral_N1.Id = mC_FormPosition_Left
                typUpdateMstGeneral_N1.Number1 = typArg.Left
                typCommon = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)
                '上位置
                typUpdateMstGeneral_N1.GeneralCode = typArg.FormName
                typUpdateMstGeneral_N1.Id = mC_FormPosition_Top
                typUpdateMstGeneral_N1.Number1 = typArg.Top
                typCommon = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)
                '幅
                typUpdateMstGeneral_N1.GeneralCode = typArg.FormName
                typUpdateMstGeneral_N1.Id = mC_FormPosition_Width
                typUpdateMstGeneral_N1.Number1 = typArg.Width
                typCommon = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)
                '高さ
                typUpdateMstGeneral_N1.GeneralCode = typArg.FormName
                typUpdateMstGeneral_N1.Id = mC_FormPosition_Height
                typUpdateMstGeneral_N1.Number1 = typArg.Height
                typCommon = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)
            ' Nothing more is written for Maximized, so the normal-size bounds saved earlier stay
            ' available for the next load.
            Case FormWindowState.Maximized       '最大化
        End Select

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "設定値の取得(Model_CommonSettingSelect)"

    ''' <summary>
    ''' Settings read from the general master under the OPTION code, plus the holiday lists and the
    ''' default item; the colour fields hold the stored Number1 values unchanged.
    ''' </summary>
    Public Structure TypeM_CommonSettingSelect
        Dim Status As Integer                   '状態

        ''' <summary>
        ''' Number1 of OPTION key 101.
        ''' </summary>
        Dim DefaultAccountId As Integer         '優先勘定科目ID

        'シート用
        Dim SelectDefaultItem As Integer        '選択時の標準品目

        'Common用
        Dim SelectItem2Action As Integer        '"品目２"選択時（1:表示_品目名 2:表示_商品名 3:表示_品目名＋商品名)

        '日付用
        Dim FirstMonthOfYear As Integer         '年初月
        Dim FirstDayOfMonth As Integer          '月初日
        Dim FirstDayOfWeek As Integer           '週初日

        Dim MoveShowFlag As Integer             '移動表示
        Dim MoveSumShowFlag As Integer          '移動合計表示

        'color gridview
        Dim ColorZan As Integer                 '残の色
        Dim ColorSyunyuSum As Integer           '収入小計の色
        Dim ColorSyunyu As Integer              '収入の色
        Dim ColorSyunyuDetails As Integer       '収入明細の色
        Dim ColorSyunyuMove As Integer          '収入移動小計の色
        Dim ColorSyunyuMoveDetails As Integer   '収入移動明細の色
        Dim ColorSisyutuSum As Integer          '支出小計の色
        Dim ColorSisyutu As Integer             '支出の色
        Dim ColorSisyutuDetails As Integer      '支出明細の色
        Dim ColorSisyutuMove As Integer         '支出移動小計の色
        Dim ColorSisyutuMoveDetails As Integer  '支出移動明細の色
        Dim ColorProfit As Integer              '利益の色

        Dim ColorSelectColum As Integer         '選択列の色
        Dim ColorCreditInput As Integer         'クレジット入力行の色

        ''' <summary>
        ''' The three holiday fields are taken from the Number1, Number2 and String1 lists of the
        ''' same HOLIDAY query.
        ''' </summary>
        Dim HolidayMonth As ArrayList           '休日：月ArrayList
        Dim HolidayDay As ArrayList             '休日：日ArrayList
        Dim HolidayName As ArrayList            '休日名ArrayList

        Dim DefaultItem1 As Integer             '標準品目１ID
    End Structure

    ''' <summary>
    ''' Loads every setting with one Model_SelectMstGeneral call per OPTION key and stops at the
    ''' first key that cannot be read, returning NG with the fields read so far. Keys 321 and 322
    ''' are the rows Model_CommonRestore inserts for books below version 3. SelectDefaultItem is not
    ''' read from the database but always set to 1.
    ''' </summary>
    Public Function Model_CommonSettingSelect() As TypeM_CommonSettingSelect
        '   機能      :設定値の取得
        '   引数      :なし
        '   備考      :なし
        Dim typReturn As New TypeM_CommonSettingSelect
        Dim typSelect As New ModuleModelSelect.TypeM_SelectMstGeneral
        Dim typSelectMstGeneralList As New ModuleModelSelect.TypeM_SelectMstGeneralList
        Dim typSelectItem1 As New ModuleModelSelect.TypeM_SelectMstitem1List

        '設定値の生成
        typReturn.HolidayMonth = New ArrayList
        ' The month and day lists are created before any read, so a failed result still carries
        ' empty lists; HolidayName is not preset and stays Nothing until the holiday query
        ' succeeds.
        typReturn.HolidayDay = New ArrayList

        typReturn.Status = C_RETURN_NG

        '最優先勘定科目ID
        typSelect = Model_SelectMstGeneral("OPTION", 101)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.DefaultAccountId = typSelect.Number1
        '標準品目
        typReturn.SelectDefaultItem = 1

        '"品目２"選択時（1:表示_品目名 2:表示_商品名 3:表示_品目名＋商品名)
        typSelect = Model_SelectMstGeneral("OPTION", 103)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        ' Number1 is taken as stored; the comment above lists 1 to 3 as its values, and no range
        ' check is made here.
        typReturn.SelectItem2Action = typSelect.Number1

        '年初月
        typSelect = Model_SelectMstGeneral("OPTION", 201)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.FirstMonthOfYear = typSelect.Number1
        '月初日
        typSelect = Model_SelectMstGeneral("OPTION", 202)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.FirstDayOfMonth = typSelect.Number1
        '週初日
        typSelect = Model_SelectMstGeneral("OPTION", 203)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.FirstDayOfWeek = typSelect.Number1

        '移動表示
        typSelect = Model_SelectMstGeneral("OPTION", 204)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.MoveShowFlag = typSelect.Number1
        '移動合計表示
        typSelect = Model_SelectMstGeneral("OPTION", 205)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.MoveSumShowFlag = typSelect.Number1

        '残の色
        typSelect = Model_SelectMstGeneral("OPTION", 301)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorZan = typSelect.Number1

        '収入小計の色
        typSelect = Model_SelectMstGeneral("OPTION", 302)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSyunyuSum = typSelect.Number1
        '収入の色
        typSelect = Model_SelectMstGeneral("OPTION", 303)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSyunyu = typSelect.Number1
        '収入明細の色
        typSelect = Model_SelectMstGeneral("OPTION", 304)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSyunyuDetails = typSelect.Number1
        '収入移動小計の色
        typSelect = Model_SelectMstGeneral("OPTION", 305)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSyunyuMove = typSelect.Number1
        '収入移動明細の色
        typSelect = Model_SelectMstGeneral("OPTION", 306)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSyunyuMoveDetails = typSelect.Number1
        '支出小計の色
        typSelect = Model_SelectMstGeneral("OPTION", 307)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSisyutuSum = typSelect.Number1
        '支出の色
        typSelect = Model_SelectMstGeneral("OPTION", 308)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSisyutu = typSelect.Number1
        '支出明細の色
        typSelect = Model_SelectMstGeneral("OPTION", 309)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSisyutuDetails = typSelect.Number1
        '支出移動小計の色
        typSelect = Model_SelectMstGeneral("OPTION", 310)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSisyutuMove = typSelect.Number1
        '支出移動明細の色
        typSelect = Model_SelectMstGeneral("OPTION", 311)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSisyutuMoveDetails = typSelect.Number1
        '利益の色
        typSelect = Model_SelectMstGeneral("OPTION", 312)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorProfit = typSelect.Number1

        '選択列の色
        typSelect = Model_SelectMstGeneral("OPTION", 321)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorSelectColum = typSelect.Number1

        'クレジット入力の色
        typSelect = Model_SelectMstGeneral("OPTION", 322)
        If typSelect.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        typReturn.ColorCreditInput = typSelect.Number1

        '休日リスト
        typSelectMstGeneralList = Model_SelectMstGeneralList("HOLIDAY")
        If typSelectMstGeneralList.Status = C_RETURN_NG Then
            Return typReturn
        Else
            ' The preset lists are replaced by the lists the query returns, not filled in place.
            typReturn.HolidayMonth = typSelectMstGeneralList.Number1
            typReturn.HolidayDay = typSelectMstGeneralList.Number2
            typReturn.HolidayName = typSelectMstGeneralList.String1
        End If

        '標準品目１ID
        typSelectItem1 = Model_SelectMstitem1List(10)
        If typSelectItem1.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If
        ' The default item1 is the first Id returned for the argument 10; this relies on the list
        ' holding at least one entry whenever its Status is OK, since Id(0) is read directly.
        typReturn.DefaultItem1 = typSelectItem1.Id(0)

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "指定した日付時点の現金・預金と、流動資産・固定資産の金額(Model_CommonAccountBalance)"

    ''' <summary>
    ''' Amount is meaningful only when Status is OK; after a failure in the second step it can still
    ''' hold the opening part.
    ''' </summary>
    Public Structure TypeM_CommonAccountBalance
        Dim Status As Integer           '状態
        Dim Amount As Decimal           '金額
    End Structure

    ''' <summary>
    ''' Computes an account's amount at SelectDate as an optional opening part plus an optional sum
    ''' of balance rows. With ShokiZanFlag the opening part is the AmountJPY of all assets when
    ''' Account is 0, or of the account's own opening amount otherwise; with SyushiFlag the sum from
    ''' Model_SelectAccountBalance for kinds 10 and 20 is added. Example: an opening 10000 and a
    ''' summed -2500 give 7500; with both flags False the result is 0 with Status OK.
    ''' </summary>
    Public Function Model_CommonAccountBalance( _
                    ByVal SelectDate As Date, _
                    ByVal Account As Integer, _
                    ByVal ShokiZanFlag As Boolean, _
                    ByVal SyushiFlag As Boolean, _
                    ByVal ChartFlag As Boolean _
                    ) As TypeM_CommonAccountBalance
        '   機能      :指定した日付時点の金額
        '   引数      :SelectDate         (IN)    指定日付
        '             :Account            (IN)    勘定科目ID
        '             :ShokiZanFlag       (IN)    初期残の情報を加算する時True
        '             :SyushiFlag         (IN)    収支の情報を加算する時True
        '             :ChartFlag          (IN)    グラフ表示フラグ
        '   備考      :なし
        Dim typReturn As New TypeM_CommonAccountBalance
        Dim typSelectAccountBalance As New ModuleModelSelect.TypeM_SelectAccountBalance
        Dim typSelectAccountBalanceShori As New ModuleModelSelect.TypeM_SelectAccountBalance
        Dim typSelectCash As New ModuleModelSelect.TypeM_SelectAccountCash
        Dim typSelect As New ModuleModelSelect.TypeM_SelectAssetsBalanceSum

        typReturn.Status = C_RETURN_NG
        typReturn.Amount = 0

        If ShokiZanFlag = True Then
            If Account = 0 Then
                '資産合計の取得
                typSelect = Model_SelectAssetsBalanceSum(SelectDate, ChartFlag)
                ' Status is compared with the literal 0, the value of C_RETURN_OK.
                If typSelect.Status = 0 Then
                Else
                    Return typReturn
                End If

                '戻り値
                typReturn.Amount = typSelect.AmountJPY
            Else
                '初期残金額の取得（現金・預金）
                typSelectCash = Model_SelectAccountCash(Account, SelectDate)
                If typSelectCash.Status = C_RETURN_OK Then
                Else
                    Return typReturn
                End If

                '戻り値
                typReturn.Amount = typSelectCash.AmountJPY
            End If
        End If

        '収支の加算
        If SyushiFlag = True Then
            'SUM(AMOUNT)
            typSelectAccountBalance = Model_SelectAccountBalance( _
                                                                    SelectDate, _
                                                                    Account, _
                                                                    10, _
                                                                    20, _
                                                                    ChartFlag)
            ' The sum is added with Decimal.Add, which keeps it exact and raises OverflowException
            ' only beyond the Decimal range.
            If typSelectAccountBalance.Status = 0 Then
            Else
                Return typReturn
            End If

            '戻り値
            typReturn.Amount = Decimal.Add(typReturn.Amount, typSelectAccountBalance.Amount)
        End If


        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "クレジット追加(Model_CommonInsertCredit)"

    ''' <summary>
    ''' Same layout as the other credit results: the From_ group is the pair before the call, all
    ''' zero here because the pair is new, and the To_ group is the pair as inserted, _From for the
    ''' debit-account row and _To for the card-account row.
    ''' </summary>
    Public Structure TypeM_CommonInsertCredit_Out
        Dim Status As Integer                       '状態

        'クレジット追加情報_FROM一般口座（Insert用）
        Dim From_FromId As Integer                  'ID_FROM
        Dim From_FromDate As Date                   '日付
        Dim From_FromItem1 As Integer               '品目１ID
        Dim From_FromItem2 As Integer               '品目２ID
        Dim From_FromAmount As Decimal              '金額_FROM
        Dim From_FromAccount As Integer             '勘定科目_FROM

        'クレジット追加情報_FROMクレジットカード口座
        Dim From_ToId As Integer                    'ID_TO
        Dim From_ToDate As Date                     '日付
        Dim From_ToItem1 As Integer                 '品目１ID
        Dim From_ToItem2 As Integer                 '品目２ID
        Dim From_ToAmount As Decimal                '金額_TO
        Dim From_ToAccount As Integer               '勘定科目_TO

        'クレジット追加情報_TO一般口座（Insert用）
        Dim To_FromId As Integer                    'ID_FROM
        Dim To_FromDate As Date                     '日付
        Dim To_FromItem1 As Integer                 '品目１ID
        Dim To_FromItem2 As Integer                 '品目２ID
        Dim To_FromAmount As Decimal                '金額_FROM
        Dim To_FromAccount As Integer               '勘定科目_FROM

        'クレジット追加情報_TOクレジットカード口座
        Dim To_ToId As Integer                      'ID_TO
        Dim To_ToDate As Date                       '日付
        Dim To_ToItem1 As Integer                   '品目１ID
        Dim To_ToItem2 As Integer                   '品目２ID
        Dim To_ToAmount As Decimal                  '金額_TO
        Dim To_ToAccount As Integer                 '勘定科目_TO
    End Structure

    ''' <summary>
    ''' Inserts a card-payment pair at Ids Id and Id plus 1. The first row, BalanceKbn 60, runs from
    ''' DebitAccountId to CreditAccountId; the second, BalanceKbn 20, has the accounts swapped; each
    ''' row's LinkId names the other. Both rows are dated on DebitDate, marked AutoInput 1 and given
    ''' a comment built from the original entry. The caller must pass an Id for which both Id and Id
    ''' plus 1 are unused; the callers here start from the current maximum.
    ''' </summary>
    Public Function Model_CommonInsertCredit( _
                    ByVal Id As Integer, _
                    ByVal DebitDate As Date, _
                    ByVal CreditAccountId As Integer, _
                    ByVal DebitAccountId As Integer, _
                    ByVal BalanceKbn As Integer, _
                    ByVal Amount As Decimal, _
                    ByVal BalanceDate As Date, _
                    ByVal ShopId As Integer, _
                    ByVal Item1Id As Integer, _
                    ByVal Item2Id As Integer _
                    ) As TypeM_CommonInsertCredit_Out
        '   機能      :クレジット挿入
        '   引数      :Id                 (IN)    収支一覧テーブルのID
        '             :DebitDate          (IN)    引落日
        '             :CreditAccountId    (IN)    勘定科目ID：クレジットカードの時
        '             :DebitAccountId     (IN)    勘定科目ID：借方の口座
        '             :BalanceKbn         (IN)    収支区分
        '             :Amount             (IN)    金額
        '             :BalanceDate        (IN)    収支年月日
        '             :ShopId             (IN)    店ID
        '             :Item1Id            (IN)    品目１ID
        '             :Item2Id            (IN)    品目２ID
        '   戻り値    :typReturn          状態とクレジット追加情報
        '   備考      :なし
        Dim typReturn As New TypeM_CommonInsertCredit_Out
        Dim typCommon As New TypeM_Common
        Dim typInsertTrnBalance As New ModuleModelInsert.TypeM_InsertTrnBalance
        Dim typSelectItem2_FROM As New ModuleModelSelect.TypeM_SelectItem2AccountMove
        Dim typSelectItem2_TO As New ModuleModelSelect.TypeM_SelectItem2AccountMove

        typReturn.Status = C_RETURN_NG

        '対応している品目１品目２名の取得_FROM
        typSelectItem2_FROM = Model_SelectItem2AccountMove( _
        60, _
        DebitAccountId)
        ' Both accounts' item pairs are looked up before any insert, so a failed lookup writes
        ' nothing.
        If typSelectItem2_FROM.Status = C_RETURN_NG Then
            Return typReturn
        End If

        '対応している品目１品目２名の取得_TO
        typSelectItem2_TO = Model_SelectItem2AccountMove( _
        20, _
        CreditAccountId)
        If typSelectItem2_TO.Status = C_RETURN_NG Then
            Return typReturn
        End If

        'TRNBALANCE追加
        typInsertTrnBalance.Id = Id                                         'ID
        typInsertTrnBalance.BalanceDate = DebitDate                         '収支年月日
        typInsertTrnBalance.BalanceKbn = 60                                 '収支区分＝移動
        typInsertTrnBalance.Item1Id = typSelectItem2_FROM.Item1ID           '品目１ID
        typInsertTrnBalance.Item2Id = typSelectItem2_FROM.Item2ID           '品目２ID
        typInsertTrnBalance.GoodsId = 0                                     '商品ID
        typInsertTrnBalance.ShopId = 0                                      '店ID
        '収支区分
        '   50:収入，10:支出，60:移動
        If BalanceKbn = 50 Then
            ' The stored sign follows the entry's kind: an expense (10) of 3000 is stored as -3000
            ' on both rows, while income (50) and any other kind keep the amount as given.
            typInsertTrnBalance.Amount = Amount                             '金額
        ElseIf BalanceKbn = 10 Then
            typInsertTrnBalance.Amount = Amount * -1                        '金額
        Else
            typInsertTrnBalance.Amount = Amount                             '金額
        End If
        typInsertTrnBalance.Quantity = 0                                    '数量
        typInsertTrnBalance.Price = 0                                       '単価
        typInsertTrnBalance.AccountIdFrom = DebitAccountId                  '勘定科目ID_FROM
        typInsertTrnBalance.AccountIdTo = CreditAccountId                   '勘定科目ID_TO
        typInsertTrnBalance.AutoInput = 1                                   '自動入力区分
        typInsertTrnBalance.LinkId = Id + 1                                 'リンクID
        ' DebitDate equals BalanceDate on both new rows; Model_CommonUpdateCredit later compares
        ' the two to decide whether to move the dates.
        typInsertTrnBalance.DebitDate = typInsertTrnBalance.BalanceDate     '引落日
        ' The comment uses the entry's own BalanceDate, not the debit date, so each row shows the
        ' original entry's date, shop and items.
        typInsertTrnBalance.Comment = mstrFncCreditComment( _
                                        BalanceDate, _
                                        Item1Id, _
                                        Item2Id, _
                                        ShopId)                             'コメント
        typCommon = Model_InsertTrnBalance(typInsertTrnBalance)
        If typCommon.Status = C_RETURN_NG Then
            Return typReturn
        End If

        'TRNBALANCE追加（リンク側）
        typInsertTrnBalance.Id = Id + 1                                     'ID
        ' The partner row reuses the insert structure with every field assigned again, so nothing
        ' from the first row remains except values that happen to be the same.
        typInsertTrnBalance.BalanceDate = DebitDate                         '収支年月日
        typInsertTrnBalance.BalanceKbn = 20                                 '収支区分＝移動
        typInsertTrnBalance.Item1Id = typSelectItem2_TO.Item1ID             '品目１ID
        typInsertTrnBalance.Item2Id = typSelectItem2_TO.Item2ID             '品目２ID
        typInsertTrnBalance.GoodsId = 0                                     '商品ID
        typInsertTrnBalance.ShopId = 0                                      '店ID
        '収支区分
        '   50:収入，10:支出，60:移動
        If BalanceKbn = 50 Then
            typInsertTrnBalance.Amount = Amount                             '金額
        ElseIf BalanceKbn = 10 Then
            typInsertTrnBalance.Amount = Amount * -1                        '金額
        Else
            typInsertTrnBalance.Amount = Amount                             '金額
        End If
        typInsertTrnBalance.Quantity = 0                                    '数量
        typInsertTrnBalance.Price = 0                                       '単価
        typInsertTrnBalance.AccountIdFrom = CreditAccountId                 '勘定科目ID_FROM
        typInsertTrnBalance.AccountIdTo = DebitAccountId                    '勘定科目ID_TO
        typInsertTrnBalance.AutoInput = 1                                   '自動入力区分
        typInsertTrnBalance.LinkId = Id                                     'リンクID
        typInsertTrnBalance.DebitDate = typInsertTrnBalance.BalanceDate     '引落日
        typInsertTrnBalance.Comment = mstrFncCreditComment( _
                                        BalanceDate, _
                                        Item1Id, _
                                        Item2Id, _
                                        ShopId)                             'コメント
        typCommon = Model_InsertTrnBalance(typInsertTrnBalance)
        If typCommon.Status = C_RETURN_NG Then
            Return typReturn
        End If

        ' The returned amounts are Amount as passed, without the sign applied to the stored rows;
        ' the returned Ids are the two rows just inserted.
        typReturn.From_FromId = 0                       'ID_FROM
        typReturn.From_ToId = 0                         'ID_TO
        typReturn.To_FromAccount = DebitAccountId       '勘定科目_FROM
        typReturn.To_FromAmount = Amount                '金額_FROM
        typReturn.To_FromDate = DebitDate               '日付
        typReturn.To_FromId = Id                        'ID_FROM
        typReturn.To_FromItem1 = typSelectItem2_FROM.Item1ID        '品目１ID
        typReturn.To_FromItem2 = typSelectItem2_FROM.Item2ID        '品目２ID
        typReturn.To_ToAccount = CreditAccountId            '勘定科目_TO
        typReturn.To_ToAmount = Amount                      '金額_TO
        typReturn.To_ToDate = DebitDate                     '日付
        typReturn.To_ToId = Id + 1                          'ID_TO
        typReturn.To_ToItem1 = typSelectItem2_TO.Item1ID    '品目１ID
        typReturn.To_ToItem2 = typSelectItem2_TO.Item2ID    '品目２ID

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "クレジット更新(Model_CommonUpdateCredit)"

    ''' <summary>
    ''' Before and after states of an updated pair: From_ holds the stored rows as read and To_ the
    ''' values written, _From for the row named by Id and _To for its link partner.
    ''' </summary>
    Public Structure TypeM_CommonUpdateCredit_Out
        Dim Status As Integer                       '状態

        'クレジット追加情報_FROM一般口座（Update用）
        Dim From_FromId As Integer                  'ID_FROM
        Dim From_FromDate As Date                   '日付
        Dim From_FromItem1 As Integer               '品目１ID
        Dim From_FromItem2 As Integer               '品目２ID
        Dim From_FromAmount As Decimal              '金額_FROM
        Dim From_FromAccount As Integer             '勘定科目_FROM

        'クレジット追加情報_FROMクレジットカード口座
        Dim From_ToId As Integer                    'ID_TO
        Dim From_ToDate As Date                     '日付
        Dim From_ToItem1 As Integer                 '品目１ID
        Dim From_ToItem2 As Integer                 '品目２ID
        Dim From_ToAmount As Decimal                '金額_TO
        Dim From_ToAccount As Integer               '勘定科目_TO

        'クレジット追加情報_TO一般口座（Insert用）
        Dim To_FromId As Integer                    'ID_FROM
        Dim To_FromDate As Date                     '日付
        Dim To_FromItem1 As Integer                 '品目１ID
        Dim To_FromItem2 As Integer                 '品目２ID
        Dim To_FromAmount As Decimal                '金額_FROM
        Dim To_FromAccount As Integer               '勘定科目_FROM

        'クレジット追加情報_TOクレジットカード口座
        Dim To_ToId As Integer                      'ID_TO
        Dim To_ToDate As Date                       '日付
        Dim To_ToItem1 As Integer                   '品目１ID
        Dim To_ToItem2 As Integer                   '品目２ID
        Dim To_ToAmount As Decimal                  '金額_TO
        Dim To_ToAccount As Integer                 '勘定科目_TO
    End Structure

    ''' <summary>
    ''' Rewrites an existing card-payment pair: reads the row Id and its LinkID partner, looks up
    ''' each account's item pair, and writes both rows through Model_UpdateCredit with new accounts,
    ''' signed amount, items and comment. Dates follow one rule per row: when a stored row's
    ''' BalanceDate equals its DebitDate, both become the new DebitDate; when they differ, the link
    ''' partner's stored BalanceDate and DebitDate are written instead.
    ''' </summary>
    Public Function Model_CommonUpdateCredit( _
                    ByVal Id As Integer, _
                    ByVal DebitDate As Date, _
                    ByVal CreditAccountId As Integer, _
                    ByVal DebitAccountId As Integer, _
                    ByVal BalanceKbn As Integer, _
                    ByVal Amount As Decimal, _
                    ByVal BalanceDate As Date, _
                    ByVal ShopId As Integer, _
                    ByVal Item1Id As Integer, _
                    ByVal Item2Id As Integer _
                    ) As TypeM_CommonUpdateCredit_Out
        '   機能      :クレジット更新
        '   引数      :Id                 (IN)    収支一覧テーブルのID
        '             :DebitDate          (IN)    引落日
        '             :CreditAccountId    (IN)    勘定科目ID：クレジットカードの時
        '             :DebitAccountId     (IN)    勘定科目ID：借方の口座
        '             :BalanceKbn         (IN)    収支区分
        '             :Amount             (IN)    金額
        '             :BalanceDate        (IN)    収支年月日
        '             :ShopId             (IN)    店ID
        '             :Item1Id            (IN)    品目１ID
        '             :Item2Id            (IN)    品目２ID
        '   戻り値    :typReturn          状態とクレジット更新情報
        '   備考      :なし
        Dim typReturn As New TypeM_CommonUpdateCredit_Out
        Dim typCommon As New TypeM_Common
        Dim typSelectItem2_FROM As New ModuleModelSelect.TypeM_SelectItem2AccountMove
        Dim typSelectItem2_TO As New ModuleModelSelect.TypeM_SelectItem2AccountMove
        Dim typSelectTrnBalance As New ModuleModelSelect.TypeM_SelectTrnBalance
        Dim typSelectTrnBalance_Link As New ModuleModelSelect.TypeM_SelectTrnBalance
        Dim typUpdateCredit As New ModuleModelUpdate.TypeM_UpdateCredit

        typReturn.Status = C_RETURN_NG

        'TRNBALANCE：データ
        typSelectTrnBalance = Model_SelectTrnBalance(Id)
        ' Both rows are read before anything is written, so a missing row or partner returns NG
        ' with the pair untouched, and their stored values become the From_ snapshot.
        If typSelectTrnBalance.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If

        'TRNBALANCE：LINKデータ
        typSelectTrnBalance_Link = Model_SelectTrnBalance(typSelectTrnBalance.LinkID)
        If typSelectTrnBalance_Link.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If

        '対応している品目１品目２名の取得_FROM
        typSelectItem2_FROM = Model_SelectItem2AccountMove( _
        60, _
        DebitAccountId)
        If typSelectItem2_FROM.Status = C_RETURN_NG Then
            Return typReturn
        End If

        '対応している品目１品目２名の取得_TO
        typSelectItem2_TO = Model_SelectItem2AccountMove( _
        20, _
        CreditAccountId)
        If typSelectItem2_TO.Status = C_RETURN_NG Then
            Return typReturn
        End If

        'TRNBALANCE更新
        typUpdateCredit.Id = Id                                     'ID
        typUpdateCredit.AccountIdFrom = DebitAccountId              '勘定科目ID_FROM
        typUpdateCredit.AccountIdTo = CreditAccountId               '勘定科目ID_TO
        '収支区分
        '   50:収入，10:支出，60:移動
        If BalanceKbn = 50 Then
            typUpdateCredit.Amount = Amount                         '金額
        ElseIf BalanceKbn = 10 Then
            typUpdateCredit.Amount = Amount * -1                    '金額
        Else
            typUpdateCredit.Amount = Amount                         '金額
        End If
        typUpdateCredit.AutoInput = 1                               '自動入力区分
        ' A row whose two dates are still equal follows the new debit date; a row whose dates
        ' differ takes the partner row's stored dates instead of the new one.
        If typSelectTrnBalance.BalanceDate = typSelectTrnBalance.DebitDate Then
            typUpdateCredit.BalanceDate = DebitDate                 '収支年月日
            typUpdateCredit.DebitDate = DebitDate                   '引落日
        Else
            typUpdateCredit.BalanceDate = typSelectTrnBalance_Link.BalanceDate  '収支年月日
            typUpdateCredit.DebitDate = typSelectTrnBalance_Link.DebitDate      '引落日
        End If
        typUpdateCredit.Comment = mstrFncCreditComment( _
                                        BalanceDate, _
                                        Item1Id, _
                                        Item2Id, _
                                        ShopId)                     'コメント
        typUpdateCredit.Item1Id = typSelectItem2_FROM.Item1ID       '品目１ID
        typUpdateCredit.Item2Id = typSelectItem2_FROM.Item2ID       '品目２ID
        ' BalanceKbn is written as 60 on the row named by Id and as 20 on its partner, matching
        ' how Model_CommonInsertCredit created the pair.
        typUpdateCredit.BalanceKbn = 60                             '収支区分
        typCommon = Model_UpdateCredit(typUpdateCredit)
        If typCommon.Status = C_RETURN_NG Then
            Return typReturn
        End If

        'TRNBALANCE更新
        typUpdateCredit.Id = typSelectTrnBalance_Link.Id            'ID
        ' The partner is addressed by the LinkID read from storage, not by Id plus 1, so a pair
        ' whose Ids are not consecutive is still found.
        typUpdateCredit.AccountIdFrom = CreditAccountId             '勘定科目ID_FROM
        typUpdateCredit.AccountIdTo = DebitAccountId                '勘定科目ID_TO
        '収支区分
        '   50:収入，10:支出，60:移動
        If BalanceKbn = 50 Then
            typUpdateCredit.Amount = Amount                         '金額
        ElseIf BalanceKbn = 10 Then
            typUpdateCredit.Amount = Amount * -1                    '金額
        Else
            typUpdateCredit.Amount = Amount                         '金額
        End If
        typUpdateCredit.AutoInput = 1                               '自動入力区分
        If typSelectTrnBalance_Link.BalanceDate = typSelectTrnBalance_Link.DebitDate Then
            typUpdateCredit.BalanceDate = DebitDate                 '収支年月日
            typUpdateCredit.DebitDate = DebitDate                   '引落日
        Else
            typUpdateCredit.BalanceDate = typSelectTrnBalance_Link.BalanceDate  '収支年月日
            typUpdateCredit.DebitDate = typSelectTrnBalance_Link.DebitDate      '引落日
        End If
        typUpdateCredit.Comment = mstrFncCreditComment( _
                                        BalanceDate, _
                                        Item1Id, _
                                        Item2Id, _
                                        ShopId)                     'コメント
        typUpdateCredit.Item1Id = typSelectItem2_TO.Item1ID         '品目１ID
        typUpdateCredit.Item2Id = typSelectItem2_TO.Item2ID         '品目２ID
        typUpdateCredit.BalanceKbn = 20                             '収支区分
        typCommon = Model_UpdateCredit(typUpdateCredit)
        If typCommon.Status = C_RETURN_NG Then
            Return typReturn
        End If

        '更新前情報
        typReturn.From_FromAccount = typSelectTrnBalance.AccountIDFrom
        typReturn.From_FromAmount = typSelectTrnBalance.Amount
        typReturn.From_FromDate = typSelectTrnBalance.BalanceDate
        typReturn.From_FromId = typSelectTrnBalance.Id
        typReturn.From_FromItem1 = typSelectTrnBalance.Item1ID
        typReturn.From_FromItem2 = typSelectTrnBalance.Item2ID
        typReturn.From_ToAccount = typSelectTrnBalance_Link.AccountIDFrom
        typReturn.From_ToAmount = typSelectTrnBalance_Link.Amount
        typReturn.From_ToDate = typSelectTrnBalance_Link.BalanceDate
        typReturn.From_ToId = typSelectTrnBalance_Link.Id
        typReturn.From_ToItem1 = typSelectTrnBalance_Link.Item1ID
        typReturn.From_ToItem2 = typSelectTrnBalance_Link.Item2ID

        'TRNBALANCE_FROM
        typReturn.To_FromAccount = DebitAccountId                       '勘定科目_FROM
        '収支区分
        '   50:収入，10:支出，60:移動
        If BalanceKbn = 50 Then
            ' Unlike Model_CommonInsertCredit, the amounts returned here carry the same sign as
            ' the stored rows.
            typReturn.To_FromAmount = Amount                         '金額
        ElseIf BalanceKbn = 10 Then
            typReturn.To_FromAmount = Amount * -1                    '金額
        Else
            typReturn.To_FromAmount = Amount                         '金額
        End If
        ' Returned dates follow the same equal-dates rule, except that To_FromDate falls back to
        ' this row's own stored BalanceDate.
        If typSelectTrnBalance.BalanceDate = typSelectTrnBalance.DebitDate Then
            typReturn.To_FromDate = DebitDate                       '日付
        Else
            typReturn.To_FromDate = typSelectTrnBalance.BalanceDate '日付
        End If
        typReturn.To_FromId = Id                        'ID_FROM
        typReturn.To_FromItem1 = typSelectItem2_FROM.Item1ID        '品目１ID
        typReturn.To_FromItem2 = typSelectItem2_FROM.Item2ID        '品目２ID
        'TRNBALANCE_TO
        typReturn.To_ToAccount = CreditAccountId            '勘定科目_TO
        '収支区分
        '   50:収入，10:支出，60:移動
        If BalanceKbn = 50 Then
            typReturn.To_ToAmount = Amount                         '金額
        ElseIf BalanceKbn = 10 Then
            typReturn.To_ToAmount = Amount * -1                    '金額
        Else
            typReturn.To_ToAmount = Amount                         '金額
        End If
        If typSelectTrnBalance_Link.BalanceDate = typSelectTrnBalance_Link.DebitDate Then
            typReturn.To_ToDate = DebitDate                         '日付
        Else
            typReturn.To_ToDate = typSelectTrnBalance_Link.BalanceDate  '日付
        End If
        typReturn.To_ToId = typSelectTrnBalance_Link.Id             'ID_TO
        typReturn.To_ToItem1 = typSelectItem2_TO.Item1ID            '品目１ID
        typReturn.To_ToItem2 = typSelectItem2_TO.Item2ID            '品目２ID

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "クレジットデータ削除(Model_CommonDeleteCredit)"

    ''' <summary>
    ''' From_ holds the two rows as they were before deletion; the To_ Ids are 0 because no pair
    ''' remains.
    ''' </summary>
    Public Structure TypeM_CommonDeleteCredit_Out
        Dim Status As Integer                       '状態

        'クレジット追加情報_FROM一般口座（Insert用）
        Dim From_FromId As Integer                  'ID_FROM
        Dim From_FromDate As Date                   '日付
        Dim From_FromItem1 As Integer               '品目１ID
        Dim From_FromItem2 As Integer               '品目２ID
        Dim From_FromAmount As Decimal              '金額_FROM
        Dim From_FromAccount As Integer             '勘定科目_FROM

        'クレジット追加情報_FROMクレジットカード口座
        Dim From_ToId As Integer                    'ID_TO
        Dim From_ToDate As Date                     '日付
        Dim From_ToItem1 As Integer                 '品目１ID
        Dim From_ToItem2 As Integer                 '品目２ID
        Dim From_ToAmount As Decimal                '金額_TO
        Dim From_ToAccount As Integer               '勘定科目_TO

        'クレジット追加情報_TO一般口座（Insert用）
        Dim To_FromId As Integer                    'ID_FROM
        Dim To_FromDate As Date                     '日付
        Dim To_FromItem1 As Integer                 '品目１ID
        Dim To_FromItem2 As Integer                 '品目２ID
        Dim To_FromAmount As Decimal                '金額_FROM
        Dim To_FromAccount As Integer               '勘定科目_FROM

        'クレジット追加情報_TOクレジットカード口座
        Dim To_ToId As Integer                      'ID_TO
        Dim To_ToDate As Date                       '日付
        Dim To_ToItem1 As Integer                   '品目１ID
        Dim To_ToItem2 As Integer                   '品目２ID
        Dim To_ToAmount As Decimal                  '金額_TO
        Dim To_ToAccount As Integer                 '勘定科目_TO
    End Structure

    ''' <summary>
    ''' Deletes a card-payment pair given the Id of one row, together with its stored LinkID
    ''' partner. Both rows are read first, so their values can be returned as the From_ snapshot
    ''' after the deletes, and a row that cannot be read ends the function with NG before anything
    ''' is deleted.
    ''' </summary>
    Public Function Model_CommonDeleteCredit( _
                    ByVal Id As Integer _
                    ) As TypeM_CommonDeleteCredit_Out
        '   機能      :クレジット削除（クレジット口座のカード削除）
        '   引数      :Id                 (IN)    収支一覧テーブルのID
        '   戻り値    :typReturn          状態と削除したクレジット情報
        '   備考      :なし
        Dim typReturn As New TypeM_CommonDeleteCredit_Out
        Dim typCommon As New TypeM_Common
        Dim typSelectTrnBalance As New ModuleModelSelect.TypeM_SelectTrnBalance
        Dim typSelectTrnBalance_Link As New ModuleModelSelect.TypeM_SelectTrnBalance
        Dim typUpdateCredit As New ModuleModelUpdate.TypeM_UpdateCredit

        typReturn.Status = C_RETURN_NG

        'TRNBALANCE：データ
        typSelectTrnBalance = Model_SelectTrnBalance(Id)
        If typSelectTrnBalance.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If

        'TRNBALANCE：LINKデータ
        typSelectTrnBalance_Link = Model_SelectTrnBalance(typSelectTrnBalance.LinkID)
        If typSelectTrnBalance_Link.Status = C_RETURN_OK Then
        Else
            Return typReturn
        End If

        'TRNBALANCE削除
        typCommon = Model_DeleteTrnBalance(Id)
        If typCommon.Status = C_RETURN_NG Then
            Return typReturn
        End If

        'TRNBALANCE_LINK削除
        typCommon = Model_DeleteTrnBalance(typSelectTrnBalance.LinkID)
        ' The partner is deleted by the LinkID read before the first delete, because the row that
        ' held it is already gone at this point.
        If typCommon.Status = C_RETURN_NG Then
            Return typReturn
        End If

        '削除前情報
        typReturn.From_FromAccount = typSelectTrnBalance.AccountIDFrom
        typReturn.From_FromAmount = typSelectTrnBalance.Amount
        typReturn.From_FromDate = typSelectTrnBalance.BalanceDate
        typReturn.From_FromId = typSelectTrnBalance.Id
        typReturn.From_FromItem1 = typSelectTrnBalance.Item1ID
        typReturn.From_FromItem2 = typSelectTrnBalance.Item2ID
        typReturn.From_ToAccount = typSelectTrnBalance_Link.AccountIDFrom
        typReturn.From_ToAmount = typSelectTrnBalance_Link.Amount
        typReturn.From_ToDate = typSelectTrnBalance_Link.BalanceDate
        typReturn.From_ToId = typSelectTrnBalance_Link.Id
        typReturn.From_ToItem1 = typSelectTrnBalance_Link.Item1ID
        typReturn.From_ToItem2 = typSelectTrnBalance_Link.Item2ID

        'TRNBALANCE_FROM
        typReturn.To_FromId = 0                     'ID_FROM
        'TRNBALANCE_TO
        typReturn.To_ToId = 0                       'ID_TO

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "商品マスタの登録(Model_CommonGoodsInsertUpdate)"

    ''' <summary>
    ''' Status 0 for an existing goods row or an empty name, 1 for a newly added row, 9 on failure;
    ''' Id is the goods Id to store on a balance row.
    ''' </summary>
    Public Structure TypeM_CommonGoodsInsertUpdate
        Dim Status As Integer           '状態
        Dim Id As Integer               '商品ID
    End Structure

    ''' <summary>
    ''' Resolves a goods name under an item1 and item2 pair to an Id, adding to or updating the
    ''' goods master. An empty name stores nothing and returns Id 0 with Status 0. When
    ''' Model_SelectGoodsNameSelect finds the name (its Status 0) the row's high, low and last
    ''' amounts are updated with Amount; when it finds none (Status 1) a row is inserted with the
    ''' maximum Id plus 1 and the maximum show order plus 1; any other status returns NG.
    ''' </summary>
    Public Function Model_CommonGoodsInsertUpdate( _
                    ByVal Item1Id As Integer, _
                    ByVal Item2Id As Integer, _
                    ByVal GoodsName As String, _
                    ByVal Amount As Decimal _
                    ) As TypeM_CommonGoodsInsertUpdate
        '   機能      :商品登録・更新
        '   引数      :Item1Id        (IN)    品目１ＩＤ
        '             :Item2Id        (IN)    品目２ＩＤ
        '             :GoodsName      (IN)    商品名
        '             :Amount         (IN)    金額
        '   戻り値    :typReturn.Id   商品ID
        '             :typReturn.Status   0:既存 1:追加 9:異常
        '   備考      :なし
        Dim typReturn As New TypeM_CommonGoodsInsertUpdate
        Dim typSelect As New ModuleModelSelect.TypeM_SelectGoodsNameSelect
        Dim typSelectMaxIdMstGoods As New ModuleModelSelect.TypeM_SelectMaxIdMstGoods
        Dim typInsert As New ModuleModelInsert.TypeM_InsertMstGoods
        Dim typUpdate As New ModuleModelUpdate.TypeM_UpdateGoodsAmount
        Dim typCommon As New TypeM_Common

        typReturn.Status = C_RETURN_NG

        If GoodsName = "" Then
            typReturn.Id = 0
            typReturn.Status = C_RETURN_OK
            '商品名が存在しない時
            Return typReturn
        End If

        '登録データ
        typSelect = Model_SelectGoodsNameSelect( _
                    Item1Id, _
                    Item2Id, _
                    GoodsName)
        Select Case typSelect.Status
            Case 0  '一覧の値がある時
                '商品の金額を更新（品目１，品目２，商品名が同じでも店が異なる場合があるため更新する）
                typUpdate.Id = typSelect.Id
                '最高額
                If Amount > typSelect.HighAmount Then
                    ' Worked example: a stored high of 500 and low of 300 with an Amount of 250
                    ' keeps the high at 500, lowers the low to 250 and sets the last amount to
                    ' 250.
                    typUpdate.HighAmount = Amount
                Else
                    typUpdate.HighAmount = typSelect.HighAmount
                End If
                '最低額
                If Amount < typSelect.BottomAmount Then
                    typUpdate.BottomAmount = Amount
                Else
                    typUpdate.BottomAmount = typSelect.BottomAmount
                End If
                '最終金額
                typUpdate.Amount = Amount
                typCommon = Model_UpdateGoodsAmount(typUpdate)
                If typSelectMaxIdMstGoods.Status = C_RETURN_NG Then
                    Return typReturn
                End If
                'データの設定
                typReturn.Id = typSelect.Id
                typReturn.Status = C_RETURN_OK
                Return typReturn
            Case 1  '一覧の値がなかった時（追加）
                typSelectMaxIdMstGoods = Model_SelectMaxIdMstGoods()
                If typSelectMaxIdMstGoods.Status = C_RETURN_NG Then
                    Return typReturn
                End If
                'MSTGOODSの登録
                typInsert.Id = typSelectMaxIdMstGoods.Id + 1        '商品マスタID
                typInsert.Item1Id = Item1Id                         '品目１ID
                typInsert.Item2Id = Item2Id                         '品目２ID
                typInsert.GoodsName = GoodsName                     '商品名
                ' A new row starts with its high, low and last amount all equal to Amount and an
                ' empty comment.
                typInsert.HighAmount = Amount                       '最高額
                typInsert.BottomAmount = Amount                     '最低額
                typInsert.Amount = Amount                           '金額
                typInsert.ShowOrder = typSelectMaxIdMstGoods.Showorder + 1      '表示順
                typInsert.Comment = ""                              'コメント
                typCommon = Model_InsertMstGoods(typInsert)
                If typCommon.Status = C_RETURN_NG Then
                    Return typReturn
                End If
                'データの設定
                typReturn.Id = typInsert.Id
                ' Status 1 rather than C_RETURN_OK tells the caller a row was added;
                ' Model_CommonFormMainInput turns it into GoodsInsertFlag True.
                typReturn.Status = 1                                '追加した時
                Return typReturn
            Case Else
                Return typReturn
        End Select

    End Function

#End Region

#Region "店情報の設定(Model_CommonShopInsert)"

    ''' <summary>
    ''' Status 0 for an existing shop or an empty name, 1 for a newly added shop, 9 on failure; Id
    ''' is the shop Id, 0 when no name was given.
    ''' </summary>
    Public Structure TypeM_CommonShopInsert
        Dim Status As Integer           '状態
        Dim Id As Integer               '店ID
    End Structure

    ''' <summary>
    ''' Resolves a shop name to an Id, adding it to the shop master when absent. Unlike goods, an
    ''' existing shop is returned as found with nothing updated; a new one gets the maximum Id plus
    ''' 1 and the maximum show order plus 1, so it sorts after the existing shops.
    ''' </summary>
    Public Function Model_CommonShopInsert( _
                    ByVal ShopName As String _
                    ) As TypeM_CommonShopInsert
        '   機能      :店情報・新規登録
        '   引数      :ShopName       (IN)    店名
        '   戻り値    :typReturn.Status   0:既存 1:追加 9:異常
        '   備考      :なし
        Dim typReturn As New TypeM_CommonShopInsert
        Dim typCommon As New TypeM_Common
        Dim typSelectShopNameSelect As New ModuleModelSelect.TypeM_SelectShopNameSelect
        Dim typSelectMaxIdMstShop As New ModuleModelSelect.TypeM_SelectMaxIdMstShop
        Dim typInsert As New ModuleModelInsert.TypeM_InsertMstShop

        typReturn.Status = C_RETURN_NG

        ' An empty name means no shop: Id 0 with Status OK, and no lookup or insert.
        If ShopName = "" Then
            typReturn.Id = 0
            typReturn.Status = C_RETURN_OK
            Return typReturn
        End If

        'MSTSHOP存在チェックと取得
        typSelectShopNameSelect = Model_SelectShopNameSelect( _
        ShopName)
        Select Case typSelectShopNameSelect.Status
            Case 0  '一覧の値がある時
                typReturn.Id = typSelectShopNameSelect.Id
                typReturn.Status = C_RETURN_OK
                Return typReturn
            Case 1  '一覧の値がなかった時
                typSelectMaxIdMstShop = Model_SelectMaxIdMstShop()
                If typSelectMaxIdMstShop.Status = C_RETURN_NG Then
                    Return typReturn
                End If
                'MSTSHOPの登録
                typInsert.Id = typSelectMaxIdMstShop.Id + 1             '店マスタID
                typInsert.ShopName = ShopName                           '店名
                typInsert.ShowOrder = typSelectMaxIdMstShop.ShowOrder + 1   '表示順
                typInsert.Comment = ""                                  'コメント
                typCommon = Model_InsertMstShop(typInsert)
                If typCommon.Status = C_RETURN_NG Then
                    Return typReturn
                End If
                'データの設定
                typReturn.Id = typInsert.Id
                ' Status 1 marks the insert; Model_CommonFormMainInput reports it as
                ' ShopInsertFlag True.
                typReturn.Status = 1                                    '追加した時
                Return typReturn
            Case Else
                Return typReturn
        End Select
    End Function

#End Region

#Region "データベースへの接続"

    'データベースのオープン
    Public Sub Model_CommonConnectionOpenPassword( _
                    ByVal Password As String, _
                    ByVal Lock As Boolean _
                    )
        '   機能      :「ファイルを開く」から選択されたデータベースのOPEN・パスワードあり
        '   引数      :Password           (IN)    パスワード
        '             :Lock               (IN)    排他制御:True / 共有制御:False
        '   備考      :なし

        Try
            ' Opens gstrCurrentDatabaseFile through the Jet OLE DB 4.0 provider into the shared
            ' gadoConnection, with the password's trailing spaces removed by RTrim. With Lock True
            ' the Mode setting denies other readers and writers, giving this process sole use of
            ' the file; otherwise the file is opened shared. An OleDbException leaves
            ' gadoConnection as Nothing, which is the only failure signal this Sub gives, while
            ' any other exception shows its message and ends the application.
            gadoConnection = New System.Data.OleDb.OleDbConnection()
            If Lock = True Then
                '排他制御
                '   READ：排他制御する
                '   WRITE：排他制御する
                gadoConnection.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                "Data Source=" & gstrCurrentDatabaseFile & "; " & _
                "Jet OLEDB:Database Password=" & RTrim(Password) & "; " & _
                "Mode=Share Deny Read|SHare Deny Write"
            Else
                '共有制御
                '   READ：排他制御しない
                '   WRITE：排他制御しない
                gadoConnection.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                "Data Source=" & gstrCurrentDatabaseFile & "; " & _
                "Jet OLEDB:Database Password=" & RTrim(Password) & ";"
            End If
            gadoConnection.Open()

        Catch ex As System.Data.OleDb.OleDbException
            ' Errors reported by the provider arrive as OleDbException; the object is discarded so
            ' callers see Nothing rather than an unopened connection.
            gadoConnection = Nothing
        Catch ex As System.Exception
            ' End terminates the whole application right after the message box.
            MsgBox(ex.Message)
            End
        End Try
    End Sub

    'データベースのオープン・バックアップデータベース（パスワード有り）
    Public Structure TypeM_CommonConnectionOpenPassword_Backup
        ''' <summary>
        ''' Status and the opened connection; the function keeps no reference, so the caller closes
        ''' Connection when done.
        ''' </summary>
        Dim Status As Integer                           '状態
        Dim Connection As System.Data.OleDb.OleDbConnection     'コネクション
    End Structure

    ''' <summary>
    ''' Opens the database file FileName with the same provider, password handling and Lock rules as
    ''' Model_CommonConnectionOpenPassword, but returns the connection instead of replacing
    ''' gadoConnection, so a second book can be open alongside the current one. Failures return NG
    ''' instead of ending the program: Connection is Nothing after an OleDbException and an unopened
    ''' object after any other exception, so Status is the value to test.
    ''' </summary>
    Public Function Model_CommonConnectionOpenPassword_Backup( _
                    ByVal FileName As String, _
                    ByVal Password As String, _
                    ByVal Lock As Boolean _
                    ) As TypeM_CommonConnectionOpenPassword_Backup
        '   機能      :指定されたファイル名のデータベースのOPEN・パスワードあり
        '   引数      :FileName           (IN)    ファイル名称
        '             :Password           (IN)    パスワード
        '             :Lock               (IN)    排他制御:True / 共有制御:False
        '   備考      :なし
        Dim typReturn As New TypeM_CommonConnectionOpenPassword_Backup

        '初期値設定
        typReturn.Status = C_RETURN_NG

        Try
            typReturn.Connection = New System.Data.OleDb.OleDbConnection()
            If Lock = True Then
                '排他制御
                '   READ：排他制御する
                '   WRITE：排他制御する
                typReturn.Connection.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                "Data Source=" & FileName & "; " & _
                "Jet OLEDB:Database Password=" & RTrim(Password) & "; " & _
                "Mode=Share Deny Read|SHare Deny Write"
            Else
                '共有制御
                '   READ：排他制御しない
                '   WRITE：排他制御しない
                typReturn.Connection.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0; " & _
                "Data Source=" & FileName & "; " & _
                "Jet OLEDB:Database Password=" & RTrim(Password) & ";"
            End If
            typReturn.Connection.Open()
        Catch ex As System.Data.OleDb.OleDbException
            typReturn.Connection = Nothing
            Return typReturn
        Catch ex As System.Exception
            Return typReturn
        End Try

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

    'データベースのクローズ
    Public Sub Model_CommonConnectionClose()
        '   機能      :データベースクローズ
        '   引数      :なし
        '   備考      :なし

        If IsNothing(gadoTransaction) Then
        Else
            ' Any transaction object still held in gadoTransaction is disposed before the
            ' connection closes.
            gadoTransaction.Dispose()
        End If
        ' Closing the shared connection releases the file, including the exclusive use taken when
        ' it was opened with Lock True.
        If IsNothing(gadoConnection) Then
        Else
            gadoConnection.Close()
        End If
        ' Both shared references are cleared, so IsNothing checks elsewhere see no open database
        ' afterwards.
        gadoTransaction = Nothing
        gadoConnection = Nothing
    End Sub

#End Region

#Region "他のディレクトリにバックアップデータを作成する(Model_CommonDatabaseBackup)"

    '選択中データベースをバックアップする
    Public Function Model_CommonDatabaseBackup( _
                    ByVal SaveFileName As String _
                    ) As TypeM_Common
        '   機能      :選択中データベースをバックアップする
        '   引数      :SaveFileName   (IN)    バックアップファイル名称
        '   戻り値    :typReturn.Status   情報
        '   備考      :なし
        Dim typReturn As TypeM_Common

        '初期値設定
        typReturn.Status = C_RETURN_NG
        Try
            ' Copies the current book file to SaveFileName, overwriting any existing file there;
            ' any exception from the copy returns NG.
            System.IO.File.Copy(gstrCurrentDatabaseFile, SaveFileName, True)
        Catch ex As System.Exception
            Return typReturn
        End Try

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "選択データベースをバックアップデータで置き換える(Model_CommonDatabaseRestore)"

    '選択中データベースをバックアップデータと置き換える
    Public Function Model_CommonDatabaseRestore( _
                    ByVal OpenFileName As String _
                    ) As TypeM_Common
        '   機能      :選択中データベースをバックアップデータと置き換える
        '   引数      :OpenFileName   (IN)    バックアップデータベース名称
        '   戻り値    :typReturn.Status   情報
        '   備考      :なし
        Dim typReturn As TypeM_Common

        '初期値設定
        typReturn.Status = C_RETURN_NG
        Try
            ' Overwrites the current book file with the file OpenFileName; any exception from the
            ' copy returns NG.
            System.IO.File.Copy(OpenFileName, gstrCurrentDatabaseFile, True)
        Catch ex As System.Exception
            Return typReturn
        End Try

        '正常に処理が完了した時
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "バックアップデータから、データベースのバージョンを取得(Model_CommonSelectBackupFileVersion)"

    ''' <summary>
    ''' Version is meaningful only when Status is OK.
    ''' </summary>
    Public Structure TypeM_CommonSelectBackupFileVersion
        Dim Status As Integer       '状態
        Dim Version As Integer      'データベースのバージョン
    End Structure

    ''' <summary>
    ''' Reads a book's version through an already open connection: the DATAN1 value of the
    ''' MSTGENERAL row with GENERALCODE VERSION and KBNID 0, the same row Model_CommonRestore sets
    ''' to 7. No matching row, or a row whose GENERALCODE is null, gives NG; if several rows match,
    ''' the last one read decides. Any exception is caught and the status reached so far is
    ''' returned.
    ''' </summary>
    Public Function Model_CommonSelectBackupFileVersion( _
                    ByVal Connection As System.Data.OleDb.OleDbConnection _
                    ) As TypeM_CommonSelectBackupFileVersion
        '   機能      :バックアップデータから、データベースのバージョンを取得
        '   引数      :Connection         (IN)    データベース接続されたオブジェクト
        '   戻り値    :typReturn.Status   情報
        '   備考      :なし
        Dim typReturn As TypeM_CommonSelectBackupFileVersion
        Dim adoBackUpCommand As System.Data.OleDb.OleDbCommand : adoBackUpCommand = New System.Data.OleDb.OleDbCommand
        Dim adoBackUpDataReader As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New System.Text.StringBuilder
        Dim typBackUpReadVersion As New TypeM_CommonSelectBackupFileVersion

        '異常時の初期設定
        typBackUpReadVersion.Status = C_RETURN_NG
        Try
            'バージョン取得
            With strSQL
                .Append(" select   GENERALCODE,KBNID,KBNNM,DATAN1,DATAN2,DATAN3,DATAS1,DATAS2,DATAS3")
                .Append(" from     MSTGENERAL")
                .Append(" where    GENERALCODE = 'VERSION'")
                .Append("   and    KBNID       = 0")
            End With
            adoBackUpCommand.Connection = Connection
            adoBackUpCommand.CommandText = strSQL.ToString
            adoBackUpDataReader = adoBackUpCommand.ExecuteReader
            adoBackUpCommand.Dispose()
            If adoBackUpDataReader.HasRows Then
                Do While adoBackUpDataReader.Read
                    If IsDBNull(adoBackUpDataReader.Item("GENERALCODE")) Then
                        typBackUpReadVersion.Status = C_RETURN_NG
                    Else
                        ' DATAN1 is converted implicitly to the Integer Version field.
                        typBackUpReadVersion.Version = adoBackUpDataReader.Item("DATAN1")
                        typBackUpReadVersion.Status = C_RETURN_OK
                    End If
                Loop
            Else
                typBackUpReadVersion.Status = C_RETURN_NG
            End If
            adoBackUpDataReader.Close()
            adoBackUpCommand.Dispose()

            typReturn = typBackUpReadVersion
        Catch ex As System.Exception
            typReturn = typBackUpReadVersion
        End Try

        Return typReturn
    End Function

#End Region

#Region "予算入力(Model_CommonBudgetInput)"

    ''' <summary>
    ''' FromAmount is the budget before the call and ToAmount the amount requested.
    ''' </summary>
    Public Structure TypeM_CommonBudgetInput
        Dim Status As Integer           '状態
        Dim FromAmount As Decimal       '残高_変更__前
        Dim ToAmount As Decimal         '残高_変更__後
    End Structure

    ''' <summary>
    ''' Sets the budget for one year, month and item1. When a row exists (lookup Status 0), an
    ''' Amount of 0 deletes it and any other value updates it; when none exists (Status 1), a row is
    ''' inserted with Amount; any other lookup status returns NG. Example: an existing budget of
    ''' 20000 set to 0 deletes the row and returns FromAmount 20000 and ToAmount 0.
    ''' </summary>
    Public Function Model_CommonBudgetInput( _
                    ByVal Year As Integer, _
                    ByVal Month As Integer, _
                    ByVal Item1Id As Integer, _
                    ByVal Amount As Decimal _
                    ) As TypeM_CommonBudgetInput
        '   機能      :予算データーの入力
        '   引数      :Year           (IN)    対象年
        '             :Month          (IN)    対象月
        '             :Item1Id        (IN)    対象品目１ID
        '             :Amount         (IN)    金額
        '   備考      :なし
        Dim typReturn As New TypeM_CommonBudgetInput
        Dim typInsert As New ModuleModelInsert.TypeM_InsertTrnBudget
        Dim typSelect As New ModuleModelSelect.TypeM_SelectTrnBudget
        Dim typUpdate As New ModuleModelUpdate.TypeM_UpdateTrnBudget
        Dim typCommon As New ModuleModelCommon.TypeM_Common

        typReturn.Status = C_RETURN_NG

        typSelect = Model_SelectTrnBudget( _
                    Year, _
                    Month, _
                    Item1Id)
        Select Case typSelect.Status
            Case 0
                If Amount = 0 Then
                    'TRNBUDGETの削除
                    typCommon = Model_DeleteTrnBudget( _
                                Year, _
                                Month, _
                                Item1Id)
                    If typCommon.Status = C_RETURN_OK Then
                    Else
                        Return typReturn
                    End If
                Else
                    'TRNBUDGETの更新
                    typUpdate.Year = Year
                    typUpdate.Month = Month
                    typUpdate.Item1Id = Item1Id
                    typUpdate.Amount = Amount
                    typCommon = Model_UpdateTrnBudget(typUpdate)
                    If typCommon.Status = C_RETURN_OK Then
                    Else
                        Return typReturn
                    End If
                End If
            Case 1
                'TRNBUDGETの追加
                typInsert.Year = Year
                typInsert.Month = Month
                typInsert.Item1Id = Item1Id
                typInsert.Amount = Amount
                typCommon = Model_InsertTrnBudget(typInsert)
                If typCommon.Status = C_RETURN_OK Then
                Else
                    Return typReturn
                End If
            Case Else
                Return typReturn
        End Select

        '戻り値設定
        typReturn.FromAmount = typSelect.Amount
        typReturn.ToAmount = Amount

        '正常時出力
        typReturn.Status = C_RETURN_OK
        Return typReturn
    End Function

#End Region

#Region "一般マスタの更新__N1_1(Model_CommonMstGeneral_N1)"

    '一般マスタの更新
    Public Structure TypeM_CommonMstGeneral_N1
        ''' <summary>
        ''' Key pair and value for one general-master row.
        ''' </summary>
        Dim GeneralCode As String                   '一般コード
        Dim Id As Integer                           '区分ID
        Dim Number1 As Integer                      'データ数値１
    End Structure

    ''' <summary>
    ''' Writes Number1 of one general-master row: it updates the row when Model_SelectMstGeneral
    ''' finds the code and Id (Status 0), and otherwise inserts it (Status 1) with an empty name,
    ''' zero Number2 and Number3, empty strings and show order 0. On success the helper's own result
    ''' is returned; on any failure, including an unexpected lookup status, a separate result preset
    ''' to NG is returned.
    ''' </summary>
    Public Function Model_CommonMstGeneral_N1( _
                    ByVal typArg As TypeM_CommonMstGeneral_N1 _
                    ) As TypeM_Common
        '   機能      :一般マスタの更新（１レコードのみ）
        '   引数      :typArg         (IN)    一般マスタテーブルの更新情報
        '   備考      :なし
        Dim typReturn As TypeM_Common
        Dim typCommon As TypeM_Common
        Dim typSelect As New ModuleModelSelect.TypeM_SelectMstGeneral
        Dim typUpdate As New ModuleModelUpdate.TypeM_UpdateMstGeneral_N1
        Dim typInsert As New ModuleModelInsert.TypeM_InsertMstGeneral
        ' Both results start as new structures; typCommon, preset to NG below, is the value
        ' returned on every error path.
        typCommon = Nothing : typCommon = New TypeM_Common
        typReturn = Nothing : typReturn = New TypeM_Common

        '初期値設定
        typCommon.Status = C_RETURN_NG

        '対象科目存在チェック
        typSelect = Model_SelectMstGeneral( _
                    typArg.GeneralCode, _
                    typArg.Id)
        Select Case typSelect.Status
            Case 0  'データが存在する時
                '一般マスタの更新
                typUpdate.GeneralCode = typArg.GeneralCode
                typUpdate.Id = typArg.Id
                typUpdate.Number1 = typArg.Number1
                typReturn = Model_UpdateMstGeneral_N1(typUpdate)
                If typReturn.Status = C_RETURN_OK Then
                Else
                    Return typCommon
                End If
            Case 1  'データが存在しない時
                '一般マスタの追加
                typInsert.GeneralCode = typArg.GeneralCode
                typInsert.Id = typArg.Id
                typInsert.Name = ""
                typInsert.Number1 = typArg.Number1
                typInsert.Number2 = 0
                typInsert.Number3 = 0
                typInsert.ShowOrder = 0
                typInsert.String1 = ""
                typInsert.String2 = ""
                typInsert.String3 = ""
                typReturn = Model_InsertMstGeneral(typInsert)
                If typReturn.Status = C_RETURN_OK Then
                Else
                    Return typCommon
                End If
            Case Else
                'エラー
                Return typCommon
        End Select

        Return typReturn
    End Function

#End Region

#Region "クレジットコメントの生成 (private:mstrFncCreditComment)"

    ''' <summary>
    ''' Builds the comment written on card-payment rows from the entry date, the shop name and the
    ''' item names, looking each name up by Id. A lookup that fails, or ShopId 0, contributes an
    ''' empty string, so a comment is always produced. When the item2 name is blank after Trim, the
    ''' item2 part and its colon are left out.
    ''' </summary>
    Private Function mstrFncCreditComment( _
                    ByVal BalanceDate As Date, _
                    ByVal Item1Id As Integer, _
                    ByVal Item2Id As Integer, _
                    ByVal ShopId As Integer _
                    ) As String
        '   機能      :クレジットコメントの生成
        '   引数      :BalanceDate            (IN)    収支年月日
        '             :Item1Id                (IN)    品目１ＩＤ
        '             :Item2Id                (IN)    品目２ＩＤ
        '             :ShopId                 (IN)    店ＩＤ
        '   備考      :なし
        Dim strShopName As String
        Dim strItem1 As String
        Dim strItem2 As String
        Dim typSelectShop As New ModuleModelSelect.TypeM_SelectMstShop
        Dim typSelectItem1 As New ModuleModelSelect.TypeM_SelectMstItem1
        Dim typSelectItem2 As New ModuleModelSelect.TypeM_SelectMstItem2

        ' ShopId 0 means no shop, so the lookup is skipped.
        If ShopId = 0 Then
            strShopName = ""
        Else
            typSelectShop = Model_SelectMstShop(ShopId)
            If typSelectShop.Status = C_RETURN_OK Then
                strShopName = typSelectShop.Name
            Else
                strShopName = ""
            End If
        End If

        typSelectItem1 = Model_SelectMstItem1(Item1Id)
        If typSelectItem1.Status = C_RETURN_OK Then
            strItem1 = typSelectItem1.ItemName
        Else
            strItem1 = ""
        End If

        typSelectItem2 = Model_SelectMstItem2(Item1Id, Item2Id)
        If typSelectItem2.Status = C_RETURN_OK Then
            strItem2 = typSelectItem2.Item2Name
        Else
            strItem2 = ""
        End If

        ' Format example: with shop Market, item1 Food and item2 Bread the result is the formatted
        ' date, a space, Market, two spaces and Food:Bread; with item2 blank it ends at Food. An
        ' empty shop name leaves a single space before the two separating spaces.
        If Trim(strItem2) = "" Then
            Return String.Format("{0} {1}  {2}", _
            gstrFncFormatDate8(BalanceDate), _
            strShopName, strItem1)
        Else
            Return String.Format("{0} {1}  {2}:{3}", _
            gstrFncFormatDate8(BalanceDate), _
            strShopName, strItem1, strItem2)
        End If
    End Function

#End Region

End Module
