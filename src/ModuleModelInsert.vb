' Writes single rows into the program's master and transaction tables, one function per table, by
' turning a matching structure into a literal INSERT statement and running it through OleDb. Every
' function takes the same path: set Status to 9, append the column list and then the value list in
' matching order, attach the shared gadoConnection and gadoTransaction, call ExecuteNonQuery, and
' set Status to 0 only if nothing threw. Text values pass through gstrFncReplaceString and are put
' in single quotes, and dates pass through gstrFncFormatDateSql and are put between # marks. The
' shared connection must be open before any call, and nothing here commits or rolls back, so the
' rows share the outcome of gadoTransaction.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Text

''' <summary>
''' Holds no state of its own. Each function reads the module-level gadoConnection and
''' gadoTransaction and returns a new TypeM_Common, so calls affect each other only through that
''' shared transaction.
''' </summary>
Module ModuleModelInsert

#Region "INSERT用　トランザクション確定対象のインサート関数"

    ''' <summary>
    ''' INSERT用TypeM：TRNAUTOINPUTMOVEインサート
    ''' </summary>
    Public Structure TypeM_InsertTrnAutoInputMove
        ''' <summary>
        ''' One instance carries every column of a TRNAUTOINPUTMOVE row, and all fields are written.
        ''' A numeric field that was never set goes in as 0, and Comment is handed to
        ''' gstrFncReplaceString whether or not it was assigned.
        ''' </summary>
        Public AutoInputMoveId As Integer        'AUTOINPUTMOVEID 
        Public NextDate As Date                  'NEXTDATE      
        Public AmountFrom As Decimal             'AMOUNTFROM    
        Public AmountTo As Decimal               'AMOUNTTO     
        Public Quantity As Decimal               'QUANTITY     
        Public Price As Decimal                  'PRICE        
        Public Comment As String                 'COMMENT      
        Public AccountIdFrom As Integer          'ACCOUNTIDFROM
        Public AccountIdTo As Integer            'ACCOUNTIDTO  
        Public CycleKbn As Integer               'CYCLEKBN     
        Public HolidayKbn As Integer             'HOLIDAYKBN   
        ''' <summary>
        ''' Month1 through Month12 map one-to-one onto MONTH1 through MONTH12 and are written in
        ''' that order.
        ''' </summary>
        Public Month1 As Integer                 'MONTH1        
        Public Month2 As Integer                 'MONTH2        
        Public Month3 As Integer                 'MONTH3        
        Public Month4 As Integer                 'MONTH4        
        Public Month5 As Integer                 'MONTH5        
        Public Month6 As Integer                 'MONTH6        
        Public Month7 As Integer                 'MONTH7        
        Public Month8 As Integer                 'MONTH8        
        Public Month9 As Integer                 'MONTH9        
        Public Month10 As Integer                'MONTH10       
        Public Month11 As Integer                'MONTH11       
        Public Month12 As Integer                'MONTH12      
        Public ShowOrder As Integer              'SHOWORDER 
    End Structure

    ''' <summary>
    ''' TRNAUTOINPUTMOVE　INSERT
    ''' </summary>
    Public Function Model_InsertTrnAutoInputMove(ByVal ArgData As ModuleModelInsert.TypeM_InsertTrnAutoInputMove) As TypeM_Common

        ' Created before the Try so that the Catch block can dispose it when execution fails.
        Dim cmmCommand As OleDbCommand = New OleDbCommand
        ' The whole statement, values included, is assembled as text, and the command is given no
        ' parameters.
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        ' Status stays 9 unless control reaches the end of the function. Any exception raised
        ' while building or running the statement leaves through the Catch with that value.
        Try
            'SQL
            With strSQL
                ' The column list comes first. Its order must match the value list appended after
                ' ' ) values (' position by position, because the INSERT pairs columns and values
                ' by order, not by name.
                .Append("insert into TRNAUTOINPUTMOVE (")
                .Append(" AUTOINPUTMOVEID,")  'AUTOINPUTMOVEID 
                .Append(" NEXTDATE,")         'NEXTDATE      
                .Append(" AMOUNTFROM,")       'AMOUNTFROM    
                .Append(" AMOUNTTO,")         'AMOUNTTO    
                .Append(" QUANTITY,")         'QUANTITY     
                .Append(" PRICE,")            'PRICE      
                .Append(" COMMENT,")          'COMMENT      
                .Append(" ACCOUNTIDFROM,")    'ACCOUNTIDFROM
                .Append(" ACCOUNTIDTO,")      'ACCOUNTIDTO  
                .Append(" CYCLEKBN,")         'CYCLEKBN     
                .Append(" HOLIDAYKBN,")       'HOLIDAYKBN    
                .Append(" MONTH1,")           'MONTH1
                .Append(" MONTH2,")           'MONTH2
                .Append(" MONTH3,")           'MONTH3
                .Append(" MONTH4,")           'MONTH4
                .Append(" MONTH5,")           'MONTH5
                .Append(" MONTH6,")           'MONTH6
                .Append(" MONTH7,")           'MONTH7
                .Append(" MONTH8,")           'MONTH8
                .Append(" MONTH9,")           'MONTH9
                .Append(" MONTH10,")          'MONTH10
                .Append(" MONTH11,")          'MONTH11
                .Append(" MONTH12,")          'MONTH12
                ' SHOWORDER is the last of the 24 columns and has no trailing comma. A new column
                ' must go before it, or the comma must move, for the list to stay valid.
                .Append(" SHOWORDER")         'SHOWORDER
                .Append(" ) values (")
                ' Each value piece starts with a space and ends with a comma. For example,
                ' AutoInputMoveId 5 becomes ' 5,'. Numbers are converted by the & operator and get
                ' no quotes.
                .Append(" " & ArgData.AutoInputMoveId & ",")  'AUTOINPUTMOVEID 
                ' The date text comes from gstrFncFormatDateSql and is wrapped in # marks so the
                ' statement treats it as a date literal, not as a quoted string.
                .Append(" #" & gstrFncFormatDateSql(ArgData.NextDate) & "#,")       'NEXTDATE      
                ' Decimal amounts are written unquoted through the & conversion. For example,
                ' 1500.25 appears as ' 1500.25,'.
                .Append(" " & ArgData.AmountFrom & ",")       'AMOUNTFROM    
                .Append(" " & ArgData.AmountTo & ",")         'AMOUNTTO   
                .Append(" " & ArgData.Quantity & ",")         'QUANTITY     
                .Append(" " & ArgData.Price & ",")            'PRICE      
                ' COMMENT is this table's only text column. The string returned by
                ' gstrFncReplaceString is placed between single quotes.
                .Append(" '" & gstrFncReplaceString(ArgData.Comment) & "',")   'COMMENT      
                .Append(" " & ArgData.AccountIdFrom & ",")    'ACCOUNTIDFROM
                .Append(" " & ArgData.AccountIdTo & ",")      'ACCOUNTIDTO  
                .Append(" " & ArgData.CycleKbn & ",")         'CYCLEKBN     
                .Append(" " & ArgData.HolidayKbn & ",")       'HOLIDAYKBN     
                .Append(" " & ArgData.Month1 & ",")           'MONTH1
                .Append(" " & ArgData.Month2 & ",")           'MONTH2
                .Append(" " & ArgData.Month3 & ",")           'MONTH3
                .Append(" " & ArgData.Month4 & ",")           'MONTH4
                .Append(" " & ArgData.Month5 & ",")           'MONTH5
                .Append(" " & ArgData.Month6 & ",")           'MONTH6
                .Append(" " & ArgData.Month7 & ",")           'MONTH7
                .Append(" " & ArgData.Month8 & ",")           'MONTH8
                .Append(" " & ArgData.Month9 & ",")           'MONTH9
                .Append(" " & ArgData.Month10 & ",")          'MONTH10
                .Append(" " & ArgData.Month11 & ",")          'MONTH11
                .Append(" " & ArgData.Month12 & ",")          'MONTH12
                ' The final piece ends with ')' instead of a comma, which mirrors the column list
                ' ending at SHOWORDER.
                .Append(" " & ArgData.ShowOrder & ")")        'SHOWORDER

            End With

            ' The command uses the shared connection, which must already be open. On a closed
            ' connection ExecuteNonQuery throws, and the function then returns Status 9.
            cmmCommand.Connection = gadoConnection
            ' Enlists the command in the shared transaction. While the connection has a pending
            ' local transaction, OleDb refuses to run a command whose Transaction does not match
            ' it, so this assignment must go with the Connection assignment.
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' The affected-row count is discarded. Success is judged only by the absence of an
            ' exception.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Disposed here too, because the Dispose on the normal path is skipped when
            ' ExecuteNonQuery throws.
            cmmCommand.Dispose()
            ' Returns the Status 9 set at the start. The exception object is not passed back to
            ' the caller.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Reached only after ExecuteNonQuery succeeded, with Status now 0. The row still depends
        ' on how the shared transaction ends.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：TRNAUTOINPUTインサート
    ''' </summary>
    Public Structure TypeM_InsertTrnAutoInput
        ''' <summary>
        ''' Same shape as TypeM_InsertTrnAutoInputMove, except that one Amount replaces AmountFrom
        ''' and AmountTo, and Item1Id, Item2Id, GoodsId and ShopId are added. All 27 fields are
        ''' written.
        ''' </summary>
        Public AutoInputId As Integer       'AUTOINPUTID
        Public NextDate As Date             'NEXTDATE      
        Public Item1Id As Integer           'ITEM1ID       
        Public Item2Id As Integer           'ITEM2ID       
        Public GoodsId As Integer           'GOODSID       
        Public ShopId As Integer            'SHOPID        
        Public Amount As Decimal            'AMOUNT        
        Public Quantity As Decimal          'QUANTITY      
        Public Price As Decimal             'PRICE         
        Public Comment As String            'COMMENT       
        Public AccountIdFrom As Integer     'ACCOUNTIDFROM 
        Public AccountIdTo As Integer       'ACCOUNTIDTO   
        Public CycleKbn As Integer          'CYCLEKBN      
        Public HolidayKbn As Integer        'HOLIDAYKBN   
        ''' <summary>
        ''' The twelve Month fields go to MONTH1 through MONTH12 in order, at the same positions in
        ''' both lists.
        ''' </summary>
        Public Month1 As Integer            'MONTH1        
        Public Month2 As Integer            'MONTH2        
        Public Month3 As Integer            'MONTH3        
        Public Month4 As Integer            'MONTH4        
        Public Month5 As Integer            'MONTH5        
        Public Month6 As Integer            'MONTH6        
        Public Month7 As Integer            'MONTH7        
        Public Month8 As Integer            'MONTH8        
        Public Month9 As Integer            'MONTH9        
        Public Month10 As Integer           'MONTH10       
        Public Month11 As Integer           'MONTH11       
        Public Month12 As Integer           'MONTH12      
        Public ShowOrder As Integer         'SHOWORDER 
    End Structure

    ''' <summary>
    ''' TRNAUTOINPUT　INSERT
    ''' </summary>
    Public Function Model_InsertTrnAutoInput(ByVal ArgData As ModuleModelInsert.TypeM_InsertTrnAutoInput) As TypeM_Common

        ' Declared before the Try so that the Catch can dispose it on failure.
        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        ' Status 9 is the answer for any failure inside this block.
        Try
            'SQL
            With strSQL
                ' Twenty-seven columns follow, and the value list below uses the same order.
                ' Adding a column means adding one line to each list at matching positions.
                .Append("insert into TRNAUTOINPUT (")
                .Append(" AUTOINPUTID,")      'AUTOINPUTID  
                .Append(" NEXTDATE,")         'NEXTDATE     
                .Append(" ITEM1ID,")          'ITEM1ID     
                .Append(" ITEM2ID,")          'ITEM2ID      
                .Append(" GOODSID,")          'GOODSID      
                .Append(" SHOPID,")           'SHOPID       
                .Append(" AMOUNT,")           'AMOUNT       
                .Append(" QUANTITY,")         'QUANTITY   
                .Append(" PRICE,")            'PRICE         
                .Append(" COMMENT,")          'COMMENT        
                .Append(" ACCOUNTIDFROM,")    'ACCOUNTIDFROM
                .Append(" ACCOUNTIDTO,")      'ACCOUNTIDTO  
                .Append(" CYCLEKBN,")         'CYCLEKBN     
                .Append(" HOLIDAYKBN,")       'HOLIDAYKBN 
                .Append(" MONTH1,")           'MONTH1       
                .Append(" MONTH2,")           'MONTH2       
                .Append(" MONTH3,")           'MONTH3       
                .Append(" MONTH4,")           'MONTH4       
                .Append(" MONTH5,")           'MONTH5       
                .Append(" MONTH6,")           'MONTH6       
                .Append(" MONTH7,")           'MONTH7       
                .Append(" MONTH8,")           'MONTH8       
                .Append(" MONTH9,")           'MONTH9       
                .Append(" MONTH10,")          'MONTH10      
                .Append(" MONTH11,")          'MONTH11      
                .Append(" MONTH12,")          'MONTH12     
                .Append(" SHOWORDER")         'SHOWORDER    
                .Append(" ) values (")
                ' With AutoInputId 7 and Item1Id 2, the value list begins ' 7,' and the formatted
                ' NEXTDATE in # marks, followed by ' 2,'.
                .Append(" " & ArgData.AutoInputId & ",")  'AUTOINPUTID  
                .Append(" #" & gstrFncFormatDateSql(ArgData.NextDate) & "#,")   'NEXTDATE     
                .Append(" " & ArgData.Item1Id & ",")      'ITEM1ID      
                .Append(" " & ArgData.Item2Id & ",")      'ITEM2ID      
                .Append(" " & ArgData.GoodsId & ",")      'GOODSID      
                .Append(" " & ArgData.ShopId & ",")       'SHOPID       
                .Append(" " & ArgData.Amount & ",")       'AMOUNT       
                .Append(" " & ArgData.Quantity & ",")     'QUANTITY     
                .Append(" " & ArgData.Price & ",")        'PRICE        
                ' COMMENT text is whatever gstrFncReplaceString returns, placed between single
                ' quotes.
                .Append(" '" & gstrFncReplaceString(ArgData.Comment) & "',")         'COMMENT     
                .Append(" " & ArgData.AccountIdFrom & ",")    'ACCOUNTIDFROM
                .Append(" " & ArgData.AccountIdTo & ",")      'ACCOUNTIDTO  
                .Append(" " & ArgData.CycleKbn & ",")         'CYCLEKBN     
                .Append(" " & ArgData.HolidayKbn & ",")       'HOLIDAYKBN     
                .Append(" " & ArgData.Month1 & ",")           'MONTH1
                .Append(" " & ArgData.Month2 & ",")           'MONTH2
                .Append(" " & ArgData.Month3 & ",")           'MONTH3
                .Append(" " & ArgData.Month4 & ",")           'MONTH4
                .Append(" " & ArgData.Month5 & ",")           'MONTH5
                .Append(" " & ArgData.Month6 & ",")           'MONTH6
                .Append(" " & ArgData.Month7 & ",")           'MONTH7
                .Append(" " & ArgData.Month8 & ",")           'MONTH8
                .Append(" " & ArgData.Month9 & ",")           'MONTH9
                .Append(" " & ArgData.Month10 & ",")          'MONTH10
                .Append(" " & ArgData.Month11 & ",")          'MONTH11
                .Append(" " & ArgData.Month12 & ",")          'MONTH12
                ' The last value closes the list with ')' to match SHOWORDER at the end of the
                ' column list.
                .Append(" " & ArgData.ShowOrder & ")")        'SHOWORDER
            End With

            ' Relies on the shared connection being open; if it is not, the call below throws and
            ' Status stays 9.
            cmmCommand.Connection = gadoConnection
            ' Keeps this insert inside the same transaction as the caller's other changes.
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' Only an exception marks failure; the number of affected rows is not checked.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Releases the command on the failure path as well, since the normal-path Dispose was
            ' skipped.
            cmmCommand.Dispose()
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Status 0 means the statement ran. It does not mean the transaction was committed.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：MSTGENERALインサート
    ''' </summary>
    Public Structure TypeM_InsertMstGeneral
        ''' <summary>
        ''' GeneralCode, Name and String1 through String3 are written as quoted text. Id goes to
        ''' KBNID, Name to KBNNM, and Number1 through Number3 to DATAN1 through DATAN3.
        ''' </summary>
        Public GeneralCode As String     'GENERALCODE
        Public Id As Integer             'KBNID
        Public Name As String            'KBNNM             
        Public Number1 As Integer        'DATAN1               
        Public Number2 As Integer        'DATAN2               
        Public Number3 As Integer        'DATAN3               
        Public String1 As String         'DATAS1
        Public String2 As String         'DATAS2
        Public String3 As String         'DATAS3                 
        Public ShowOrder As Integer      'SHOWORDER  
    End Structure

    ''' <summary>
    ''' MSTGENERAL　INSERT
    ''' </summary>
    Public Function Model_InsertMstGeneral(ByVal ArgData As ModuleModelInsert.TypeM_InsertMstGeneral) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        ' Plain String concatenation is used here instead of a StringBuilder. The resulting
        ' statement text has the same form.
        Dim strSQL As String
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        ' Status 9 stands for any failure raised inside this block.
        Try
            'SQL
            strSQL = "insert into MSTGENERAL ("
            ' Unlike the StringBuilder versions, these pieces have no leading space. The statement
            ' still parses because commas and parentheses separate every token.
            strSQL = strSQL & "GENERALCODE,"    'GENERALCODE 
            strSQL = strSQL & "KBNID,"          'KBNID
            strSQL = strSQL & "KBNNM,"          'KBNNM             
            strSQL = strSQL & "DATAN1,"         'DATAN1               
            strSQL = strSQL & "DATAN2,"         'DATAN2               
            strSQL = strSQL & "DATAN3,"         'DATAN3               
            strSQL = strSQL & "DATAS1,"         'DATAS1
            strSQL = strSQL & "DATAS2,"         'DATAS2
            strSQL = strSQL & "DATAS3,"         'DATAS3                 
            ' 'SHOWORDER ' ends the column list with a space instead of a comma, right before ')
            ' values ('.
            strSQL = strSQL & "SHOWORDER "      'SHOWORDER    
            strSQL = strSQL & ") values ("
            ' GENERALCODE is quoted text, and KBNID right after it is a bare number. A code that
            ' gstrFncReplaceString returns as AB, with Id 3, gives 'AB',3, in the statement.
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.GeneralCode) & "',"   'GENERALCODE 
            strSQL = strSQL & "" & ArgData.Id & ","          'KBNID
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.Name) & "',"          'KBNNM             
            strSQL = strSQL & "" & ArgData.Number1 & ","     'DATAN1        
            strSQL = strSQL & "" & ArgData.Number2 & ","     'DATAN2     
            strSQL = strSQL & "" & ArgData.Number3 & ","     'DATAN3          
            ' The three DATAS columns are quoted text, built the same way as GENERALCODE.
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.String1) & "',"       'DATAS1
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.String2) & "',"       'DATAS2
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.String3) & "',"       'DATAS3                 
            ' ShowOrder closes the value list with ')'.
            strSQL = strSQL & "" & ArgData.ShowOrder & ")"    'SHOWORDER    

            ' Uses the shared open connection and transaction, like every other insert in this
            ' module.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL
            ' Throws on any provider error, such as a rejected row, and control then goes to the
            ' Catch.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns Status 9. The exception details are dropped.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Status 0 is returned only after ExecuteNonQuery has completed.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：TRNBUDGETインサート
    ''' </summary>
    Public Structure TypeM_InsertTrnBudget
        ''' <summary>
        ''' Year and Month are written to KEYYEAR and KEYMONTH as plain integers. There is no range
        ''' check here, so any Integer value reaches the database as given.
        ''' </summary>
        Public Year As Integer       'KEYYEAR   
        Public Month As Integer      'KEYMONTH
        Public Item1Id As Integer    'ITEM1ID   
        Public Amount As Decimal     'AMOUNT
    End Structure

    ''' <summary>
    ''' TRNBUDGET　INSERT
    ''' </summary>
    Public Function Model_InsertTrnBudget(ByVal ArgData As ModuleModelInsert.TypeM_InsertTrnBudget) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            With strSQL
                ' The padding inside pieces such as ' KEYYEAR    ,' is only whitespace between
                ' tokens and does not change the statement.
                .Append("insert into TRNBUDGET (")
                .Append(" KEYYEAR    ,")    'KEYYEAR   
                .Append(" KEYMONTH   ,")    'KEYMONTH    
                .Append(" ITEM1ID ,")       'ITEM1ID   
                .Append(" AMOUNT   ")       'AMOUNT    
                .Append(" ) values (")
                ' For example, Month 4, Item1Id 3 and Amount 1200 make the value list end with '
                ' 4, 3, 1200)'.
                .Append(" " & ArgData.Year & ",")   'YEAR   
                .Append(" " & ArgData.Month & ",")  'MONTH   
                .Append(" " & ArgData.Item1Id & ",")       'ITEM1ID   
                ' Amount is last, so its piece closes the value list.
                .Append(" " & ArgData.Amount & ")")     'AMOUNT    
            End With

            ' The insert runs on the shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' Any failure here leaves Status at 9.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns the default error status.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Status 0 is returned after a successful ExecuteNonQuery.
        Return MyReturn
    End Function

#End Region

#Region "INSERT用　マスター画面のインサート関数"

    ''' <summary>
    ''' INSERT用TypeM：MSTITEM1インサート
    ''' </summary>
    Public Structure TypeM_InsertMstItem1
        ''' <summary>
        ''' The structure declares ShowOrder before Expand, but the statement lists EXPAND first.
        ''' Only the statement's own column and value lists need to agree.
        ''' </summary>
        Public Id As Integer          'ID            
        Public Name As String         'ITEM1NM       
        Public BalanceKbn As Integer  'BALANCEKBN    
        Public ShowOrder As Integer   'SHOWORDER        
        Public Expand As Integer      'EXPAND
        Public Comment As String      'COMMENT        
        Public ChartFlag As Integer   'CHARTFLAG
    End Structure

    ''' <summary>
    ''' MSTITEM1　INSERT
    ''' </summary>
    Public Function Model_InsertMstItem1(ByVal ArgData As ModuleModelInsert.TypeM_InsertMstItem1) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            With strSQL
                ' There are seven columns, each paired by position with a value below.
                .Append("insert into MSTITEM1 (")
                .Append(" ID        ,")    'ID               
                .Append(" ITEM1NM   ,")    'ITEM1NM       
                .Append(" BALANCEKBN,")    'BALANCEKBN    
                ' EXPAND comes before SHOWORDER in both lists, so Expand is paired with EXPAND
                ' even though the structure declares ShowOrder first.
                .Append(" EXPAND    ,")    'EXPAND
                .Append(" SHOWORDER ,")    'SHOWORDER   
                .Append(" COMMENT   ,")    'COMMENT    
                .Append(" CHARTFLAG  ")    'CHARTFLAG  
                .Append(" ) values (")
                .Append(" " & ArgData.Id & ",")                           'ID        
                ' Name is written to ITEM1NM as quoted text.
                .Append(" '" & gstrFncReplaceString(ArgData.Name) & "',")       'NAME      
                .Append(" " & ArgData.BalanceKbn & ",")                   'BALANCEKBN
                .Append(" " & ArgData.Expand & ",")                       'EXPAND    
                .Append(" " & ArgData.ShowOrder & ",")                    'SHOWORDER 
                .Append(" '" & gstrFncReplaceString(ArgData.Comment) & "',")      'COMMENT   
                ' ChartFlag is the last value and closes the list with ')'.
                .Append(" " & ArgData.ChartFlag & ")")                    'CHARTFLAG   
            End With

            ' Runs on the shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' A thrown exception sends control to the Catch with Status still 9.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns Status 9 without the exception.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Status 0 is returned after a successful execution.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：MSTITEM2インサート
    ''' </summary>
    Public Structure TypeM_InsertMstItem2
        ''' <summary>
        ''' Item2Name goes to ITEM2NM and AccountId goes to the column named ACCOUNT. Id and Item2Id
        ''' are separate columns, and both are written.
        ''' </summary>
        Public Id As Integer         'ID       
        Public Item1Id As Integer    'ITEM1ID  
        Public Item2Id As Integer    'ITEM2ID  
        Public Item2Name As String    'ITEM2NM  
        Public AccountId As Integer  'ACCOUNT  
        Public ShowOrder As Integer  'SHOWORDER
        Public Comment As String     'COMMENT
        Public ChartFlag As Integer  'CHARTFLAG    
    End Structure

    ''' <summary>
    ''' MSTITEM2　INSERT
    ''' </summary>
    Public Function Model_InsertMstItem2(ByVal ArgData As ModuleModelInsert.TypeM_InsertMstItem2) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            With strSQL
                ' Eight columns, in the same order as the structure's fields.
                .Append("insert into MSTITEM2 (")
                .Append(" ID       ,")    'ID      
                .Append(" ITEM1ID  ,")    'ITEM1ID 
                .Append(" ITEM2ID  ,")    'ITEM2ID 
                .Append(" ITEM2NM  ,")    'ITEM2NM 
                ' The column is ACCOUNT, not ACCOUNTID. Renaming either side means changing this
                ' line and its matching value line.
                .Append(" ACCOUNT  ,")    'ACCOUNT 
                .Append(" SHOWORDER,")    'SHOWORDER
                .Append(" COMMENT  ,")    'COMMENT
                .Append(" CHARTFLAG ")    'CHARTFLAG
                .Append(" ) values (")
                .Append(" " & ArgData.Id & ",")           'ID       
                .Append(" " & ArgData.Item1Id & ",")      'ITEM1ID   
                .Append(" " & ArgData.Item2Id & ",")      'ITEM2ID   
                ' Item2Name is quoted text, produced by gstrFncReplaceString.
                .Append(" '" & gstrFncReplaceString(ArgData.Item2Name) & "',")    'ITEM2NM   
                .Append(" " & ArgData.AccountId & ",")    'ACCOUNT   
                .Append(" " & ArgData.ShowOrder & ",")    'SHOWORDER 
                .Append(" '" & gstrFncReplaceString(ArgData.Comment) & "',")      'COMMENT
                ' ChartFlag closes the value list.
                .Append(" " & ArgData.ChartFlag & ")")    'CHARTFLAG
            End With

            ' Shared connection and transaction, as elsewhere.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' Failure here leaves Status at 9.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns the error status.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Success status 0.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：MSTASSETSインサート
    ''' </summary>
    Public Structure TypeM_InsertMstAssets
        ''' <summary>
        ''' Seventeen fields, all written. AssetsName, StockCode and Comment are the text columns,
        ''' and Quantity and Amount are unquoted Decimals.
        ''' </summary>
        Public Id As Integer                  'ID
        Public AccountId As Integer           'ACCOUNTID
        Public AssetsName As String           'ASSETSNM      
        Public AssetsKbn As Integer           'ASSETSKBN     
        Public CurrencyId As Integer          'CURRENCYID    
        Public Quantity As Decimal            'QUANTITY      
        Public Amount As Decimal              'AMOUNT        
        Public StockCode As String            'STOCKCODE     
        Public ShowKbn As Integer             'SHOWKBN       
        Public ShowOrder As Integer           'SHOWORDER
        Public CloseDay As Integer            'CLOSEDAY  
        ''' <summary>
        ''' DebitAccountID is declared here between CloseDay and DebitMonth, but the statement
        ''' writes it after AUTOINPUTKBN.
        ''' </summary>
        Public DebitAccountID As Integer      'DEBITACCOUNTID
        Public DebitMonth As Integer          'DEBITMONTH  
        Public DebitDay As Integer            'DEBITDAY
        Public HolidayKbn As Integer          'HOLIDAYKBN
        Public AutoInputKbn As Integer        'AUTOINPUTKBN
        Public Comment As String              'COMMENT       
    End Structure

    ''' <summary>
    ''' MSTASSETS　INSERT
    ''' </summary>
    Public Function Model_InsertMstAssets(ByVal ArgData As ModuleModelInsert.TypeM_InsertMstAssets) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            With strSQL
                ' Seventeen columns, whose order differs from the structure's field order at
                ' DEBITACCOUNTID.
                .Append("insert into MSTASSETS (")
                .Append(" ID,")           'ID      
                .Append(" ACCOUNTID,")    'ACCOUNTID
                .Append(" ASSETSNM,")     'ASSETSNM      
                .Append(" ASSETSKBN,")    'ASSETSKBN     
                .Append(" CURRENCYID,")   'CURRENCYID    
                .Append(" QUANTITY,")     'QUANTITY      
                .Append(" AMOUNT,")       'AMOUNT        
                .Append(" STOCKCODE,")    'STOCKCODE     
                .Append(" SHOWKBN,")      'SHOWKBN      
                .Append(" SHOWORDER,")    'SHOWORDER
                .Append(" CLOSEDAY,")     'CLOSEDAY
                .Append(" DEBITMONTH,")   'DEBITMONTH
                .Append(" DEBITDAY,")     'DEBITDAY
                .Append(" HOLIDAYKBN,")   'HOLIDAYKBN
                .Append(" AUTOINPUTKBN,") 'AUTOINPUTKBN
                ' DEBITACCOUNTID sits after AUTOINPUTKBN in both lists. Moving it in one list
                ' without the other would pair it with the wrong value.
                .Append(" DEBITACCOUNTID,") 'DEBITACCOUNTID
                .Append(" COMMENT")       'COMMENT       
                .Append(" ) values (")
                .Append(" " & ArgData.Id & ",")                 'ID    
                .Append(" " & ArgData.AccountId & ",")          'ACCOUNTID   
                .Append(" '" & gstrFncReplaceString(ArgData.AssetsName) & "',")        'ASSETSNM   
                .Append(" " & ArgData.AssetsKbn & ",")          'ASSETSKBN  
                .Append(" " & ArgData.CurrencyId & ",")         'CURRENCYID   
                ' Quantity and Amount are Decimals written through the & conversion without
                ' quotes.
                .Append(" " & ArgData.Quantity & ",")           'QUANTITY    
                .Append(" " & ArgData.Amount & ",")             'AMOUNT   
                ' StockCode is stored as quoted text, even when it holds only digits.
                .Append(" '" & gstrFncReplaceString(ArgData.StockCode) & "',")         'STOCKCODE   
                .Append(" " & ArgData.ShowKbn & ",")            'SHOWKBN    
                .Append(" " & ArgData.ShowOrder & ",")          'SHOWORDER
                .Append(" " & ArgData.CloseDay & ",")           'CLOSEDAY
                .Append(" " & ArgData.DebitMonth & ",")         'DEBITMONTH
                .Append(" " & ArgData.DebitDay & ",")           'DEBITDAY
                .Append(" " & ArgData.HolidayKbn & ",")         'HOLIDAYKBN
                .Append(" " & ArgData.AutoInputKbn & ",")       'AUTOINPUTKBN
                ' DebitAccountID is placed here to match its position in the column list.
                .Append(" " & ArgData.DebitAccountID & ",")     'DEBITACCOUNTID
                ' COMMENT is last, so its piece closes both the quote and the value list with
                ' "')".
                .Append(" '" & gstrFncReplaceString(ArgData.Comment) & "')")           'COMMENT   
            End With

            ' Runs on the shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' Any exception ends the Try with Status 9.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns the error status.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Status 0 is returned only on success.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：MSTACCOUNTインサート
    ''' </summary>
    Public Structure TypeM_InsertMstAccount
        ''' <summary>
        ''' Seven fields, matching seven columns in the same order.
        ''' </summary>
        Public Id As Integer          'ID            
        Public AccountName As String  'ACCOUNTNM    
        Public AccountKbn As Integer  'ACCOUNTKBN     
        Public ShowKbn As Integer     'SHOWKBN      
        Public ShowOrder As Integer   'SHOWORDER  
        Public Comment As String      'COMMENT  
        Public ChartFlag As Integer     'ChartFlag 
    End Structure

    ''' <summary>
    ''' MSTACCOUNT　INSERT
    ''' </summary>
    Public Function Model_InsertMstAccount(ByVal ArgData As ModuleModelInsert.TypeM_InsertMstAccount) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            With strSQL
                ' AccountName goes to ACCOUNTNM, and ChartFlag goes last to CHARTFLAG.
                .Append("insert into MSTACCOUNT (")
                .Append(" ID,")           'ID            
                .Append(" ACCOUNTNM ,")   'ACCOUNTNM    
                .Append(" ACCOUNTKBN,")   'ACCOUNTKBN   
                .Append(" SHOWKBN   ,")   'SHOWKBN       
                .Append(" SHOWORDER ,")   'SHOWORDER
                .Append(" COMMENT   ,")   'COMMENT
                .Append(" CHARTFLAG  ")   'CHARTFLAG
                .Append(" ) values (")
                .Append(" " & ArgData.Id & ",")           'ID            
                ' AccountName is quoted text, produced by gstrFncReplaceString.
                .Append(" '" & gstrFncReplaceString(ArgData.AccountName) & "',")  'ACCOUNTNM   
                .Append(" " & ArgData.AccountKbn & ",")   'ACCOUNTKBN   
                .Append(" " & ArgData.ShowKbn & ",")      'SHOWKBN      
                .Append(" " & ArgData.ShowOrder & ",")    'SHOWORDER
                .Append(" '" & gstrFncReplaceString(ArgData.Comment) & "',")      'COMMENT
                ' ChartFlag closes the value list.
                .Append(" " & ArgData.ChartFlag & ")")    'CHARTFLAG

            End With

            ' Uses the shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' The row count is ignored, and only exceptions count as failure.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns Status 9.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Returns Status 0.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：MSTGOODSインサート
    ''' </summary>
    Public Structure TypeM_InsertMstGoods
        ''' <summary>
        ''' HighAmount, BottomAmount and Amount are Decimals written unquoted. No relation between
        ''' them is checked here, so a BottomAmount above HighAmount is stored as given.
        ''' </summary>
        Public Id As Integer          'ID            
        Public Item1Id As Integer     'ITEM1ID       
        Public Item2Id As Integer     'ITEM2ID       
        Public GoodsName As String    'GOODSNM       
        Public HighAmount As Decimal  'HIGHAMOUNT    
        Public BottomAmount As Decimal 'BOTTOMAMOUNT  
        Public Amount As Decimal      'AMOUNT        
        Public ShowOrder As Integer   'SHOWORDER        
        Public Comment As String      'COMMENT        
    End Structure

    ''' <summary>
    ''' MSTGOODS　INSERT
    ''' </summary>
    Public Function Model_InsertMstGoods(ByVal ArgData As ModuleModelInsert.TypeM_InsertMstGoods) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        ' Built by plain String concatenation, like Model_InsertMstGeneral.
        Dim strSQL As String
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        ' Status 9 covers any failure in this block.
        Try
            'SQL
            strSQL = "insert into MSTGOODS ("
            ' Pieces have no leading spaces, and commas keep the tokens apart.
            strSQL = strSQL & "ID,"           'ID
            strSQL = strSQL & "ITEM1ID,"      'ITEM1ID    
            strSQL = strSQL & "ITEM2ID,"      'ITEM2ID    
            strSQL = strSQL & "GOODSNM,"      'GOODSNM    
            strSQL = strSQL & "HIGHAMOUNT,"   'HIGHAMOUNT 
            strSQL = strSQL & "BOTTOMAMOUNT," 'BOTTOMAMOUNT
            strSQL = strSQL & "AMOUNT,"       'AMOUNT     
            strSQL = strSQL & "SHOWORDER,"    'SHOWORDER  
            strSQL = strSQL & "COMMENT "      'COMMENT     
            strSQL = strSQL & ") values ("
            strSQL = strSQL & "" & ArgData.Id & ","          'ID
            strSQL = strSQL & "" & ArgData.Item1Id & ","     'ITEM1ID    
            strSQL = strSQL & "" & ArgData.Item2Id & ","     'ITEM2ID    
            ' GoodsName is the first text value and is quoted.
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.GoodsName) & "',"          'GOODSNM    
            ' With HighAmount 500 and BottomAmount 100, this piece and the next produce 500,100,
            ' in the statement.
            strSQL = strSQL & "" & ArgData.HighAmount & ","  'HIGHAMOUNT 
            strSQL = strSQL & "" & ArgData.BottomAmount & "," 'BOTTOMAMOUNT
            strSQL = strSQL & "" & ArgData.Amount & ","      'AMOUNT     
            strSQL = strSQL & "" & ArgData.ShowOrder & ","   'SHOWORDER  
            ' Comment closes both its quotes and the value list.
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.Comment) & "')"          'COMMENT        

            ' Shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL
            ' A failure here goes to the Catch.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns the error status.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Returns success.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：MSTSHOPインサート
    ''' </summary>
    Public Structure TypeM_InsertMstShop
        ''' <summary>
        ''' Four fields, matching four columns in the same order.
        ''' </summary>
        Public Id As Integer            'ID            
        Public ShopName As String       'SHOPNM     
        Public ShowOrder As Integer     'SHOWORDER    
        Public Comment As String        'COMMENT           
    End Structure

    ''' <summary>
    ''' MSTSHOP　INSERT
    ''' </summary>
    Public Function Model_InsertMstShop(ByVal ArgData As ModuleModelInsert.TypeM_InsertMstShop) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As StringBuilder = New StringBuilder
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            With strSQL
                ' Column list for the four fields.
                .Append("insert into MSTSHOP (")
                .Append(" ID,")              'ID            
                .Append(" SHOPNM,")       'SHOPNM     
                .Append(" SHOWORDER,")   'SHOWORDER    
                .Append(" COMMENT")          'COMMENT       
                .Append(" ) values (")
                .Append(" " & ArgData.Id & ",")             'ID              
                ' ShopName is quoted text.
                .Append(" '" & gstrFncReplaceString(ArgData.ShopName) & "',")  'SHOPNM     
                .Append(" " & ArgData.ShowOrder & ",")      'SHOWORDER    
                ' Comment closes the list with "')".
                .Append(" '" & gstrFncReplaceString(ArgData.Comment) & "')") 'COMMENT        
            End With

            ' Shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL.ToString
            ' Only an exception marks failure.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns Status 9.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Returns Status 0.
        Return MyReturn
    End Function

#End Region

#Region "INSERT用　トランザクション画面のインサート関数"

    ''' <summary>
    ''' INSERT用TypeM：TRNBALANCEインサート
    ''' </summary>
    Public Structure TypeM_InsertTrnBalance
        ''' <summary>
        ''' Sixteen fields, all written. BalanceDate and DebitDate are the two date columns, so a
        ''' DebitDate that was never assigned is still passed to gstrFncFormatDateSql as the Date
        ''' default.
        ''' </summary>
        Public Id As Integer               'ID            
        Public BalanceDate As Date         'BALANCEDATE   
        Public BalanceKbn As Integer       'BALANCEKBN    
        Public Item1Id As Integer          'ITEM1ID       
        Public Item2Id As Integer          'ITEM2ID       
        Public GoodsId As Integer          'GOODSID       
        Public ShopId As Integer           'SHOPID        
        Public Amount As Decimal           'AMOUNT        
        Public Quantity As Decimal         'QUANTITY      
        Public Price As Decimal            'PRICE         
        Public AccountIdFrom As Integer    'ACCOUNTIDFROM 
        Public AccountIdTo As Integer      'ACCOUNTIDTO   
        ''' <summary>
        ''' AutoInput and LinkId are written as plain integers, so 0 is stored when they are not
        ''' set.
        ''' </summary>
        Public AutoInput As Integer        'AUTOINPUT     
        Public LinkId As Integer           'LINKID        
        Public DebitDate As Date           'DEBITDATE     
        Public Comment As String           'COMMENT       
    End Structure

    ''' <summary>
    ''' TRNBALANCE　INSERT
    ''' </summary>
    Public Function Model_InsertTrnBalance(ByVal ArgData As ModuleModelInsert.TypeM_InsertTrnBalance) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        ' Plain String concatenation, with no spaces between pieces.
        Dim strSQL As String
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        ' Status 9 stands for any failure in this block.
        Try
            'SQL
            strSQL = "insert into TRNBALANCE ("
            ' Sixteen columns. The value list below must follow the same order.
            strSQL = strSQL & "ID,"             'ID            
            strSQL = strSQL & "BALANCEDATE,"    'BALANCEDATE   
            strSQL = strSQL & "BALANCEKBN,"     'BALANCEKBN    
            strSQL = strSQL & "ITEM1ID,"        'ITEM1ID       
            strSQL = strSQL & "ITEM2ID,"        'ITEM2ID       
            strSQL = strSQL & "GOODSID,"        'GOODSID       
            strSQL = strSQL & "SHOPID,"         'SHOPID        
            strSQL = strSQL & "AMOUNT,"         'AMOUNT        
            strSQL = strSQL & "QUANTITY,"       'QUANTITY      
            strSQL = strSQL & "PRICE,"          'PRICE         
            strSQL = strSQL & "ACCOUNTIDFROM,"  'ACCOUNTIDFROM 
            strSQL = strSQL & "ACCOUNTIDTO,"    'ACCOUNTIDTO   
            strSQL = strSQL & "AUTOINPUT,"      'AUTOINPUT     
            strSQL = strSQL & "LINKID,"         'LINKID        
            strSQL = strSQL & "DEBITDATE,"      'DEBITDATE     
            strSQL = strSQL & "COMMENT "        'COMMENT       
            strSQL = strSQL & ") values ("
            strSQL = strSQL & "" & ArgData.Id & ","           'ID            
            ' BalanceDate is placed between # marks as a date literal.
            strSQL = strSQL & "#" & gstrFncFormatDateSql(ArgData.BalanceDate) & "#," 'BALANCEDATE   
            strSQL = strSQL & "" & ArgData.BalanceKbn & ","   'BALANCEKBN    
            strSQL = strSQL & "" & ArgData.Item1Id & ","      'ITEM1ID       
            strSQL = strSQL & "" & ArgData.Item2Id & ","      'ITEM2ID       
            strSQL = strSQL & "" & ArgData.GoodsId & ","      'GOODSID       
            strSQL = strSQL & "" & ArgData.ShopId & ","       'SHOPID        
            strSQL = strSQL & "" & ArgData.Amount & ","       'AMOUNT        
            strSQL = strSQL & "" & ArgData.Quantity & ","     'QUANTITY      
            strSQL = strSQL & "" & ArgData.Price & ","        'PRICE         
            strSQL = strSQL & "" & ArgData.AccountIdFrom & "," 'ACCOUNTIDFROM 
            strSQL = strSQL & "" & ArgData.AccountIdTo & ","    'ACCOUNTIDTO   
            ' AutoInput and LinkId follow ACCOUNTIDTO in both lists.
            strSQL = strSQL & "" & ArgData.AutoInput & ","      'AUTOINPUT     
            strSQL = strSQL & "" & ArgData.LinkId & ","         'LINKID        
            ' DEBITDATE is formatted and wrapped in # marks the same way as BALANCEDATE.
            strSQL = strSQL & "#" & gstrFncFormatDateSql(ArgData.DebitDate) & "#,"    'DEBITDATE     
            ' Comment is last and closes the statement with "')".
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.Comment) & "')" 'COMMENT        

            ' Shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL
            ' A provider error throws, and control goes to the Catch.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Disposes the command on the failure path, since the normal-path Dispose was skipped.
            cmmCommand.Dispose()
            ' Returns Status 9 without the exception.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Status 0 means the statement ran inside the shared transaction.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：TRNCALENDARインサート
    ''' </summary>
    Public Structure TypeM_InsertTrnCalendar
        ''' <summary>
        ''' Three fields: an integer ID, the date ScDate and the text Comment.
        ''' </summary>
        Public Id As Integer     'ID        
        Public ScDate As Date    'SCDATE  
        Public Comment As String 'COMMENT
    End Structure

    ''' <summary>
    ''' TRNCALENDAR　INSERT
    ''' </summary>
    Public Function Model_InsertTrnCalendar(ByVal ArgData As ModuleModelInsert.TypeM_InsertTrnCalendar) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As String
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            strSQL = "insert into TRNCALENDAR ("
            ' Three columns, in the same order as the values.
            strSQL = strSQL & "ID,"           'ID            
            strSQL = strSQL & "SCDATE,"       'SCDATE      
            strSQL = strSQL & "COMMENT "      'COMMENT       
            strSQL = strSQL & ") values ("
            strSQL = strSQL & "" & ArgData.Id & ","           'ID            
            ' ScDate is written as a # delimited date literal.
            strSQL = strSQL & "#" & gstrFncFormatDateSql(ArgData.ScDate) & "#,"     'SCDATE        
            ' Comment closes the value list.
            strSQL = strSQL & "'" & gstrFncReplaceString(ArgData.Comment) & "')" 'COMMENT        

            ' Shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL
            ' Failure leaves Status at 9.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns the error status.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Returns success.
        Return MyReturn
    End Function

    ''' <summary>
    ''' INSERT用TypeM：TRNCURRENCYインサート
    ''' </summary>
    Public Structure TypeM_InsertTrnCurrency
        ''' <summary>
        ''' CurrencyId and ApplicationDate come before the Decimal Rate, the same order the
        ''' statement uses.
        ''' </summary>
        Public CurrencyId As Integer        'CURRENCYID     
        Public ApplicationDate As Date      'APPLICATIONDATE
        Public Rate As Decimal              'RATE           
    End Structure

    ''' <summary>
    ''' TRNCURRENCY　INSERT
    ''' </summary>
    Public Function Model_InsertTrnCurrency(ByVal ArgData As ModuleModelInsert.TypeM_InsertTrnCurrency) As TypeM_Common

        Dim cmmCommand As OleDbCommand = New OleDbCommand
        Dim strSQL As String
        Dim MyReturn As TypeM_Common = New TypeM_Common

        'デフォルト戻り値：エラー
        MyReturn.Status = 9
        Try
            'SQL
            strSQL = "insert into TRNCURRENCY ("
            ' The padding inside these names is whitespace only and does not change the statement.
            strSQL = strSQL & "CURRENCYID     ,"     'CURRENCYID     
            strSQL = strSQL & "APPLICATIONDATE,"     'APPLICATIONDATE
            strSQL = strSQL & "RATE            "     'RATE           
            strSQL = strSQL & ") values ("
            ' With CurrencyId 2 and Rate 1.5, the values become 2, then the formatted date between
            ' # marks, then 1.5, closed by ')'.
            strSQL = strSQL & "" & ArgData.CurrencyId & "," 'CURRENCYID     
            strSQL = strSQL & "#" & gstrFncFormatDateSql(ArgData.ApplicationDate) & "#,"  'APPLICATIONDATE
            ' Rate is an unquoted Decimal and closes the value list.
            strSQL = strSQL & "" & ArgData.Rate & ")"               'RATE           

            ' Shared connection and transaction.
            cmmCommand.Connection = gadoConnection
            cmmCommand.Transaction = gadoTransaction
            ' ExecuteNonQueryメソッドを実行する
            cmmCommand.CommandText = strSQL
            ' Only an exception is treated as failure.
            cmmCommand.ExecuteNonQuery()

            'メモリ開放
            cmmCommand.Dispose()

        Catch ex As Exception
            ' Returns Status 9.
            Return MyReturn
        End Try

        'インサート後　正常終了
        MyReturn.Status = 0

        ' Returns Status 0 after a successful insert.
        Return MyReturn
    End Function

#End Region

End Module
