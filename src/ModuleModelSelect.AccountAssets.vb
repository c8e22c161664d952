' Runs read-only lookups against an OLE DB database: how many transaction rows in three tables
' touch an account, the automatic-input balance row for an account and date, an account's
' ASSETSKBN 10 asset with a rate-converted amount, and single rows from the account, calendar and
' asset tables. Each function builds SQL text with its argument concatenated in, runs it on the
' shared gadoConnection inside gadoTransaction, and copies reader columns into a new result
' structure. Status starts at 9. It becomes 0 once a row is copied, and 1 in the non-count lookups
' when no usable row is found. Exceptions are caught and the structure is returned as it stood, so
' callers read Status instead of catching. The shared connection and transaction must be ready
' before any call; otherwise ExecuteReader fails and Status 9 comes back.
Imports System.Data.OleDb
Imports System.Text

Partial Module ModuleModelSelect

    ''' <summary>  <para>[CreateId]</para>引数：口座ＩＤ  -  戻値：取引件数  -  機能：口座に関連する取引データの件数を取得する</summary>
    Public Function Model_SelectDataCount_Account(ByVal AccountId As Integer) As TypeM_SelectDataCount_Account

        ' A new command is created on each call and bound below to the shared connection and
        ' transaction; nothing in it outlives the call.
        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectDataCount_Account
        Dim mAdoBuf As TypeM_SelectDataCount_Account
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectDataCount_Account
        ' Status 9 is kept if anything in the Try throws before a row is read, so a returned 9
        ' tells the caller the query failed rather than found nothing.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                ' COUNT(*) without GROUP BY returns exactly one row even when nothing matches, so
                ' the reader normally yields a single row holding zero or more.
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNBALANCE")
                ' The OR counts each TRNBALANCE row once whether the account is the source, the
                ' destination or both; for account 5, rows (from 5, to 3), (from 2, to 5) and
                ' (from 5, to 5) give a count of 3.
                .Append(" where  ACCOUNTIDFROM = " & AccountId)
                .Append("    or  ACCOUNTIDTO   = " & AccountId)

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            ' Running inside the shared transaction lets the count see rows written earlier in
            ' that same transaction and not yet committed.
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            ' If the connection is not open or the SQL fails, ExecuteReader throws and control
            ' goes to Catch with Status still 9.
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' COUNT never yields NULL, so this branch only guards the conversion; either
                    ' way Count ends up numeric and Status 0.
                    If IsDBNull(mAdoDataReader.Item("ROWCOUNT")) = True Then
                        mAdoBuf.Count = 0
                        mAdoBuf.Status = 0
                    Else
                        ' The Object from the reader is converted implicitly to the type of the
                        ' Count field.
                        mAdoBuf.Count = mAdoDataReader.Item("ROWCOUNT")
                        mAdoBuf.Status = 0
                    End If

                End While

            Else

                ' A reader with no rows is treated as zero matches with Status 0, not as a lookup
                ' failure.
                mAdoBuf.Count = 0
                mAdoBuf.Status = 0

            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            ' This is the normal-path cleanup; on the exception path the Catch below does not
            ' close the reader.
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[CreateId]</para>引数：口座ＩＤ  -  戻値：取引件数  -  機能：口座に関連する自動取引データの件数を取得する</summary>
    Public Function Model_SelectDataCountAutoInput_Account(ByVal AccountId As Integer) As TypeM_SelectDataCountAutoInput_Account

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectDataCountAutoInput_Account
        Dim mAdoBuf As TypeM_SelectDataCountAutoInput_Account
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectDataCountAutoInput_Account
        ' As in the count above, 9 survives only when the query throws before a row is read.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select COUNT(*) AS ROWCOUNT")
                ' Same counting rule as the TRNBALANCE count, applied to TRNAUTOINPUT; a result
                ' above 0 means rows there still reference the account on either side.
                .Append(" from   TRNAUTOINPUT")
                .Append(" where  ACCOUNTIDFROM = " & AccountId)
                .Append("    or  ACCOUNTIDTO   = " & AccountId)

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    If IsDBNull(mAdoDataReader.Item("ROWCOUNT")) = True Then
                        mAdoBuf.Count = 0
                        mAdoBuf.Status = 0
                    Else
                        ' Only a single COUNT row is expected, so the loop sets Count once and
                        ' Status 0.
                        mAdoBuf.Count = mAdoDataReader.Item("ROWCOUNT")
                        mAdoBuf.Status = 0
                    End If

                End While

            Else

                ' An empty reader is reported as a count of 0 with Status 0.
                mAdoBuf.Count = 0
                mAdoBuf.Status = 0

            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[CreateId]</para>引数：口座ＩＤ  -  戻値：取引件数  -  機能：口座に関連する自動取引移動データの件数を取得する</summary>
    Public Function Model_SelectDataCountAutoInputMove_Account(ByVal AccountId As Integer) As TypeM_SelectDataCountAutoInputMove_Account

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectDataCountAutoInputMove_Account
        Dim mAdoBuf As TypeM_SelectDataCountAutoInputMove_Account
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectDataCountAutoInputMove_Account
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select COUNT(*) AS ROWCOUNT")
                ' Same counting rule applied to TRNAUTOINPUTMOVE, matching the account as either
                ' source or destination.
                .Append(" from   TRNAUTOINPUTMOVE")
                .Append(" where  ACCOUNTIDFROM = " & AccountId)
                .Append("    or  ACCOUNTIDTO   = " & AccountId)

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    If IsDBNull(mAdoDataReader.Item("ROWCOUNT")) = True Then
                        mAdoBuf.Count = 0
                        mAdoBuf.Status = 0
                    Else
                        ' The single COUNT value is converted implicitly into Count.
                        mAdoBuf.Count = mAdoDataReader.Item("ROWCOUNT")
                        mAdoBuf.Status = 0
                    End If

                End While

            Else

                ' An empty reader is reported as a count of 0 with Status 0.
                mAdoBuf.Count = 0
                mAdoBuf.Status = 0

            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[CreateId]</para>引数：引落日付／口座ＩＤ  -  戻値：取引データ  -  機能：引落日付と口座をもとに自動入力の取引を検索し，戻り値により戻す</summary>
    Public Function Model_SelectCreditBalance(ByVal DebitDate As Date, ByVal AccountId As Integer) As TypeM_SelectCreditBalance

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectCreditBalance
        Dim mAdoBuf As TypeM_SelectCreditBalance
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectCreditBalance
        ' Status 9 remains when an exception occurs before any row is copied.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select *")
                .Append(" from   TRNBALANCE")
                ' The date passes through gstrFncFormatDateSql and is wrapped in # delimiters, the
                ' date-literal syntax of Access/Jet SQL, giving an exact equality match on
                ' BALANCEDATE.
                .Append(" where  BALANCEDATE =#" & gstrFncFormatDateSql(DebitDate) & "#")
                ' Only rows where the account is the receiving side and AUTOINPUT is 1 qualify;
                ' rows where it pays out are not returned.
                .Append("   and  ACCOUNTIDTO = " & AccountId)
                .Append("   and  AUTOINPUT   = 1")

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' When several rows match, each pass overwrites the buffer, so the last row
                    ' read is returned; a row with a null ID sets Id 0 and Status 1 but leaves
                    ' fields copied from an earlier row in place.
                    If IsDBNull(mAdoDataReader.Item("ID")) = True Then
                        mAdoBuf.Id = 0
                        mAdoBuf.Status = 1
                    Else
                        ' Only ID is tested for DBNull; the other columns go straight from the
                        ' reader, and if any conversion throws, Catch returns the fields filled so
                        ' far with Status unchanged.
                        mAdoBuf.Id = mAdoDataReader.Item("ID")                          'ＩＤ
                        mAdoBuf.BalanceDate = mAdoDataReader.Item("BALANCEDATE")        '収支日
                        mAdoBuf.Item1ID = mAdoDataReader.Item("ITEM1ID")                '項目１ＩＤ
                        mAdoBuf.Item2ID = mAdoDataReader.Item("ITEM2ID")                '項目２ＩＤ
                        mAdoBuf.BalanceKbn = mAdoDataReader.Item("BALANCEKBN")          '収支区分
                        mAdoBuf.GoodsID = mAdoDataReader.Item("GOODSID")                '商品ＩＤ
                        mAdoBuf.ShopID = mAdoDataReader.Item("SHOPID")                  '支払関連ＩＤ
                        mAdoBuf.Amount = mAdoDataReader.Item("AMOUNT")                  '収支金額
                        mAdoBuf.Quantity = mAdoDataReader.Item("QUANTITY")              '数量
                        mAdoBuf.Price = mAdoDataReader.Item("PRICE")                    '単価
                        mAdoBuf.AccountIDFrom = mAdoDataReader.Item("ACCOUNTIDFROM")    '出金口座
                        mAdoBuf.AccountIDTo = mAdoDataReader.Item("ACCOUNTIDTO")        '入金口座
                        mAdoBuf.AutoInput = mAdoDataReader.Item("AUTOINPUT")            '自動入力
                        mAdoBuf.LinkID = mAdoDataReader.Item("LINKID")                  '連動ＩＤ
                        mAdoBuf.DebitDate = mAdoDataReader.Item("DEBITDATE")            '引落日
                        mAdoBuf.Comment = mAdoDataReader.Item("COMMENT")                '備考

                        ' Status 0 is set only after every column has been copied, so a 0 comes
                        ' with a complete record.
                        mAdoBuf.Status = 0

                    End If

                End While
            Else

                ' No match gives Id 0 together with Status 1, so callers may test either.
                mAdoBuf.Id = 0
                mAdoBuf.Status = 1

            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            ' The IsNot Nothing test covers a failure inside ExecuteReader, before any reader was
            ' assigned; otherwise the reader is closed so it does not stay open on the shared
            ' connection.
            If mAdoDataReader IsNot Nothing Then mAdoDataReader.Close()  'DataReaderクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[CreateId]</para>引数：口座ＩＤ／基準日付  -  戻値：取引データ  -  機能：口座の現金資産について検索し，戻す</summary>
    Public Function Model_SelectAccountCash(ByVal AccountId As Integer, ByVal BaseDate As Date) As TypeM_SelectAccountCash

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectAccountCash
        Dim mAdoBuf As TypeM_SelectAccountCash
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectAccountCash
        ' 9 marks a query that threw before any asset row was copied.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" SELECT")
                .Append("     MAS.ID,")
                .Append("     MAS.AMOUNT,")
                .Append("     MAS.CURRENCYID,")
                .Append("     MAS.CLOSEDAY,")
                .Append("     MAS.DEBITMONTH,")
                .Append("     MAS.DEBITDAY,")
                .Append("     MAS.HOLIDAYKBN,")
                .Append("     MAS.AUTOINPUTKBN,")
                .Append("     MAS.DEBITACCOUNTID,")
                ' AMOUNTJPY is the asset amount times the rate chosen below; an AMOUNT of 200 with
                ' a RATE of 150 gives 30000. RATE itself is selected but not copied into the
                ' result.
                .Append("     MAS.AMOUNT * TCR.RATE AS AMOUNTJPY,")
                .Append("     TCR.RATE")
                .Append(" FROM")
                .Append("     MSTASSETS AS MAS,")
                .Append("     (SELECT")
                .Append("         TCR1.CURRENCYID,")
                .Append("         TCR1.RATE")
                .Append("     FROM")
                .Append("         TRNCURRENCY AS TCR1,")
                ' TCR2 finds, for each currency, the latest APPLICATIONDATE on or before BaseDate;
                ' with rates dated day 1 and day 15 of a month and BaseDate on day 10, day 1 is
                ' chosen.
                .Append("         (SELECT")
                .Append("            CURRENCYID,")
                .Append("            MAX(APPLICATIONDATE) AS MAXDATE")
                .Append("         FROM")
                .Append("            TRNCURRENCY")
                .Append("         WHERE")
                .Append("            TRNCURRENCY.APPLICATIONDATE <= #" & gstrFncFormatDateSql(BaseDate) & "#")
                .Append("         GROUP BY")
                .Append("            CURRENCYID")
                .Append("         ) AS TCR2")
                .Append("     WHERE")
                ' Joining TRNCURRENCY back on both currency and that latest date picks out the
                ' rate in force at BaseDate; two rows with the same currency and date would both
                ' pass and duplicate the asset row.
                .Append("         TCR1.CURRENCYID      = TCR2.CURRENCYID AND")
                .Append("         TCR1.APPLICATIONDATE = TCR2.MAXDATE")
                .Append("     ) AS TCR")
                .Append(" WHERE")
                ' The comma join with these conditions acts as an inner join, so an asset whose
                ' currency has no rate on or before BaseDate drops out and the function reports
                ' Status 1.
                .Append("        MAS.ACCOUNTID  = " & AccountId)
                ' Only assets with ASSETSKBN 10 belonging to the account are considered.
                .Append("    AND MAS.ASSETSKBN  = 10 ")
                .Append("    AND MAS.CURRENCYID = TCR.CURRENCYID")

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' If the account has more than one qualifying asset, the loop leaves the last
                    ' one read in the buffer.
                    If IsDBNull(mAdoDataReader.Item("ID")) = True Then

                        mAdoBuf.Status = 1

                    Else

                        mAdoBuf.AssetsId = mAdoDataReader.Item("ID")                    '資産ＩＤ
                        mAdoBuf.Amount = mAdoDataReader.Item("AMOUNT")                  '資産現在価額
                        mAdoBuf.CurrencyId = mAdoDataReader.Item("CURRENCYID")          '通貨ＩＤ
                        mAdoBuf.CloseDay = mAdoDataReader.Item("CLOSEDAY")              '締日
                        mAdoBuf.DebitMonth = mAdoDataReader.Item("DEBITMONTH")          '引落月
                        mAdoBuf.DebitDay = mAdoDataReader.Item("DEBITDAY")              '引落日
                        mAdoBuf.HolidayKbn = mAdoDataReader.Item("HOLIDAYKBN")          '引落日休日区分
                        mAdoBuf.AutoInputKbn = mAdoDataReader.Item("AUTOINPUTKBN")      '引落時自動入力対象区分
                        mAdoBuf.DebitAccountId = mAdoDataReader.Item("DEBITACCOUNTID")  '引落対象口座ＩＤ
                        ' Every field except this one comes from MSTASSETS; this one is the
                        ' computed product from the query.
                        mAdoBuf.AmountJPY = mAdoDataReader.Item("AMOUNTJPY")            '資産現在価額（円）（計算項目）

                        mAdoBuf.Status = 0

                    End If

                End While

            Else

                ' No qualifying asset, or no rate for its currency, gives Status 1 with the other
                ' fields left at their defaults.
                mAdoBuf.Status = 1

            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[SS-10]</para>引数：口座ＩＤ  -  戻値：口座データ  -  機能：口座の主キーをもとに単独検索し，戻り値により戻す</summary>
    Public Function Model_SelectMstAccount(ByVal Id As Integer) As TypeM_SelectMstAccount

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectMstAccount
        Dim mAdoBuf As TypeM_SelectMstAccount
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectMstAccount
        ' 9 is returned unchanged if the query throws before a row is read.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select   *")
                .Append(" from     MSTACCOUNT")
                ' Matches on the ID column only; the value is concatenated into the text as an
                ' integer.
                .Append(" where    ID = " & Id)

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' A null ID is treated like a missing row (Status 1); if several rows came
                    ' back, the last one read would win.
                    If IsDBNull(mAdoDataReader.Item("ID")) = True Then
                        mAdoBuf.Status = 1
                    Else
                        mAdoBuf.Id = mAdoDataReader.Item("ID")
                        ' ACCOUNTNM fills AccountName. The remaining columns go in unchecked, so a
                        ' DBNull that cannot be converted throws and Catch returns the partial
                        ' buffer.
                        mAdoBuf.AccountName = mAdoDataReader.Item("ACCOUNTNM")
                        mAdoBuf.AccountKbn = mAdoDataReader.Item("ACCOUNTKBN")
                        mAdoBuf.ShowKbn = mAdoDataReader.Item("SHOWKBN")
                        mAdoBuf.ShowOrder = mAdoDataReader.Item("SHOWORDER")
                        mAdoBuf.Comment = mAdoDataReader.Item("COMMENT")
                        mAdoBuf.ChartFlag = mAdoDataReader.Item("CHARTFLAG")
                        mAdoBuf.Status = 0
                    End If

                End While
            Else
                ' Status 1 tells the caller that no account has this ID.
                mAdoBuf.Status = 1
            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[SS-10]</para>引数：カレンダーＩＤ  -  戻値：カレンダーデータ  -  機能：カレンダーの主キーをもとに単独検索し，戻り値により戻す</summary>
    Public Function Model_SelectTrnCalendar(ByVal Id As Integer) As TypeM_SelectTrnCalendar

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectTrnCalendar
        Dim mAdoBuf As TypeM_SelectTrnCalendar
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectTrnCalendar
        ' 9 is returned unchanged if the query throws before a row is read.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select   *")
                .Append(" from     TRNCALENDAR")
                ' Selects the calendar row whose ID equals the argument.
                .Append(" where    ID = " & Id)

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' A null ID counts as not found; otherwise ID, SCDATE and COMMENT are copied
                    ' and Status set to 0.
                    If IsDBNull(mAdoDataReader.Item("ID")) = True Then
                        mAdoBuf.Status = 1
                    Else
                        mAdoBuf.Id = mAdoDataReader.Item("ID")
                        mAdoBuf.ScDate = mAdoDataReader.Item("SCDATE")
                        mAdoBuf.Comment = mAdoDataReader.Item("COMMENT")
                        mAdoBuf.Status = 0
                    End If

                End While
            Else
                ' Status 1 means there is no calendar row with this ID.
                mAdoBuf.Status = 1
            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[SS-10]</para>引数：日付  -  戻値：カレンダーデータ  -  機能：カレンダーの日付をもとに単独検索し，戻り値により戻す</summary>
    Public Function Model_SelectTrnCalendar_ScDate(ByVal ScDate As Date) As TypeM_SelectTrnCalendar_ScDate

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectTrnCalendar_ScDate
        Dim mAdoBuf As TypeM_SelectTrnCalendar_ScDate
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectTrnCalendar_ScDate
        ' 9 is returned unchanged if the query throws before a row is read.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select   *")
                .Append(" from     TRNCALENDAR")
                ' The date is formatted by gstrFncFormatDateSql inside # delimiters, so only rows
                ' whose SCDATE equals that date match.
                .Append(" where    SCDATE = #" & gstrFncFormatDateSql(ScDate) & "#")

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' If several calendar rows share the date, each pass overwrites the buffer and
                    ' the last one read is returned.
                    If IsDBNull(mAdoDataReader.Item("ID")) = True Then
                        mAdoBuf.Status = 1
                    Else
                        mAdoBuf.Id = mAdoDataReader.Item("ID")
                        mAdoBuf.ScDate = mAdoDataReader.Item("SCDATE")
                        mAdoBuf.Comment = mAdoDataReader.Item("COMMENT")
                        mAdoBuf.Status = 0
                    End If

                End While
            Else
                ' Status 1 means no calendar row exists for this date.
                mAdoBuf.Status = 1
            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function


    ''' <summary>  <para>[SS-14]</para>引数：資産ＩＤ  -  戻値：資産データ  -  機能：資産の主キーをもとに単独検索し，戻り値により戻す</summary>
    Public Function Model_SelectMstAssets(ByVal Id As Integer) As TypeM_SelectMstAssets

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectMstAssets
        Dim mAdoBuf As TypeM_SelectMstAssets
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectMstAssets
        ' 9 is returned unchanged if the query throws before a row is read.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select *")
                .Append(" from   MSTASSETS")
                ' Selects every MSTASSETS column for the asset whose ID equals the argument.
                .Append(" where  ID = " & Id)

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' Only ID is tested for DBNull; a conversion failure on a later column jumps
                    ' to Catch with Status still 9 on the first row.
                    If IsDBNull(mAdoDataReader.Item("ID")) = True Then
                        mAdoBuf.Status = 1
                    Else
                        mAdoBuf.Id = mAdoDataReader.Item("ID")                          '資産ＩＤ
                        mAdoBuf.AccountId = mAdoDataReader.Item("ACCOUNTID")            '口座ＩＤ
                        mAdoBuf.AssetsName = mAdoDataReader.Item("ASSETSNM")            '資産名称
                        mAdoBuf.AssetsKbn = mAdoDataReader.Item("ASSETSKBN")            '資産区分
                        mAdoBuf.CurrencyId = mAdoDataReader.Item("CURRENCYID")          '通貨ＩＤ
                        mAdoBuf.Quantity = mAdoDataReader.Item("QUANTITY")              '資産株数
                        mAdoBuf.Amount = mAdoDataReader.Item("AMOUNT")                  '資産現在価額
                        mAdoBuf.StockCode = mAdoDataReader.Item("STOCKCODE")            '資産銘柄
                        mAdoBuf.ShowKbn = mAdoDataReader.Item("SHOWKBN")                '表示区分
                        mAdoBuf.ShowOrder = mAdoDataReader.Item("SHOWORDER")            '表示順
                        mAdoBuf.CloseDay = mAdoDataReader.Item("CLOSEDAY")              '締日
                        mAdoBuf.DebitMonth = mAdoDataReader.Item("DEBITMONTH")          '引落月
                        mAdoBuf.DebitDay = mAdoDataReader.Item("DEBITDAY")              '引落日
                        mAdoBuf.HolidayKbn = mAdoDataReader.Item("HOLIDAYKBN")          '引落日休日区分
                        mAdoBuf.AutoInputKbn = mAdoDataReader.Item("AUTOINPUTKBN")      '引落時自動入力対象区分
                        mAdoBuf.DebitAccountId = mAdoDataReader.Item("DEBITACCOUNTID")  '引落対象口座ＩＤ
                        ' COMMENT is copied last, just before Status 0, so a returned 0 means
                        ' every column was copied.
                        mAdoBuf.Comment = mAdoDataReader.Item("COMMENT")          '資産説明
                        mAdoBuf.Status = 0
                    End If

                End While
            Else
                mAdoBuf.Status = 1
            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            ' Closes the reader on failure when it was created; a throw inside ExecuteReader
            ' leaves it Nothing and skips the close.
            If mAdoDataReader IsNot Nothing Then mAdoDataReader.Close()  'DataReaderクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

    ''' <summary>  <para>[SS-14]</para>引数：口座ＩＤ  -  戻値：資産データ  -  機能：口座ＩＤでで現金ならもとに検索し，戻り値により戻す</summary>
    Public Function Model_SelectMstAssets_AccountId(ByVal AccountId As Integer) As TypeM_SelectMstAssets_AccountId

        Dim mAdoCommand As New OleDbCommand
        Dim mAdoDataReader As OleDbDataReader
        Dim mAdoRtn As TypeM_SelectMstAssets_AccountId
        Dim mAdoBuf As TypeM_SelectMstAssets_AccountId
        Dim mCommandText As New StringBuilder

        '初期化
        mAdoBuf = New TypeM_SelectMstAssets_AccountId
        ' 9 is returned unchanged if the query throws before a row is read.
        mAdoBuf.Status = 9

        'プロック処理開始
        Try

            'SQL文設定
            With mCommandText

                .Append(" select *")
                .Append(" from   MSTASSETS")
                .Append(" where  ACCOUNTID = " & AccountId)
                ' Uses the same ASSETSKBN 10 filter as Model_SelectAccountCash but has no
                ' currency-rate join, so the asset is found here even when no rate applies.
                .Append("   and  ASSETSKBN = 10")

            End With

            'DB処理
            mAdoCommand.Transaction = gadoTransaction
            mAdoCommand.Connection = gadoConnection
            mAdoCommand.CommandText = mCommandText.ToString()
            mAdoDataReader = mAdoCommand.ExecuteReader()             '検索実行

            '後処理
            mAdoCommand.Dispose()

            '取得データ確認（１：取得データ有り，０：取得データ無し）
            If mAdoDataReader.HasRows = True Then

                '１行目読込
                While (mAdoDataReader.Read())

                    ' If the account has several ASSETSKBN 10 assets, the last one read is
                    ' returned; a null ID sets Status 1.
                    If IsDBNull(mAdoDataReader.Item("ID")) = True Then
                        mAdoBuf.Status = 1
                    Else
                        mAdoBuf.Id = mAdoDataReader.Item("ID")                          '資産ＩＤ
                        mAdoBuf.AccountId = mAdoDataReader.Item("ACCOUNTID")            '口座ＩＤ
                        mAdoBuf.AssetsName = mAdoDataReader.Item("ASSETSNM")            '資産名称
                        mAdoBuf.AssetsKbn = mAdoDataReader.Item("ASSETSKBN")            '資産区分
                        mAdoBuf.CurrencyId = mAdoDataReader.Item("CURRENCYID")          '通貨ＩＤ
                        mAdoBuf.Quantity = mAdoDataReader.Item("QUANTITY")              '資産株数
                        mAdoBuf.Amount = mAdoDataReader.Item("AMOUNT")                  '資産現在価額
                        mAdoBuf.StockCode = mAdoDataReader.Item("STOCKCODE")            '資産銘柄
                        mAdoBuf.ShowKbn = mAdoDataReader.Item("SHOWKBN")                '表示区分
                        mAdoBuf.ShowOrder = mAdoDataReader.Item("SHOWORDER")            '表示順
                        mAdoBuf.CloseDay = mAdoDataReader.Item("CLOSEDAY")              '締日
                        mAdoBuf.DebitMonth = mAdoDataReader.Item("DEBITMONTH")          '引落月
                        mAdoBuf.DebitDay = mAdoDataReader.Item("DEBITDAY")              '引落日
                        mAdoBuf.HolidayKbn = mAdoDataReader.Item("HOLIDAYKBN")          '引落日休日区分
                        mAdoBuf.AutoInputKbn = mAdoDataReader.Item("AUTOINPUTKBN")      '引落時自動入力対象区分
                        mAdoBuf.DebitAccountId = mAdoDataReader.Item("DEBITACCOUNTID")  '引落対象口座ＩＤ
                        ' Status 0 is set only after the full MSTASSETS row has been copied.
                        mAdoBuf.Comment = mAdoDataReader.Item("COMMENT")                '資産説明
                        mAdoBuf.Status = 0
                    End If

                End While
            Else
                ' Status 1 means the account has no asset with ASSETSKBN 10.
                mAdoBuf.Status = 1
            End If

            '後処理
            mAdoDataReader.Close()  'DataReaderクローズ
            mAdoCommand.Dispose()  'Commandクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

            '処理中にエラーが発生した場合の処理
        Catch ex As Exception

            ' Closes the reader on failure when it was created; Nothing means ExecuteReader itself
            ' threw.
            If mAdoDataReader IsNot Nothing Then mAdoDataReader.Close()  'DataReaderクローズ

            '戻り値設定
            mAdoRtn = mAdoBuf

        End Try

        '戻り値
        Return mAdoRtn

    End Function

End Module
