''' <summary>
''' Writes edited rows back to the application's database: each function takes a few scalar
''' arguments or one of the structures declared here, builds one UPDATE statement by concatenating
''' their values into SQL text, and runs it on the shared gadoConnection inside the shared
''' gadoTransaction. Every function follows the same protocol: Result.Status starts at 9, any
''' exception while building or executing the statement is caught and returned with Status still 9,
''' and only a completed ExecuteNonQuery sets Status to 0. The connection and transaction must
''' already be open before any call, and commit or rollback is left to the caller, so several
''' updates can form one unit of work. Text values pass through gstrFncReplaceString and dates
''' through gstrFncFormatDateSql before being embedded.
''' </summary>
Module ModuleModelUpdate

    ''' <summary>
    ''' Full row image for Model_UpdateMstItem1: Id selects the MSTITEM1 row and every other field
    ''' overwrites a column, so the caller must fill all of them, including Expand and ChartFlag,
    ''' not only the fields that changed.
    ''' </summary>
    Public Structure TypeM_UpdateMstItem1
        Dim Id As Integer
        Dim Item1Name As String       '項目1名
        Dim BalanceKbn As Integer     '収支区分(0:収入  9:支出)
        Dim ShowOrder As Integer      '表示順
        Dim Expand As Integer         '展開BIT(0:閉じる 1:展開)
        Dim Comment As String         'コメント
        Dim ChartFlag As Integer      'グラフ対象フラグ(1:グラフ対象 0:対象外)
    End Structure

    ''' <summary>
    ''' Key and value for Model_UpdateMstItem1_ChartFlag, which touches only CHARTFLAG and leaves
    ''' the name, order, expand state and comment of the row as stored.
    ''' </summary>
    Public Structure TypeM_UpdateMstItem1_ChartFlag
        Dim Id As Integer
        Dim ChartFlag As Integer
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateMstItem2. Only Id goes into the where clause; Item1Id and Item2Id are
    ''' ordinary SET columns, so changing them rewrites those columns on the row chosen by Id.
    ''' </summary>
    Public Structure TypeM_UpdateMstItem2
        Dim Id As Integer
        Dim Item1Id As Integer
        Dim Item2Id As Integer
        Dim Item2Name As String       '項目2名
        ''' <summary>
        ''' Stored in the MSTITEM2 column named ACCOUNT, the same column that
        ''' Model_UpdateItem2AccountName matches against.
        ''' </summary>
        Dim AccountId As Integer      '勘定科目
        Dim ShowOrder As Integer      '表示順
        Dim Comment As String         'コメント
        Dim ChartFlag As Integer      'グラフ対象フラグ(1:グラフ対象 0:対象外)
    End Structure

    ''' <summary>
    ''' Key and value for Model_UpdateMstItem2_ChartFlag, which changes CHARTFLAG alone on the
    ''' MSTITEM2 row with this Id.
    ''' </summary>
    Public Structure TypeM_UpdateMstItem2_ChartFlag
        Dim Id As Integer
        Dim ChartFlag As Integer
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateMstAccount; all six data fields are written to the MSTACCOUNT row
    ''' chosen by Id, so a partly filled structure stores zeros or defaults for the fields left
    ''' unset.
    ''' </summary>
    Public Structure TypeM_UpdateMstAccount
        Dim Id As Integer
        Dim AccountName As String     '勘定科目名
        Dim AccountKbn As Integer     '勘定科目区分(1:収入  2:支出)
        Dim ShowKbn As Integer        '表示区分(0:非表示 1:表示)
        Dim ShowOrder As Integer      '表示順
        Dim Comment As String         'コメント
        Dim ChartFlag As Integer      'グラフ対象フラグ(1:グラフ対象 0:対象外)
    End Structure

    ''' <summary>
    ''' Key and value for Model_UpdateMstAccount_ChartFlag; only CHARTFLAG of the matching
    ''' MSTACCOUNT row changes.
    ''' </summary>
    Public Structure TypeM_UpdateMstAccount_ChartFlag
        Dim Id As Integer
        Dim ChartFlag As Integer
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateMstShop; Name is written to the SHOPNM column and Id is the row key.
    ''' </summary>
    Public Structure TypeM_UpdateMstShop
        Dim Id As Integer
        Dim Name As String            '小売店名
        Dim ShowOrder As Integer      '表示順
        Dim Comment As String         'コメント
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateMstAssets. Every field except Id is written and Id is the key;
    ''' AssetsKbn is stored exactly as passed, because the update does not derive it from
    ''' CurrencyId.
    ''' </summary>
    Public Structure TypeM_UpdateMstAssets
        Dim Id As Integer
        Dim AccountId As Integer       '勘定科目ID
        Dim AssetsName As String       '資産名
        Dim AssetsKbn As Integer       '資産区分(CurrencyId <> 0 ? 1:外貨預金 : 0:マルチ科目)
        Dim CurrencyId As Integer      '通貨ID
        Dim Quantity As Decimal        '数量
        Dim Amount As Decimal          '金額
        Dim StockCode As String        '証券コード(報告者のみ)
        Dim ShowKbn As Integer         '表示区分(閉じる／展開)
        Dim ShowOrder As Integer       '表示順
        Dim CloseDay As Integer        '締日(区分なし)
        Dim DebitAccountID As Integer
        Dim DebitMonth As Integer      'デビット月
        Dim DebitDay As Integer        'デビット日
        Dim HolidayKbn As Integer      '土日祝日区分(1:翌日 0:自動入力日)
        Dim AutoInputKbn As Integer    '自動入力発生区分(0:自動入力 1:手入力)
        Dim Comment As String          'コメント
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateTrnAutoInput; AutoInputId is the key, and the date, item, goods, shop,
    ''' money, account, cycle and Month1 to Month12 values overwrite columns of that TRNAUTOINPUT
    ''' row.
    ''' </summary>
    Public Structure TypeM_UpdateTrnAutoInput
        Dim AutoInputId As Integer   '自動入力ID
        Dim NextDate As Date         '自動実行日
        Dim Item1Id As Integer       '項目1
        Dim Item2Id As Integer       '項目2
        Dim GoodsId As Integer       '商品ID
        Dim ShopId As Integer        '小売店ID
        Dim Amount As Decimal        '金額
        Dim Quantity As Decimal      '数量
        Dim Price As Decimal         '単価
        Dim Comment As String        'コメント
        Dim AccountIdFrom As Integer '勘定科目ID 発生元
        Dim AccountIdTo As Integer   '勘定科目ID 発生先
        Dim CycleKbn As Integer      '周期区分(1:毎週  2:毎月  3:月末)
        Dim HolidayKbn As Integer    '土日祝日区分(1:翌日 0:自動入力日)
        ''' <summary>
        ''' Month1 to Month12 map one to one onto the columns MONTH1 to MONTH12; each is written as
        ''' the integer passed, and nothing in this module limits them to 0 or 1.
        ''' </summary>
        Dim Month1 As Integer        'N月自動入力区分(0:発生しない 1:発生する)
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim Month4 As Integer
        Dim Month5 As Integer
        Dim Month6 As Integer
        Dim Month7 As Integer
        Dim Month8 As Integer
        Dim Month9 As Integer
        Dim Month0 As Integer
        Dim Month10 As Integer
        Dim Month11 As Integer
        Dim Month12 As Integer
        Dim ShowOrder As Integer     '表示順
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateTrnAutoInputMove; it carries two amounts, AmountFrom and AmountTo,
    ''' instead of one Amount, and has no item, goods or shop ids.
    ''' </summary>
    Public Structure TypeM_UpdateTrnAutoInputMove
        Dim AutoInputMoveId As Integer   '自動入力振替ID
        Dim NextDate As Date         '自動実行日
        Dim AmountFrom As Decimal    '金額(元)
        Dim AmountTo As Decimal      '金額(先)
        Dim Quantity As Decimal      '数量
        Dim Price As Decimal         '単価
        Dim Comment As String        'コメント
        Dim AccountIdFrom As Integer '勘定科目ID 発生元
        Dim AccountIdTo As Integer   '勘定科目ID 発生先
        Dim CycleKbn As Integer      '周期区分(1:毎週  2:毎月  3:月末)
        Dim HolidayKbn As Integer    '土日祝日区分(1:翌日 0:自動入力日)
        Dim Month1 As Integer        'N月自動入力区分(0:発生しない 1:発生する)
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim Month4 As Integer
        Dim Month5 As Integer
        Dim Month6 As Integer
        Dim Month7 As Integer
        Dim Month8 As Integer
        Dim Month9 As Integer
        Dim Month0 As Integer
        Dim Month10 As Integer
        Dim Month11 As Integer
        Dim Month12 As Integer
        Dim ShowOrder As Integer     '表示順
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateTrnBalance, which overwrites every column listed here except Id on the
    ''' one TRNBALANCE row whose ID equals Id.
    ''' </summary>
    Public Structure TypeM_UpdateTrnBalance
        Dim Id As Integer            'ID
        Dim BalanceDate As Date      '収支日
        Dim BalanceKbn As Integer    '収支区分
        Dim Item1Id As Integer      '項目ID1
        Dim Item2Id As Integer      '項目ID2
        Dim GoodsId As Integer      '商品ID
        Dim ShopId As Integer       '小売店ID
        Dim Amount As Decimal        '金額
        Dim Quantity As Decimal      '数量
        Dim Price As Decimal         '単価
        Dim AccountIdFrom As Integer 'From科目ID
        Dim AccountIdTo As Integer   'To科目ID
        Dim AutoInput As Integer     '自動処理 0:自動入力行以外 1:自動入力データの科目行 2:自動入力データの項目行
        Dim LinkId As Integer      '自動入力元ID(連動するIDを取得) 例)定期積立の場合--> 定額定期預金の科目ID
        ''' <summary>
        ''' A structure whose DebitDate was never assigned still holds Date's default value, and
        ''' that value is written to DEBITDATE like any other date.
        ''' </summary>
        Dim DebitDate As Date        'デビット日付
        Dim Comment As String        'コメント
    End Structure

    ''' <summary>
    ''' Narrower view of a TRNBALANCE row used by Model_UpdateCredit: it lacks GoodsId, ShopId,
    ''' Quantity, Price and LinkId, so those columns keep their stored values when a credit row is
    ''' saved.
    ''' </summary>
    Public Structure TypeM_UpdateCredit
        Dim Id As Integer            'ID
        Dim BalanceDate As Date      '収支日
        Dim BalanceKbn As Integer    '収支区分
        Dim Item1Id As Integer      '項目ID1
        Dim Item2Id As Integer      '項目ID2
        Dim Amount As Decimal        '金額
        Dim AccountIdFrom As Integer 'From科目ID
        Dim AccountIdTo As Integer   'To科目ID
        Dim AutoInput As Integer     '自動処理 0:自動入力行以外 1:自動入力データの科目行 2:自動入力データの項目行
        Dim DebitDate As Date        'デビット日付
        Dim Comment As String        'コメント
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateTrnBudget; Year, Month and Item1Id together identify the row (columns
    ''' KEYYEAR, KEYMONTH, ITEM1ID) and only Amount is changed.
    ''' </summary>
    Public Structure TypeM_UpdateTrnBudget
        Dim Year As Integer
        Dim Month As Integer
        Dim Item1Id As Integer     '項目ID1
        Dim Amount As Decimal         '金額
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateTrnCurrency; CurrencyId and ApplicationDate together identify the rate
    ''' row, and only Rate is written.
    ''' </summary>
    Public Structure TypeM_UpdateTrnCurrency
        Dim CurrencyId As Integer            'ID
        Dim ApplicationDate As Date          '適用年月日
        Dim Rate As Decimal                  'レート
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateTrnCurrency_DateUpdate: the Key fields find the existing row by its
    ''' current identity and the Input fields replace both its date and its rate, so the row's own
    ''' key can change.
    ''' </summary>
    Public Structure TypeM_UpdateTrnCurrency_DateUpdate
        Dim KeyCurrencyId As Integer            '通貨ID(キー1)
        Dim KeyApplicationDate As Date          '適用年月日(キー2)
        Dim InputApplicationDate As Date        '入力適用年月日
        Dim inputRate As Decimal                '入力レート
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateTrnCalendar; Id is the key and both ScDate and Comment are rewritten.
    ''' </summary>
    Public Structure TypeM_UpdateTrnCalendar
        Dim Id As Integer
        Dim ScDate As Date        '予定日
        Dim Comment As String     'コメント
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateGoodsAmount, which rewrites only the three amount columns of an
    ''' MSTGOODS row, whereas TypeM_UpdateMstGoods rewrites the whole row.
    ''' </summary>
    Public Structure TypeM_UpdateGoodsAmount
        Dim Id As Integer        '商品ID
        Dim HighAmount As Decimal     '上限金額
        Dim BottomAmount As Decimal   '下限金額
        Dim Amount As Decimal         '適正金額
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateMstGoods; Name is written to GOODSNM and Id is the only key.
    ''' </summary>
    Public Structure TypeM_UpdateMstGoods
        Dim Id As Integer
        Dim Item1Id As Integer      '項目ID1
        Dim Item2Id As Integer      '項目ID2
        Dim Name As String         '商品名
        Dim HighAmount As Decimal   '上限金額
        Dim BottomAmount As Decimal '下限金額
        Dim Amount As Decimal       '適正金額
        Dim ShowOrder As Integer    '表示順
        Dim Comment As String      'コメント
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateMstGeneral; the where clause uses both GeneralCode and Id (column
    ''' KBNID), so only the row with this Id under this GeneralCode is touched.
    ''' </summary>
    Public Structure TypeM_UpdateMstGeneral
        Dim GeneralCode As String
        Dim Id As Integer
        Dim Name As String      '名称
        Dim Number1 As Integer  '数値1
        Dim Number2 As Integer  '数値2
        Dim Number3 As Integer  '数値3
        Dim String1 As String   '文字列1
        Dim String2 As String   '文字列2
        Dim String3 As String   '文字列3
        Dim ShowOrder As Integer '表示順
    End Structure

    ''' <summary>
    ''' Subset for Model_UpdateMstGeneral_N1: the same two-part key plus the single value written to
    ''' DATAN1.
    ''' </summary>
    Public Structure TypeM_UpdateMstGeneral_N1
        Dim GeneralCode As String
        Dim Id As Integer
        Dim Number1 As Integer  '数値1
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateItem2AccountName: AccountId is compared with MSTITEM2.ACCOUNT, not
    ''' with an MSTITEM2 Id, and AccountName becomes the new ITEM2NM of each match.
    ''' </summary>
    Public Structure TypeM_UpdateItem2AccountName
        Dim AccountId As Integer
        Dim AccountName As String      '勘定科目名
    End Structure

    ''' <summary>
    ''' Input for Model_UpdateAccountSort; carries just the MSTACCOUNT key and its new SHOWORDER.
    ''' </summary>
    Public Structure TypeM_UpdateAccountSort
        Dim Id As Integer
        Dim ShowOrder As Integer      '表示順
    End Structure

    ''' <summary>
    ''' Sets only NEXTDATE of the TRNAUTOINPUTMOVE row whose AUTOINPUTMOVEID equals Id, leaving the
    ''' rest of the schedule as stored, so the date can be changed without resending the whole
    ''' definition that Model_UpdateTrnAutoInputMove would overwrite.
    ''' </summary>
    Function Model_UpdateTrnAutoInputMove_NextDate(ByVal Id As Integer, ByVal NextDate As Date) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        ' Status holds the failure code from the start, so the Return inside the Catch reports 9
        ' with no further assignment; only the line after the Try block switches it to 0.
        Result.Status = 9

        Try

            With strSQL
                .Append(" update TRNAUTOINPUTMOVE set ")
                ' gstrFncFormatDateSql renders the Date as text and the surrounding # characters
                ' make it a date literal, the delimiter the Access SQL dialect reached through
                ' OleDb uses for dates.
                .Append("        NEXTDATE        =#" & gstrFncFormatDateSql(NextDate) & "#")
                .Append(" where ")
                ' Id is an Integer, so concatenation yields plain digits; for Id 12 the clause
                ' reads AUTOINPUTMOVEID = 12.
                .Append("        AUTOINPUTMOVEID = " & Id)
            End With

            ' Enlisting the command in the shared transaction matters: OleDb will not execute a
            ' command on a connection that has a pending transaction unless the command's
            ' Transaction is set to it, and enlisting lets the caller commit or roll back this
            ' change together with others.
            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            ' The affected-row count returned here is discarded, so an Id that matches no row
            ' still ends with Status 0.
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            ' The exception itself is dropped; the caller learns only Status 9 and decides whether
            ' to roll back gadoTransaction.
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' Same pattern as Model_UpdateTrnAutoInputMove_NextDate, but on TRNAUTOINPUT keyed by
    ''' AUTOINPUTID; only NEXTDATE is written, so amounts, accounts, cycle and month flags stay as
    ''' stored.
    ''' </summary>
    Function Model_UpdateTrnAutoInput_NextDate(ByVal Id As Integer, ByVal NextDate As Date) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update TRNAUTOINPUT set ")
                .Append("        NEXTDATE      =#" & gstrFncFormatDateSql(NextDate) & "#")
                .Append(" where ")
                ' For Id 8 the finished text is update TRNAUTOINPUT set NEXTDATE =#...# where
                ' AUTOINPUTID = 8, a single-row change when AUTOINPUTID is unique.
                .Append("        AUTOINPUTID   = " & Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            ' Zero matching rows is not an error here either; ExecuteNonQuery's count is ignored
            ' and Status becomes 0.
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 自動入力(振替)データ更新
    ''' </summary>
    ''' <param name="ArgData">自動入力(振替)データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateTrnAutoInputMove(ByVal ArgData As TypeM_UpdateTrnAutoInputMove) As TypeM_Common

        '------------------------------------------------
        '・自動入力(振替)データを更新できること
        '------------------------------------------------

        Dim objCmd As New OleDb.OleDbCommand
        ' Rewrites every column of one TRNAUTOINPUTMOVE row from ArgData, keyed by
        ' AutoInputMoveId; fields the caller never assigned go in as zero, or as Date's default
        ' for NextDate, so the structure should start from the stored row.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update TRNAUTOINPUTMOVE set ")
                ' Each SET clause ends in a comma except the last one, SHOWORDER, which ends in a
                ' space; adding or removing a column means moving that comma, or the statement
                ' fails to parse and Status stays 9.
                .Append("        NEXTDATE        =#" & gstrFncFormatDateSql(ArgData.NextDate) & "#,")
                ' Decimal values are turned into text by the & operator using the current culture,
                ' so the statement needs a culture that writes a period as decimal separator:
                ' 1234.5 becomes AMOUNTFROM = 1234.5.
                .Append("        AMOUNTFROM      = " & ArgData.AmountFrom & ",")
                .Append("        AMOUNTTO        = " & ArgData.AmountTo & ",")
                .Append("        QUANTITY        = " & ArgData.Quantity & ",")
                .Append("        PRICE           = " & ArgData.Price & ",")
                ' The comment is the only text column: it goes through gstrFncReplaceString and is
                ' then wrapped in single quotes to form a string literal.
                .Append("        COMMENT         ='" & gstrFncReplaceString(ArgData.Comment) & "',")
                .Append("        ACCOUNTIDFROM   = " & ArgData.AccountIdFrom & ",")
                .Append("        ACCOUNTIDTO     = " & ArgData.AccountIdTo & ",")
                .Append("        CYCLEKBN        = " & ArgData.CycleKbn & ",")
                .Append("        HOLIDAYKBN      = " & ArgData.HolidayKbn & ",")
                ' Month flags are written in calendar order; for a schedule active only in March
                ' and September, Month3 and Month9 carry 1 and the other ten carry 0, matching the
                ' flag meaning in the structure.
                .Append("        MONTH1          = " & ArgData.Month1 & ",")
                .Append("        MONTH2          = " & ArgData.Month2 & ",")
                .Append("        MONTH3          = " & ArgData.Month3 & ",")
                .Append("        MONTH4          = " & ArgData.Month4 & ",")
                .Append("        MONTH5          = " & ArgData.Month5 & ",")
                .Append("        MONTH6          = " & ArgData.Month6 & ",")
                .Append("        MONTH7          = " & ArgData.Month7 & ",")
                .Append("        MONTH8          = " & ArgData.Month8 & ",")
                .Append("        MONTH9          = " & ArgData.Month9 & ",")
                .Append("        MONTH10         = " & ArgData.Month10 & ",")
                .Append("        MONTH11         = " & ArgData.Month11 & ",")
                .Append("        MONTH12         = " & ArgData.Month12 & ",")
                .Append("        SHOWORDER       = " & ArgData.ShowOrder & " ")
                .Append(" where ")
                ' AutoInputMoveId appears only in the where clause, so it picks the row and is
                ' never changed by this call.
                .Append("        AUTOINPUTMOVEID = " & ArgData.AutoInputMoveId)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            ' Runs inside gadoTransaction, so the rewritten row becomes permanent only when the
            ' caller commits.
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 自動入力データ更新
    ''' </summary>
    ''' <param name="ArgData">自動入力データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateTrnAutoInput(ByVal ArgData As TypeM_UpdateTrnAutoInput) As TypeM_Common

        '------------------------------------------------
        '・自動入力データを更新できること
        '------------------------------------------------

        Dim objCmd As New OleDb.OleDbCommand
        ' Counterpart of Model_UpdateTrnAutoInput for TRNAUTOINPUT: it writes one AMOUNT together
        ' with item, goods and shop ids, and keys on AUTOINPUTID instead of AUTOINPUTMOVEID.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update TRNAUTOINPUT set ")
                .Append("        NEXTDATE      =#" & gstrFncFormatDateSql(ArgData.NextDate) & "#,")
                ' ITEM1ID, ITEM2ID, GOODSID and SHOPID are written as plain integers; this
                ' function checks neither that they exist in their masters nor that they are
                ' non-zero.
                .Append("        ITEM1ID       = " & ArgData.Item1Id & ",")
                .Append("        ITEM2ID       = " & ArgData.Item2Id & ",")
                .Append("        GOODSID       = " & ArgData.GoodsId & ",")
                .Append("        SHOPID        = " & ArgData.ShopId & ",")
                ' AMOUNT, QUANTITY and PRICE are stored independently; nothing here recomputes one
                ' from the others, so 3 at 150 with Amount 400 is written as given.
                .Append("        AMOUNT        = " & ArgData.Amount & ",")
                .Append("        QUANTITY      = " & ArgData.Quantity & ",")
                .Append("        PRICE         = " & ArgData.Price & ",")
                .Append("        COMMENT       ='" & gstrFncReplaceString(ArgData.Comment) & "',")
                .Append("        ACCOUNTIDFROM = " & ArgData.AccountIdFrom & ",")
                .Append("        ACCOUNTIDTO   = " & ArgData.AccountIdTo & ",")
                ' CYCLEKBN and HOLIDAYKBN are stored as the integers passed, without checking them
                ' against the codes listed on the structure.
                .Append("        CYCLEKBN      = " & ArgData.CycleKbn & ",")
                .Append("        HOLIDAYKBN    = " & ArgData.HolidayKbn & ",")
                .Append("        MONTH1        = " & ArgData.Month1 & ",")
                .Append("        MONTH2        = " & ArgData.Month2 & ",")
                .Append("        MONTH3        = " & ArgData.Month3 & ",")
                .Append("        MONTH4        = " & ArgData.Month4 & ",")
                .Append("        MONTH5        = " & ArgData.Month5 & ",")
                .Append("        MONTH6        = " & ArgData.Month6 & ",")
                .Append("        MONTH7        = " & ArgData.Month7 & ",")
                .Append("        MONTH8        = " & ArgData.Month8 & ",")
                .Append("        MONTH9        = " & ArgData.Month9 & ",")
                .Append("        MONTH10       = " & ArgData.Month10 & ",")
                .Append("        MONTH11       = " & ArgData.Month11 & ",")
                .Append("        MONTH12       = " & ArgData.Month12 & ",")
                ' SHOWORDER closes the SET list with a trailing space so the following where
                ' keyword stays separated from the value.
                .Append("        SHOWORDER     = " & ArgData.ShowOrder & " ")
                .Append(" where ")
                .Append("        AUTOINPUTID   = " & ArgData.AutoInputId)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            ' No result is read back; a successful run only means the statement executed, not that
            ' a row with this AUTOINPUTID existed.
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function


    '' =========================================================================================================
    ''using項目URU Model
    '' =========================================================================================================

    ''' <summary>
    ''' 科目1データが展開されているか閉じているかを全て更新する
    ''' </summary>
    ''' <param name="Expand"> 科目1の展開区分（0:閉じる 1:展開する）</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstItem1_ExpandAll(ByVal Expand As Integer) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' The statement has no where clause, so every MSTITEM1 row receives the same EXPAND value
        ' in one execution: 1 opens every Item1 row, 0 closes every one, and any other integer is
        ' stored as given.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM1 set ")
                ' For Expand 1 the complete text is update MSTITEM1 set EXPAND = 1, a table-wide
                ' change that stays pending until the caller commits.
                .Append("        EXPAND = " & Expand & " ")
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            ' On an empty MSTITEM1 table the update affects no rows and the function still returns
            ' Status 0.
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 科目1データが展開されているか閉じているかを更新する
    ''' </summary>
    ''' <param name="Item1Id"> 科目1ID</param>
    ''' <param name="Expand"> 科目1の展開区分（0:閉じる 1:展開する）</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstItem1_Expand(ByVal Item1Id As Integer,
                                         ByVal Expand As Integer) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Per-row version of Model_UpdateMstItem1_ExpandAll: only the row whose ID equals Item1Id
        ' changes, e.g. Item1Id 4 and Expand 1 give update MSTITEM1 set EXPAND = 1 where ID = 4.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM1 set ")
                .Append("        EXPAND = " & Expand & " ")
                .Append(" where ")
                .Append("        ID     = " & Item1Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            ' Other MSTITEM1 rows keep their expand state, so a caller can open one row and leave
            ' the rest as they were.
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 予算（項目1）データを更新できること
    ''' </summary>
    ''' <param name="ArgData">予算（項目1）データ</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateTrnBudget(ByVal ArgData As TypeM_UpdateTrnBudget) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Changes only AMOUNT of one budget cell; the structure's Year and Month are matched
        ' against the columns KEYYEAR and KEYMONTH.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update TRNBUDGET set ")
                .Append("        AMOUNT  = " & ArgData.Amount & " ")
                .Append(" where ")
                ' The three conditions are joined with and, so Month 4 with Item1Id 7 touches only
                ' item 7's row for April of the given year; if that row is absent nothing is
                ' inserted and Status is still 0.
                .Append("        KEYYEAR    = " & ArgData.Year)
                .Append("  and   KEYMONTH   = " & ArgData.Month)
                .Append("  and   ITEM1ID = " & ArgData.Item1Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 科目（項目2）データ（科目名）を更新する
    ''' </summary>
    ''' <param name="ArgData">科目（項目2）データ（科目名）</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateItem2AccountName(ByVal ArgData As TypeM_UpdateItem2AccountName) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Pushes an account name into MSTITEM2: every row whose ACCOUNT column equals AccountId
        ' gets its ITEM2NM replaced, so one call can rename several Item2 rows at once, or none.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM2 set ")
                ' The name lands in ITEM2NM, the Item2 name column, so a later
                ' Model_UpdateMstItem2 call with an older Item2Name would overwrite it again.
                .Append("        ITEM2NM  ='" & gstrFncReplaceString(ArgData.AccountName) & "' ")
                .Append(" where ")
                .Append("        ACCOUNT  = " & ArgData.AccountId)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 資産データを更新する関数
    ''' </summary>
    ''' <param name="ArgData">資産データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstAssets(ByVal ArgData As TypeM_UpdateMstAssets) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Overwrites all sixteen data columns of the MSTASSETS row whose ID equals ArgData.Id; any
        ' field left unassigned in the structure is written as zero, Date default or its string
        ' value.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTASSETS set ")
                .Append("        ACCOUNTID      = " & ArgData.AccountId & ",")
                ' The asset name and, below, the stock code and comment are the text columns, each
                ' passed through gstrFncReplaceString and quoted.
                .Append("        ASSETSNM       ='" & gstrFncReplaceString(ArgData.AssetsName) & "',")
                ' ASSETSKBN is taken from the caller as is; keeping it consistent with CURRENCYID
                ' is up to whoever fills the structure.
                .Append("        ASSETSKBN      = " & ArgData.AssetsKbn & ",")
                .Append("        CURRENCYID     = " & ArgData.CurrencyId & ",")
                .Append("        QUANTITY       = " & ArgData.Quantity & ",")
                .Append("        AMOUNT         = " & ArgData.Amount & ",")
                .Append("        STOCKCODE      ='" & gstrFncReplaceString(ArgData.StockCode) & "',")
                .Append("        SHOWKBN        = " & ArgData.ShowKbn & ",")
                .Append("        SHOWORDER      = " & ArgData.ShowOrder & ",")
                ' CLOSEDAY, DEBITMONTH and DEBITDAY are stored without range checks, so a DebitDay
                ' of 31 is written regardless of month length.
                .Append("        CLOSEDAY       = " & ArgData.CloseDay & ",")
                .Append("        DEBITMONTH     = " & ArgData.DebitMonth & ",")
                .Append("        DEBITDAY       = " & ArgData.DebitDay & ",")
                .Append("        HOLIDAYKBN     = " & ArgData.HolidayKbn & ",")
                .Append("        AUTOINPUTKBN   = " & ArgData.AutoInputKbn & ",")
                ' DEBITACCOUNTID is placed after AUTOINPUTKBN, not in structure order; the order
                ' of SET clauses has no effect on the result.
                .Append("        DEBITACCOUNTID = " & ArgData.DebitAccountID & ",")
                ' COMMENT is the last SET clause, so it has no trailing comma before the where
                ' keyword.
                .Append("        COMMENT        ='" & gstrFncReplaceString(ArgData.Comment) & "' ")
                .Append(" where ")
                .Append("        ID             = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 勘定科目データを更新する関数
    ''' </summary>
    ''' <param name="ArgData">勘定科目データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstAccount(ByVal ArgData As TypeM_UpdateMstAccount) As TypeM_Common

        '--------------------------------------------------------------------------------
        '・勘定科目データを更新できること
        '--------------------------------------------------------------------------------

        Dim objCmd As New OleDb.OleDbCommand
        ' Rewrites name, kind, visibility, order, comment and graph flag of the MSTACCOUNT row
        ' with ID = ArgData.Id in one statement.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTACCOUNT set ")
                ' Both ACCOUNTNM and COMMENT go through gstrFncReplaceString before quoting; the
                ' numeric columns between them are concatenated directly.
                .Append("        ACCOUNTNM  ='" & gstrFncReplaceString(ArgData.AccountName) & "',")
                .Append("        ACCOUNTKBN = " & ArgData.AccountKbn & ",")
                .Append("        SHOWKBN    = " & ArgData.ShowKbn & ",")
                .Append("        SHOWORDER  = " & ArgData.ShowOrder & ",")
                .Append("        COMMENT    ='" & gstrFncReplaceString(ArgData.Comment) & "',")
                ' CHARTFLAG is written here too, so a full save overwrites any value set earlier
                ' by Model_UpdateMstAccount_ChartFlag unless the caller passes the current flag.
                .Append("        CHARTFLAG  = " & ArgData.ChartFlag & " ")
                .Append(" where ")
                .Append("        ID         = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 勘定科目データ（グラフ表示项目フラグ）を更新できること
    ''' </summary>
    ''' <param name="ArgData">勘定科目データ（グラフ表示项目フラグ）データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstAccount_ChartFlag(ByVal ArgData As TypeM_UpdateMstAccount_ChartFlag) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Saves the graph-inclusion flag for one account without rewriting its other columns; for
        ' Id 3 and ChartFlag 0 the text is update MSTACCOUNT set CHARTFLAG = 0 where ID = 3.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTACCOUNT set ")
                .Append("        CHARTFLAG  = " & ArgData.ChartFlag & " ")
                .Append(" where ")
                .Append("        ID         = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 科目（項目1）データを更新する
    ''' </summary>
    ''' <param name="ArgData">科目（項目1）データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstItem1(ByVal ArgData As TypeM_UpdateMstItem1) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Writes the full MSTITEM1 row including EXPAND, so saving an edited Item1 also replaces
        ' the expand state stored by Model_UpdateMstItem1_Expand unless the caller passes the
        ' current value.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM1 set ")
                .Append("        ITEM1NM    ='" & gstrFncReplaceString(ArgData.Item1Name) & "',")
                ' BALANCEKBN is stored as the integer given; the income/expense codes noted on the
                ' structure are not checked here.
                .Append("        BALANCEKBN = " & ArgData.BalanceKbn & ",")
                .Append("        EXPAND     = " & ArgData.Expand & ",")
                .Append("        SHOWORDER  = " & ArgData.ShowOrder & ",")
                .Append("        COMMENT    ='" & gstrFncReplaceString(ArgData.Comment) & "',")
                .Append("        CHARTFLAG  = " & ArgData.ChartFlag & " ")
                .Append(" where ")
                .Append("        ID         = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 科目データ（グラフ表示项目フラグ）を更新できること
    ''' </summary>
    ''' <param name="ArgData">科目データ（グラフ表示项目フラグ）データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstItem1_ChartFlag(ByVal ArgData As TypeM_UpdateMstItem1_ChartFlag) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Single-column counterpart of Model_UpdateMstItem1 for the graph flag; name, order,
        ' expand state and comment remain as stored.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM1 set ")
                .Append("        CHARTFLAG  = " & ArgData.ChartFlag & " ")
                .Append(" where ")
                .Append("        ID         = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 科目（項目2）データを更新する
    ''' </summary>
    ''' <param name="ArgData">科目（項目2）データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstItem2(ByVal ArgData As TypeM_UpdateMstItem2) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Rewrites the MSTITEM2 row chosen by Id, including its Item1Id, Item2Id and ACCOUNT link,
        ' its name, order, comment and graph flag.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM2 set ")
                .Append("        ITEM1ID    = " & ArgData.Item1Id & ",")
                .Append("        ITEM2ID    = " & ArgData.Item2Id & ",")
                .Append("        ITEM2NM    ='" & gstrFncReplaceString(ArgData.Item2Name) & "',")
                ' The account link is written to ACCOUNT, the same column
                ' Model_UpdateItem2AccountName later uses to find rows to rename.
                .Append("        ACCOUNT    = " & ArgData.AccountId & ",")
                .Append("        SHOWORDER  = " & ArgData.ShowOrder & ",")
                .Append("        COMMENT    ='" & gstrFncReplaceString(ArgData.Comment) & "',")
                .Append("        CHARTFLAG  = " & ArgData.ChartFlag & " ")
                .Append(" where ")
                .Append("        ID         = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 科目データ（グラフ表示项目フラグ）を更新できること
    ''' </summary>
    ''' <param name="ArgData">科目データ（グラフ表示项目フラグ）データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstItem2_ChartFlag(ByVal ArgData As TypeM_UpdateMstItem2_ChartFlag) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Changes CHARTFLAG alone on one MSTITEM2 row, so it can run without the caller knowing
        ' the row's other values.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM2 set ")
                .Append("        CHARTFLAG  = " & ArgData.ChartFlag & " ")
                .Append(" where ")
                .Append("        ID         = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 収支データを更新する関数
    ''' </summary>
    ''' <param name="ArgData">収支データ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateTrnBalance(ByVal ArgData As TypeM_UpdateTrnBalance) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Builds the statement by repeated String concatenation rather than a StringBuilder; the
        ' outcome is the same single UPDATE on TRNBALANCE keyed by ID, with every other field of
        ' TypeM_UpdateTrnBalance rewritten.
        Dim Result As New TypeM_Common
        Dim strSQL As String

        Result.Status = 9

        Try

            strSQL = "update TRNBALANCE set "
            ' BALANCEDATE, and DEBITDATE further down, use the #...# date-literal form produced
            ' from gstrFncFormatDateSql.
            strSQL = strSQL & "BALANCEDATE = #" & gstrFncFormatDateSql(ArgData.BalanceDate) & "#,"
            strSQL = strSQL & "BALANCEKBN = " & ArgData.BalanceKbn & ","
            strSQL = strSQL & "ITEM1ID = " & ArgData.Item1Id & ","
            strSQL = strSQL & "ITEM2ID = " & ArgData.Item2Id & ","
            strSQL = strSQL & "GOODSID = " & ArgData.GoodsId & ","
            strSQL = strSQL & "SHOPID = " & ArgData.ShopId & ","
            strSQL = strSQL & "AMOUNT = " & ArgData.Amount & ","
            strSQL = strSQL & "QUANTITY = " & ArgData.Quantity & ","
            strSQL = strSQL & "PRICE = " & ArgData.Price & ","
            strSQL = strSQL & "ACCOUNTIDFROM = " & ArgData.AccountIdFrom & ","
            strSQL = strSQL & "ACCOUNTIDTO = " & ArgData.AccountIdTo & ","
            ' AUTOINPUT and LINKID are written straight from the caller; this function does not
            ' recompute them, so editing a row created by automatic input must carry the original
            ' values to keep its link.
            strSQL = strSQL & "AUTOINPUT = " & ArgData.AutoInput & ","
            strSQL = strSQL & "LINKID = " & ArgData.LinkId & ","
            strSQL = strSQL & "DEBITDATE = #" & gstrFncFormatDateSql(ArgData.DebitDate) & "#,"
            ' The comment closes the SET list; the space after its closing quote plus the leading
            ' space of the where piece give a double space, which SQL ignores.
            strSQL = strSQL & "COMMENT = '" & gstrFncReplaceString(ArgData.Comment) & "' "
            strSQL = strSQL & " where "
            ' ID is both the key and the only column not rewritten; for Id 250 the statement ends
            ' with where ID = 250.
            strSQL = strSQL & "ID = " & ArgData.Id

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' クレジットデータを更新する関数
    ''' </summary>
    ''' <param name="ArgData">クレジットデータ</param>
    ''' <returns>結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateCredit(ByVal ArgData As TypeM_UpdateCredit) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Updates the same TRNBALANCE table as Model_UpdateTrnBalance with a shorter SET list:
        ' GOODSID, SHOPID, QUANTITY, PRICE and LINKID are not mentioned, so their stored values
        ' survive a credit edit.
        Dim Result As New TypeM_Common
        Dim strSQL As String

        Result.Status = 9

        Try

            strSQL = "update TRNBALANCE set "
            strSQL = strSQL & "BALANCEDATE = #" & gstrFncFormatDateSql(ArgData.BalanceDate) & "#,"
            strSQL = strSQL & "BALANCEKBN = " & ArgData.BalanceKbn & ","
            strSQL = strSQL & "ITEM1ID = " & ArgData.Item1Id & ","
            strSQL = strSQL & "ITEM2ID = " & ArgData.Item2Id & ","
            strSQL = strSQL & "AMOUNT = " & ArgData.Amount & ","
            strSQL = strSQL & "ACCOUNTIDFROM = " & ArgData.AccountIdFrom & ","
            strSQL = strSQL & "ACCOUNTIDTO = " & ArgData.AccountIdTo & ","
            strSQL = strSQL & "AUTOINPUT = " & ArgData.AutoInput & ","
            ' DEBITDATE is always written, so a credit row saved from a structure whose DebitDate
            ' was not filled receives Date's default value.
            strSQL = strSQL & "DEBITDATE = #" & gstrFncFormatDateSql(ArgData.DebitDate) & "#,"
            strSQL = strSQL & "COMMENT = '" & gstrFncReplaceString(ArgData.Comment) & "' "
            strSQL = strSQL & " where "
            strSQL = strSQL & "ID = " & ArgData.Id

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function


    '' =========================================================================================================
    ''Sort項目URU Model
    '' =========================================================================================================

    ''' <summary>
    ''' 科目データの表示順序を更新できること
    ''' </summary>
    ''' <param name="ArgData">科目データの表示順序データ</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateAccountSort(ByVal ArgData As TypeM_UpdateAccountSort) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Writes only SHOWORDER for one MSTACCOUNT row. Reordering takes one call per moved row,
        ' e.g. swapping positions 3 and 5 means two calls, and they change together only if both
        ' run before the caller commits gadoTransaction.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTACCOUNT set ")
                ' Duplicate ShowOrder values are not prevented; no other row is read or shifted
                ' before this update.
                .Append("        SHOWORDER  = " & ArgData.ShowOrder & " ")
                .Append(" where ")
                .Append("        ID         = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 項目1データの表示順序を更新する関数
    ''' </summary>
    ''' <param name="Id">項目1データID</param>
    ''' <param name="ShowOrder">表示順序</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateItem1Sort(ByVal Id As Integer, ByVal ShowOrder As Integer) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Takes Id and ShowOrder as scalars instead of a structure; for Id 5 and ShowOrder 3 the
        ' text is update MSTITEM1 set SHOWORDER = 3 where ID = 5.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM1 set ")
                .Append("        SHOWORDER  = " & ShowOrder & " ")
                .Append(" where ")
                .Append("        ID         = " & Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 項目2データの表示順序を更新する関数
    ''' </summary>
    ''' <param name="Id">項目2データID</param>
    ''' <param name="ShowOrder">表示順序</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateItem2Sort(ByVal Id As Integer, ByVal ShowOrder As Integer) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Same single-column reorder as Model_UpdateItem1Sort, applied to MSTITEM2; rows are
        ' matched by ID, not by the Item1Id and Item2Id pair.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTITEM2 set ")
                .Append("        SHOWORDER  = " & ShowOrder & " ")
                .Append(" where ")
                .Append("        ID         = " & Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function


    '' =========================================================================================================
    ''Shopping項目URU Model
    '' =========================================================================================================

    ''' <summary>
    ''' 商品の表示順序を更新できること
    ''' </summary>
    ''' <param name="Id">商品ID</param>
    ''' <param name="ShowOrder">表示順序</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateGoodsSort(ByVal Id As Integer, ByVal ShowOrder As Integer) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Reorders one MSTGOODS row; other goods keep their SHOWORDER, so the caller must send
        ' every row whose position shifts.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTGOODS set ")
                .Append("        SHOWORDER  = " & ShowOrder & " ")
                .Append(" where ")
                .Append("        ID         = " & Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 店舗データの表示順序を更新する
    ''' </summary>
    ''' <param name="Id">店舗データID</param>
    ''' <param name="ShowOrder">表示順序</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateShopSort(ByVal Id As Integer, ByVal ShowOrder As Integer) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Reorders one MSTSHOP row by ID; the function neither reads nor renumbers the other
        ' shops.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTSHOP set ")
                .Append("        SHOWORDER  = " & ShowOrder & " ")
                .Append(" where ")
                .Append("        ID         = " & Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 商品データの上限金額、下限金額、適正金額を更新する
    ''' </summary>
    ''' <param name="ArgData">商品データの上限金額、下限金額、適正金額</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateGoodsAmount(ByVal ArgData As TypeM_UpdateGoodsAmount) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Rewrites HIGHAMOUNT, BOTTOMAMOUNT and AMOUNT only; no ordering among the three is
        ' enforced, so a bottom above the high amount is stored as given.
        Dim Result As New TypeM_Common
        Dim strSQL As String

        Result.Status = 9

        Try

            strSQL = "update MSTGOODS set "
            ' Each Decimal is concatenated with the current culture's formatting; 12000.5 appears
            ' as HIGHAMOUNT = 12000.5 under a culture using a period separator.
            strSQL = strSQL & "HIGHAMOUNT = " & ArgData.HighAmount & ","
            strSQL = strSQL & "BOTTOMAMOUNT = " & ArgData.BottomAmount & ","
            strSQL = strSQL & "AMOUNT = " & ArgData.Amount & " "
            strSQL = strSQL & " where "
            strSQL = strSQL & "ID = " & ArgData.Id

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 商品データを更新する
    ''' </summary>
    ''' <param name="ArgData">商品データ</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstGoods(ByVal ArgData As TypeM_UpdateMstGoods) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Rewrites the whole MSTGOODS row, including the three amounts also handled by
        ' Model_UpdateGoodsAmount, so both functions must be given consistent values.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTGOODS set ")
                .Append("        ITEM1ID      = " & ArgData.Item1Id & ",")
                .Append("        ITEM2ID      = " & ArgData.Item2Id & ",")
                ' The goods name is written to GOODSNM; it and COMMENT are the only quoted text
                ' values.
                .Append("        GOODSNM      ='" & gstrFncReplaceString(ArgData.Name) & "',")
                .Append("        HIGHAMOUNT   = " & ArgData.HighAmount & ",")
                .Append("        BOTTOMAMOUNT = " & ArgData.BottomAmount & ",")
                .Append("        AMOUNT       = " & ArgData.Amount & ",")
                .Append("        SHOWORDER    = " & ArgData.ShowOrder & ",")
                ' No space follows the closing quote of COMMENT; the separation comes from the
                ' leading space of the where piece.
                .Append("        COMMENT      ='" & gstrFncReplaceString(ArgData.Comment) & "'")
                .Append(" where ")
                .Append("        ID           = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 店舗データを更新する
    ''' </summary>
    ''' <param name="ArgData">店舗データ</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateMstShop(ByVal ArgData As TypeM_UpdateMstShop) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Rewrites name, display order and comment of the MSTSHOP row with ID = ArgData.Id.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTSHOP set ")
                .Append("        SHOPNM    ='" & gstrFncReplaceString(ArgData.Name) & "',")
                .Append("        SHOWORDER = " & ArgData.ShowOrder & ",")
                .Append("        COMMENT   ='" & gstrFncReplaceString(ArgData.Comment) & "'")
                .Append(" where ")
                .Append("        ID        = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function


    '' =========================================================================================================
    ''General Master項目URU Model
    '' =========================================================================================================
    Function Model_UpdateMstGeneral(ByVal ArgData As TypeM_UpdateMstGeneral) As TypeM_Common

        '----------------------------------------------------
        ' 概要    : - マスタ汎用データを更新できること
        '----------------------------------------------------

        Dim objCmd As New OleDb.OleDbCommand
        ' Rewrites the name, three numbers, three strings and display order of one MSTGENERAL row
        ' chosen by GENERALCODE and KBNID together.
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTGENERAL set ")
                ' Name is written to the KBNNM column, and String1 to String3 to DATAS1 to DATAS3,
                ' each through gstrFncReplaceString and quoted.
                .Append("        KBNNM       ='" & gstrFncReplaceString(ArgData.Name) & "',")
                .Append("        DATAN1      = " & ArgData.Number1 & ",")
                .Append("        DATAN2      = " & ArgData.Number2 & ",")
                .Append("        DATAN3      = " & ArgData.Number3 & ",")
                .Append("        DATAS1      ='" & gstrFncReplaceString(ArgData.String1) & "',")
                .Append("        DATAS2      ='" & gstrFncReplaceString(ArgData.String2) & "',")
                .Append("        DATAS3      ='" & gstrFncReplaceString(ArgData.String3) & "',")
                ' SHOWORDER ends the SET list without a trailing space; the space before the where
                ' keyword comes from the next appended piece.
                .Append("        SHOWORDER   = " & ArgData.ShowOrder)
                .Append(" where ")
                ' GeneralCode is text, so it is passed through gstrFncReplaceString and quoted
                ' even though it is part of the key.
                .Append("        GENERALCODE ='" & gstrFncReplaceString(ArgData.GeneralCode) & "'")
                .Append("  and   KBNID       = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' Changes only DATAN1 of the MSTGENERAL row identified by GeneralCode and Id, leaving its
    ''' name, other numbers, strings and order untouched.
    ''' </summary>
    Function Model_UpdateMstGeneral_N1(ByVal ArgData As TypeM_UpdateMstGeneral_N1) As TypeM_Common

        '----------------------------------------------------
        ' 概要    : - マスタ汎用データ(数値1)を更新できること
        '----------------------------------------------------

        Dim objCmd As New OleDb.OleDbCommand
        Dim Result As New TypeM_Common
        Dim strSQL As New System.Text.StringBuilder

        Result.Status = 9

        Try

            With strSQL
                .Append(" update MSTGENERAL set ")
                .Append("        DATAN1      = " & ArgData.Number1)
                .Append(" where ")
                .Append("        GENERALCODE ='" & gstrFncReplaceString(ArgData.GeneralCode) & "'")
                ' Both key parts are required; a GeneralCode that matches but an Id that does not
                ' leaves every row unchanged and still returns Status 0.
                .Append("  and   KBNID       = " & ArgData.Id)
            End With

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL.ToString
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function


    '' =========================================================================================================
    ''Calendar項目URU Model
    '' =========================================================================================================
    '------------------------------------------------------------------------
    '２．機能：カレンダーデータを更新する
    '３．引数：
    'ArgData      (I) カレンダーデータ
    '４．戻値：処理結果情報
    '------------------------------------------------------------------------
    Function Model_UpdateTrnCalendar(ByVal ArgData As TypeM_UpdateTrnCalendar) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Moves one calendar entry to ScDate and replaces its comment, keyed by ID; both columns
        ' are always written.
        Dim Result As New TypeM_Common
        Dim strSQL As String

        Result.Status = 9

        Try

            strSQL = "update TRNCALENDAR set "
            ' The new date uses the same #...# literal form as the other date columns in this
            ' module.
            strSQL = strSQL & "SCDATE = #" & gstrFncFormatDateSql(ArgData.ScDate) & "#,"
            strSQL = strSQL & "COMMENT = '" & gstrFncReplaceString(ArgData.Comment) & "' "
            strSQL = strSQL & " where "
            strSQL = strSQL & "ID = " & ArgData.Id

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function


    '' =========================================================================================================
    ''Currency項目URU Model
    '' =========================================================================================================

    ''' <summary>
    ''' 為替レートデータを更新する関数
    ''' </summary>
    ''' <param name="ArgData">為替レートレートデータ</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateTrnCurrency(ByVal ArgData As TypeM_UpdateTrnCurrency) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Changes only RATE; both CURRENCYID and APPLICATIONDATE are in the where clause, so for
        ' CurrencyId 2 only the rate for the given application date changes and other dates of
        ' that currency stay as stored.
        Dim Result As New TypeM_Common
        Dim strSQL As String

        Result.Status = 9

        Try

            strSQL = "update TRNCURRENCY set "
            ' Rate is a Decimal concatenated with the current culture, so a value such as 0.0068
            ' needs a period decimal separator to stay a single number in the SQL.
            strSQL = strSQL & "RATE            = " & ArgData.Rate & " "

            strSQL = strSQL & " where "
            strSQL = strSQL & "       CURRENCYID      = " & ArgData.CurrencyId
            ' The stored date must equal the literal built from ApplicationDate; if it does not,
            ' no row changes yet Status is still 0.
            strSQL = strSQL & "   and APPLICATIONDATE = #" & gstrFncFormatDateSql(ArgData.ApplicationDate) & "#"

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

    ''' <summary>
    ''' 為替レートデータ（日付変更）を更新する関数（CurrencyIDと適用年月日で更新している）
    ''' </summary>
    ''' <param name="ArgData">為替レートレートデータ（日付変更）</param>
    ''' <returns>処理結果情報</returns>
    ''' <remarks></remarks>
    Function Model_UpdateTrnCurrency_DateUpdate(ByVal ArgData As TypeM_UpdateTrnCurrency_DateUpdate) As TypeM_Common

        Dim objCmd As New OleDb.OleDbCommand
        ' Differs from Model_UpdateTrnCurrency in that the old date only locates the row and the
        ' new date replaces it, so the row's identity moves from KeyApplicationDate to
        ' InputApplicationDate.
        Dim Result As New TypeM_Common
        Dim strSQL As String

        Result.Status = 9

        Try

            strSQL = "update TRNCURRENCY set "
            ' APPLICATIONDATE appears both in SET (new value) and in where (old value); the where
            ' clause is evaluated against the stored row, so the old key is what finds it.
            strSQL = strSQL & "APPLICATIONDATE =#" & gstrFncFormatDateSql(ArgData.InputApplicationDate) & "#,"
            strSQL = strSQL & "RATE            = " & ArgData.inputRate & " "

            strSQL = strSQL & " where "
            strSQL = strSQL & "       CURRENCYID      = " & ArgData.KeyCurrencyId
            ' If InputApplicationDate equals KeyApplicationDate the call reduces to a rate change;
            ' if it equals another stored date of the same currency, the result depends on the
            ' table's constraints, and any rejection returns as Status 9.
            strSQL = strSQL & "   and APPLICATIONDATE = #" & gstrFncFormatDateSql(ArgData.KeyApplicationDate) & "#"

            objCmd.Connection = gadoConnection
            objCmd.Transaction = gadoTransaction
            objCmd.CommandText = strSQL
            ' Like every function here, success means only that the statement ran; the caller's
            ' commit of gadoTransaction makes the new date and rate permanent.
            objCmd.ExecuteNonQuery()

            objCmd.Dispose()

        Catch ex As Exception
            Return Result
        End Try

        Result.Status = 0
        Return Result

    End Function

End Module
