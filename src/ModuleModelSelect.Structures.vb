' Declares the result structures returned by the select functions, and implements budget and
' exchange-rate queries over OleDb. Each function starts its result with Status 9, builds SQL in a
' StringBuilder and binds positional "?" parameters in the order they appear in the text. It runs
' the command on the shared gadoConnection inside gadoTransaction and copies rows into scalar
' fields or parallel ArrayLists. It then sets Status to 0 when data was found or 1 when none was.
' An exception skips that last step, so callers see Status 9 together with whatever had been read
' before the failure.
Imports System.Text

Partial Module ModuleModelSelect

#Region " 定型構造宣言 "

#Region " TRNCURRENCY(通貨履歴) "
#End Region

#Region " TRNCALENDAR(カレンダートラン) "
#End Region

#Region " TRNITEM2ACCOUNT(科目-口座移動) "
    ''' <summary>
    ''' Status plus three Integer identifiers; every field is a scalar, so one value carries at most
    ''' one record.
    ''' </summary>
    Public Structure TypeM_SelectItem2AccountMove
        Public Status As Integer
        Public Item1ID As Integer
        Public Item2ID As Integer
        Public Item3ID As Integer
    End Structure
#End Region

#Region " TRNAUTOINPUT(自動入力トラン) "
    ''' <summary>
    ''' Single-record shape with scalar fields only, so a caller gets one row per call; Amount,
    ''' Quantity and Price are Decimal to avoid floating-point rounding of money.
    ''' </summary>
    Public Structure TypeM_SelectTrnAutoInput
        Public Status As Integer
        Public AutoInputId As Integer
        Public NextDate As Date
        Public Item1Id As Integer
        Public Item2Id As Integer
        Public GoodsId As Integer
        Public ShopId As Integer
        Public Amount As Decimal
        Public Quantity As Decimal
        Public Price As Decimal
        Public Comment As String
        Public AccountIdFrom As Integer
        Public AccountIdTo As Integer
        Public CycleKbn As Integer
        Public HolidayKbn As Integer
        Public Month1 As Integer
        Public Month2 As Integer
        Public Month3 As Integer
        Public Month4 As Integer
        Public Month5 As Integer
        Public Month6 As Integer
        Public Month7 As Integer
        Public Month8 As Integer
        Public Month9 As Integer
        Public Month0 As Integer
        Public Month10 As Integer
        Public Month11 As Integer
        Public Month12 As Integer
        Public ShowOrder As Integer
    End Structure

    ''' <summary>
    ''' Same Status-plus-Count shape as the other DataCount structures here; because each is its own
    ''' type, a value of one cannot be assigned to another without copying the fields.
    ''' </summary>
    Public Structure TypeM_SelectDataCountAutoInput_Account
        Public Status As Integer
        Public Count As Integer
    End Structure

    Public Structure TypeM_SelectDataCountAutoInput_Goods
        Public Status As Integer
        Public Count As Integer
    End Structure

    Public Structure TypeM_SelectDataCountAutoInput_Item1
        Public Status As Integer
        Public Count As Integer
    End Structure

    Public Structure TypeM_SelectDataCountAutoInput_Item2
        Public Status As Integer
        Public Count As Integer
    End Structure

    Public Structure TypeM_SelectDataCountAutoInput_Shop
        Public Status As Integer
        Public Count As Integer
    End Structure
#End Region

#Region " TRNAUTOINPUTMOVE(自動入力(口座移動)) "
    ''' <summary>
    ''' Unlike TypeM_SelectTrnAutoInput it keeps separate AmountFrom and AmountTo Decimals, so the
    ''' two sides of a move can hold different amounts.
    ''' </summary>
    Public Structure TypeM_SelectTrnAutoInputMove
        Public Status As Integer
        Public AutoInputMoveId As Integer
        Public NextDate As Date
        Public AmountFrom As Decimal
        Public AmountTo As Decimal
        Public Quantity As Decimal
        Public Price As Decimal
        Public Comment As String
        Public AccountIdFrom As Integer
        Public AccountIdTo As Integer
        Public CycleKbn As Integer
        Public HolidayKbn As Integer
        Public Month1 As Integer
        Public Month2 As Integer
        Public Month3 As Integer
        Public Month4 As Integer
        Public Month5 As Integer
        Public Month6 As Integer
        Public Month7 As Integer
        Public Month8 As Integer
        Public Month9 As Integer
        Public Month10 As Integer
        Public Month11 As Integer
        Public Month12 As Integer
        Public ShowOrder As Integer
    End Structure

    Public Structure TypeM_SelectDataCountAutoInputMove_Account
        Public Status As Integer
        Public Count As Integer
    End Structure
#End Region

#Region " VIEWOPERATION(残高ビュー) "

#End Region

#Region " VIEWOPERATIONLIST(収支内訳表ビュー) "

    ''' <summary>
    ''' Each field except Status is an ArrayList, so one instance carries many values per column;
    ''' nothing in the type keeps the lists the same length, so code that indexes them together must
    ''' fill them together.
    ''' </summary>
    Public Structure TypeM_SelectBalanceSumList
        Public Status As Integer
        Public DataKbn As ArrayList
        Public BalanceKbn As ArrayList
        Public Item1Id As ArrayList
        Public Item2Id As ArrayList
        Public Item1Name As ArrayList
        Public Item2Name As ArrayList
        Public AccountId As ArrayList
        Public Amount As ArrayList
        Public Expand As ArrayList
    End Structure

    ''' <summary>
    ''' Narrower list shape carrying only balance kind, first-level item id and name, and amount;
    ''' the same alignment rule as the wider list structures applies.
    ''' </summary>
    Public Structure TypeM_SelectBalanceSumList_Item1
        Public Status As Integer
        Public BalanceKbn As ArrayList
        Public Item1Id As ArrayList
        Public Item1Name As ArrayList
        Public Amount As ArrayList
    End Structure
#End Region

#Region " MSTUSER(ユーザーマスター) "
#End Region

#Region " MSTASSETS(資産マスター) "
    ''' <summary>
    ''' Single-record shape; Quantity and Amount are Decimal, while StockCode and Comment are
    ''' Strings that may be Nothing when unset, since a Structure's String fields start as Nothing.
    ''' </summary>
    Public Structure TypeM_SelectMstAssets
        Public Status As Integer
        Public Id As Integer
        Public AccountId As Integer
        Public AssetsName As String
        Public AssetsKbn As Integer
        Public CurrencyId As Integer
        Public Quantity As Decimal
        Public Amount As Decimal
        Public StockCode As String
        Public ShowKbn As Integer
        Public ShowOrder As Integer
        Public CloseDay As Integer
        Public DebitMonth As Integer
        Public DebitDay As Integer
        Public HolidayKbn As Integer
        Public AutoInputKbn As Integer
        Public DebitAccountId As Integer
        Public Comment As String
    End Structure

    ''' <summary>
    ''' Field-for-field the same layout as TypeM_SelectMstAssets, but as a separate type a value of
    ''' one cannot be assigned to a variable of the other.
    ''' </summary>
    Public Structure TypeM_SelectMstAssets_AccountId
        Public Status As Integer
        Public Id As Integer
        Public AccountId As Integer
        Public AssetsName As String
        Public AssetsKbn As Integer
        Public CurrencyId As Integer
        Public Quantity As Decimal
        Public Amount As Decimal
        Public StockCode As String
        Public ShowKbn As Integer
        Public ShowOrder As Integer
        Public CloseDay As Integer
        Public DebitMonth As Integer
        Public DebitDay As Integer
        Public HolidayKbn As Integer
        Public AutoInputKbn As Integer
        Public DebitAccountId As Integer
        Public Comment As String
    End Structure

    ''' <summary>
    ''' Holds one Id and one Showorder; VB names are case-insensitive, so Showorder and ShowOrder
    ''' elsewhere are spelled differently but are not distinct by case.
    ''' </summary>
    Public Structure TypeM_SelectMaxIdMstAssets
        Public Status As Integer
        Public Id As Integer
        Public Showorder As Integer
    End Structure
#End Region

#Region " MSTACCOUNT(口座マスター) "
    Public Structure TypeM_SelectMstAccount
        Public Status As Integer
        Public Id As Integer
        Public AccountName As String
        Public AccountKbn As Integer
        Public ShowKbn As Integer
        Public ShowOrder As Integer
        Public Comment As String
        Public ChartFlag As Integer
    End Structure

    ''' <summary>
    ''' List counterpart of TypeM_SelectMstAccount without ShowKbn; each column is an ArrayList of
    ''' untyped Objects, so readers must convert elements before use.
    ''' </summary>
    Public Structure TypeM_SelectMstAccountList
        Public Status As Integer
        Public Id As ArrayList
        Public AccountName As ArrayList
        Public AccountKbn As ArrayList
        Public ShowOrder As ArrayList
        Public Comment As ArrayList
        Public ChartFlag As ArrayList
    End Structure

    ''' <summary>
    ''' Amount is declared as String while AmountJPY is Decimal, so arithmetic on Amount needs an
    ''' explicit conversion first.
    ''' </summary>
    Public Structure TypeM_SelectAccountCash
        Public Status As Integer
        Public AssetsId As Integer
        Public CurrencyId As Integer
        Public Amount As String
        Public CloseDay As Integer
        Public DebitMonth As Integer
        Public DebitDay As Integer
        Public HolidayKbn As Integer
        Public AutoInputKbn As Integer
        Public DebitAccountId As Integer
        Public AmountJPY As Decimal
    End Structure

    Public Structure TypeM_SelectMaxIdMstAccount
        Public Status As Integer
        Public Id As Integer
        Public Showorder As Integer
    End Structure

    Public Structure TypeM_SelectDataCount_Account
        Public Status As Integer
        Public Count As Integer
    End Structure
#End Region

#Region " MSTITEM1(科目１マスター) "
    ''' <summary>
    ''' Field names carry an Item prefix, unlike the account and shop structures, so code mapping
    ''' rows to fields must use these exact names.
    ''' </summary>
    Public Structure TypeM_SelectMstItem1
        Public Status As Integer
        Public Id As Integer
        Public ItemName As String
        Public ItemBalanceKbn As Integer
        Public ItemExpand As Integer
        Public ItemShowOrder As Integer
        Public ItemComment As String
        Public ItemChartFlag As Integer
    End Structure

    ''' <summary>
    ''' Same as TypeM_SelectMstItem1 minus ItemChartFlag.
    ''' </summary>
    Public Structure TypeM_SelectMstItem1_BalanceKbn
        Public Status As Integer
        Public Id As Integer
        Public ItemName As String
        Public ItemBalanceKbn As Integer
        Public ItemExpand As Integer
        Public ItemShowOrder As Integer
        Public ItemComment As String
    End Structure

    Public Structure TypeM_SelectMstitem1List
        Public Status As Integer
        Public Id As ArrayList
        Public ItemName As ArrayList
        Public ItemBalanceKbn As ArrayList
        Public ItemExpand As ArrayList
        Public ItemShowOrder As ArrayList
        Public ItemComment As ArrayList
        Public ItemChartFlag As ArrayList
    End Structure

    Public Structure TypeM_SelectDataCount_Item1
        Public Status As Integer
        Public Count As Integer
    End Structure
#End Region

#Region " MSTITEM2(科目２マスター) "
    Public Structure TypeM_SelectMstItem2
        Public Status As Integer
        Public Id As Integer
        Public Item1Id As Integer
        Public Item2Id As Integer
        Public Item2Name As String
        Public AccountId As Integer
        Public ShowOrder As Integer
        Public Comment As String
        Public ChartFlag As Integer
    End Structure

    ''' <summary>
    ''' List shape whose name column is ItemName, not Item2Name, even though the record structure
    ''' TypeM_SelectMstItem2 uses Item2Name.
    ''' </summary>
    Public Structure TypeM_SelectMstitem2List
        Public Status As Integer
        Public Id As ArrayList
        Public Item1Id As ArrayList
        Public Item2Id As ArrayList
        Public ItemName As ArrayList
        Public ItemShowOrder As ArrayList
        Public ItemComment As ArrayList
        Public ItemChartFlag As ArrayList
    End Structure

    ''' <summary>
    ''' Carries ids and names for both item levels side by side, so one row of the lists pairs a
    ''' first-level item with a second-level item.
    ''' </summary>
    Public Structure TypeM_SelectMstItemList
        Public Status As Integer
        Public Id As ArrayList
        Public BalanceKbn As ArrayList
        Public Item1Id As ArrayList
        Public Item2Id As ArrayList
        Public Item1Name As ArrayList
        Public Item2Name As ArrayList
    End Structure

    Public Structure TypeM_SelectDataCount_Item2
        Public Status As Integer
        Public Count As Integer
    End Structure
#End Region

#Region " MSTITEM3(科目３マスター) "
#End Region

#Region " MSTSHOP(お店マスター) "
    Public Structure TypeM_SelectMstShop
        Public Status As Integer
        Public Id As Integer
        Public Name As String
        Public ShowOrder As Integer
        Public Comment As String
    End Structure

    Public Structure TypeM_SelectMstShopList
        Public Status As Integer
        Public Id As ArrayList
        Public ShopName As ArrayList
        Public ShowOrder As ArrayList
        Public ShopComment As ArrayList
    End Structure

    Public Structure TypeM_SelectDataCount_Shop
        Public Status As Integer
        Public Count As Integer
    End Structure
#End Region

#Region " MSTGOODS(品名マスター) "
    ''' <summary>
    ''' Single-record goods shape with three Decimal amount fields; nothing here enforces any
    ''' ordering between HighAmount, BottomAmount and Amount.
    ''' </summary>
    Public Structure TypeM_SelectMstGoods
        Public Status As Integer
        Public Id As Integer
        Public Item1Id As Integer
        Public Item2Id As Integer
        Public Name As String
        Public HighAmount As Decimal
        Public BottomAmount As Decimal
        Public Amount As Decimal
        Public ShowOrder As Integer
        Public Comment As String
    End Structure

    Public Structure TypeM_SelectMstGoodsList
        Public Status As Integer
        Public Id As ArrayList
        Public GoodsName As ArrayList
        Public HighAmount As ArrayList
        Public BottomAmount As ArrayList
        Public Amount As ArrayList
        Public GoodsComment As ArrayList
        Public ShowOrder As ArrayList
    End Structure

    Public Structure TypeM_SelectMaxIdMstGoods
        Public Status As Integer
        Public Id As Integer
        Public Showorder As Integer
    End Structure

    Public Structure TypeM_SelectDataCount_Goods
        Public Status As Integer
        Public Count As Integer
    End Structure
#End Region

#Region " MSTGENERAL(汎用マスター) "
    ''' <summary>
    ''' Generic record of a code, id, name, three Integer and three String slots; the meaning of the
    ''' numbered slots is not fixed by this type.
    ''' </summary>
    Public Structure TypeM_SelectMstGeneral
        Public Status As Integer
        Public GeneralCode As String
        Public Id As Integer
        Public Name As String
        Public Number1 As Integer
        Public Number2 As Integer
        Public Number3 As Integer
        Public String1 As String
        Public String2 As String
        Public String3 As String
    End Structure

    ''' <summary>
    ''' List counterpart of TypeM_SelectMstGeneral without GeneralCode, so the code a list was read
    ''' for is not kept in the result.
    ''' </summary>
    Public Structure TypeM_SelectMstGeneral_HolidayList
        Public Status As Integer
        Public Id As ArrayList
        Public Name As ArrayList
        Public Number1 As ArrayList
        Public Number2 As ArrayList
        Public Number3 As ArrayList
        Public String1 As ArrayList
        Public String2 As ArrayList
        Public String3 As ArrayList
    End Structure
#End Region

#Region " TRNINPUT(入力トラン) "
    Public Structure TypeM_SelectInputList
        Public Status As Integer
        Public InputId As ArrayList
        Public InputDate As ArrayList
        Public InputItem1 As ArrayList
        Public InputItem2 As ArrayList
        Public InputItem2ID As ArrayList
        Public InputGoods As ArrayList
        Public InputShop As ArrayList
        Public InputAmount As ArrayList
        Public InputAccount As ArrayList
        Public InputComment As ArrayList
        Public InputDebitDate As ArrayList
    End Structure

    ''' <summary>
    ''' Income and expense are held in separate InputAmountIn and InputAmountOut lists rather than
    ''' one signed amount.
    ''' </summary>
    Public Structure TypeM_SelectInputSearch_List
        Public Status As Integer
        Public InputId As ArrayList
        Public InputBalanceKbn As ArrayList
        Public InputDate As ArrayList
        Public InputItem1Name As ArrayList
        Public InputItem2Name As ArrayList
        Public InputGoodsName As ArrayList
        Public InputShopName As ArrayList
        Public InputAmountIn As ArrayList
        Public InputAmountOut As ArrayList
        Public InputAccountName As ArrayList
        Public InputComment As ArrayList
        Public InputDebitDate As ArrayList
        Public InputAmountJPY As ArrayList
        Public InputCurrencyId As ArrayList
        Public InputAccountKbn As ArrayList
    End Structure

#End Region

#Region " TRNINPUTMOVE(入力(口座間移動)トラン) "

    ''' <summary>
    ''' Each move has From and To variants of account name, amount, currency and account kind, each
    ''' in its own ArrayList.
    ''' </summary>
    Public Structure TypeM_SelectMoveSearch_List
        Public Status As Integer
        Public MoveId As ArrayList
        Public MoveDate As ArrayList
        Public MoveAccountNameFrom As ArrayList
        Public MoveAccountNameTo As ArrayList
        Public MoveAmountFrom As ArrayList
        Public MoveAmountTo As ArrayList
        Public MoveComment As ArrayList
        Public MoveCurrencyIdFrom As ArrayList
        Public MoveCurrencyIdTo As ArrayList
        Public MoveAccountKbnFrom As ArrayList
        Public MoveAccountKbnTo As ArrayList
    End Structure
#End Region

#Region " TRNBUDGET(予算トラン) "

#Region " 予算書一覧取得構造体(単月) "
    ''' <summary>
    ''' Members are declared with Dim, which inside a Structure makes them Public, so they are
    ''' accessed exactly like the Public fields of the other structures.
    ''' </summary>
    Public Structure TypeM_SelectBudgetList
        Dim Status As Integer
        Dim Year As ArrayList
        Dim Month As ArrayList
        Dim Item1Id As ArrayList
        Dim Item1Name As ArrayList
        Dim BalanceKbn As ArrayList
        Dim Amount As ArrayList
    End Structure
#End Region

#Region " 予算書を通年構造体 "
    ''' <summary>
    ''' Year-wide variant with no Year or Month columns, since Model_SelectBudgetList_Year returns
    ''' one summed amount per item.
    ''' </summary>
    Public Structure TypeM_SelectBudgetList_Year
        Dim Status As Integer
        Dim Item1Id As ArrayList
        Dim Item1Name As ArrayList
        Dim BalanceKbn As ArrayList
        Dim Amount As ArrayList
    End Structure
#End Region
#End Region

#End Region

#Region " TRNCREDITBALANCE(クレジットカード支払履歴) "
    ''' <summary>
    ''' Single-record shape with two Date fields, BalanceDate and DebitDate, and both AccountIDFrom
    ''' and AccountIDTo.
    ''' </summary>
    Public Structure TypeM_SelectCreditBalance
        Public Status As Integer
        Public Id As Integer
        Public BalanceDate As Date
        Public Item1ID As Integer
        Public Item2ID As Integer
        Public BalanceKbn As Integer
        Public GoodsID As Integer
        Public ShopID As Integer
        Public Amount As Decimal
        Public Quantity As Decimal
        Public Price As Decimal
        Public AccountIDFrom As Integer
        Public AccountIDTo As Integer
        Public AutoInput As Integer
        Public LinkID As Integer
        Public DebitDate As Date
        Public Comment As String
    End Structure
#End Region

#Region " 取得関数 "

#Region " TRNBUDGET(予算トラン) "

#Region " 予算一覧取得(単月) "
    '/* **************************************************
    '    Select_B_BudgetList - 
    '    予算書一覧の取得例(単月)

    '    <引数>
    '        Year             - 年
    '        Month            - 月
    '    <戻り値>
    '        定型構造体       - Select_B_BudgetList
    '                         - ステータス(Status) - 0 : 存在する.
    '                         -                    - 1 : 存在しない.
    '                         -                    - 9 : 検索エラー.
    ' ************************************************** */
    Public Function Model_SelectBudgetList(ByVal SelectYear As Integer, ByVal SelectMonth As Integer) As TypeM_SelectBudgetList

        ' Returns one row per MSTITEM1 item with that item's budget for the given year and month,
        ' ordered by balance kind, display order and id; items with no budget row still appear,
        ' with amount 0.
        Dim MyCommand As New OleDb.OleDbCommand
        Dim MyReader As OleDb.OleDbDataReader
        Dim MyStrSQL As New StringBuilder
        Dim ReturnStructure As New TypeM_SelectBudgetList

        '初期化
        ReturnStructure.Year = New ArrayList
        ' Each column list must exist before the loop calls Add, or the first row would throw and
        ' the result would come back with Status 9.
        ReturnStructure.Month = New ArrayList
        ReturnStructure.Item1Id = New ArrayList
        ReturnStructure.Item1Name = New ArrayList
        ReturnStructure.BalanceKbn = New ArrayList
        ReturnStructure.Amount = New ArrayList
        ' 9 stands for a search error and stays only if the Try block fails before the status is
        ' decided below.
        ReturnStructure.Status = 9

        Try

            With MyStrSQL
                .Append(" select BUD.KEYYEAR    ,")
                .Append("        BUD.KEYMONTH   ,")
                .Append("        IT1.ID ,")
                .Append("        IT1.BALANCEKBN ,")
                .Append("        IT1.ITEM1NM ,")
                .Append("        BUD.AMOUNT   ")
                .Append(" from ")
                ' The RIGHT JOIN keeps every MSTITEM1 row. For items with no TRNBUDGET row for
                ' that year and month, every BUD column is NULL. With items A, B and C, where only
                ' B has a budget, three rows come back: A and C have NULL amounts and B has its
                ' stored amount.
                .Append("   (select * from TRNBUDGET where KEYYEAR = ? and KEYMONTH = ? ) as BUD RIGHT JOIN MSTITEM1 as IT1 ON BUD.ITEM1ID = IT1.ID ")
                ' Sorting by BALANCEKBN first keeps each balance kind in one contiguous run, with
                ' SHOWORDER and then ID deciding the order inside it.
                .Append(" order by IT1.BALANCEKBN,IT1.SHOWORDER,IT1.ID ")
            End With

            '実行準備
            MyCommand.Transaction = gadoTransaction
            MyCommand.Connection = gadoConnection
            MyCommand.CommandText = MyStrSQL.ToString()
            ' OleDb matches "?" by position, so the year must be added before the month to line up
            ' with KEYYEAR = ? and KEYMONTH = ?.
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Integer).Value = SelectYear
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Integer).Value = SelectMonth

            'SQL実行
            MyReader = MyCommand.ExecuteReader()
            MyCommand.Dispose()
            'SQL文の結果を返した後の処理

            While MyReader.Read

                ' For items without a budget row, KEYYEAR and KEYMONTH are NULL, so DBNull.Value
                ' is added here as is; only AMOUNT is converted below.
                ReturnStructure.Year.Add(MyReader("KEYYEAR"))
                ReturnStructure.Month.Add(MyReader("KEYMONTH"))
                ' Each list gains exactly one element per row, so index i across Year, Month,
                ' Item1Id, Item1Name, BalanceKbn and Amount describes the same item.
                ReturnStructure.Item1Id.Add(MyReader("ID"))
                ReturnStructure.Item1Name.Add(MyReader("ITEM1NM"))
                ReturnStructure.BalanceKbn.Add(MyReader("BALANCEKBN"))

                'NULL代入時、0を表示
                If IsDBNull(MyReader("AMOUNT")) Then
                    ' The literal 0 is boxed as an Integer, while a stored amount keeps the
                    ' provider's column type, so callers should convert each element rather than
                    ' cast it directly.
                    ReturnStructure.Amount.Add(0)
                Else
                    ReturnStructure.Amount.Add(MyReader("AMOUNT"))
                End If

            End While

            '予算が未設定の場合
            MyReader.Close()
            MyCommand.Dispose()

            ' Every row adds to Year, even when the value is DBNull, so this count is the row
            ' count. Because of the RIGHT JOIN it is zero only when MSTITEM1 has no rows, not when
            ' the month simply has no budget.
            If ReturnStructure.Year.Count = 0 Then
                ReturnStructure.Status = 1
            Else
                ReturnStructure.Status = 0
            End If

            'MODULE処理終了
            Return ReturnStructure

        Catch Ex As Exception
            'エラーメッセージ

            'MODULE処理終了
            Return ReturnStructure

        End Try

    End Function
#End Region

#Region " 予算を通年で取得 "
    '/* **************************************************
    '    Select_B_BudgetList_Year - 
    '    予算書一覧の取得例(通年)

    '    <引数>
    '        Year             - 年
    '    <戻り値>
    '        定型構造体       - Select_B_BudgetList_Year
    '                         - ステータス(Status) - 0 : 存在する.
    '                         -                    - 1 : 存在しない.
    '                         -                    - 9 : 検索エラー.
    ' ************************************************** */
    Public Function Model_SelectBudgetList_Year(ByVal SelectYear As Integer) As TypeM_SelectBudgetList_Year

        ' Returns one row per MSTITEM1 item with its budget summed over all months of the given
        ' year, in the same order as the single-month query.
        Dim MyCommand As New OleDb.OleDbCommand
        Dim MyReader As OleDb.OleDbDataReader
        Dim MyStrSQL As New StringBuilder
        Dim ReturnStructure As New TypeM_SelectBudgetList_Year

        '初期化
        ReturnStructure.Item1Id = New ArrayList
        ReturnStructure.Item1Name = New ArrayList
        ReturnStructure.BalanceKbn = New ArrayList
        ReturnStructure.Amount = New ArrayList
        ' Stays 9 if an exception is thrown before the row count is checked.
        ReturnStructure.Status = 9

        Try

            With MyStrSQL
                .Append(" select IT1.ID         ,")
                .Append("        IT1.BALANCEKBN ,")
                .Append("        IT1.ITEM1NM    ,")
                ' SUM adds all months of the year per item. An item with 100 budgeted in one month
                ' and 200 in another gives 300. An item with no rows that year gets NULL, which is
                ' turned into 0 below.
                .Append("    SUM(BUD.AMOUNT) as SUMAMOUNT      ")
                .Append(" from ")
                .Append("   (select * from TRNBUDGET where KEYYEAR = ? ) as BUD RIGHT JOIN MSTITEM1 as IT1 ON BUD.ITEM1ID = IT1.ID ")
                ' SHOWORDER is in the GROUP BY so it can appear in the ORDER BY of an aggregate
                ' query; it does not split groups further, since each item id has one SHOWORDER.
                .Append(" group by IT1.ID,IT1.BALANCEKBN,IT1.ITEM1NM,IT1.SHOWORDER ")
                .Append(" order by IT1.BALANCEKBN,IT1.SHOWORDER,IT1.ID ")
            End With

            '実行準備
            MyCommand.Transaction = gadoTransaction
            MyCommand.Connection = gadoConnection
            MyCommand.CommandText = MyStrSQL.ToString()
            ' The only placeholder is KEYYEAR = ? inside the subquery, so a single parameter is
            ' bound.
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Integer).Value = SelectYear

            'SQL実行
            MyReader = MyCommand.ExecuteReader()
            MyCommand.Dispose()
            'SQL文の結果を返した後の処理

            While MyReader.Read

                ReturnStructure.Item1Id.Add(MyReader("ID"))
                ReturnStructure.BalanceKbn.Add(MyReader("BALANCEKBN"))
                ' Index i in Item1Id, BalanceKbn, Item1Name and Amount refers to the same item,
                ' because each list gains one element per row.
                ReturnStructure.Item1Name.Add(MyReader("ITEM1NM"))
                'NULL代入時、0を表示
                If IsDBNull(MyReader("SUMAMOUNT")) Then
                    ReturnStructure.Amount.Add(0)
                Else
                    ReturnStructure.Amount.Add(MyReader("SUMAMOUNT"))
                End If

            End While

            '予算が未設定の場合
            MyReader.Close()
            MyCommand.Dispose()

            ' As in the single-month version, the RIGHT JOIN makes this zero only when MSTITEM1 is
            ' empty.
            If ReturnStructure.Item1Id.Count = 0 Then
                ReturnStructure.Status = 1
            Else
                ReturnStructure.Status = 0
            End If

            'MODULE処理終了
            Return ReturnStructure

        Catch Ex As Exception
            'エラーメッセージ

            'MODULE処理終了
            Return ReturnStructure

        End Try

    End Function
#End Region

#End Region

    ''' <summary>
    ''' Looks up the rate stored for a currency on exactly the given application date; a rate from
    ''' any other date is not matched, so Status is 1 unless that exact date exists.
    ''' </summary>
    Public Function Model_SelectTrnCurrency(ByVal CurrencyId As Integer, ByVal ApplicationDate As Date) As TypeM_SelectTrnCurrency
        Dim MyCommand As New OleDb.OleDbCommand
        Dim MyReader As OleDb.OleDbDataReader
        Dim MyStrSQL As New StringBuilder
        Dim ReturnStructure As New TypeM_SelectTrnCurrency

        ' Remains 9 only if an exception is thrown before one of the assignments below.
        ReturnStructure.Status = 9

        Try
            With MyStrSQL
                .Append(" SELECT CURRENCYID     ,")
                .Append("        APPLICATIONDATE,")
                .Append("        RATE            ")
                .Append(" FROM")
                .Append("        TRNCURRENCY")
                .Append(" WHERE")
                .Append("        CURRENCYID      = ?")
                ' Both conditions are equality tests, so the date must match the stored
                ' APPLICATIONDATE value exactly, including any time part.
                .Append("   AND  APPLICATIONDATE = ?")
            End With

            '実行準備
            MyCommand.Transaction = gadoTransaction
            MyCommand.Connection = gadoConnection
            MyCommand.CommandText = MyStrSQL.ToString()
            ' Bound in the order the placeholders appear: currency id first, then the date, typed
            ' as OleDbType.Date.
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Integer).Value = CurrencyId
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = ApplicationDate

            'SQL実行
            MyReader = MyCommand.ExecuteReader()
            MyCommand.Dispose()
            'SQL文の結果を返した後の処理

            If MyReader.HasRows Then
                ' If several rows match, each pass overwrites the fields, so the last row read
                ' wins.
                While MyReader.Read
                    ' A NULL CURRENCYID marks the result as not found instead of copying DBNull
                    ' into the Integer field.
                    If IsDBNull(MyReader("CURRENCYID")) Then
                        ReturnStructure.Status = 1
                    Else
                        ReturnStructure.CurrencyId = MyReader("CURRENCYID")
                        ReturnStructure.ApplicationDate = MyReader("APPLICATIONDATE")
                        ReturnStructure.Rate = MyReader("RATE")
                        ReturnStructure.Status = 0
                    End If
                End While
            Else
                ' No matching row for that currency and date.
                ReturnStructure.Status = 1
            End If
            MyReader.Close()

            MyCommand.Dispose()

            'MODULE処理終了
            Return ReturnStructure

        Catch Ex As Exception
            ' MyReader is still Nothing if the failure happened before ExecuteReader returned, so
            ' it is checked before closing.
            If MyReader IsNot Nothing Then MyReader.Close()
            'エラーメッセージ

            'MODULE処理終了
            Return ReturnStructure

        End Try
    End Function

    '/* ***********************************************************
    '    TypeM_SelectTrnCurrency_Rate - 
    '    SELECT - 指定した日付直近の為替レート取得

    '   ********************************************************* */
    Public Function Model_SelectTrnCurrency_Rate(ByVal CurrencyId As Integer, ByVal ApplicationDate As Date) As TypeM_SelectTrnCurrency_Rate
        ' Returns the rate in force on the given date for one currency, meaning the row with the
        ' latest APPLICATIONDATE on or before that date. With rates stored on D1 and D3 and a
        ' query for D2 between them, the D1 rate is returned; a query before D1 finds nothing and
        ' gives Status 1.
        Dim MyCommand As New OleDb.OleDbCommand
        Dim MyReader As OleDb.OleDbDataReader
        Dim MyStrSQL As New StringBuilder
        Dim ReturnStructure As New TypeM_SelectTrnCurrency_Rate

        ' 9 survives only when an exception occurs before the status is set from the reader.
        ReturnStructure.Status = 9

        Try
            With MyStrSQL
                .Append(" SELECT")
                .Append("     TCR1.CURRENCYID,")
                .Append("     TCR1.RATE")
                .Append(" FROM")
                .Append("     TRNCURRENCY AS TCR1,")
                .Append("     (SELECT")
                .Append("         CURRENCYID,")
                ' The subquery finds one cutoff date per currency. The outer query then joins back
                ' to TRNCURRENCY on currency and that date to fetch the RATE, because an aggregate
                ' query cannot return RATE alongside MAX directly.
                .Append("         MAX(APPLICATIONDATE) AS MAXDATE")
                .Append("     FROM")
                .Append("         TRNCURRENCY")
                .Append("     WHERE")
                .Append("         APPLICATIONDATE <= ?")
                .Append("     AND CURRENCYID = ?")
                .Append("     GROUP BY")
                .Append("         CURRENCYID")
                .Append("     ) AS TCR2")
                .Append(" WHERE")
                .Append("     TCR1.CURRENCYID=TCR2.CURRENCYID AND")
                ' If two rows share the same currency and maximum date, both join, and the loop
                ' below keeps whichever is read last.
                .Append("     TCR1.APPLICATIONDATE = TCR2.MAXDATE")
            End With

            '実行準備
            MyCommand.Transaction = gadoTransaction
            MyCommand.Connection = gadoConnection
            MyCommand.CommandText = MyStrSQL.ToString()
            ' The date is bound first because APPLICATIONDATE <= ? comes before CURRENCYID = ? in
            ' the SQL text; swapping these two lines would compare the date column against the
            ' currency id.
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = ApplicationDate
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Integer).Value = CurrencyId

            'SQL実行
            MyReader = MyCommand.ExecuteReader()
            MyCommand.Dispose()
            'SQL文の結果を返した後の処理

            If MyReader.HasRows Then
                ' The fields are overwritten on each pass, so with several joined rows the last
                ' one read wins.
                While MyReader.Read
                    If IsDBNull(MyReader("CURRENCYID")) Then
                        ReturnStructure.Status = 1
                    Else
                        ' Unlike Model_SelectTrnCurrency, the application date actually found is
                        ' not returned, so callers cannot tell how old the chosen rate is.
                        ReturnStructure.CurrencyId = MyReader("CURRENCYID")
                        ReturnStructure.Rate = MyReader("RATE")
                        ReturnStructure.Status = 0
                    End If
                End While
            Else
                ' No rate exists on or before the date for this currency.
                ReturnStructure.Status = 1
            End If
            MyReader.Close()

            MyCommand.Dispose()

            'MODULE処理終了
            Return ReturnStructure

        Catch Ex As Exception
            ' Guarded because the reader is unassigned if ExecuteReader itself failed.
            If MyReader IsNot Nothing Then MyReader.Close()
            'エラーメッセージ

            'MODULE処理終了
            Return ReturnStructure

        End Try
    End Function

    '/* ***********************************************************
    '    TypeM_SelectTrnCurrency_List_CurrencyId - 
    '    SELECT - 選択した通貨の為替レート履歴をすべて取得

    '   ********************************************************* */
    Public Function Model_SelectTrnCurrency_List_CurrencyId(ByVal CurrencyId As Integer) As TypeM_SelectTrnCurrency_List_CurrencyId
        ' Returns the full rate history of one currency as three parallel lists, oldest
        ' application date first.
        Dim MyCommand As New OleDb.OleDbCommand
        Dim MyReader As OleDb.OleDbDataReader
        Dim MyStrSQL As New StringBuilder
        Dim ReturnStructure As New TypeM_SelectTrnCurrency_List_CurrencyId

        ReturnStructure.CurrencyId = New ArrayList
        ReturnStructure.ApplicationDate = New ArrayList
        ReturnStructure.Rate = New ArrayList
        ' Remains 9 if an exception interrupts the read; the lists may then already hold some
        ' rows.
        ReturnStructure.Status = 9

        Try
            With MyStrSQL
                .Append(" SELECT CURRENCYID     ,")
                .Append("        APPLICATIONDATE,")
                .Append("        RATE            ")
                .Append(" FROM")
                .Append("        TRNCURRENCY")
                .Append(" WHERE")
                .Append("        CURRENCYID = ?")
                .Append(" ORDER BY")
                ' Ascending date order means index 0 holds the earliest rate and the last index
                ' holds the most recent.
                .Append("        APPLICATIONDATE ")
            End With

            '実行準備
            MyCommand.Transaction = gadoTransaction
            MyCommand.Connection = gadoConnection
            MyCommand.CommandText = MyStrSQL.ToString()
            MyCommand.Parameters.Add("?", OleDb.OleDbType.Integer).Value = CurrencyId

            'SQL実行
            MyReader = MyCommand.ExecuteReader()
            MyCommand.Dispose()
            'SQL文の結果を返した後の処理

            While MyReader.Read
                ' Values are added without a DBNull check, so any NULL stored in these columns
                ' reaches the lists as DBNull.Value.
                ReturnStructure.CurrencyId.Add(MyReader("CURRENCYID"))
                ReturnStructure.ApplicationDate.Add(MyReader("APPLICATIONDATE"))
                ReturnStructure.Rate.Add(MyReader("RATE"))
            End While
            MyReader.Close()

            MyCommand.Dispose()

            ' Zero rows means the currency has no history; Status 1 is then returned with three
            ' empty, non-Nothing lists.
            If ReturnStructure.CurrencyId.Count = 0 Then
                ReturnStructure.Status = 1
            Else
                ReturnStructure.Status = 0
            End If

            'MODULE処理終了
            Return ReturnStructure

        Catch Ex As Exception
            'エラーメッセージ

            'MODULE処理終了
            Return ReturnStructure

        End Try
    End Function

#End Region

#Region " 追加関数 "
#End Region

#Region " 更新関数 "
#End Region

#Region " 削除関数 "
#End Region
End Module
