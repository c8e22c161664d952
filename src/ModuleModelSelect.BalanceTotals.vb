' Reads balance data through OleDb and returns it in small structures: transfers between accounts,
' the total of asset amounts, one account's converted balance, and per-item balance sums. Each
' function builds its SQL in a StringBuilder, adding each OleDb positional parameter right after
' the "?" it fills. It then runs the command on the module-level gadoConnection and
' gadoTransaction and copies the reader's rows into the returned structure. Status starts at 9 and
' is set to 0 (or to 1 for an empty balance list) only after the reader is done. Option Strict Off
' lets untyped reader values be assigned to Decimal fields without casts.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Data.OleDb

Module ModuleModelSelect

    '****************************************************************
    '*  機能        ：入出金移動　表示処理                          *
    '*                                                              *
    '*  関数名      ：Model_SelectInputMoveList                     *
    '*                                                              *
    '*  返り値      ：Struct TypeM_SelectInputMoveList              *
    '*                                                              *
    '*  機能説明    ：入出金移動のデータを返す                      *
    '*                                                              *
    '*  作成日      ：2011/10/21                                    *
    '****************************************************************
    Structure TypeM_SelectInputMoveList
        ''' <summary>
        ''' The ArrayLists are parallel: index i in every list describes the same transfer row, so
        ''' all of them must be added to together.
        ''' </summary>
        Dim InputMoveId As ArrayList                      '入金移動ID
        Dim InputMoveDate As ArrayList                    '日付
        Dim InputMoveAccountFrom As ArrayList             '移動元口座
        Dim InputMoveAccountTo As ArrayList               '移動先口座
        Dim InputMoveAmountFrom As ArrayList              '移動元金額
        Dim InputMoveAmountTo As ArrayList                '移動先金額
        Dim InputMoveAutoInput As ArrayList               '自動入力フラグ
        Dim InputMoveComment As ArrayList                 '摘要
        ''' <summary>
        ''' 9 until the query and read loop finish, then 0; a caller sees 9 after any exception.
        ''' </summary>
        Dim Status As Integer                             'ステータス
    End Structure

    ''' <summary>
    ''' Account 0 means every account; otherwise a transfer matches when either its source or its
    ''' destination is the given account. Transfers dated from FromSelectDate to ToSelectDate
    ''' inclusive are returned sorted by date, source account, destination account and ID.
    ''' </summary>
    Function Model_SelectInputMoveList(ByVal Account As Integer, ByVal FromSelectDate As Date, ByVal ToSelectDate As Date) As TypeM_SelectInputMoveList
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'ローカル宣言
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        Dim gcmdMain As New OleDbCommand                               'SELECT実行用OleDbCommand
        Dim gdrReader As OleDbDataReader                               'DB値取得用
        Dim gstrSQL As New StringBuilder()                             'SQL分
        Dim gudtNumber As TypeM_SelectInputMoveList                    '返り値
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'データ返却用構造体にデータ格納
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        gudtNumber = New TypeM_SelectInputMoveList
        ' The lists are created before the Try so a caller never gets Nothing, even when the query
        ' fails and Status stays 9.
        gudtNumber.InputMoveId = New ArrayList
        gudtNumber.InputMoveDate = New ArrayList
        gudtNumber.InputMoveAccountFrom = New ArrayList
        gudtNumber.InputMoveAccountTo = New ArrayList
        gudtNumber.InputMoveAmountFrom = New ArrayList
        gudtNumber.InputMoveAmountTo = New ArrayList
        gudtNumber.InputMoveAutoInput = New ArrayList
        gudtNumber.InputMoveComment = New ArrayList
        gudtNumber.Status = 9

        Try

            'SELECT用SQL
            With gstrSQL
                .Append(" SELECT")
                .Append("   BLN1.ID                   ,")        'id
                .Append("   BLN1.BALANCEDATE          ,")        '日付
                .Append("   BLN1.ACCOUNTIDFROM        ,")        '移動元口座
                .Append("   BLN1.ACCOUNTIDTO          ,")        '移動先口座
                .Append("   BLN1.AMOUNT as AMOUNTFROM ,")        '移動元金額
                .Append("   BLN2.AMOUNT as AMOUNTTO   ,")        '移動先金額
                .Append("   BLN1.AUTOINPUT            ,")        '自動入力
                .Append("   BLN1.COMMENT               ")        '摘要
                .Append(" FROM")
                ' TRNBALANCE is joined to itself: BLN1 is the row chosen by the subquery, and BLN2
                ' is the row its LINKID points to, which supplies the destination amount.
                .Append("   TRNBALANCE as BLN1,")
                .Append("   TRNBALANCE as BLN2,")
                .Append("  (SELECT")
                .Append("     ID    ,")
                .Append("     LINKID ")
                .Append("   FROM")
                .Append("     TRNBALANCE")
                .Append("   WHERE")
                ' OleDb binds "?" markers by position, not by name, so each Parameters.Add must
                ' follow the Append that holds its marker; reordering fragments without moving the
                ' Add calls shifts values onto the wrong markers.
                .Append("          BALANCEDATE >= ? ")         '日付
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = FromSelectDate
                .Append("     and  BALANCEDATE <= ? ")           '日付
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = ToSelectDate
                ' Only rows whose BALANCEKBN is 20 or 60 count as transfer rows.
                .Append("     and (BALANCEKBN   = 20")
                .Append("      or  BALANCEKBN   = 60)")
                ' Both branches keep only the lower ID of a linked pair, so each transfer is
                ' listed once: with rows 10 and 11 pointing at each other, only row 10 passes ID <
                ' LINKID, and row 11 becomes BLN2.
                If Account = 0 Then
                    '口座も"すべて"
                    .Append(" and  ID < LINKID ")
                Else
                    .Append(" and  ID < LINKID ")
                    ' The parentheses keep the OR from escaping the surrounding AND chain; this
                    ' branch adds two more parameters, for four in all.
                    .Append(" and (ACCOUNTIDFROM = ?")
                    gcmdMain.Parameters.Add("?", OleDbType.Integer).Value = Account
                    .Append(" or ACCOUNTIDTO = ?)")
                    gcmdMain.Parameters.Add("?", OleDbType.Integer).Value = Account
                End If
                .Append("  ) as BLN")
                .Append(" WHERE")
                .Append("       BLN1.ID = BLN.ID")
                ' A row whose LINKID matches no ID drops out here, because this is an inner join.
                .Append("   and BLN2.ID = BLN.LINKID")
                .Append(" ORDER BY")
                .Append("   BLN1.BALANCEDATE  ,")
                .Append("   BLN1.ACCOUNTIDFROM,")
                .Append("   BLN1.ACCOUNTIDTO  ,")
                .Append("   BLN1.ID            ")
            End With
            'コマンド引数の設定
            gcmdMain.Transaction = gadoTransaction
            ' The command shares the module-level connection and transaction, so the query sees
            ' uncommitted changes made in that transaction.
            gcmdMain.Connection = gadoConnection
            gcmdMain.CommandText = gstrSQL.ToString
            gdrReader = gcmdMain.ExecuteReader()
            gcmdMain.Dispose()
            'SQLの結果をgudtNumberに格納
            While gdrReader.Read() = True
                ' Values are stored as the reader returns them, so a NULL column becomes DBNull in
                ' the list rather than a number.
                gudtNumber.InputMoveId.Add(gdrReader.Item("ID"))
                gudtNumber.InputMoveDate.Add(gdrReader.Item("BALANCEDATE"))
                gudtNumber.InputMoveAccountFrom.Add(gdrReader.Item("ACCOUNTIDFROM"))
                gudtNumber.InputMoveAccountTo.Add(gdrReader.Item("ACCOUNTIDTO"))
                gudtNumber.InputMoveAmountFrom.Add(gdrReader.Item("AMOUNTFROM"))
                gudtNumber.InputMoveAmountTo.Add(gdrReader.Item("AMOUNTTO"))
                gudtNumber.InputMoveAutoInput.Add(gdrReader.Item("AUTOINPUT"))
                gudtNumber.InputMoveComment.Add(gdrReader.Item("COMMENT"))
            End While
            gdrReader.Close()
            gcmdMain.Dispose()

            ' Status becomes 0 only after every row has been copied; an empty result still returns
            ' 0 with empty lists.
            gudtNumber.Status = 0
            Return gudtNumber

        Catch ex As Exception
            ' Returns whatever was copied before the failure, with Status still 9.
            Return gudtNumber 'エラー終了
        End Try

    End Function

    '****************************************************************
    '*  機能        ：資産残高のTotal値を返す                       *
    '*                                                              *
    '*  関数名      ：Model_SelectAssetsBalanceSum                  *
    '*                                                              *
    '*  返り値      ：Struct TypeM_SelectAssetsBalanceSum           *
    '*                                                              *
    '*  機能説明    ：資産残高の合計を返す                        　*
    '*                                                              *
    '*  作成日      ：2011/09/30                                    *
    '****************************************************************
    Structure TypeM_SelectAssetsBalanceSum
        ''' <summary>
        ''' Sum of MSTASSETS.AMOUNT in the assets' own currencies, not converted.
        ''' </summary>
        Dim Amount As Decimal      '資産残高
        ''' <summary>
        ''' Sum of each amount multiplied by its currency's current rate.
        ''' </summary>
        Dim AmountJPY As Decimal   '円換算資産残高
        Dim Status As Integer      'ステータス
    End Structure

    ''' <summary>
    ''' ChartFlag True limits the totals to accounts whose MSTACCOUNT.CHARTFLAG is 1; False includes
    ''' every account that has assets.
    ''' </summary>
    Function Model_SelectAssetsBalanceSum(ByVal BaseDate As Date, ByVal ChartFlag As Boolean) As TypeM_SelectAssetsBalanceSum
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'ローカル宣言
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        Dim gcmdMain As New OleDbCommand                               'SELECT実行用OleDbCommand
        Dim gdrReader As OleDbDataReader                               'DB値取得用
        Dim gstrSQL As New StringBuilder()                             'SQL分
        Dim gudtNumber As TypeM_SelectAssetsBalanceSum                 '返り値
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'データ返却用構造体にデータ格納
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        gudtNumber = New TypeM_SelectAssetsBalanceSum
        ' Left at 9 if anything throws; both amounts are then 0 from the structure's default.
        gudtNumber.Status = 9

        Try
            'SQLの形成
            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－

            'SELECT用SQL
            With gstrSQL
                .Append(" SELECT")
                ' Without GROUP BY the aggregates yield exactly one row, and SUM gives NULL when
                ' no asset row joins.
                .Append("     SUM(MAS.AMOUNT)            AS SUMAMOUNT,")
                .Append("     SUM(MAS.AMOUNT * TCR.RATE) AS SUMAMOUNTJPY")
                .Append(" FROM")
                .Append("     MSTASSETS  AS MAS,")
                .Append("     MSTACCOUNT AS MAC,")
                ' TCR gives one rate per currency: TCR2 finds each currency's latest
                ' APPLICATIONDATE on or before BaseDate, and joining TCR1 on that date picks the
                ' rate. With rates applied on 1 April and 1 July and BaseDate 15 June, the 1 April
                ' rate is used.
                .Append("     (SELECT")
                .Append("         TCR1.CURRENCYID,")
                .Append("         TCR1.RATE")
                .Append("     FROM")
                .Append("         TRNCURRENCY AS TCR1,")
                .Append("         (SELECT")
                .Append("             CURRENCYID,")
                .Append("             MAX(APPLICATIONDATE) AS MAXDATE")
                .Append("         FROM")
                .Append("             TRNCURRENCY")
                .Append("         WHERE")
                .Append("             TRNCURRENCY.APPLICATIONDATE <= ?")
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = BaseDate
                .Append("         GROUP BY")
                .Append("             CURRENCYID")
                .Append("         ) AS TCR2")
                .Append("     WHERE")
                .Append("         TCR1.CURRENCYID      = TCR2.CURRENCYID AND")
                .Append("         TCR1.APPLICATIONDATE = TCR2.MAXDATE")
                .Append("     ) AS TCR")
                .Append(" WHERE")
                ' An asset whose currency has no rate on or before BaseDate fails this inner join
                ' and is left out of both sums.
                .Append("     MAS.CURRENCYID = TCR.CURRENCYID")
                .Append(" AND MAS.ACCOUNTID  = MAC.ID")
                ' The filter is appended last so it only narrows the joins already written.
                If ChartFlag = True Then
                    .Append(" AND MAC.CHARTFLAG = 1")
                End If
            End With

            'コマンド引数の設定
            gcmdMain.Transaction = gadoTransaction
            ' Runs on the shared connection and transaction like the other queries here.
            gcmdMain.Connection = gadoConnection
            gcmdMain.CommandText = gstrSQL.ToString
            gdrReader = gcmdMain.ExecuteReader()
            gcmdMain.Dispose()

            'SQLの結果をudtItemに格納
            gudtNumber.Amount = 0

            ' The loop runs once because the aggregate returns a single row.
            While gdrReader.Read() = True
                ' Both sums are NULL together when no rows matched, so checking SUMAMOUNT alone
                ' decides both fields.
                If IsDBNull(gdrReader.Item("SUMAMOUNT")) = True Then
                    gudtNumber.Amount = 0
                    gudtNumber.AmountJPY = 0
                Else
                    gudtNumber.Amount = gdrReader.Item("SUMAMOUNT")                 '資産残高合計
                    gudtNumber.AmountJPY = gdrReader.Item("SUMAMOUNTJPY")           'レート・金額を掛けたものの合計
                End If

            End While
            gdrReader.Close()
            gcmdMain.Dispose()

            ' Reached only after the reader closes; a 0 Status with 0 amounts means no assets
            ' matched.
            gudtNumber.Status = 0
            Return gudtNumber

        Catch ex As Exception
            ' Status remains 9 and the amounts keep any values already read.
            Return gudtNumber 'エラー終了
        End Try

    End Function

    '****************************************************************
    '*  機能        ：資産残高のTotal値を返す                       *
    '*                                                              *
    '*  関数名      ：Model_SelectAccountBalance                    *
    '*                                                              *
    '*  返り値      ：Struct TypeM_SelectAccountBalance             *
    '*                                                              *
    '*  機能説明    ：資産残高の合計を返す                        　*
    '*                                                              *
    '*  作成日      ：2011/08/06                                    *
    '****************************************************************
    Structure TypeM_SelectAccountBalance
        ''' <summary>
        ''' Balance converted with currency rates and summed, with amounts for BALANCEKBN 50 or 60
        ''' negated.
        ''' </summary>
        Dim Amount As Decimal      '金額
        Dim Status As Integer      'ステータス
    End Structure

    ''' <summary>
    ''' SelectDate caps both the balance dates and the rate dates. Account 0 means every account,
    ''' and ChartFlag only applies in that case. The query reads only accounts whose asset row has
    ''' ASSETSKBN 10.
    ''' </summary>
    Function Model_SelectAccountBalance(ByVal SelectDate As Date, ByVal Account As Integer, _
                                        ByVal BalanceKbn1 As Integer, ByVal BalanceKbn2 As Integer, ByVal ChartFlag As Boolean) As TypeM_SelectAccountBalance
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'ローカル宣言
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        Dim gcmdMain As New OleDbCommand                               'SELECT実行用OleDbCommand
        Dim gdrReader As OleDbDataReader                               'DB値取得用
        Dim gstrSQL As New StringBuilder()                             'SQL分
        Dim gudtNumber As TypeM_SelectAccountBalance                   '返り値

        Dim sw As Stopwatch = New Stopwatch()
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'データ返却用構造体にデータ格納
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        gudtNumber = New TypeM_SelectAccountBalance
        ' Stays 9 on any exception, with Amount left at 0.
        gudtNumber.Status = 9

        Try
            'SQLの形成
            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            'SELECT用SQL
            With gstrSQL
                .Append(" SELECT")
                ' Each amount is negated when its first-level item has BALANCEKBN 50 or 60, then
                ' multiplied by the rate. An amount of 100 at rate 1.5 gives 150, or -150 for
                ' those two kinds.
                .Append("     SUM(IIF(MI1.BALANCEKBN = 50 OR MI1.BALANCEKBN = 60,TBC2.AMOUNT * -1 ,TBC2.AMOUNT) * RAT2.RATE) AS SUMAMOUNTJPY")
                .Append(" FROM")
                .Append("     TRNBALANCE AS TBC2,")
                .Append("     MSTACCOUNT AS MAC,")
                .Append("     MSTASSETS  AS MAS2,")
                .Append("     MSTITEM1   AS MI1,")
                ' RAT2 pairs each currency and balance date with a rate. RAT1's
                ' MAX(APPLICATIONDATE) is bounded only by SelectDate, not by the balance date, so
                ' every balance date of one currency gets that currency's latest rate on or before
                ' SelectDate.
                .Append("     (SELECT")
                .Append("         TCC2.CURRENCYID,")
                .Append("         RAT1.BALANCEDATE,")
                .Append("         TCC2.RATE")
                .Append("     FROM")
                .Append("         TRNCURRENCY AS TCC2,")
                .Append("         (SELECT")
                .Append("             MAS.CURRENCYID,")
                .Append("             TBC.BALANCEDATE,")
                .Append("             MAX(TCC.APPLICATIONDATE) as APPLICATIONDATE")
                .Append("         FROM")
                .Append("             TRNBALANCE  AS TBC,")
                .Append("             TRNCURRENCY AS TCC,")
                .Append("             MSTASSETS   AS MAS")
                .Append("         WHERE")
                ' Both parameters take SelectDate, one per marker, and are added before the
                ' optional account parameter because their markers come first in the text.
                .Append("             TBC.BALANCEDATE     <= ? AND")
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = SelectDate
                .Append("             TBC.ACCOUNTIDFROM    =  MAS.ACCOUNTID       AND")
                .Append("             MAS.ASSETSKBN        =  10                  AND")
                .Append("             MAS.CURRENCYID       =  TCC.CURRENCYID      AND")
                .Append("             TCC.APPLICATIONDATE <= ?    ")
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = SelectDate
                .Append("         GROUP BY")
                .Append("             MAS.CURRENCYID,")
                .Append("             TBC.BALANCEDATE")
                .Append("         ) as RAT1")
                .Append("     WHERE")
                .Append("         TCC2.CURRENCYID      = RAT1.CURRENCYID      AND")
                .Append("         TCC2.APPLICATIONDATE = RAT1.APPLICATIONDATE    ")
                .Append("     ) AS RAT2")
                .Append(" WHERE")
                ' Each optional fragment ends in AND so it chains onto the fixed conditions below.
                ' With Account 0 and ChartFlag False, WHERE is followed directly by the first
                ' fixed condition.
                If Account = 0 Then
                    If ChartFlag = True Then
                        .Append(" MAC.CHARTFLAG = 1 AND")                                 '全てで且つ、chartflagがON
                    End If
                Else
                    ' Adds the third positional parameter; it is only present when a specific
                    ' account is asked for.
                    .Append("     TBC2.ACCOUNTIDFROM = ? AND")
                    gcmdMain.Parameters.Add("?", OleDbType.Integer).Value = Account
                End If
                .Append("     TBC2.ACCOUNTIDFROM = MAC.ID           AND")
                .Append("     TBC2.ACCOUNTIDFROM = MAS2.ACCOUNTID   AND")
                .Append("     TBC2.ITEM1ID       = MI1.ID           AND")
                ' Joining on RAT2.BALANCEDATE also limits TBC2 to dates on or before SelectDate,
                ' because RAT1 only lists such dates.
                .Append("     TBC2.BALANCEDATE   = RAT2.BALANCEDATE AND")
                .Append("     MAS2.ASSETSKBN     = 10               AND")
                ' Matching the currency as well as the date makes each balance row take the rate
                ' for its own account's currency.
                .Append("     MAS2.CURRENCYID    = RAT2.CURRENCYID     ")
            End With

            'コマンド引数の設定
            gcmdMain.Transaction = gadoTransaction
            gcmdMain.Connection = gadoConnection
            gcmdMain.CommandText = gstrSQL.ToString
            ' Runs on the shared module-level connection and transaction.
            gdrReader = gcmdMain.ExecuteReader()
            gcmdMain.Dispose()

            'SQLの結果をudtItemに格納
            gudtNumber.Amount = 0

            ' The aggregate returns one row. NULL means nothing matched, and Amount then keeps the
            ' 0 set above.
            While gdrReader.Read() = True
                If IsDBNull(gdrReader.Item("SUMAMOUNTJPY")) = True Then
                    '終端
                Else
                    gudtNumber.Amount = gdrReader.Item("SUMAMOUNTJPY")
                End If
            End While
            gdrReader.Close()
            gcmdMain.Dispose()

            ' A 0 Status with Amount 0 can mean either no balances or a sum that nets to zero.
            gudtNumber.Status = 0
            Return gudtNumber

        Catch ex As Exception

            ' Status is still 9 here, so callers must check it before trusting Amount.
            Return gudtNumber 'エラー終了
        End Try

    End Function

    '****************************************************************
    '*  機能        ：残高一覧取得表示                              *
    '*                                                              *
    '*  関数名      ：Model_SelectBalanceList                       *
    '*                                                              *
    '*  返り値      ：Struct TypeM_SelectBalanceList                *
    '*                                                              *
    '*  機能説明    ：科目毎の残高合計を返す。                      *
    '*                                                              *
    '*  備考        ：１−１−１ＳＱＬ                               *
    '*                                                              *
    '*  作成日      ：2011/09/15                                    *
    '****************************************************************

    Structure TypeM_SelectBalanceList
        ''' <summary>
        ''' 1 marks a subtotal row for a first-level item, and 2 marks a row for one first-level and
        ''' second-level item pair.
        ''' </summary>
        Dim DataKbn As ArrayList          'データ区分（１：科目１の行データ、２：科目２の行データ）
        Dim BalanceKbn As ArrayList       '残高区分
        Dim Item1Id As ArrayList          '科目１ID
        Dim Item2Id As ArrayList          '科目２ID
        Dim Item1Name As ArrayList        '科目１名
        Dim Item2Name As ArrayList        '科目２名
        ''' <summary>
        ''' Taken from MSTITEM2.ACCOUNT on type 2 rows and 0 on type 1 rows.
        ''' </summary>
        Dim AccountId As ArrayList        '口座ID
        ''' <summary>
        ''' Sums converted by the rate, with 0 stored where no balance matched.
        ''' </summary>
        Dim Amount As ArrayList           '残高金額の合計
        Dim Expand As ArrayList           '科目１の展開フラグ
        ''' <summary>
        ''' 0 when rows were read, 1 when the result was empty, and 9 on an exception.
        ''' </summary>
        Dim Status As Integer               'ステータス
    End Structure


    ''' <summary>
    ''' Only balances dated exactly SelectDate are summed, converted with each currency's latest
    ''' rate on or before that date. Account 0 includes every account. All item pairs are listed,
    ''' with or without balances.
    ''' </summary>
    Function Model_SelectBalanceList(ByVal Account As Integer, _
                                     ByVal SelectDate As Date) As TypeM_SelectBalanceList

        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'ローカル宣言
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        Dim gcmdMain As New OleDbCommand                             'SELECT実行用OleDbCommand
        Dim gdrReader As OleDbDataReader                             'DB値取得用
        Dim gstrSQL As New StringBuilder()                           'SQL分
        Dim gudtNumber As TypeM_SelectBalanceList                    'データ構造体
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        'データ返却用構造体に初期データ格納
        '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
        gudtNumber = New TypeM_SelectBalanceList
        ' All nine lists are parallel and filled row by row in the read loop, so index i refers to
        ' the same result row in each.
        gudtNumber.DataKbn = New ArrayList
        gudtNumber.BalanceKbn = New ArrayList
        gudtNumber.Item1Id = New ArrayList
        gudtNumber.Item2Id = New ArrayList
        gudtNumber.Item1Name = New ArrayList
        gudtNumber.Item2Name = New ArrayList
        gudtNumber.AccountId = New ArrayList
        gudtNumber.Amount = New ArrayList
        gudtNumber.Expand = New ArrayList

        ' Stays 9 if the query or read throws.
        gudtNumber.Status = 9
        Try
            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            'SQLの形成
            '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
            'SELECT用SQL
            With gstrSQL
                ' First half of a UNION ALL: one row per balance kind and first-level item,
                ' summing all its second-level items.
                .Append(" SELECT") '残高区分別、科目１別の合計データ
                ' The constant columns stand in for second-level values so both SELECTs have the
                ' same column count and order. The column names the reader uses come from this
                ' first SELECT.
                .Append("     1 as DATAKBN,")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     0 as ITEM2ID ,")
                .Append("     IT2.ITEM1NM,")
                .Append("     '' as ITEM2NM,")
                .Append("     0 as ACCOUNT,")
                .Append("     IT1SHOWORDER,")
                .Append("     0 as IT2SHOWORDER,")
                .Append("     IT2.EXPAND,")
                ' SUM over an item with no matching balances is NULL; the read loop turns it into
                ' 0.
                .Append("     sum(BLC.AMOUNT) AS SUMAMOUNT")
                .Append(" FROM")
                ' BLC holds the selected day's balance rows with each amount already multiplied by
                ' its currency's rate.
                .Append("     (SELECT")                                          '選択された口座内の全データ
                .Append("         TRNBALANCE.ITEM1ID,")
                .Append("         TRNBALANCE.ITEM2ID,")
                .Append("         (TRNBALANCE.AMOUNT * TCR.RATE) AS AMOUNT")
                .Append("     FROM")
                .Append("         TRNBALANCE,")
                .Append("         MSTASSETS AS MAS,")
                .Append("         (SELECT")
                .Append("             TCR1.CURRENCYID,")
                .Append("             TCR1.RATE")
                .Append("         FROM")
                .Append("             TRNCURRENCY AS TCR1,")
                .Append("             (SELECT")
                .Append("                 CURRENCYID,")
                .Append("                 MAX(APPLICATIONDATE) AS MAXDATE")
                .Append("             FROM")
                .Append("                 TRNCURRENCY")
                .Append("             WHERE")
                ' Rate subquery as in Model_SelectAssetsBalanceSum: the latest rate per currency
                ' on or before SelectDate.
                .Append("                 APPLICATIONDATE <= ?")
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = SelectDate
                .Append("             GROUP BY")
                .Append("                 CURRENCYID")
                .Append("             ) AS TCR2")
                .Append("         WHERE")
                .Append("             TCR1.CURRENCYID=TCR2.CURRENCYID AND")
                .Append("             TCR1.APPLICATIONDATE = TCR2.MAXDATE")
                .Append("         ) AS TCR")
                .Append("     WHERE")
                ' An exact-date match, so balances from other days are not carried forward.
                .Append("         BALANCEDATE = ? AND")
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = SelectDate
                ' An empty Then branch adds nothing for Account 0. Otherwise this half gains a
                ' third parameter, and the second half repeats the same order, for four or six
                ' parameters in all.
                If Account = 0 Then
                Else
                    .Append("         ACCOUNTIDFROM = ? AND")
                    gcmdMain.Parameters.Add("?", OleDbType.Integer).Value = Account
                End If
                .Append("         TRNBALANCE.ACCOUNTIDFROM = MAS.ACCOUNTID  AND")
                .Append("         MAS.CURRENCYID = TCR.CURRENCYID")
                ' RIGHT JOIN keeps every MSTITEM1/MSTITEM2 pair even without balance rows, so the
                ' list has the same shape whatever the date or account.
                .Append("     ) as BLC RIGHT JOIN (SELECT")                           'MSTITEM1,2結合リスト
                .Append("                              MSTITEM1.BALANCEKBN,")
                .Append("                              MSTITEM2.ITEM1ID,")
                .Append("                              MSTITEM2.ITEM2ID,")
                .Append("                              ITEM1NM,")
                .Append("                              ITEM2NM,")
                .Append("                              MSTITEM1.SHOWORDER as IT1SHOWORDER,")
                .Append("                              MSTITEM2.SHOWORDER as IT2SHOWORDER,")
                .Append("                              MSTITEM1.EXPAND")
                .Append("                          FROM")
                .Append("                              MSTITEM1,")
                .Append("                              MSTITEM2")
                .Append("                          WHERE")
                .Append("                              MSTITEM1.ID = MSTITEM2.ITEM1ID")
                ' Matching on both item IDs credits each balance row only to its own pair.
                .Append("                          ) as IT2 ON BLC.ITEM1ID = IT2.ITEM1ID and BLC.ITEM2ID = IT2.ITEM2ID")
                ' Grouping leaves out ITEM2ID, so one subtotal row comes out per first-level item.
                .Append(" GROUP BY")
                '--------------------------------------------
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     IT1SHOWORDER,")
                .Append("     IT2.EXPAND")
                '--------------------------------------------
                .Append(" UNION ALL ")
                ' Second half: one row per item pair, carrying the pair's account and display
                ' orders.
                .Append(" SELECT") '科目１−２別の合計データ
                .Append("     2 as DATAKBN,")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM2ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     IT2.ITEM2NM,")
                ' ACCOUNT fills the same position as the constant 0 in the first SELECT, so the
                ' reader finds it under that name for both row types.
                .Append("     ACCOUNT,")
                .Append("     IT1SHOWORDER,")
                .Append("     IT2SHOWORDER,")
                .Append("     IT2.EXPAND,")
                .Append("     sum(BLC.AMOUNT) as SUMAMOUNT")
                .Append(" FROM")
                .Append("     (SELECT")                                          '選択された口座内の全データ
                .Append("         TRNBALANCE.ITEM1ID,")
                .Append("         TRNBALANCE.ITEM2ID,")
                .Append("         (TRNBALANCE.AMOUNT * TCR.RATE) AS AMOUNT")
                .Append("     FROM")
                .Append("         TRNBALANCE,")
                .Append("         MSTASSETS AS MAS,")
                .Append("         (SELECT")
                .Append("             TCR1.CURRENCYID,")
                .Append("             TCR1.RATE")
                .Append("         FROM")
                .Append("             TRNCURRENCY AS TCR1,")
                .Append("             (SELECT")
                .Append("                 CURRENCYID,")
                .Append("                 MAX(APPLICATIONDATE) AS MAXDATE")
                .Append("             FROM")
                .Append("                 TRNCURRENCY")
                .Append("             WHERE")
                .Append("                 APPLICATIONDATE <= ?")
                ' The second half repeats the first half's parameters in the same order, because
                ' each "?" needs its own positional value.
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = SelectDate
                .Append("             GROUP BY")
                .Append("                 CURRENCYID")
                .Append("             ) AS TCR2")
                .Append("         WHERE")
                .Append("             TCR1.CURRENCYID=TCR2.CURRENCYID AND")
                .Append("             TCR1.APPLICATIONDATE = TCR2.MAXDATE")
                .Append("         ) AS TCR")
                .Append("     WHERE")
                .Append("         BALANCEDATE = ? AND")
                gcmdMain.Parameters.Add("?", OleDbType.Date).Value = SelectDate
                If Account = 0 Then
                Else
                    .Append("         ACCOUNTIDFROM = ? AND")
                    gcmdMain.Parameters.Add("?", OleDbType.Integer).Value = Account
                End If
                .Append("         TRNBALANCE.ACCOUNTIDFROM = MAS.ACCOUNTID  AND")
                .Append("         MAS.CURRENCYID = TCR.CURRENCYID")
                .Append("     ) as BLC RIGHT JOIN (SELECT")                           'MSTITEM1,2結合リスト
                .Append("                              MSTITEM1.BALANCEKBN,")
                .Append("                              MSTITEM2.ITEM1ID,")
                .Append("                              MSTITEM2.ITEM2ID,")
                .Append("                              ITEM1NM,")
                .Append("                              ITEM2NM,")
                .Append("                              MSTITEM2.ACCOUNT,")
                .Append("                              MSTITEM1.SHOWORDER as IT1SHOWORDER,")
                .Append("                              MSTITEM2.SHOWORDER as IT2SHOWORDER,")
                .Append("                              MSTITEM1.EXPAND")
                .Append("                          FROM")
                .Append("                              MSTITEM1,")
                .Append("                              MSTITEM2")
                .Append("                          WHERE")
                .Append("                              MSTITEM1.ID = MSTITEM2.ITEM1ID")
                ' Whether this inner ORDER BY has any effect depends on the engine; the final
                ' order comes from the outer ORDER BY below.
                .Append("                          ORDER BY")
                .Append("                              MSTITEM1.BALANCEKBN,")
                .Append("                              MSTITEM1.SHOWORDER,")
                .Append("                              MSTITEM2.SHOWORDER")
                .Append("                          ) as IT2 ON BLC.ITEM1ID = IT2.ITEM1ID and BLC.ITEM2ID = IT2.ITEM2ID")
                .Append(" GROUP BY")
                '--------------------------------------------
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM2ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     IT2.ITEM2NM,")
                .Append("     ACCOUNT,")
                .Append("     IT1SHOWORDER,")
                .Append("     IT2SHOWORDER,")
                .Append("     IT2.EXPAND")
                ' Sorts by balance kind, then by first-level display order, then by second-level
                ' display order. A type 1 row has IT2SHOWORDER and ITEM2ID of 0, so it sorts ahead
                ' of its pairs when their display orders are above 0, and DATAKBN breaks any
                ' remaining ties.
                .Append(" ORDER BY")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT1SHOWORDER,")
                .Append("     IT2SHOWORDER,")
                .Append("     IT2.ITEM1ID,")
                .Append("     ITEM2ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     ITEM2NM,")
                .Append("     DATAKBN")
            End With
            'コマンド引数の設定
            gcmdMain.Transaction = gadoTransaction
            gcmdMain.Connection = gadoConnection
            gcmdMain.CommandText = gstrSQL.ToString
            ' Runs on the shared module-level connection and transaction.
            gdrReader = gcmdMain.ExecuteReader()
            gcmdMain.Dispose()

            'SQLの結果をudtItemに格納
            While gdrReader.Read() = True
                ' Names, IDs and flags are stored as returned. Only SUMAMOUNT is converted from
                ' NULL, so Amount holds numbers and the other lists may hold DBNull.
                gudtNumber.DataKbn.Add(gdrReader.Item("DATAKBN"))
                gudtNumber.BalanceKbn.Add(gdrReader.Item("BALANCEKBN"))
                gudtNumber.Item1Id.Add(gdrReader.Item("ITEM1ID"))
                gudtNumber.Item2Id.Add(gdrReader.Item("ITEM2ID"))
                gudtNumber.Item1Name.Add(gdrReader.Item("ITEM1NM"))
                gudtNumber.Item2Name.Add(gdrReader.Item("ITEM2NM"))
                gudtNumber.AccountId.Add(gdrReader.Item("ACCOUNT"))
                gudtNumber.Expand.Add(gdrReader.Item("EXPAND"))
                ' NULL means the RIGHT JOIN found no balance for this row; 0 keeps the Amount list
                ' numeric.
                If IsDBNull(gdrReader.Item("SUMAMOUNT")) = True Then
                    gudtNumber.Amount.Add(0)
                Else
                    gudtNumber.Amount.Add(gdrReader.Item("SUMAMOUNT"))
                End If

            End While
            gdrReader.Close()
            gcmdMain.Dispose()

            ' Because of the RIGHT JOIN, an empty result only happens when no MSTITEM1 row joins
            ' any MSTITEM2 row, not when the day simply has no balances.
            If gudtNumber.Item1Id.Count = 0 Then
                gudtNumber.Status = 1
            Else
                gudtNumber.Status = 0
            End If
            Return gudtNumber

        Catch ex As Exception
            ' Returns with Status 9, and the lists may hold rows read before the failure.
            Return gudtNumber 'エラー終了
        End Try
    End Function

End Module
