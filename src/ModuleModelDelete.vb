''' <summary>
''' Deletes rows from master (MST*) and transaction (TRN*) tables, either a whole table at a time or
''' only the rows matching a key. Each function builds a Jet/Access-style "delete *" statement, runs
''' it through a new OleDbCommand on the shared gadoConnection and gadoTransaction, and returns a
''' TypeM_Common. The Status of that result starts as Procecing and becomes Normal only when every
''' statement has executed. Any exception is caught and leaves it at Procecing. The caller must open
''' gadoConnection and set gadoTransaction before calling, and must commit or roll back afterwards,
''' since nothing here does either.
''' </summary>
Module ModuleModelDelete

    '処理結果ステータス
    Public Enum ENM_S_Status
        ''' <summary>
        ''' Set only after every statement in a function has executed; it does not mean that any
        ''' rows were removed.
        ''' </summary>
        Normal = 0                                              '正常
        ''' <summary>
        ''' Preset at the start of every function and left unchanged when an exception is caught, so
        ''' callers treat any non-Normal result as a failure.
        ''' </summary>
        Procecing = 9                                           '処理中（異常終了）
    End Enum

    ''' <summary>
    ''' Removes every row of MSTACCOUNT because the statement has no WHERE clause; to remove a
    ''' single account, use Model_DeleteMstAccount.
    ''' </summary>
    Public Function Model_DeleteALL_MstAccount() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        ' Setting the failure value first lets the Catch branch return the object as is, with
        ' nothing more to do.
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTACCOUNT"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            ' When gadoConnection has a pending local transaction, ADO.NET requires the command to
            ' carry it, or execution throws; that exception would surface here as Procecing.
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            ' The affected-row count is discarded, so an empty table still yields Normal.
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            ' The exception itself is not passed on; the caller learns only that Status is still
            ' Procecing.
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' The statement has no account filter, so every MSTASSETS row is deleted;
    ''' Model_DeleteMstAssets_AccountId is the variant that restricts by ACCOUNTID.
    ''' </summary>
    Public Function Model_DeleteALL_MstAssets_AccountId() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTASSETS"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            ' Runs inside the same transaction as the caller's other statements, so a later
            ' rollback by the caller also undoes this delete.
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Empties MSTGENERAL entirely; Model_DeleteMstGeneral removes one GENERALCODE instead.
    ''' </summary>
    Public Function Model_DeleteALL_MstGeneral() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTGENERAL"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Empties MSTGOODS with an unconditional delete; the result is Normal even when the table was
    ''' already empty.
    ''' </summary>
    Public Function Model_DeleteALL_MstGoods() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTGOODS"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Clears MSTITEM1 only; MSTITEM2 is cleared separately by Model_DeleteALL_MstItem2, so a
    ''' caller wanting both tables empty calls both.
    ''' </summary>
    Public Function Model_DeleteALL_MstItem1() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTITEM1"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Clears every MSTITEM2 row regardless of ITEM1ID or ACCOUNT.
    ''' </summary>
    Public Function Model_DeleteALL_MstItem2() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTITEM2"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Empties MSTSHOP with the same connect, execute, and dispose sequence as the other
    ''' whole-table deletes.
    ''' </summary>
    Public Function Model_DeleteALL_MstShop() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTSHOP"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Builds the statement with a StringBuilder, giving " delete * from   TRNAUTOINPUT"; the
    ''' leading and doubled spaces do not affect how the SQL is parsed.
    ''' </summary>
    Public Function Model_DeleteALL_TrnAutoInput() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNAUTOINPUT")
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            ' ToString is needed because CommandText takes a String, not the builder.
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Removes every TRNAUTOINPUTMOVE row; Model_DeleteTrnAutoInputMove removes one by
    ''' AUTOINPUTMOVEID.
    ''' </summary>
    Public Function Model_DeleteALL_TrnAutoInputMove() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNAUTOINPUTMOVE")
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Empties TRNBALANCE; a single row is removed instead by Model_DeleteTrnBalance.
    ''' </summary>
    Public Function Model_DeleteALL_TrnBalance() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from TRNBALANCE"
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Clears TRNBUDGET for all years, months and ITEM1ID values at once.
    ''' </summary>
    Public Function Model_DeleteALL_TrnBudget() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNBUDGET")
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Clears every TRNCALENDAR row; the per-row version keys on ID.
    ''' </summary>
    Public Function Model_DeleteALL_TrnCalendar() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNCALENDAR")
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Leaves TRNCURRENCY completely empty, unlike Model_DeleteALL_TrnCurrency_Initialize, which
    ''' refills it afterwards.
    ''' </summary>
    Public Function Model_DeleteALL_TrnCurrency() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNCURRENCY")
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Empties TRNCURRENCY and then inserts nine rows with CURRENCYID 0 through 8. All of them
    ''' share the APPLICATIONDATE literal #100/1/1# and each has a fixed RATE. That is ten
    ''' statements in all, run in sequence on one command object under gadoTransaction. If any one
    ''' of them throws, the remaining ones are skipped and Status stays Procecing.
    ''' </summary>
    Public Function Model_DeleteALL_TrnCurrency_Initialize() As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                ' The delete runs first so the inserts below cannot collide with existing rows for
                ' the same CURRENCYID and date.
                .Append(" from   TRNCURRENCY")
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            ' The builder was cleared just before this block; without that, the insert text would
            ' be appended to the earlier delete and the statement would fail to parse.
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' CURRENCYID 0 gets RATE 1; the other IDs get the literal rates in the blocks
                ' below.
                .Append(" values (0,#100/1/1#,1)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            ' The same command object is reused, with its connection, transaction and text
            ' reassigned before each execution.
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            ' A failure on this or any later insert leaves the delete and earlier inserts already
            ' executed in gadoTransaction; whether they persist depends on the caller's commit or
            ' rollback.
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 1; the date literal is identical in every insert, so each ID
                ' ends up with exactly one row.
                .Append(" values (1,#100/1/1#,108.45)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 2, built the same way after the builder is reset.
                .Append(" values (2,#100/1/1#,159.89)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 3.
                .Append(" values (3,#100/1/1#,213.75)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 4.
                .Append(" values (4,#100/1/1#,108.06)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 5.
                .Append(" values (5,#100/1/1#,94.45)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 6.
                .Append(" values (6,#100/1/1#,83.19)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 7.
                .Append(" values (7,#100/1/1#,97.87)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

            '初期状態にする
            strSQL.Remove(0, strSQL.Length)
            With strSQL
                .Append(" insert into TRNCURRENCY (CURRENCYID,APPLICATIONDATE,RATE)")
                ' Row for CURRENCYID 8, the last one; after it executes, TRNCURRENCY holds exactly
                ' nine rows.
                .Append(" values (8,#100/1/1#,14.04)")
            End With
            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            ' Reached from any of the ten statements; the rows written so far are not removed
            ' here.
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Deletes the TRNAUTOINPUTMOVE rows whose AUTOINPUTMOVEID equals Id. For Id = 42 the WHERE
    ''' text becomes " where  AUTOINPUTMOVEID = 42". An Id with no match deletes nothing and still
    ''' returns Normal.
    ''' </summary>
    Public Function Model_DeleteTrnAutoInputMove(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNAUTOINPUTMOVE")
                ' The Integer is converted to text by concatenation, so a negative Id such as -3
                ' produces "= -3", which is still valid SQL.
                .Append(" where  AUTOINPUTMOVEID = " & Id)
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function
    ''' <summary>
    ''' Deletes TRNAUTOINPUT rows matching AUTOINPUTID, using the same concatenated-key pattern as
    ''' the TRNAUTOINPUTMOVE delete.
    ''' </summary>
    Public Function Model_DeleteTrnAutoInput(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNAUTOINPUT")
                .Append(" where  AUTOINPUTID = " & Id)
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function
    ''' <summary>
    ''' The only function here that passes its key as a command parameter rather than concatenating
    ''' it into the SQL text.
    ''' </summary>
    Public Function Model_DeleteMstGeneral(ByVal GeneralCode As String) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            ' OleDb matches the "?" placeholder by position, not by name, so the parameter added
            ' below fills it no matter what name it is given.
            strSQL = "delete * from MSTGENERAL where GENERALCODE = ?"

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            ' A Nothing code is replaced with an empty string, so the statement then removes rows
            ' whose GENERALCODE equals the empty string.
            a_adoCommand.Parameters.AddWithValue("@GENERALCODE", If(GeneralCode, String.Empty))
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Deletes TRNBUDGET rows matching all three keys. For Year 5, Month 3 and Item1Id 7 the
    ''' condition is "KEYYEAR = 5 and KEYMONTH = 3 and ITEM1ID = 7". No range check is applied, so a
    ''' month such as 13 simply matches nothing.
    ''' </summary>
    Public Function Model_DeleteTrnBudget(ByVal Year As Integer, _
                                          ByVal Month As Integer, _
                                          ByVal Item1Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNBUDGET")
                .Append(" where  KEYYEAR    = " & Year)
                .Append("   and  KEYMONTH   = " & Month)
                ' Every condition is joined with "and", so a row must match year, month and item
                ' to be removed.
                .Append("   and  ITEM1ID = " & Item1Id)
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Removes the budgets for Item1Id across every year and month, which is wider than
    ''' Model_DeleteTrnBudget's single year-and-month delete.
    ''' </summary>
    Public Function Model_DeleteTrnBudget_Item1(ByVal Item1Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" delete *")
                .Append(" from   TRNBUDGET")
                .Append(" where  ITEM1ID = " & Item1Id)
            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Deletes the TRNCALENDAR row with the given ID; ID 0 or a missing ID affects no rows and
    ''' still reports Normal.
    ''' </summary>
    Public Function Model_DeleteTrnCalendar(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from TRNCALENDAR where ID = " & Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Deletes one MSTACCOUNT row by ID. The statement touches MSTACCOUNT only, so the account's
    ''' MSTASSETS rows are removed by a separate call to Model_DeleteMstAssets_AccountId.
    ''' </summary>
    Public Function Model_DeleteMstAccount(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTACCOUNT where ID = " & Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Removes every MSTASSETS row tied to AccountId, which may be several rows or none.
    ''' </summary>
    Public Function Model_DeleteMstAssets_AccountId(ByVal AccountId As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            ' For AccountId 12 the statement reads "delete * from MSTASSETS where ACCOUNTID = 12".
            strSQL = "delete * from MSTASSETS where ACCOUNTID = " & AccountId

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Deletes the MSTITEM1 row with this ID; the statement names MSTITEM1 only, and
    ''' Model_DeleteMstItem2_Item1Key handles MSTITEM2 rows keyed on ITEM1ID.
    ''' </summary>
    Public Function Model_DeleteMstItem1(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTITEM1 where ID = " & Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function
    ''' <summary>
    ''' Deletes one MSTITEM2 row by its own ID, unlike the two MSTITEM2 variants below, which filter
    ''' on ACCOUNT or ITEM1ID.
    ''' </summary>
    Public Function Model_DeleteMstItem2(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTITEM2 where ID = " & Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function
    ''' <summary>
    ''' Filters MSTITEM2 on its ACCOUNT column, so every item row carrying that value is removed in
    ''' one statement.
    ''' </summary>
    Public Function Model_DeleteMstItem2_Account(ByVal Account As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTITEM2 where ACCOUNT = " & Account

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Deletes the MSTGOODS row with this ID using the same concatenated-ID form.
    ''' </summary>
    Public Function Model_DeleteMstGoods(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTGOODS where ID = " & Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Deletes the MSTSHOP row with this ID; zero matches are not treated as an error.
    ''' </summary>
    Public Function Model_DeleteMstShop(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTSHOP where ID = " & Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Removes every MSTITEM2 row whose ITEM1ID equals Item1Id. Running this and
    ''' Model_DeleteMstItem1 under the same gadoTransaction lets the caller commit or roll back both
    ''' deletes together.
    ''' </summary>
    Public Function Model_DeleteMstItem2_Item1Key(ByVal Item1Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from MSTITEM2 where ITEM1ID = " & Item1Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

    ''' <summary>
    ''' Deletes the TRNBALANCE row whose ID matches.
    ''' </summary>
    Public Function Model_DeleteTrnBalance(ByVal Id As Integer) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As String

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            strSQL = "delete * from TRNBALANCE where ID = " & Id

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL
            a_adoCommand.ExecuteNonQuery()
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function


    ''' <summary>
    ''' Deletes a single TRNCURRENCY rate, identified by currency and application date together, so
    ''' other dates for the same currency are kept.
    ''' </summary>
    Public Function Model_DeleteTrnCurrency(ByVal CurrencyId As Integer, _
                                            ByVal ApplicationDate As Date) As TypeM_Common

        Dim a_adoCommand As New OleDb.OleDbCommand
        Dim strSQL As New System.Text.StringBuilder

        Dim r_M_Common As New TypeM_Common
        r_M_Common.Status = ENM_S_Status.Procecing

        Try

            With strSQL
                .Append(" DELETE *")
                .Append(" FROM")
                .Append("        TRNCURRENCY")
                .Append(" WHERE")
                .Append("        CURRENCYID      = " & CurrencyId)
                ' The date text comes from gstrFncFormatDateSql and is wrapped in "#" delimiters
                ' to form an Access date literal. Only rows whose stored APPLICATIONDATE compares
                ' equal to that literal are removed.
                .Append("   AND  APPLICATIONDATE =" & "#" & gstrFncFormatDateSql(ApplicationDate) & "#")

            End With

            '接続設定
            a_adoCommand.Connection = gadoConnection
            a_adoCommand.Transaction = gadoTransaction
            a_adoCommand.CommandText = strSQL.ToString
            a_adoCommand.ExecuteNonQuery()
            ' Reached only after a successful execute; as in the other functions, an exception
            ' skips Dispose and goes straight to the Catch.
            a_adoCommand.Dispose()

        Catch ex As Exception
            Return r_M_Common
        End Try

        '復帰正常
        r_M_Common.Status = ENM_S_Status.Normal

        Return r_M_Common

    End Function

End Module
