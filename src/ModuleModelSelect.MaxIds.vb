' Runs read-only queries on the shared gadoConnection and gadoTransaction and packs each result
' into a small structure whose Status field reports the outcome. Most functions fetch the current
' maximum ID, and often the maximum show order, of one table, turning the NULL that MAX returns
' for an empty table into 0. The two name lookups return the ID for a given name. The two list
' functions copy every matching row into parallel ArrayLists. Every function presets Status to 9
' before its Try block and only changes it after the reader has been drained and closed, so any
' exception comes back as Status 9 rather than being thrown. Each call builds its own
' OleDbCommand, so the functions share no state beyond the connection and transaction, which must
' be usable for any call to succeed.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Text

Partial Module ModuleModelSelect

    ''' <summary>
    ''' Result of Model_SelectMaxIdMstShop. Id and ShowOrder hold the largest values in MSTSHOP, or
    ''' 0 when the table is empty, and are meaningful only when Status is 0.
    ''' </summary>
    Public Structure TypeM_SelectMaxIdMstShop
        Dim Id As Integer               'ID
        Dim ShowOrder As Integer        '表示順
        Dim Status As Integer           'ステータス - 0:正常終了　9:異常終了
    End Structure

    '****************************************************************************
    '*【モデル】ショップマスタ摘要テーブルの最大IDを取得
    '****************************************************************************
    Public Function Model_SelectMaxIdMstShop() As TypeM_SelectMaxIdMstShop

        Dim dbReader As OleDbDataReader     ' DataReader
        Dim sql As String                   ' SQL文
        Dim dbCommand As New OleDbCommand   ' DbCommand
        ' New on a structure just gives every field its default, so Id and ShowOrder start at 0
        ' and stay 0 if nothing is read.
        Dim retValue As New TypeM_SelectMaxIdMstShop

        ' Preset to failure so that every exit through the Catch block reports 9. It becomes 0
        ' only after the reader has been closed.
        retValue.Status = 9
        Try

            ' Without GROUP BY this aggregate returns exactly one row, even for an empty table, in
            ' which case both columns are NULL. For example, IDs 3 and 7 give MAXID 7, so the loop
            ' below runs once.
            sql = "select MAX(ID) AS MAXID,MAX(SHOWORDER) AS MAXSHOWORDER from MSTSHOP"
            ' OleDb requires the command to carry the pending transaction of its connection, or
            ' ExecuteReader throws. Running inside it also lets the query see rows written earlier
            ' in the same transaction.
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sql
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                ' NULL here means MSTSHOP had no rows, so 0 is reported. An empty table gives Id 0
                ' and ShowOrder 0.
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    ' CInt rounds a fractional value to the nearest even integer and throws on
                    ' values outside the Integer range. A throw lands in the Catch block and
                    ' returns Status 9.
                    retValue.Id = CInt(dbReader("MAXID"))
                End If
                If IsDBNull(dbReader("MAXSHOWORDER")) = True Then
                    retValue.ShowOrder = 0
                Else
                    retValue.ShowOrder = CInt(dbReader("MAXSHOWORDER"))
                End If
            Loop

            ' The reader is closed before Status is set to 0, so a failure while closing also
            ' leaves Status at 9.
            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxIdMstShop = retValue

        Catch ex As Exception
            ' Returns the partly filled structure with Status still 9. The exception itself is
            ' discarded, so callers learn of failure only through Status.
            Model_SelectMaxIdMstShop = retValue
        End Try
    End Function

    ''' <summary>
    ''' Result of Model_SelectMaxIdMstItem1, laid out like the shop result except that the
    ''' show-order field is spelled Showorder.
    ''' </summary>
    Public Structure TypeM_SelectMaxIdMstItem1
        Dim Id As Integer            'ID
        Dim Showorder As Integer     '表示順
        Dim Status As Integer        'ステータス - 0:正常終了　9:異常終了
    End Structure
    '****************************************************************************
    '*【モデル】品目マスタ摘要テーブルの最大IDを取得
    '****************************************************************************
    Public Function Model_SelectMaxIdMstItem1() As TypeM_SelectMaxIdMstItem1

        Dim dbReader As OleDbDataReader     ' DataReader
        Dim sql As String                   ' SQL文
        Dim dbCommand As New OleDbCommand   ' DbCommand
        Dim retValue As New TypeM_SelectMaxIdMstItem1

        retValue.Status = 9
        Try

            ' The same single-row aggregate as the shop query, run over MSTITEM1. An empty table
            ' yields NULLs, which are turned into 0 below.
            sql = "select MAX(ID) AS MAXID,MAX(SHOWORDER) AS MAXSHOWORDER from MSTITEM1"
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sql
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    retValue.Id = CInt(dbReader("MAXID"))
                End If
                If IsDBNull(dbReader("MAXSHOWORDER")) = True Then
                    retValue.Showorder = 0
                Else
                    retValue.Showorder = CInt(dbReader("MAXSHOWORDER"))
                End If
            Loop

            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxIdMstItem1 = retValue

        Catch ex As Exception
            Model_SelectMaxIdMstItem1 = retValue
        End Try
    End Function

    '****************************************************************************
    'システム摘要マスタ品目テーブル（Item2Info）
    '****************************************************************************
    Public Structure TypeM_SelectMaxIdMstItem2
        ''' <summary>
        ''' These fields hold maxima over all of MSTITEM2, regardless of ITEM1ID. Compare
        ''' TypeM_SelectMaxItem2IdMstItem2, which works within one ITEM1ID.
        ''' </summary>
        Dim Id As Integer            'ID
        Dim Showorder As Integer     '表示順
        Dim Status As Integer        'ステータス - 0:正常終了　9:異常終了
    End Structure
    '****************************************************************************
    '*【モデル】システム摘要マスタ品目テーブル（Item2Info）の最大IDを取得
    '****************************************************************************
    Public Function Model_SelectMaxIdMstItem2() As TypeM_SelectMaxIdMstItem2

        Dim dbReader As OleDbDataReader     ' DataReader
        Dim sql As String                   ' SQL文
        Dim dbCommand As New OleDbCommand   ' DbCommand
        Dim retValue As New TypeM_SelectMaxIdMstItem2

        retValue.Status = 9
        Try

            ' Takes the maximum of the ID column, not ITEM2ID, across every row of MSTITEM2, so
            ' the result is table-wide.
            sql = "select MAX(ID) AS MAXID,MAX(SHOWORDER) AS MAXSHOWORDER from MSTITEM2"
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sql
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    retValue.Id = CInt(dbReader("MAXID"))
                End If
                If IsDBNull(dbReader("MAXSHOWORDER")) = True Then
                    retValue.Showorder = 0
                Else
                    retValue.Showorder = CInt(dbReader("MAXSHOWORDER"))
                End If
            Loop

            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxIdMstItem2 = retValue

        Catch ex As Exception
            Model_SelectMaxIdMstItem2 = retValue
        End Try
    End Function

    ''' <summary>
    ''' Result of Model_SelectMaxItem2IdMstItem2. Id holds the largest ITEM2ID under one ITEM1ID,
    ''' and ShowOrderby holds the largest show order within that same group.
    ''' </summary>
    Public Structure TypeM_SelectMaxItem2IdMstItem2
        Dim Id As Integer              'ID
        Dim ShowOrderby As Integer     '表示順
        Dim Status As Integer          'ステータス - 0:正常終了　9:異常終了
    End Structure
    '****************************************************************************
    '  【モデル】システム摘要マスタ品目テーブル（Item2Info）から指定された
    '            品目１IDで最大のID及び、表示順の最大を取得する
    '****************************************************************************
    Public Function Model_SelectMaxItem2IdMstItem2(ByVal Item1Id As Integer) As TypeM_SelectMaxItem2IdMstItem2

        Dim dbReader As OleDbDataReader     ' DataReader
        Dim sql As String                   ' SQL文
        Dim dbCommand As New OleDbCommand   ' DbCommand
        Dim retValue As New TypeM_SelectMaxItem2IdMstItem2

        retValue.Status = 9
        Try
            ' Item1Id is an Integer, so concatenation only inserts its decimal digits, for example
            ' 5 gives " where ITEM1ID = 5". If the rows for ITEM1ID 5 have ITEM2ID 1, 2 and 4,
            ' MAXID is 4. If no row has ITEM1ID 5, both columns come back NULL and are reported as
            ' 0.
            sql = "select MAX(ITEM2ID) AS MAXID, MAX(SHOWORDER) AS MAXORDER" & " from MSTITEM2" & " where ITEM1ID = " & Item1Id
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sql
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    retValue.Id = CInt(dbReader("MAXID"))
                End If
                ' The show-order alias here is MAXORDER, not the MAXSHOWORDER used by the other
                ' max queries, so the SQL text and this reader key must change together.
                If IsDBNull(dbReader("MAXORDER")) = True Then
                    retValue.ShowOrderby = 0
                Else
                    retValue.ShowOrderby = CInt(dbReader("MAXORDER"))
                End If
            Loop

            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxItem2IdMstItem2 = retValue

        Catch ex As Exception
            Model_SelectMaxItem2IdMstItem2 = retValue
        End Try
    End Function

    ''' <summary>
    ''' Result of Model_SelectMaxIdTrnAutoInput. Id is taken from the AUTOINPUTID column rather than
    ''' an ID column.
    ''' </summary>
    Public Structure TypeM_SelectMaxIdTrnAutoInput
        Dim Id As Integer               'ID
        Dim Showorder As Integer        '表示順
        Dim Status As Integer           'ステータス - 0:正常終了　9:異常終了
    End Structure
    '****************************************************************************
    '*【モデル】自動入力トラン（TrnAutoInput）の最大IDを取得
    '****************************************************************************
    Public Function Model_SelectMaxIdTrnAutoInput() As TypeM_SelectMaxIdTrnAutoInput

        Dim dbReader As OleDbDataReader         ' DataReader
        Dim dbCommand As New OleDbCommand       ' DbCommand
        Dim sb As New StringBuilder
        Dim retValue As New TypeM_SelectMaxIdTrnAutoInput

        retValue.Status = 9
        Try

            ' Each fragment carries its own leading or trailing space, which keeps the words apart
            ' in the final text. Dropping one would merge tokens such as MAXSHOWORDER and from.
            With sb
                '自動入力ID
                .Append(" select MAX(AUTOINPUTID) AS MAXID,")
                '表示順
                .Append("        MAX(SHOWORDER)   AS MAXSHOWORDER ")

                .Append(" from   TRNAUTOINPUT")
            End With

            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sb.ToString
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定 
            Do Until dbReader.Read = False
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    retValue.Id = CInt(dbReader("MAXID"))
                End If
                If IsDBNull(dbReader("MAXSHOWORDER")) = True Then
                    retValue.Showorder = 0
                Else
                    retValue.Showorder = CInt(dbReader("MAXSHOWORDER"))
                End If
            Loop

            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxIdTrnAutoInput = retValue

        Catch ex As Exception
            Model_SelectMaxIdTrnAutoInput = retValue
        End Try
    End Function

    ''' <summary>
    ''' Result of Model_SelectMaxIdTrnAutoInputMove. Id comes from the AUTOINPUTMOVEID column.
    ''' </summary>
    Public Structure TypeM_SelectMaxIdTrnAutoInputMove
        Dim Id As Integer               'ID
        Dim Showorder As Integer        '表示順
        Dim Status As Integer           'ステータス - 0:正常終了　9:異常終了
    End Structure
    '****************************************************************************
    '*【モデル】自動繰越トラン（TrnAutoInputMove）の最大IDを取得
    '****************************************************************************
    Public Function Model_SelectMaxIdTrnAutoInputMove() As TypeM_SelectMaxIdTrnAutoInputMove

        Dim dbReader As OleDbDataReader       ' DataReader
        Dim dbCommand As New OleDbCommand     ' DbCommand
        Dim sb As New StringBuilder
        Dim retValue As New TypeM_SelectMaxIdTrnAutoInputMove

        retValue.Status = 9
        Try

            ' Same shape as the TRNAUTOINPUT query. The show-order fragment has no trailing space,
            ' so the separation relies on " from" starting with one.
            With sb
                '自動入力ID
                .Append(" select MAX(AUTOINPUTMOVEID) AS MAXID,")
                '表示順
                .Append("        MAX(SHOWORDER)       AS MAXSHOWORDER")

                .Append(" from   TRNAUTOINPUTMOVE")
            End With

            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sb.ToString
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    retValue.Id = CInt(dbReader("MAXID"))
                End If
                If IsDBNull(dbReader("MAXSHOWORDER")) = True Then
                    retValue.Showorder = 0
                Else
                    retValue.Showorder = CInt(dbReader("MAXSHOWORDER"))
                End If
            Loop

            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxIdTrnAutoInputMove = retValue

        Catch ex As Exception
            Model_SelectMaxIdTrnAutoInputMove = retValue
        End Try
    End Function


    ''' <summary>
    ''' Only an ID maximum is returned for TRNCALENDAR, with no show order.
    ''' </summary>
    Public Structure TypeM_SelectMaxIdTrnCalendar
        Dim Id As Integer    'ID
        Dim Status As Integer            'ステータス - 0:正常終了　9:異常終了
    End Structure
    '****************************************************************************
    '(トランザクション（TrnCalendar）)[カレンダ]の最大IDを取得する
    '****************************************************************************
    Public Function Model_SelectMaxIdTrnCalendar() As TypeM_SelectMaxIdTrnCalendar
        Dim dbReader As OleDbDataReader
        Dim sql As String
        Dim dbCommand As New OleDbCommand
        Dim retValue As New TypeM_SelectMaxIdTrnCalendar

        retValue.Status = 9
        Try

            ' A single-row aggregate, so an empty TRNCALENDAR gives NULL and therefore Id 0.
            sql = "select MAX(ID) AS MAXID from TRNCALENDAR"
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sql
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    ' No CInt here. With Option Strict Off the object is converted implicitly to
                    ' Integer, which also throws for a value that does not fit and so ends in
                    ' Status 9.
                    retValue.Id = dbReader("MAXID")
                End If
            Loop
            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxIdTrnCalendar = retValue

        Catch ex As Exception
            Model_SelectMaxIdTrnCalendar = retValue
        End Try
    End Function


    ''' <summary>
    ''' Result of Model_SelectGoodsNameSelect. Status 1 means no usable goods row matched, and the
    ''' three Decimal amounts are filled only when a row with a non-null ID is read.
    ''' </summary>
    Public Structure TypeM_SelectGoodsNameSelect
        Dim Id As Integer               'ID
        Dim HighAmount As Decimal       '上限数量
        Dim BottomAmount As Decimal     '下限数量
        Dim Amount As Decimal           '数量
        Dim Status As Integer           'ステータス - 0:正常終了　1:対象データなし　9:異常終了
    End Structure
    '****************************************************************************
    '(マスタデータ（MstGoods）)[商品マスタ]対象の名称を取得する
    '****************************************************************************
    Public Function Model_SelectGoodsNameSelect(ByVal Item1Id As Integer, ByVal Item2Id As Integer, ByVal Name As String) As TypeM_SelectGoodsNameSelect
        Dim dbReader As OleDbDataReader
        Dim dbCommand As New OleDbCommand
        Dim sb As New StringBuilder
        Dim retValue As New TypeM_SelectGoodsNameSelect

        retValue.Status = 9
        ' In Visual Basic a Nothing string also compares equal to "". Either way the query is
        ' skipped and the function returns Status 0 with Id 0, not the not-found Status 1.
        If Name = "" Then
            retValue.Status = 0
            retValue.Id = 0
            Model_SelectGoodsNameSelect = retValue
            Exit Function
        End If

        Try
            With sb
                ' The name is bound through the ? placeholder, while the two integer IDs are
                ' written into the text as digits. For example, Item1Id 2 and Item2Id 7 give "and
                ' ITEM1ID = 2 and ITEM2ID = 7".
                .Append(" select ID,HIGHAMOUNT,BOTTOMAMOUNT,AMOUNT")
                .Append(" from   MSTGOODS")
                .Append(" where  GOODSNM = ?")
                .Append("   and  ITEM1ID = " & Item1Id)
                .Append("   and  ITEM2ID = " & Item2Id)
            End With

            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sb.ToString
            ' OleDb binds parameters by position, not by name, so this value fills the only ? in
            ' the text. Adding another ? before it would shift the binding.
            dbCommand.Parameters.AddWithValue("@GOODSNM", Name)
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' When no row matches, the Else branch reports Status 1 with Id 0.
            If dbReader.HasRows = True Then
                ' There is no ORDER BY, so if several goods share the name and both item IDs, the
                ' fields come from whichever row the database returns last.
                Do Until dbReader.Read = False
                    If IsDBNull(dbReader("ID")) = True Then
                        retValue.Id = 0
                        retValue.Status = 1
                    Else
                        retValue.Id = CInt(dbReader("ID"))
                        ' CDec throws on a NULL amount column, which sends control to the Catch
                        ' block.
                        retValue.HighAmount = CDec(dbReader("HIGHAMOUNT"))
                        retValue.BottomAmount = CDec(dbReader("BOTTOMAMOUNT"))
                        retValue.Amount = CDec(dbReader("AMOUNT"))
                        retValue.Status = 0
                    End If
                Loop
            Else
                retValue.Id = 0
                retValue.Status = 1
            End If
            dbReader.Close()
            dbCommand.Dispose()
            Model_SelectGoodsNameSelect = retValue

        Catch ex As Exception
            ' dbReader is still Nothing when the failure happens before ExecuteReader returns,
            ' hence the check before closing.
            If dbReader IsNot Nothing Then dbReader.Close()
            Model_SelectGoodsNameSelect = retValue
        End Try
    End Function


    ''' <summary>
    ''' Result of Model_SelectShopNameSelect. Id is the shop whose SHOPNM equals the given name, and
    ''' Status is 1 when none does.
    ''' </summary>
    Public Structure TypeM_SelectShopNameSelect
        Dim Id As Integer                  'ID
        Dim Status As Integer           'ステータス - 0:正常終了　1:対象データなし　9:異常終了
    End Structure
    '****************************************************************************
    '(マスタデータ（MstShop）)[ショップマスタ]の名称対象を取得する
    '****************************************************************************
    Public Function Model_SelectShopNameSelect(ByVal Name As String) As TypeM_SelectShopNameSelect
        Dim dbReader As OleDbDataReader
        Dim sql As String
        Dim dbCommand As New OleDbCommand
        Dim retValue As New TypeM_SelectShopNameSelect

        retValue.Status = 9
        ' As in the goods lookup, an empty or Nothing name returns Status 0 with Id 0 and never
        ' queries the database.
        If Name = "" Then
            retValue.Status = 0
            retValue.Id = 0
            Model_SelectShopNameSelect = retValue
            Exit Function
        End If

        Try

            ' The match is equality on SHOPNM through the positional ? parameter. With duplicate
            ' names, the last row read supplies Id.
            sql = "select ID from MSTSHOP where SHOPNM = ?"
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sql
            dbCommand.Parameters.AddWithValue("@SHOPNM", Name)
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            If dbReader.HasRows = True Then
                Do Until dbReader.Read = False
                    ' A row with a NULL ID counts as not found, the same as having no row at all.
                    If IsDBNull(dbReader("ID")) = True Then
                        retValue.Id = 0
                        retValue.Status = 1
                    Else
                        retValue.Id = CInt(dbReader("ID"))
                        retValue.Status = 0
                    End If
                Loop
            Else
                retValue.Id = 0
                retValue.Status = 1
            End If
            dbReader.Close()
            dbCommand.Dispose()
            Model_SelectShopNameSelect = retValue

        Catch ex As Exception
            Model_SelectShopNameSelect = retValue
        End Try
    End Function


    ''' <summary>
    ''' Result of Model_SelectMaxIdTrnBalance. Like the calendar result, it carries only an ID
    ''' maximum.
    ''' </summary>
    Public Structure TypeM_SelectMaxIdTrnBalance
        Dim Id As Integer    'ID
        Dim Status As Integer            'ステータス - 0:正常終了　9:異常終了
    End Structure
    '****************************************************************************
    '(トランザクション（TrnBalance）)[残高]の最大IDを取得する
    '****************************************************************************
    Public Function Model_SelectMaxIdTrnBalance() As TypeM_SelectMaxIdTrnBalance
        Dim dbReader As OleDbDataReader
        Dim sql As String
        Dim dbCommand As New OleDbCommand
        Dim retValue As New TypeM_SelectMaxIdTrnBalance

        retValue.Status = 9
        Try

            sql = "select MAX(ID) AS MAXID from TRNBALANCE"
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sql
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                If IsDBNull(dbReader("MAXID")) = True Then
                    retValue.Id = 0
                Else
                    ' Relies on the same implicit Option Strict Off conversion as the calendar
                    ' query.
                    retValue.Id = dbReader("MAXID")
                End If
            Loop
            dbReader.Close()
            dbCommand.Dispose()
            retValue.Status = 0
            Model_SelectMaxIdTrnBalance = retValue

        Catch ex As Exception
            Model_SelectMaxIdTrnBalance = retValue
        End Try
    End Function

    ''' <summary>
    ''' Result of Model_SelectAccountList. The ArrayLists are parallel, so index i in each list
    ''' describes the same joined row. After a successful call all the lists have the same length.
    ''' </summary>
    Public Structure TypeM_SelectAccountList
        'IdList
        Dim Id As System.Collections.ArrayList
        '勘定名称
        Dim AccountName As System.Collections.ArrayList
        '預金種類名称
        Dim AssetsName As System.Collections.ArrayList
        '通貨ID
        Dim CurrencyId As System.Collections.ArrayList
        '勘定科目
        Dim AccountKbn As System.Collections.ArrayList


        '締日
        Dim CloseDay As System.Collections.ArrayList
        '引落月区分
        Dim DebitMonth As System.Collections.ArrayList
        '引落日
        Dim DebitDay As System.Collections.ArrayList
        '休日対応区分
        Dim HolidayKbn As System.Collections.ArrayList
        '自動入力区分
        Dim AutoInputKbn As System.Collections.ArrayList
        'チャート表示
        Dim ChartFlag As System.Collections.ArrayList

        '処理結果状態
        Dim Status As Integer

    End Structure

    '****************************************************************************
    'リストの取得
    '****************************************************************************
    '　既存口座一覧画面データ取得処理
    '　引　数：なし
    '****************************************************************************
    Public Function Model_SelectAccountList() As TypeM_SelectAccountList

        Dim dbReader As OleDbDataReader
        Dim dbCommand As New OleDbCommand
        Dim sb As New StringBuilder
        Dim retValue As New TypeM_SelectAccountList

        'リストの初期化
        retValue.Id = New Collections.ArrayList
        retValue.AccountName = New Collections.ArrayList
        retValue.AssetsName = New Collections.ArrayList
        retValue.CurrencyId = New Collections.ArrayList
        retValue.AccountKbn = New Collections.ArrayList
        retValue.CloseDay = New Collections.ArrayList
        retValue.DebitMonth = New Collections.ArrayList
        retValue.DebitDay = New Collections.ArrayList
        retValue.HolidayKbn = New Collections.ArrayList
        retValue.AutoInputKbn = New Collections.ArrayList
        retValue.ChartFlag = New Collections.ArrayList

        'ステータスに例外をセットしておく
        retValue.Status = 9

        ' All the lists were created above, before this Try, so a caller gets empty lists rather
        ' than Nothing even when Status is 1 or 9.
        Try
            '-----------------------
            '[勘定マスタ].[勘定科目 ID]
            '[勘定マスタ].[勘定科目名]
            '[預金種類マスタ].[預金種類名]
            '[預金種類マスタ].[通貨ID]
            '[預金種類マスタ].[締日]
            '[預金種類マスタ].[引落日]
            '[預金種類マスタ].[休日対応区分]
            '[勘定マスタ].[勘定科目 区分]        
            With sb
                ' Joins each account to its MSTASSETS rows through ACCOUNTID and keeps only rows
                ' whose ASSETSKBN is 10. An account with several such rows appears once per row,
                ' and an account with none is left out.
                .Append(" select   MSTACCOUNT.ID          ,")
                .Append("          MSTACCOUNT.ACCOUNTNM   ,")
                .Append("          MSTASSETS.ASSETSNM     ,")
                .Append("          MSTASSETS.CURRENCYID   ,")
                .Append("          MSTASSETS.CLOSEDAY     ,")
                .Append("          MSTASSETS.DEBITMONTH   ,")
                .Append("          MSTASSETS.DEBITDAY     ,")
                .Append("          MSTASSETS.HOLIDAYKBN   ,")
                .Append("          MSTASSETS.AUTOINPUTKBN ,")
                .Append("          MSTACCOUNT.ACCOUNTKBN  ,")
                .Append("          MSTACCOUNT.CHARTFLAG    ")
                .Append(" from     MSTACCOUNT,")
                .Append("          MSTASSETS")
                .Append(" where    MSTACCOUNT.ID       = MSTASSETS.ACCOUNTID")
                .Append("   and    MSTASSETS.ASSETSKBN = 10")
                ' Rows arrive in MSTACCOUNT.SHOWORDER order, which becomes the index order of
                ' every list below.
                .Append(" order by MSTACCOUNT.SHOWORDER")
            End With
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sb.ToString
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                ' Values are stored as the raw objects from the reader, so a NULL column becomes
                ' DBNull.Value in the list and callers must convert types themselves.
                retValue.Id.Add(dbReader("ID"))
                retValue.AccountName.Add(dbReader("ACCOUNTNM"))
                retValue.AssetsName.Add(dbReader("ASSETSNM"))
                retValue.CurrencyId.Add(dbReader("CURRENCYID"))
                retValue.AccountKbn.Add(dbReader("ACCOUNTKBN"))
                retValue.CloseDay.Add(dbReader("CLOSEDAY"))
                retValue.DebitMonth.Add(dbReader("DEBITMONTH"))
                retValue.DebitDay.Add(dbReader("DEBITDAY"))
                retValue.HolidayKbn.Add(dbReader("HOLIDAYKBN"))
                retValue.AutoInputKbn.Add(dbReader("AUTOINPUTKBN"))
                retValue.ChartFlag.Add(dbReader("CHARTFLAG"))
            Loop

            'リソースの解放
            dbReader.Close()
            dbCommand.Dispose()

            '取得件数の確認
            If retValue.Id.Count() = 0 Then
                '取得件数:0件
                retValue.Status = 1
                ' Zero rows is reported as Status 1 with empty lists, which is distinct from the
                ' failure Status 9.
                Model_SelectAccountList = retValue
                Exit Function
            End If

            '正常終了
            retValue.Status = 0

            Model_SelectAccountList = retValue

        Catch ex As Exception
            ' On failure the lists may already hold the rows read before the exception, and the
            ' last of those rows may be only partly added.
            Model_SelectAccountList = retValue
        End Try

    End Function

    ''' <summary>
    ''' Result of Model_SelectMstGeneralList, built as parallel lists like the account list, so
    ''' index i of each list is one MSTGENERAL row.
    ''' </summary>
    Public Structure TypeM_SelectMstGeneralList
        ' ID
        Dim Id As System.Collections.ArrayList
        ' 名称
        Dim Name As System.Collections.ArrayList
        ' データN1
        Dim Number1 As System.Collections.ArrayList
        ' データN2
        Dim Number2 As System.Collections.ArrayList
        ' データN3
        Dim Number3 As System.Collections.ArrayList
        ' データS1
        Dim String1 As System.Collections.ArrayList
        ' データS2
        Dim String2 As System.Collections.ArrayList
        ' データS3
        Dim String3 As System.Collections.ArrayList

        '処理結果状態 (0:正常終了 / 1:対象データなし / 9:異常終了)
        Dim Status As Integer
    End Structure

    '****************************************************************************
    ' (マスタデータ(MstGeneral))汎用マスタ対象を取得する
    '****************************************************************************

    Public Function Model_SelectMstGeneralList(ByVal GeneralCode As String) As TypeM_SelectMstGeneralList

        Dim dbReader As OleDbDataReader
        Dim dbCommand As New OleDbCommand
        Dim sb As New StringBuilder
        Dim retValue As New TypeM_SelectMstGeneralList

        'リストの初期化
        retValue.Id = New Collections.ArrayList
        retValue.Name = New Collections.ArrayList
        retValue.Number1 = New Collections.ArrayList
        retValue.Number2 = New Collections.ArrayList
        retValue.Number3 = New Collections.ArrayList
        retValue.String1 = New Collections.ArrayList
        retValue.String2 = New Collections.ArrayList
        retValue.String3 = New Collections.ArrayList

        'ステータスに例外をセットしておく
        retValue.Status = 9

        Try
            With sb
                ' select * is read by column name below, so the loop depends on KBNID, KBNNM and
                ' DATAN1 to DATAS3 existing in MSTGENERAL.
                .Append(" select   *")
                .Append(" from     MSTGENERAL")
                .Append(" where    GENERALCODE = ?")
                ' Ordering by SHOWORDER and then KBNID fixes the list order even when two rows
                ' share a show order. For example, rows (1, 30), (2, 5) and (1, 20) come back as
                ' (1, 20), (1, 30), (2, 5).
                .Append(" order by SHOWORDER,KBNID")
            End With
            dbCommand.Transaction = gadoTransaction
            dbCommand.Connection = gadoConnection
            dbCommand.CommandText = sb.ToString
            ' If maps a Nothing code to "", so the parameter always carries a string, and a
            ' Nothing code then matches only rows whose GENERALCODE is "". OleDb binds it to the
            ' single ? by position.
            dbCommand.Parameters.AddWithValue("@GENERALCODE", If(GeneralCode, ""))
            dbReader = dbCommand.ExecuteReader()
            dbCommand.Dispose()

            ' 取得データの設定
            Do Until dbReader.Read = False
                ' Id is filled from KBNID, not a table ID column, and any DBNull values are kept
                ' as they are.
                retValue.Id.Add(dbReader("KBNID"))
                retValue.Name.Add(dbReader("KBNNM"))
                retValue.Number1.Add(dbReader("DATAN1"))
                retValue.Number2.Add(dbReader("DATAN2"))
                retValue.Number3.Add(dbReader("DATAN3"))
                retValue.String1.Add(dbReader("DATAS1"))
                retValue.String2.Add(dbReader("DATAS2"))
                retValue.String3.Add(dbReader("DATAS3"))
            Loop

            'リソースの解放
            dbReader.Close()
            dbCommand.Dispose()

            '取得件数の確認
            If retValue.Id.Count() = 0 Then
                '取得件数:0件
                retValue.Status = 1
                ' No rows for the code is reported as Status 1 with empty lists, not as an error.
                Model_SelectMstGeneralList = retValue
                Exit Function
            End If
            '正常終了
            retValue.Status = 0

            Model_SelectMstGeneralList = retValue

        Catch ex As Exception
            ' Any exception ends here with Status 9, and the lists hold whatever rows were added
            ' before it.
            Model_SelectMstGeneralList = retValue
        End Try
    End Function

End Module
