' Reads period balance totals and maximum key values through the module-level gadoConnection and
' gadoTransaction, which every function here attaches to its command. The two balance functions
' build SQL text with # date literals. Each TRNBALANCE amount is multiplied by the currency rate
' in force on its balance date. The converted amounts are right-joined onto the MSTITEM1/MSTITEM2
' category pairs and summed per category, and results come back as parallel ArrayLists indexed by
' row. The three max functions each read one aggregate row from a master table. Every function
' sets Status to 9 first and replaces it only after the reader has been closed, so an exception
' leaves the failure code in place.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Text

Partial Module ModuleModelSelect

    '   
    '   OUTLINE     : 残高合計データを取得
    '               : 
    '   ARGUMENT    : 
    '   RETURN      : TypeM_SelectBalanceSumList
    '                 DataKbn           : データ区分(1:項目-1分類 2:項目-2分類)
    '                 BalanceKbn        : 収支区分
    '                 Item1Id           : 項目-1分類ID
    '                 Item2Id           : 項目-2分類ID
    '                 Item1Name         : 項目-1分類
    '                 Item2Name         : 項目-2分類
    '                 AccountId         : 項目-2分類タイプ（0:収支,1:振替)
    '                 Expand            : 展開フラグ
    '                 Amount            : 金額
    '                 Status            : 0:成功(データあり)  1:成功(データ該当なし)　9:失敗
    '   CREATE      : 03.09.23
    '   UPDATE      : 
    '
    Public Function Model_SelectBalanceSumList(ByVal Account As Integer, _
                                               ByVal SelectFromDate As Date, _
                                               ByVal SelectToDate As Date, _
                                               Optional ByVal ChartFlag As Boolean = False) As TypeM_SelectBalanceSumList
        ' Returns a summary row for each first-level item (DATAKBN 1) and a detail row for each
        ' second-level item (DATAKBN 2), built as two near-identical SELECTs joined by UNION ALL.
        ' The halves differ only in their outer select list and grouping. Any change to the inner
        ' balance, rate or item subqueries must be made in both halves, or the summary totals stop
        ' matching the detail rows.
        Dim adoCommand As OleDbCommand
        Dim adoDataReader As OleDbDataReader
        Dim strSelect As StringBuilder
        Dim balanceSumList As New TypeM_SelectBalanceSumList

        adoCommand = New OleDbCommand
        strSelect = New StringBuilder

        ' The lists are created before the Try, so a caller gets empty lists rather than Nothing
        ' even when the query fails. Row i of the result is element i of every list, so all of
        ' them must be appended together for each row read.
        balanceSumList.DataKbn = New ArrayList
        balanceSumList.BalanceKbn = New ArrayList
        balanceSumList.Item1Id = New ArrayList
        balanceSumList.Item2Id = New ArrayList
        balanceSumList.Item1Name = New ArrayList
        balanceSumList.Item2Name = New ArrayList
        balanceSumList.AccountId = New ArrayList
        balanceSumList.Amount = New ArrayList
        balanceSumList.Expand = New ArrayList
        balanceSumList.Status = 9

        Try

            With strSelect
                '(1) 残高　項目-1分類　合計
                .Append(" SELECT")
                ' The summary half selects constants for ITEM2ID, ITEM2NM, ACCOUNT and
                ' IT2SHOWORDER so that its columns line up with the detail half, since UNION ALL
                ' matches columns by position.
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
                .Append("     sum(BLC.AMOUNT) AS SUMAMOUNT")

                .Append(" FROM")
                ' BLC yields one row per in-range balance of a matching account, with its amount
                ' converted by the rate of the asset's currency. For example, an AMOUNT of 100
                ' with a RATE of 1.5 becomes 150.
                .Append("     (SELECT")
                .Append("         TRNBALANCE.ITEM1ID,")
                .Append("         TRNBALANCE.ITEM2ID,")
                .Append("         (TRNBALANCE.AMOUNT * RAT.RATE) as AMOUNT")
                .Append("     FROM")
                .Append("         TRNBALANCE,")
                .Append("         MSTASSETS ,")
                .Append("         MSTACCOUNT,")
                ' RAT picks, for each currency and balance date, the rate whose APPLICATIONDATE is
                ' the latest one not after that date. With rates applying from day 1 and day 15, a
                ' balance on day 10 takes the day-1 rate. RAT1 finds that latest date with MAX,
                ' and RAT joins TRNCURRENCY back on currency and that date to fetch RATE.
                .Append("         (SELECT")
                .Append("             TRNCURRENCY.CURRENCYID,")
                .Append("             RAT1.BALANCEDATE,")
                .Append("             TRNCURRENCY.RATE")
                .Append("         FROM")
                .Append("             TRNCURRENCY ,")
                .Append("             (SELECT")
                .Append("                 MSTASSETS.CURRENCYID,")
                .Append("                 TRNBALANCE.BALANCEDATE,")
                .Append("                 MAX(TRNCURRENCY.APPLICATIONDATE) as APPLICATIONDATE")
                .Append("             FROM")
                .Append("                 TRNBALANCE,")
                .Append("                 TRNCURRENCY,")
                .Append("                 MSTASSETS")
                .Append("             WHERE")
                ' The period bounds are applied only here, and both are inclusive. The outer BLC
                ' query limits dates by joining TRNBALANCE.BALANCEDATE to RAT.BALANCEDATE, which
                ' holds only in-range dates.
                .Append("                 TRNBALANCE.BALANCEDATE   >= #" & gstrFncFormatDateSql(SelectFromDate) & _
                                                                    "#    AND")
                .Append("                 TRNBALANCE.BALANCEDATE   <= #" & gstrFncFormatDateSql(SelectToDate) & _
                                                                    "#      AND")
                .Append("                 TRNBALANCE.ACCOUNTIDFROM  =  MSTASSETS.ACCOUNTID        AND")
                ' Only assets whose ASSETSKBN is 10 take part in rate selection; the outer BLC
                ' filter repeats the same condition.
                .Append("                 MSTASSETS.ASSETSKBN       =  10                         AND")
                .Append("                 MSTASSETS.CURRENCYID      =  TRNCURRENCY.CURRENCYID     AND")
                ' A balance dated before every rate of its currency gets no RAT1 row. It therefore
                ' drops out of BLC entirely instead of counting as zero.
                .Append("                 TRNBALANCE.BALANCEDATE   >= TRNCURRENCY.APPLICATIONDATE    ")

                .Append("             GROUP BY")
                .Append("                 MSTASSETS.CURRENCYID,")
                .Append("                 TRNBALANCE.BALANCEDATE")
                .Append("             ) as RAT1")
                .Append("         WHERE")
                .Append("             TRNCURRENCY.CURRENCYID      = RAT1.CURRENCYID   AND")
                .Append("             TRNCURRENCY.APPLICATIONDATE = RAT1.APPLICATIONDATE")

                .Append("         ) AS RAT")


                .Append("     WHERE")
                .Append("         MSTASSETS.ACCOUNTID       =  MSTACCOUNT.ID           AND")

                ' Account 0 applies no single-account filter, and in that case the account's
                ' CHARTFLAG is checked only when ChartFlag is set. Any other value restricts
                ' balances to that ACCOUNTIDFROM. Each optional fragment ends in AND because the
                ' fixed conditions below complete the clause, and any new fragment must keep that
                ' form.
                If (Account = 0) Then
                    If (ChartFlag = True) Then
                        .Append(" MSTACCOUNT.CHARTFLAG      =  1                   AND")

                    End If
                Else
                    .Append("     TRNBALANCE.ACCOUNTIDFROM  = " & Account & "      AND")
                End If

                .Append("         TRNBALANCE.ACCOUNTIDFROM  =  MSTASSETS.ACCOUNTID AND")
                .Append("         MSTASSETS.ASSETSKBN       =  10                  AND")
                .Append("         TRNBALANCE.BALANCEDATE    =  RAT.BALANCEDATE     AND")
                .Append("         MSTASSETS.CURRENCYID      =  RAT.CURRENCYID")

                ' The RIGHT JOIN keeps every item pair from IT2 even when BLC has no balances for
                ' it. Such pairs sum to NULL, which the read loop turns into 0, so the category
                ' appears with a zero total instead of being absent.
                .Append("     ) as BLC RIGHT JOIN (SELECT")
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
                .Append("                              MSTITEM1.ID        = MSTITEM2.ITEM1ID")
                ' With ChartFlag, the category pairs themselves are narrowed to those with
                ' MSTITEM2.CHARTFLAG 1. This removes the other items' rows from the result, not
                ' just their amounts.
                If (ChartFlag = True) Then
                    .Append("                      AND MSTITEM2.CHARTFLAG = 1")
                End If
                ' The row order of the returned data is set by the final ORDER BY of the whole
                ' statement, not by this inner one.
                .Append("                          ORDER BY")
                .Append("                              MSTITEM1.BALANCEKBN,")
                .Append("                              MSTITEM1.SHOWORDER,")
                .Append("                              MSTITEM2.SHOWORDER")
                .Append("                          ) as IT2 ON BLC.ITEM1ID = IT2.ITEM1ID and BLC.ITEM2ID = IT2.ITEM2ID")


                ' Grouping by first-level item folds all of its second-level pairs into one sum.
                ' For example, pair sums of 150, NULL and 50 under one first-level item give 200,
                ' because SUM skips NULLs.
                .Append(" GROUP BY")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     IT1SHOWORDER,")
                .Append("     IT2.EXPAND")


                '(2) 残高　項目-2分類　合計
                .Append(" UNION ALL ")
                ' The detail half uses the same BLC and IT2 sources but groups down to each item
                ' pair. It also carries MSTITEM2.ACCOUNT, which the loop returns as AccountId.
                .Append(" SELECT")
                .Append("     2 as DATAKBN,")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM2ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     IT2.ITEM2NM,")
                .Append("     IT2.ACCOUNT,")
                .Append("     IT1SHOWORDER,")
                .Append("     IT2SHOWORDER,")
                .Append("     IT2.EXPAND,")
                .Append("     sum(BLC.AMOUNT) as SUMAMOUNT")

                .Append(" FROM")
                .Append("     (SELECT")
                .Append("         TRNBALANCE.ITEM1ID,")
                .Append("         TRNBALANCE.ITEM2ID,")
                .Append("         (TRNBALANCE.AMOUNT * RAT.RATE) as AMOUNT")
                .Append("     FROM")
                .Append("         TRNBALANCE,")
                .Append("         MSTASSETS ,")
                .Append("         MSTACCOUNT,")
                .Append("         (SELECT")
                .Append("             TRNCURRENCY.CURRENCYID,")
                .Append("             RAT1.BALANCEDATE,")
                .Append("             TRNCURRENCY.RATE")
                .Append("         FROM")
                .Append("             TRNCURRENCY ,")
                .Append("             (SELECT")
                .Append("                 MSTASSETS.CURRENCYID,")
                .Append("                 TRNBALANCE.BALANCEDATE,")
                .Append("                 MAX(TRNCURRENCY.APPLICATIONDATE) as APPLICATIONDATE")
                .Append("             FROM")
                .Append("                 TRNBALANCE,")
                .Append("                 TRNCURRENCY,")
                .Append("                 MSTASSETS")
                .Append("             WHERE")
                .Append("                 TRNBALANCE.BALANCEDATE >= #" & gstrFncFormatDateSql(SelectFromDate) & _
                                                                  "#      AND")
                .Append("                 TRNBALANCE.BALANCEDATE <= #" & gstrFncFormatDateSql(SelectToDate) & _
                                                                  "#        AND")
                .Append("                 TRNBALANCE.ACCOUNTIDFROM  =  MSTASSETS.ACCOUNTID        AND")
                .Append("                 MSTASSETS.ASSETSKBN       =  10                         AND")
                .Append("                 MSTASSETS.CURRENCYID      =  TRNCURRENCY.CURRENCYID     AND")
                .Append("                 TRNBALANCE.BALANCEDATE   >= TRNCURRENCY.APPLICATIONDATE    ")

                .Append("             GROUP BY")
                .Append("                 MSTASSETS.CURRENCYID,")
                .Append("                 TRNBALANCE.BALANCEDATE")
                .Append("             ) as RAT1")
                .Append("         WHERE")
                .Append("             TRNCURRENCY.CURRENCYID = RAT1.CURRENCYID   AND")
                .Append("             TRNCURRENCY.APPLICATIONDATE = RAT1.APPLICATIONDATE")
                .Append("         ) AS RAT")

                .Append("     WHERE")
                .Append("         MSTASSETS.ACCOUNTID       =  MSTACCOUNT.ID           AND")
                ' This must stay identical to the summary half's account filter so that each
                ' summary total equals the sum of its detail rows.
                If (Account = 0) Then
                    If (ChartFlag = True) Then
                        .Append(" MSTACCOUNT.CHARTFLAG      =  1                   AND")

                    End If
                Else
                    .Append("     TRNBALANCE.ACCOUNTIDFROM = " & Account & "       AND")
                End If

                .Append("         TRNBALANCE.ACCOUNTIDFROM  =  MSTASSETS.ACCOUNTID AND")
                .Append("         MSTASSETS.ASSETSKBN       =  10                  AND")
                .Append("         TRNBALANCE.BALANCEDATE    =  RAT.BALANCEDATE     AND")
                .Append("         MSTASSETS.CURRENCYID      =  RAT.CURRENCYID")

                .Append("     ) as BLC RIGHT JOIN (SELECT")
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
                If (ChartFlag = True) Then
                    .Append("                      AND MSTITEM2.CHARTFLAG = 1")
                End If
                .Append("                          ORDER BY")
                .Append("                              MSTITEM1.BALANCEKBN,")
                .Append("                              MSTITEM1.SHOWORDER,")
                .Append("                              MSTITEM2.SHOWORDER")
                .Append("                          ) as IT2 ON BLC.ITEM1ID = IT2.ITEM1ID and BLC.ITEM2ID = IT2.ITEM2ID")


                .Append(" GROUP BY")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM2ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     IT2.ITEM2NM,")
                .Append("     IT2.ACCOUNT,")
                .Append("     IT1SHOWORDER,")
                .Append("     IT2SHOWORDER,")
                .Append("     IT2.EXPAND")


                ' This ordering applies to the whole UNION. A summary row has IT2SHOWORDER 0 and
                ' ITEM2ID 0, so it sorts ahead of those detail rows of the same first-level item
                ' whose IT2SHOWORDER is above 0. DATAKBN breaks the last ties.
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

            ' The command runs inside the shared transaction, so it sees the transaction's
            ' uncommitted changes.
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = strSelect.ToString
            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' Values are stored exactly as the reader returns them, as Object. Only SUMAMOUNT is
            ' tested for DBNull, because the RIGHT JOIN leaves it NULL for item pairs with no
            ' balances.
            Do While adoDataReader.Read()

                balanceSumList.DataKbn.Add(adoDataReader.Item("DATAKBN"))
                balanceSumList.BalanceKbn.Add(adoDataReader.Item("BALANCEKBN"))
                balanceSumList.Item1Id.Add(adoDataReader.Item("ITEM1ID"))
                balanceSumList.Item2Id.Add(adoDataReader.Item("ITEM2ID"))
                balanceSumList.Item1Name.Add(adoDataReader.Item("ITEM1NM"))
                balanceSumList.Item2Name.Add(adoDataReader.Item("ITEM2NM"))
                balanceSumList.AccountId.Add(adoDataReader.Item("ACCOUNT"))
                balanceSumList.Expand.Add(adoDataReader.Item("EXPAND"))
                If IsDBNull(adoDataReader.Item("SUMAMOUNT")) Then
                    balanceSumList.Amount.Add(0)
                Else
                    balanceSumList.Amount.Add(adoDataReader.Item("SUMAMOUNT"))
                End If
            Loop
            adoDataReader.Close()
            adoCommand.Dispose()

            ' Item1Id is used as the row count. IT2 supplies a row for every item pair, so Status
            ' 1 means no item pair passed the filters, not that the period had no balances.
            If balanceSumList.Item1Id.Count = 0 Then
                balanceSumList.Status = 1
            Else
                balanceSumList.Status = 0
            End If

        Catch oExcept As Exception
            ' On any exception, the record returns with Status 9 and the lists hold whatever rows
            ' were read before the error. The exception is not passed to the caller.
            Return balanceSumList

        End Try

        Return balanceSumList

    End Function

    '   
    '   OUTLINE     : 残高合計データを取得（項目-1分類別)
    '               : 
    '   ARGUMENT    : 
    '   RETURN      : TypeM_SelectBalanceSumList_Item1
    '                 BalanceKbn        : 収支区分
    '                 Item1Id           : 項目-1分類ID
    '                 Item1Name         : 項目-1分類
    '                 Amount            : 金額
    '                 Status            : 0:成功(データあり)  1:成功(データ該当なし)　9:失敗
    '   CREATE      : 03.09.23
    '   UPDATE      : 
    '
    Public Function Model_SelectBalanceSumList_Item1(ByVal Account As Integer, _
                                                     ByVal SelectFromDate As Date, _
                                                     ByVal SelectToDate As Date, _
                                                     ByVal ChartFlag As Boolean, _
                                                     Optional ByVal Item1ShowFlag As Boolean = False) As TypeM_SelectBalanceSumList_Item1
        ' Returns one row per first-level item holding the converted balance total of all its
        ' second-level items. It uses the same BLC, RAT and IT2 construction as
        ' Model_SelectBalanceSumList but has no detail rows and fills only four lists.
        Dim adoCommand As OleDbCommand
        Dim adoDataReader As OleDbDataReader
        Dim strSelect As StringBuilder
        Dim balanceSumListItem1 As New TypeM_SelectBalanceSumList_Item1

        adoCommand = New OleDbCommand
        strSelect = New StringBuilder

        balanceSumListItem1.BalanceKbn = New ArrayList
        balanceSumListItem1.Item1Id = New ArrayList
        balanceSumListItem1.Item1Name = New ArrayList
        balanceSumListItem1.Amount = New ArrayList
        balanceSumListItem1.Status = 9

        Try

            With strSelect
                .Append(" SELECT")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     0 as ITEM2ID ,")
                .Append("     IT2.ITEM1NM,")
                .Append("     '' as ITEM2NM,")
                ' SHOWORDER here is MSTITEM1.SHOWORDER, so rows follow first-level display order
                ' within each BALANCEKBN. ITEM2ID and ITEM2NM are selected as constants but never
                ' read back.
                .Append("     IT2.SHOWORDER,")
                .Append("     sum(BLC.AMOUNT) AS SUMAMOUNT")
                .Append(" FROM")
                .Append("     (SELECT")
                .Append("         TRNBALANCE.ITEM1ID,")
                .Append("         TRNBALANCE.ITEM2ID,")
                .Append("         (TRNBALANCE.AMOUNT * RAT.RATE) as AMOUNT")
                .Append("     FROM")
                .Append("         TRNBALANCE,")
                .Append("         MSTASSETS ,")
                .Append("         MSTACCOUNT,")
                .Append("         (SELECT")
                .Append("             TRNCURRENCY.CURRENCYID,")
                .Append("             RAT1.BALANCEDATE,")
                .Append("             TRNCURRENCY.RATE")
                .Append("         FROM")
                .Append("             TRNCURRENCY ,")
                .Append("             (SELECT")
                ' RAT1 groups by TRNCURRENCY.CURRENCYID here. The join condition makes it equal to
                ' MSTASSETS.CURRENCYID, so the rate chosen for each currency and date matches the
                ' other function's.
                .Append("                 TRNCURRENCY.CURRENCYID,")
                .Append("                 TRNBALANCE.BALANCEDATE,")
                .Append("                 MAX(TRNCURRENCY.APPLICATIONDATE) as APPLICATIONDATE")
                .Append("             FROM")
                .Append("                 TRNBALANCE,")
                .Append("                 TRNCURRENCY,")
                .Append("                 MSTASSETS")
                .Append("             WHERE")
                .Append("                 TRNBALANCE.BALANCEDATE   >= #" & gstrFncFormatDateSql(SelectFromDate) & _
                                                                    "#    AND")
                .Append("                 TRNBALANCE.BALANCEDATE   <= #" & gstrFncFormatDateSql(SelectToDate) & _
                                                                    "#      AND")
                .Append("                 TRNBALANCE.ACCOUNTIDFROM  =  MSTASSETS.ACCOUNTID        AND")
                .Append("                 MSTASSETS.ASSETSKBN       =  10                         AND")
                .Append("                 MSTASSETS.CURRENCYID      =  TRNCURRENCY.CURRENCYID     AND")
                .Append("                 TRNBALANCE.BALANCEDATE   >= TRNCURRENCY.APPLICATIONDATE")

                .Append("             GROUP BY")
                .Append("                 TRNCURRENCY.CURRENCYID,")
                .Append("                 TRNBALANCE.BALANCEDATE")
                .Append("             ) as RAT1")
                .Append("         WHERE")
                .Append("             TRNCURRENCY.CURRENCYID = RAT1.CURRENCYID   AND")
                .Append("             TRNCURRENCY.APPLICATIONDATE = RAT1.APPLICATIONDATE")

                .Append("         ) AS RAT")


                .Append("     WHERE")
                .Append("         MSTASSETS.ACCOUNTID       =  MSTACCOUNT.ID           AND")
                ' Unlike Model_SelectBalanceSumList, Account 0 here always restricts balances to
                ' accounts with CHARTFLAG 1, whatever ChartFlag is. A nonzero Account filters by
                ' that account only.
                If (Account = 0) Then
                    .Append("     MSTACCOUNT.CHARTFLAG      =  1                       AND")
                Else
                    .Append("     TRNBALANCE.ACCOUNTIDFROM  =  " & Account & "         AND")
                End If

                .Append("         TRNBALANCE.ACCOUNTIDFROM  =  MSTASSETS.ACCOUNTID     AND")
                .Append("         MSTASSETS.ASSETSKBN       =  10                      AND")
                .Append("         TRNBALANCE.BALANCEDATE    =  RAT.BALANCEDATE         AND")
                .Append("         MSTASSETS.CURRENCYID      =  RAT.CURRENCYID")

                .Append("     ) as BLC RIGHT JOIN (SELECT")
                .Append("                              MSTITEM1.BALANCEKBN,")
                .Append("                              MSTITEM2.ITEM1ID,")
                .Append("                              MSTITEM2.ITEM2ID,")
                .Append("                              ITEM1NM,")
                .Append("                              ITEM2NM,")
                .Append("                              MSTITEM1.SHOWORDER")
                .Append("                          FROM")
                .Append("                              MSTITEM1,")
                .Append("                              MSTITEM2")
                .Append("                          WHERE")
                .Append("                              MSTITEM1.ID = MSTITEM2.ITEM1ID")
                ' With ChartFlag set, second-level items need CHARTFLAG 1, and their first-level
                ' item also needs it unless Item1ShowFlag is True. For example, a first-level item
                ' with CHARTFLAG 0 but charted children appears only when Item1ShowFlag is True.
                ' Without ChartFlag, no item filter applies.
                If (ChartFlag = True) Then
                    If (Item1ShowFlag = True) Then
                        .Append("                      AND MSTITEM2.CHARTFLAG = 1")
                    Else
                        .Append("                      AND MSTITEM1.CHARTFLAG = 1")
                        .Append("                      AND MSTITEM2.CHARTFLAG = 1")
                    End If
                End If
                .Append("                          ORDER BY")
                .Append("                              MSTITEM1.BALANCEKBN,")
                .Append("                              MSTITEM1.SHOWORDER,")
                .Append("                              MSTITEM2.SHOWORDER")
                .Append("                          ) as IT2 ON BLC.ITEM1ID = IT2.ITEM1ID and BLC.ITEM2ID = IT2.ITEM2ID")


                ' Each first-level group sums the converted balances of every second-level pair
                ' that passed the filters. A group with no balances still returns one row, with a
                ' NULL sum.
                .Append(" GROUP BY")
                .Append("     IT2.BALANCEKBN,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM1NM,")
                .Append("     IT2.SHOWORDER")

                .Append(" ORDER BY")
                .Append("     IT2.BALANCEKBN,")
                .Append("     SHOWORDER,")
                .Append("     IT2.ITEM1ID,")
                .Append("     IT2.ITEM1NM")

            End With

            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = strSelect.ToString
            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' Only four columns are read. Each row appends to all four lists, so index i describes
            ' the same first-level item in every list.
            Do While adoDataReader.Read()
                balanceSumListItem1.BalanceKbn.Add(adoDataReader.Item("BALANCEKBN"))
                balanceSumListItem1.Item1Id.Add(adoDataReader.Item("ITEM1ID"))
                balanceSumListItem1.Item1Name.Add(adoDataReader.Item("ITEM1NM"))
                If IsDBNull(adoDataReader.Item("SUMAMOUNT")) Then
                    balanceSumListItem1.Amount.Add(0)
                Else
                    balanceSumListItem1.Amount.Add(adoDataReader.Item("SUMAMOUNT"))
                End If
            Loop
            adoDataReader.Close()
            adoCommand.Dispose()

            ' Status 1 means no first-level item survived the item filters; items without balances
            ' still count as rows here.
            If balanceSumListItem1.Item1Id.Count = 0 Then
                balanceSumListItem1.Status = 1
            Else
                balanceSumListItem1.Status = 0
            End If

        Catch oExcept As Exception
            ' An exception returns Status 9 with any rows already appended left in the lists.
            Return balanceSumListItem1

        End Try

        Return balanceSumListItem1

    End Function

    '   
    '   OUTLINE     : MSTGOODSから最大IDと最大SHOWODERを取得
    '   ARGUMENT    : 
    '   RETURN      : TypeM_SelectMaxIdMstGoods
    '                 Id                : ID
    '                 Showorder         : 表示順
    '                 Status            : 0:成功  9:失敗
    '   CREATE      : 03.10.17
    '   UPDATE      : 
    '
    Public Function Model_SelectMaxIdMstGoods() As TypeM_SelectMaxIdMstGoods
        ' Reads MAX(ID) and MAX(SHOWORDER) in one aggregate query. Without GROUP BY, that query
        ' returns exactly one row even for an empty table. The two maxima are computed
        ' independently and can come from different rows.
        Dim adoCommand As OleDbCommand
        Dim adoDataReader As OleDbDataReader
        Dim strSelect As String
        Dim maxIdMstGoods As New TypeM_SelectMaxIdMstGoods

        adoCommand = New OleDbCommand

        maxIdMstGoods.Status = 9

        Try

            strSelect = "select MAX(ID) AS MAXID,MAX(SHOWORDER) AS MAXSHOWORDER from MSTGOODS"

            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = strSelect
            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            Do While adoDataReader.Read()
                ' An empty table yields NULL for both maxima, which become 0. For example, IDs 3
                ' and 7 give an Id of 7, and an empty table gives 0.
                If IsDBNull(adoDataReader.Item("MAXID")) Then
                    maxIdMstGoods.Id = 0
                Else
                    maxIdMstGoods.Id = adoDataReader.Item("MAXID")
                End If
                If IsDBNull(adoDataReader.Item("MAXSHOWORDER")) Then
                    maxIdMstGoods.Showorder = 0
                Else
                    maxIdMstGoods.Showorder = adoDataReader.Item("MAXSHOWORDER")
                End If
            Loop
            adoDataReader.Close()
            adoCommand.Dispose()

            ' There is no "no data" status here: an empty table still ends with Status 0 and both
            ' values 0.
            maxIdMstGoods.Status = 0

        Catch oExcept As Exception
            ' An exception leaves Status at 9 and Id and Showorder at whatever had been assigned
            ' before the error.
            Return maxIdMstGoods

        End Try

        Return maxIdMstGoods

    End Function

    '   
    '   OUTLINE     : MSTACCOUNTから最大IDと最大SHOWODERを取得
    '   ARGUMENT    : 
    '   RETURN      : TypeM_SelectMaxIdMstAccount
    '                 Id                : ID
    '                 Showorder         : 表示順
    '                 Status            : 0:成功  9:失敗
    '   CREATE      : 03.10.23
    '   UPDATE      : 
    '
    Public Function Model_SelectMaxIdMstAccount() As TypeM_SelectMaxIdMstAccount
        ' Runs the same one-row aggregate as Model_SelectMaxIdMstGoods against MSTACCOUNT. NULL
        ' maxima from an empty table are returned as 0.
        Dim adoCommand As OleDbCommand
        Dim adoDataReader As OleDbDataReader
        Dim strSelect As StringBuilder
        Dim maxIdMstAccount As New TypeM_SelectMaxIdMstAccount

        adoCommand = New OleDbCommand
        strSelect = New StringBuilder

        maxIdMstAccount.Status = 9

        Try

            With strSelect
                .Append(" select MAX(ID)        AS MAXID, ")
                .Append("        MAX(SHOWORDER) AS MAXSHOWORDER ")
                .Append(" from   MSTACCOUNT")
            End With

            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = strSelect.ToString
            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' The single aggregate row is read once; the NULL checks keep an empty table from
            ' assigning DBNull to the numeric fields.
            Do While adoDataReader.Read()
                If IsDBNull(adoDataReader.Item("MAXID")) Then
                    maxIdMstAccount.Id = 0
                Else
                    maxIdMstAccount.Id = adoDataReader.Item("MAXID")
                End If
                If IsDBNull(adoDataReader.Item("MAXSHOWORDER")) Then
                    maxIdMstAccount.Showorder = 0
                Else
                    maxIdMstAccount.Showorder = adoDataReader.Item("MAXSHOWORDER")
                End If
            Loop
            adoDataReader.Close()
            adoCommand.Dispose()

            ' Status becomes 0 whether or not MSTACCOUNT has rows, so callers cannot tell an empty
            ' table from one whose maxima are 0.
            maxIdMstAccount.Status = 0

        Catch oExcept As Exception
            ' On an exception the record returns with Status 9 and the exception goes no further.
            Return maxIdMstAccount

        End Try

        Return maxIdMstAccount

    End Function

    '   
    '   OUTLINE     : MSTASSETSから最大IDと最大SHOWODERを取得
    '   ARGUMENT    : 
    '   RETURN      : TypeM_SelectMaxIdMstAssets
    '                 Id                : ID
    '                 Showorder         : 表示順
    '                 Status            : 0:成功  9:失敗
    '   CREATE      : 03.10.29
    '   UPDATE      : 
    '
    Public Function Model_SelectMaxIdMstAssets() As TypeM_SelectMaxIdMstAssets
        ' Runs the same one-row aggregate against MSTASSETS, with the same NULL-to-0 handling and
        ' status rules as the other two max functions.
        Dim adoCommand As OleDbCommand
        Dim adoDataReader As OleDbDataReader
        Dim strSelect As StringBuilder
        Dim maxIdMstAssets As New TypeM_SelectMaxIdMstAssets

        adoCommand = New OleDbCommand
        strSelect = New StringBuilder

        maxIdMstAssets.Status = 9

        Try

            With strSelect
                .Append(" select MAX(ID)        AS MAXID,")
                .Append("        MAX(SHOWORDER) AS MAXSHOWORDER")
                .Append(" from   MSTASSETS")
            End With

            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = strSelect.ToString
            adoDataReader = adoCommand.ExecuteReader()
            adoCommand.Dispose()

            ' The loop body runs for the single aggregate row. Each maximum is tested for DBNull
            ' separately before being assigned.
            Do While adoDataReader.Read()
                If IsDBNull(adoDataReader.Item("MAXID")) Then
                    maxIdMstAssets.Id = 0
                Else
                    maxIdMstAssets.Id = adoDataReader.Item("MAXID")
                End If
                If IsDBNull(adoDataReader.Item("MAXSHOWORDER")) Then
                    maxIdMstAssets.Showorder = 0
                Else
                    maxIdMstAssets.Showorder = adoDataReader.Item("MAXSHOWORDER")
                End If
            Loop
            adoDataReader.Close()
            adoCommand.Dispose()

            ' As in the other max functions, success is reported even for an empty MSTASSETS, with
            ' both values 0.
            maxIdMstAssets.Status = 0

        Catch oExcept As Exception
            ' An exception returns the record with Status 9.
            Return maxIdMstAssets

        End Try

        Return maxIdMstAssets

    End Function

End Module
