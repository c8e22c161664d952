' Reads bookkeeping records from an OleDb database through the shared gadoConnection and
' gadoTransaction, and returns them as result objects whose ArrayLists are filled in parallel, one
' entry per row, so index i in every list describes the same row. Two functions search by keyword
' and date range: the keyword text is split on spaces and bound as positional LIKE parameters,
' while the dates are written straight into the SQL text. The other two read every row of an
' automatic-input table in SHOWORDER order. Each function sets Status to 9 before querying and to
' 0 only after every row has been read, so on an exception it returns the object with Status still
' 9.
Option Strict Off
Option Explicit On
Partial Module ModuleModelSelect

    '================================================================================
    '　機能：移動一覧検索
    '--------------------------------------------------------------------------------
    '　引数：STR  SearchKeyWord      ：検索キーワード
    '　　　　DATE FromSelectDate     ：検索開始日
    '　　　　DATE ToSelectDate       ：検索終了日
    '　戻値：TYPE_M_SelectMoveSearchList：検索結果
    '================================================================================
    Public Function Model_SelectMoveSearch_List(ByVal SearchKeyWord As String, ByVal FromSelectDate As Date, ByVal ToSelectDate As Date) As TypeM_SelectMoveSearch_List
        ' The command is created first because the keyword loop below attaches its LIKE parameters
        ' to it before the SQL text exists.
        Dim adoCommand As New OleDb.OleDbCommand
        Dim adoDataReader As OleDb.OleDbDataReader
        Dim stSearchKeyWord() As String
        Dim strKeyWord As String
        Dim MoveSearchList As TypeM_SelectMoveSearch_List
        Dim SelectCommand As New System.Text.StringBuilder
        Dim i As Integer

        ' Every list is created before the query runs, so a caller gets empty lists rather than
        ' Nothing when no row matches or the query throws.
        MoveSearchList = New TypeM_SelectMoveSearch_List

        MoveSearchList.MoveId = New ArrayList
        MoveSearchList.MoveDate = New ArrayList
        MoveSearchList.MoveAccountNameFrom = New ArrayList
        MoveSearchList.MoveAccountNameTo = New ArrayList
        MoveSearchList.MoveAmountFrom = New ArrayList
        MoveSearchList.MoveAmountTo = New ArrayList
        MoveSearchList.MoveComment = New ArrayList
        MoveSearchList.MoveCurrencyIdFrom = New ArrayList
        MoveSearchList.MoveCurrencyIdTo = New ArrayList
        MoveSearchList.MoveAccountKbnFrom = New ArrayList
        MoveSearchList.MoveAccountKbnTo = New ArrayList

        'Where条件文字列作り

        SearchKeyWord = Trim(SearchKeyWord)

        '全角スペースを半角スペースに変換
        SearchKeyWord = SearchKeyWord.Replace("　", " ")

        'キーワードを空白文字単位で分割
        stSearchKeyWord = SearchKeyWord.Split(New Char() {" "c})

        If stSearchKeyWord.Length = 0 Then
            strKeyWord = ""
        Else
            '０番目のデータ

            strKeyWord = "ACC1.ACCOUNTNM&ACC2.ACCOUNTNM&BLN1.AMOUNT&BLN2.AMOUNT&BLN1.COMMENT LIKE "
            For i = 0 To (stSearchKeyWord.Length() - 1)
                If i = 0 Then
                    strKeyWord = strKeyWord + " ? "
                Else
                    ' Later keywords are joined with and, so a row must contain every keyword.
                    ' Because the fields are concatenated into one string, a keyword can also
                    ' match text that spans the end of one field and the start of the next.
                    strKeyWord = strKeyWord + " and ACC1.ACCOUNTNM&ACC2.ACCOUNTNM&BLN1.AMOUNT&BLN2.AMOUNT&BLN1.COMMENT LIKE ? "
                End If
                ' OleDb binds ? placeholders by position, not by name, so parameters must be added
                ' in the order their ? appear in the final SQL. The keyword conditions are the
                ' only placeholders here, because the dates are inlined.
                adoCommand.Parameters.AddWithValue("?", "%" & stSearchKeyWord(i) & "%")
            Next i
        End If

        '初期状態をエラー（不明な原因）とする
        MoveSearchList.Status = 9

        Try

            With SelectCommand
                .Append(" SELECT")
                .Append("   BLN1.ID                       ,")
                .Append("   BLN1.BALANCEDATE              ,")
                .Append("   ACC1.ACCOUNTKBN AS ACC1KBN    ,")
                .Append("   ACC1.ACCOUNTNM  AS ACC1NM     ,")
                .Append("   ACC2.ACCOUNTKBN AS ACC2KBN    ,")
                .Append("   ACC2.ACCOUNTNM  AS ACC2NM     ,")
                .Append("   BLN1.AMOUNT     AS AMOUNTFROM ,")
                .Append("   BLN2.AMOUNT     AS AMOUNTTO   ,")
                .Append("   BLN1.AUTOINPUT                ,")
                .Append("   BLN1.COMMENT                  ,")
                .Append("   ASS1.CURRENCYID AS ASS1CR     ,")
                .Append("   ASS2.CURRENCYID AS ASS2CR      ")
                .Append(" FROM")
                .Append("   TRNBALANCE as BLN1,")
                .Append("   TRNBALANCE as BLN2,")
                .Append("   MSTACCOUNT as ACC1,")
                .Append("   MSTACCOUNT as ACC2,")
                .Append("   MSTASSETS  as ASS1,")
                .Append("   MSTASSETS  as ASS2,")
                .Append("  (SELECT")
                .Append("     ID    ,")
                .Append("     LINKID ")
                .Append("   FROM")
                .Append("     TRNBALANCE")
                .Append("   WHERE")
                ' The range is inclusive at both ends. The formatted dates are placed between #
                ' delimiters, the Jet/Access date literal form, rather than being passed as
                ' parameters.
                .Append("          BALANCEDATE >= #" & gstrFncFormatDateSql(FromSelectDate) & "# ")
                .Append("     and  BALANCEDATE <= #" & gstrFncFormatDateSql(ToSelectDate) & "# ")
                ' Only TRNBALANCE rows with BALANCEKBN 20 or 60 inside the date range feed the
                ' search.
                .Append("     and (BALANCEKBN   = " & 20)
                .Append("      or  BALANCEKBN   = " & 60 & ")")
                ' A row is kept only when its LINKID is larger than its own ID. For two rows 7 and
                ' 8 that link to each other, only row 7 survives, so such a pair is listed once
                ' and never twice.
                .Append("     and  ID < LINKID ")
                .Append("  ) as BLN")
                .Append(" WHERE")
                ' The keyword condition is tested on the joined outer rows: both account names,
                ' both amounts and the comment of the lower-ID row.
                .Append("      (" & strKeyWord & ")")
                ' BLN1 is the kept lower-ID row and supplies the date, both account ids and the
                ' comment. BLN2 is the row named by LINKID and supplies only AMOUNTTO.
                .Append("   and BLN1.ID            = BLN.ID")
                .Append("   and BLN2.ID            = BLN.LINKID")
                .Append("   and BLN1.ACCOUNTIDFROM = ACC1.ID")
                .Append("   and BLN1.ACCOUNTIDTO   = ACC2.ID")
                ' Each account must have an MSTASSETS row with ASSETSKBN 10, which supplies the
                ' currency ids ASS1CR and ASS2CR. A pair whose account has no such row is left
                ' out, and an account with several such rows repeats the pair.
                .Append("   and BLN1.ACCOUNTIDFROM = ASS1.ACCOUNTID")
                .Append("   and ASS1.ASSETSKBN     = 10")
                .Append("   and BLN1.ACCOUNTIDTO   = ASS2.ACCOUNTID")
                .Append("   and ASS2.ASSETSKBN     = 10")
                ' The rows are sorted by date, then from-account and to-account, with ID as the
                ' final tiebreak, and the lists keep that order.
                .Append(" ORDER BY")
                .Append("   BLN1.BALANCEDATE  ,")
                .Append("   BLN1.ACCOUNTIDFROM,")
                .Append("   BLN1.ACCOUNTIDTO  ,")
                .Append("   BLN1.ID            ")
            End With

            ' The command joins whatever transaction the caller has open on the shared connection.
            ' The connection must already be open before this call.
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = SelectCommand.ToString

            ' Each column below is read by the alias given in the SELECT, so renaming an alias
            ' there means changing the matching indexer here.
            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' Each row appends one value to each of the eleven lists, keeping them the same
            ' length. Values are stored as the raw objects the reader returns, so a NULL column is
            ' stored as DBNull.Value.
            While adoDataReader.Read()

                '移動Idをセット
                MoveSearchList.MoveId.Add(adoDataReader("ID"))

                '振替取引日付をセット
                MoveSearchList.MoveDate.Add(adoDataReader("BALANCEDATE"))

                '移動口座Fromをセット
                MoveSearchList.MoveAccountNameFrom.Add(adoDataReader("ACC1NM"))

                '移動口座Toをセット
                MoveSearchList.MoveAccountNameTo.Add(adoDataReader("ACC2NM"))

                '移動金額Fromをセット
                MoveSearchList.MoveAmountFrom.Add(adoDataReader("AMOUNTFROM"))

                '移動金額Toをセット
                MoveSearchList.MoveAmountTo.Add(adoDataReader("AMOUNTTO"))

                'コメントをセット
                MoveSearchList.MoveComment.Add(adoDataReader("COMMENT"))

                '移動通貨Fromをセット
                MoveSearchList.MoveCurrencyIdFrom.Add(adoDataReader("ASS1CR"))

                '移動通貨Toをセット
                MoveSearchList.MoveCurrencyIdTo.Add(adoDataReader("ASS2CR"))

                '移動口座区分Fromをセット
                MoveSearchList.MoveAccountKbnFrom.Add(adoDataReader("ACC1KBN"))

                '移動口座区分Toをセット
                MoveSearchList.MoveAccountKbnTo.Add(adoDataReader("ACC2KBN"))

            End While

            'Closeする
            adoDataReader.Close()
            adoCommand.Dispose()

            '戻り値に処理結果をセット
            MoveSearchList.Status = 0

            ' Only this path returns Status 0. The catch path returns the same object with Status
            ' 9 and whatever rows were appended before the failure.
            Model_SelectMoveSearch_List = MoveSearchList

        Catch e As Exception

            '失敗時の戻り値に処理結果をセット
            Model_SelectMoveSearch_List = MoveSearchList
        End Try

    End Function

    '================================================================================
    '　機能：入出金検索
    '--------------------------------------------------------------------------------
    '　引数：STR  SearchKeyWord      ：検索キーワード
    '　　　　DATE FromSelectDate     ：検索開始日
    '　　　　DATE ToSelectDate       ：検索終了日
    '　戻値：TYPE_M_SelectInputSearchList：検索結果
    '================================================================================
    Public Function Model_SelectInputSearch_List(ByVal SearchKeyWord As String, ByVal FromSelectDate As Date, ByVal ToSelectDate As Date) As TypeM_SelectInputSearch_List
        ' The command gets its LIKE parameters in the keyword loop before the SQL text is built.
        Dim adoCommand As New OleDb.OleDbCommand
        Dim adoDataReader As OleDb.OleDbDataReader
        Dim stSearchKeyWord() As String
        Dim strKeyWord As String
        Dim InputSearchList As TypeM_SelectInputSearch_List
        Dim SelectCommand As New System.Text.StringBuilder
        Dim i As Integer

        ' All fifteen lists are created before the query, so the result never holds Nothing lists.
        InputSearchList = New TypeM_SelectInputSearch_List

        InputSearchList.InputId = New ArrayList
        InputSearchList.InputBalanceKbn = New ArrayList
        InputSearchList.InputDate = New ArrayList
        InputSearchList.InputItem1Name = New ArrayList
        InputSearchList.InputItem2Name = New ArrayList
        InputSearchList.InputGoodsName = New ArrayList
        InputSearchList.InputShopName = New ArrayList
        InputSearchList.InputAmountIn = New ArrayList
        InputSearchList.InputAmountOut = New ArrayList
        InputSearchList.InputAccountName = New ArrayList
        InputSearchList.InputComment = New ArrayList
        InputSearchList.InputDebitDate = New ArrayList
        InputSearchList.InputAmountJPY = New ArrayList
        InputSearchList.InputCurrencyId = New ArrayList
        InputSearchList.InputAccountKbn = New ArrayList

        'Where条件文字列作り

        SearchKeyWord = Trim(SearchKeyWord)

        '全角スペースを半角スペースに変換
        SearchKeyWord = SearchKeyWord.Replace("　", " ")

        'キーワードを空白文字単位で分割
        stSearchKeyWord = SearchKeyWord.Split(New Char() {" "c})

        If stSearchKeyWord.Length = 0 Then
            strKeyWord = ""
        Else
            '０番目のデータ
            strKeyWord = "IT1.ITEM1NM&IT2.ITEM2NM&GOO.GOODSNM&SHP.SHOPNM&BLN.AMOUNT&ACC.ACCOUNTNM&BLN.COMMENT LIKE "
            ' The keywords are matched against the item names, goods and shop names, amount,
            ' account name and comment. With the Access & operator, a NULL goods or shop name from
            ' the LEFT JOINs adds nothing and leaves the rest of the text intact.
            For i = 0 To (stSearchKeyWord.Length() - 1)
                If i = 0 Then
                    strKeyWord = strKeyWord + " ? "
                Else
                    strKeyWord = strKeyWord + " and IT1.ITEM1NM&IT2.ITEM2NM&GOO.GOODSNM&SHP.SHOPNM&BLN.AMOUNT&ACC.ACCOUNTNM&BLN.COMMENT LIKE ? "
                End If
                ' The positional ? binding means these parameters must stay in step with the
                ' placeholders inside the inner SER query, which are the only placeholders in the
                ' statement.
                adoCommand.Parameters.AddWithValue("?", "%" & stSearchKeyWord(i) & "%")
            Next i
        End If

        '初期状態をエラー（不明な原因）とする
        InputSearchList.Status = 9

        Try

            With SelectCommand
                .Append(" SELECT")
                .Append("     SER.ID,")
                .Append("     SER.BALANCEKBN,")
                ' FORMAT returns text, so InputDate receives strings in the yyyy/mm/dd pattern,
                ' where Access reads mm as the month. Sorting still uses the unformatted
                ' SER.BALANCEDATE.
                .Append("     FORMAT(SER.BALANCEDATE,'yyyy/mm/dd') AS BALANCEDATE,")
                .Append("     SER.ITEM1NM,")
                .Append("     SER.ITEM2NM,")
                .Append("     SER.GOODSNM,")
                .Append("     SER.SHOPNM,")
                .Append("     SER.AMOUNT,")
                .Append("     SER.ACCOUNTKBN,")
                .Append("     SER.ACCOUNTNM,")
                .Append("     SER.COMMENT,")
                .Append("     FORMAT(SER.DEBITDATE,'yyyy/mm/dd') AS DEBITDATE,")
                ' AMOUNTJPY is the row amount multiplied by the rate chosen for its currency and
                ' date in RAT.
                .Append("     (SER.AMOUNT * RAT.RATE) as AMOUNTJPY,")
                .Append("     RAT.CURRENCYID")
                .Append(" FROM")
                .Append("     (SELECT")
                .Append("         BLN.ID,")
                .Append("         BLN.BALANCEKBN,")
                .Append("         BLN.BALANCEDATE,")
                .Append("         IT1.ITEM1NM,")
                .Append("         IT2.ITEM2NM,")
                .Append("         GOO.GOODSNM,")
                .Append("         SHP.SHOPNM,")
                .Append("         BLN.AMOUNT,")
                .Append("         ACC.ACCOUNTKBN,")
                .Append("         ACC.ACCOUNTNM,")
                .Append("         BLN.COMMENT,")
                .Append("         BLN.ACCOUNTIDFROM,  ")
                .Append("         BLN.DEBITDATE,")
                .Append("         IT1.SHOWORDER AS IT1ORDER,")
                .Append("         IT2.SHOWORDER AS IT2ORDER")
                .Append("     FROM")
                ' The item2, item1 and account joins are inner joins, so a row whose item or
                ' from-account has no master record is dropped. Goods and shop are LEFT JOINs, so
                ' rows without them still appear with NULL names. MSTITEM2 is matched on both
                ' ITEM1ID and ITEM2ID.
                .Append("         (((((TRNBALANCE as BLN" _
                      & "   INNER JOIN MSTITEM2 as IT2" _
                      & "   ON  BLN.ITEM1ID = IT2.ITEM1ID" _
                      & "   AND BLN.ITEM2ID = IT2.ITEM2ID)" _
                      & "   INNER JOIN MSTITEM1 as IT1" _
                      & "   ON  BLN.ITEM1ID = IT1.ID)" _
                      & "   INNER JOIN MSTACCOUNT as ACC" _
                      & "   ON  BLN.ACCOUNTIDFROM = ACC.ID)" _
                      & "   LEFT JOIN MSTGOODS as GOO" _
                      & "   ON  BLN.GOODSID = GOO.ID)" _
                      & "   LEFT JOIN MSTSHOP as SHP" _
                      & "   ON  BLN.SHOPID = SHP.ID)")
                .Append("         ")
                .Append("     WHERE")
                ' The keyword condition, the inclusive date range and the BALANCEKBN filter are
                ' all applied inside SER, before the rate join.
                .Append("         (" & strKeyWord & ") " & "  AND")
                .Append("         BLN.BALANCEDATE >= #" & gstrFncFormatDateSql(FromSelectDate) & "# AND")
                .Append("         BLN.BALANCEDATE <= #" & gstrFncFormatDateSql(ToSelectDate) & "# AND")
                ' Only rows with BALANCEKBN 10 or 50 are searched here.
                .Append("        (BLN.BALANCEKBN   =  " & 10)
                .Append("     or  BLN.BALANCEKBN   =  " & 50 & ")")
                .Append("     ) AS SER,")
                ' MSTASSETS maps the from-account to its currency through the ASSETSKBN 10 row,
                ' tested in the outer WHERE.
                .Append("     MSTASSETS,")
                .Append("     (SELECT")
                .Append("         TRNCURRENCY.CURRENCYID,")
                .Append("         RAT1.BALANCEDATE,")
                .Append("         TRNCURRENCY.RATE")
                .Append("     FROM")
                .Append("         TRNCURRENCY ,")
                ' RAT1 finds, for each currency and each TRNBALANCE date, the latest
                ' APPLICATIONDATE on or before that date. For rates applied on day 1 and day 10, a
                ' transaction on day 7 gets the day-1 rate.
                .Append("         (SELECT")
                .Append("             MSTASSETS.CURRENCYID,")
                .Append("             TRNBALANCE.BALANCEDATE,")
                .Append("             MAX(TRNCURRENCY.APPLICATIONDATE) as APPLICATIONDATE")
                .Append("         FROM")
                .Append("             TRNBALANCE,")
                .Append("             TRNCURRENCY,")
                .Append("             MSTASSETS")
                .Append("         WHERE")
                .Append("             TRNBALANCE.ACCOUNTIDFROM  =  MSTASSETS.ACCOUNTID        AND")
                .Append("             MSTASSETS.ASSETSKBN       =  10                         AND")
                .Append("             MSTASSETS.CURRENCYID      =  TRNCURRENCY.CURRENCYID     AND")
                .Append("             TRNBALANCE.BALANCEDATE   >= TRNCURRENCY.APPLICATIONDATE")
                .Append("         GROUP BY")
                .Append("             MSTASSETS.CURRENCYID,")
                .Append("             TRNBALANCE.BALANCEDATE")
                .Append("         ) as RAT1")
                ' Joining back on currency and that application date picks the RATE itself. Two
                ' TRNCURRENCY rows with the same currency and application date would both match
                ' and repeat the transaction.
                .Append("     WHERE")
                .Append("         TRNCURRENCY.CURRENCYID      = RAT1.CURRENCYID      AND")
                .Append("         TRNCURRENCY.APPLICATIONDATE = RAT1.APPLICATIONDATE")
                .Append("     ) AS RAT")
                .Append(" WHERE")
                ' A transaction appears only if its from-account has an ASSETSKBN 10 currency and
                ' a rate exists on or before its date. Otherwise the join drops it instead of
                ' returning a NULL amount.
                .Append("     SER.ACCOUNTIDFROM    =  MSTASSETS.ACCOUNTID AND")
                .Append("     MSTASSETS.ASSETSKBN  =  10                  AND")
                .Append("     SER.BALANCEDATE      =  RAT.BALANCEDATE     AND")
                .Append("     MSTASSETS.CURRENCYID =  RAT.CURRENCYID")
                ' Rows are ordered by date, then by the show order of item 1 and then item 2.
                .Append(" ORDER BY")
                .Append("   SER.BALANCEDATE,")
                .Append("   SER.IT1ORDER,")
                .Append("   SER.IT2ORDER")

            End With

            ' The read runs on the shared connection and inside the caller's current transaction.
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = SelectCommand.ToString

            ' Columns are read by the outer SELECT names, including the BALANCEDATE and DEBITDATE
            ' aliases that hold the formatted text.
            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' Each row appends to all fifteen lists. InputAmountIn and InputAmountOut both receive
            ' the same AMOUNT value, and InputBalanceKbn is stored alongside for that row. NULL
            ' columns are stored as DBNull.Value.
            While adoDataReader.Read()

                '取引Idをセット
                InputSearchList.InputId.Add(adoDataReader("ID"))

                '取引区分をセット
                InputSearchList.InputBalanceKbn.Add(adoDataReader("BALANCEKBN"))

                '取引日付をセット
                InputSearchList.InputDate.Add(adoDataReader("BALANCEDATE"))

                '項目１名称をセット
                InputSearchList.InputItem1Name.Add(adoDataReader("ITEM1NM"))

                '項目2名称をセット
                InputSearchList.InputItem2Name.Add(adoDataReader("ITEM2NM"))

                '商品名称をセット
                InputSearchList.InputGoodsName.Add(adoDataReader("GOODSNM"))

                '店名称をセット
                InputSearchList.InputShopName.Add(adoDataReader("SHOPNM"))

                '入金額をセット
                InputSearchList.InputAmountIn.Add(adoDataReader("AMOUNT"))
                '出金額をセット
                InputSearchList.InputAmountOut.Add(adoDataReader("AMOUNT"))

                '口座区分をセット
                InputSearchList.InputAccountKbn.Add(adoDataReader("ACCOUNTKBN"))

                '口座名称をセット
                InputSearchList.InputAccountName.Add(adoDataReader("ACCOUNTNM"))

                '取引のコメントをセット
                InputSearchList.InputComment.Add(adoDataReader("COMMENT"))

                'DEBITDATEをセット
                InputSearchList.InputDebitDate.Add(adoDataReader("DEBITDATE"))

                '金額（日本円）をセット
                InputSearchList.InputAmountJPY.Add(adoDataReader("AMOUNTJPY"))

                '通貨をセット
                InputSearchList.InputCurrencyId.Add(adoDataReader("CURRENCYID"))
            End While

            'Closeする
            adoDataReader.Close()
            adoCommand.Dispose()

            '戻り値に処理結果をセット
            InputSearchList.Status = 0

            ' Status 0 is returned only here. The catch path returns Status 9 with any rows
            ' already appended.
            Model_SelectInputSearch_List = InputSearchList

        Catch e As Exception

            '失敗時の戻り値に処理結果をセット
            Model_SelectInputSearch_List = InputSearchList
        End Try

    End Function



    '================================================================================
    '　機能：自動入力（移動）のレコードをすべて取得（自動入力処理用）
    '--------------------------------------------------------------------------------
    '　引数：なし
    '　戻値：TypeM_SelectTrnAutoInputMove_List
    '　　　　自動入力（移動）リスト（検索結果）
    '================================================================================
    Public Function Model_SelectTrnAutoInputMove_List() As TypeM_SelectTrnAutoInputMove_List

        ' This function takes no filter and reads the whole automatic transfer table.
        Dim adoCommand As New OleDb.OleDbCommand
        Dim adoDataReader As OleDb.OleDbDataReader
        Dim SelectCommand As New System.Text.StringBuilder
        Dim AutoInputMoveList As TypeM_SelectTrnAutoInputMove_List

        ' All twenty-four lists are created before the query, so they exist even when the table is
        ' empty or the read fails.
        AutoInputMoveList = New TypeM_SelectTrnAutoInputMove_List
        AutoInputMoveList.AutoInputMoveId = New ArrayList
        AutoInputMoveList.NextDate = New ArrayList
        AutoInputMoveList.AmountFrom = New ArrayList
        AutoInputMoveList.AmountTo = New ArrayList
        AutoInputMoveList.Quantity = New ArrayList
        AutoInputMoveList.Price = New ArrayList
        AutoInputMoveList.Comment = New ArrayList
        AutoInputMoveList.AccountIdFrom = New ArrayList
        AutoInputMoveList.AccountIdTo = New ArrayList
        AutoInputMoveList.CycleKbn = New ArrayList
        AutoInputMoveList.HolidayKbn = New ArrayList
        AutoInputMoveList.Month1 = New ArrayList
        AutoInputMoveList.Month2 = New ArrayList
        AutoInputMoveList.Month3 = New ArrayList
        AutoInputMoveList.Month4 = New ArrayList
        AutoInputMoveList.Month5 = New ArrayList
        AutoInputMoveList.Month6 = New ArrayList
        AutoInputMoveList.Month7 = New ArrayList
        AutoInputMoveList.Month8 = New ArrayList
        AutoInputMoveList.Month9 = New ArrayList
        AutoInputMoveList.Month10 = New ArrayList
        AutoInputMoveList.Month11 = New ArrayList
        AutoInputMoveList.Month12 = New ArrayList
        AutoInputMoveList.ShowOrder = New ArrayList

        ' Status 9 stays in place unless every row is read without an exception.
        AutoInputMoveList.Status = 9

        Try

            With SelectCommand
                ' Because select * is used, each name read below must exist as a column in
                ' TRNAUTOINPUTMOVE. A missing column makes the indexer throw, and Status stays 9.
                .Append(" select   *")
                .Append(" from     TRNAUTOINPUTMOVE")
                ' Sorting by SHOWORDER makes the list index follow display order.
                .Append(" order by SHOWORDER")
            End With

            ' The read uses the shared connection and joins the caller's current transaction.
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = SelectCommand.ToString

            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' Each row appends one value to every list, including one flag per month MONTH1 to
            ' MONTH12, so all twenty-four lists stay the same length.
            While adoDataReader.Read()

                '自動入力（移動）idをセット
                AutoInputMoveList.AutoInputMoveId.Add(adoDataReader("AUTOINPUTMOVEID"))
                '次回自動入力（移動）日付をセット
                AutoInputMoveList.NextDate.Add(adoDataReader("NEXTDATE"))
                '移動元の移動額をセット
                AutoInputMoveList.AmountFrom.Add(adoDataReader("AMOUNTFROM"))
                '移動先の移動額をセット
                AutoInputMoveList.AmountTo.Add(adoDataReader("AMOUNTTO"))
                '移動個数をセット
                AutoInputMoveList.Quantity.Add(adoDataReader("QUANTITY"))
                '１個あたりの移動額をセット
                AutoInputMoveList.Price.Add(adoDataReader("PRICE"))
                '自動入力（振替）のコメントをセット
                AutoInputMoveList.Comment.Add(adoDataReader("COMMENT"))
                '移動元口座IDをセット
                AutoInputMoveList.AccountIdFrom.Add(adoDataReader("ACCOUNTIDFROM"))
                '移動先口座IDをセット
                AutoInputMoveList.AccountIdTo.Add(adoDataReader("ACCOUNTIDTO"))
                '周期区分をセット
                AutoInputMoveList.CycleKbn.Add(adoDataReader("CYCLEKBN"))
                '休日計算区分をセット
                AutoInputMoveList.HolidayKbn.Add(adoDataReader("HOLIDAYKBN"))
                '1月用自動入力フラグ
                AutoInputMoveList.Month1.Add(adoDataReader("MONTH1"))
                '2月用自動入力フラグ
                AutoInputMoveList.Month2.Add(adoDataReader("MONTH2"))
                '3月用自動入力フラグ
                AutoInputMoveList.Month3.Add(adoDataReader("MONTH3"))
                '4月用自動入力フラグ
                AutoInputMoveList.Month4.Add(adoDataReader("MONTH4"))
                '5月用自動入力フラグ
                AutoInputMoveList.Month5.Add(adoDataReader("MONTH5"))
                '6月用自動入力フラグ
                AutoInputMoveList.Month6.Add(adoDataReader("MONTH6"))
                '7月用自動入力フラグ
                AutoInputMoveList.Month7.Add(adoDataReader("MONTH7"))
                '8月用自動入力フラグ
                AutoInputMoveList.Month8.Add(adoDataReader("MONTH8"))
                '9月用自動入力フラグ
                AutoInputMoveList.Month9.Add(adoDataReader("MONTH9"))
                '10月用自動入力フラグ
                AutoInputMoveList.Month10.Add(adoDataReader("MONTH10"))
                '11月用自動入力フラグ
                AutoInputMoveList.Month11.Add(adoDataReader("MONTH11"))
                '12月用自動入力フラグ
                AutoInputMoveList.Month12.Add(adoDataReader("MONTH12"))
                '表示順をセット
                AutoInputMoveList.ShowOrder.Add(adoDataReader("SHOWORDER"))

            End While

            '処理結果をセット
            AutoInputMoveList.Status = 0

            'Closeする
            adoDataReader.Close()
            adoCommand.Dispose()

            '処理結果を戻す
            Model_SelectTrnAutoInputMove_List = AutoInputMoveList

        Catch e As Exception
            ' On failure the partly filled object is returned with Status 9, so callers must check
            ' Status before using the lists.
            Model_SelectTrnAutoInputMove_List = AutoInputMoveList

        End Try

    End Function

    '================================================================================
    '　機能：自動入力のレコードをすべて取得（自動入力処理用）
    '--------------------------------------------------------------------------------
    '　引数：なし
    '　戻値：TypeM_SelectTrnAutoInput_List
    '　　　　自動入力リスト（検索結果）
    '================================================================================
    Public Function Model_SelectTrnAutoInput_List() As TypeM_SelectTrnAutoInput_List

        ' This function reads the whole TRNAUTOINPUT table, with no filter.
        Dim adoCommand As New OleDb.OleDbCommand
        Dim adoDataReader As OleDb.OleDbDataReader
        Dim SelectCommand As New System.Text.StringBuilder
        Dim AutoInputList As TypeM_SelectTrnAutoInput_List

        ' All twenty-seven lists are created before the query, so an empty table yields empty
        ' lists.
        AutoInputList = New TypeM_SelectTrnAutoInput_List
        AutoInputList.AutoInputId = New ArrayList
        AutoInputList.NextDate = New ArrayList
        AutoInputList.Item1Id = New ArrayList
        AutoInputList.Item2Id = New ArrayList
        AutoInputList.GoodsId = New ArrayList
        AutoInputList.ShopId = New ArrayList
        AutoInputList.Amount = New ArrayList
        AutoInputList.Quantity = New ArrayList
        AutoInputList.Price = New ArrayList
        AutoInputList.Comment = New ArrayList
        AutoInputList.AccountIdFrom = New ArrayList
        AutoInputList.AccountIdTo = New ArrayList
        AutoInputList.CycleKbn = New ArrayList
        AutoInputList.HolidayKbn = New ArrayList
        AutoInputList.Month1 = New ArrayList
        AutoInputList.Month2 = New ArrayList
        AutoInputList.Month3 = New ArrayList
        AutoInputList.Month4 = New ArrayList
        AutoInputList.Month5 = New ArrayList
        AutoInputList.Month6 = New ArrayList
        AutoInputList.Month7 = New ArrayList
        AutoInputList.Month8 = New ArrayList
        AutoInputList.Month9 = New ArrayList
        AutoInputList.Month10 = New ArrayList
        AutoInputList.Month11 = New ArrayList
        AutoInputList.Month12 = New ArrayList
        AutoInputList.ShowOrder = New ArrayList

        ' Status 9 is kept unless the loop finishes without an exception.
        AutoInputList.Status = 9

        Try

            With SelectCommand
                ' The column names read in the loop must all exist in TRNAUTOINPUT, because select
                ' * gives no compile-time check.
                .Append(" select   *")
                .Append(" from     TRNAUTOINPUT")
                .Append(" order by SHOWORDER")
            End With

            ' The read runs on the shared connection and inside the caller's open transaction.
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = SelectCommand.ToString

            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' Each row appends to all twenty-seven lists, in SHOWORDER order, so index i in
            ' Item1Id, Amount, Month1 and the rest refers to the same automatic-input row.
            While adoDataReader.Read()

                '自動入力Idをセット
                AutoInputList.AutoInputId.Add(adoDataReader("AUTOINPUTID"))
                '次回自動入力日付をセット
                AutoInputList.NextDate.Add(adoDataReader("NEXTDATE"))
                '項目１Idをセット
                AutoInputList.Item1Id.Add(adoDataReader("ITEM1ID"))
                '項目2Idをセット
                AutoInputList.Item2Id.Add(adoDataReader("ITEM2ID"))
                '商品Idをセット
                AutoInputList.GoodsId.Add(adoDataReader("GOODSID"))
                '店Idをセット
                AutoInputList.ShopId.Add(adoDataReader("SHOPID"))
                '金額をセット
                AutoInputList.Amount.Add(adoDataReader("AMOUNT"))
                '数量をセット
                AutoInputList.Quantity.Add(adoDataReader("QUANTITY"))
                '単価をセット
                AutoInputList.Price.Add(adoDataReader("PRICE"))
                '自動入力のコメントをセット
                AutoInputList.Comment.Add(adoDataReader("COMMENT"))
                '口座ID（From）をセット
                AutoInputList.AccountIdFrom.Add(adoDataReader("ACCOUNTIDFROM"))
                '口座ID（To）をセット
                AutoInputList.AccountIdTo.Add(adoDataReader("ACCOUNTIDTO"))
                '周期区分をセット
                AutoInputList.CycleKbn.Add(adoDataReader("CYCLEKBN"))
                '休日計算区分をセット
                AutoInputList.HolidayKbn.Add(adoDataReader("HOLIDAYKBN"))
                '1月用自動入力フラグ
                AutoInputList.Month1.Add(adoDataReader("MONTH1"))
                '2月用自動入力フラグ
                AutoInputList.Month2.Add(adoDataReader("MONTH2"))
                '3月用自動入力フラグ
                AutoInputList.Month3.Add(adoDataReader("MONTH3"))
                '4月用自動入力フラグ
                AutoInputList.Month4.Add(adoDataReader("MONTH4"))
                '5月用自動入力フラグ
                AutoInputList.Month5.Add(adoDataReader("MONTH5"))
                '6月用自動入力フラグ
                AutoInputList.Month6.Add(adoDataReader("MONTH6"))
                '7月用自動入力フラグ
                AutoInputList.Month7.Add(adoDataReader("MONTH7"))
                '8月用自動入力フラグ
                AutoInputList.Month8.Add(adoDataReader("MONTH8"))
                '9月用自動入力フラグ
                AutoInputList.Month9.Add(adoDataReader("MONTH9"))
                '10月用自動入力フラグ
                AutoInputList.Month10.Add(adoDataReader("MONTH10"))
                '11月用自動入力フラグ
                AutoInputList.Month11.Add(adoDataReader("MONTH11"))
                '12月用自動入力フラグ
                AutoInputList.Month12.Add(adoDataReader("MONTH12"))
                '表示順をセット
                AutoInputList.ShowOrder.Add(adoDataReader("SHOWORDER"))

            End While

            '処理結果をセット
            AutoInputList.Status = 0

            'Closeする
            adoDataReader.Close()
            adoCommand.Dispose()

            '処理結果を戻す
            Model_SelectTrnAutoInput_List = AutoInputList

        Catch e As Exception
            ' On failure the caller receives Status 9 together with any rows read before the
            ' exception.
            Model_SelectTrnAutoInput_List = AutoInputList

        End Try


    End Function


End Module
