' Reads single records, a holiday list and reference counts from an OLE DB database, running every
' query on the module-wide gadoConnection and gadoTransaction. Each function builds its SQL text
' in a StringBuilder, runs it with ExecuteReader, copies columns into a return structure and
' closes the reader. Every structure carries a Status code: 0 success, 1 no data, 9 error. Status
' is set to 9 before the query, and a caught exception returns the structure as it stands. The
' connection must be open before any of these functions is called, and the transaction, when set,
' must belong to that connection.
Option Strict Off
Option Explicit On
Imports System.Text


Partial Module ModuleModelSelect

    '機能：自動登録(移動)データを１件選択する
    '返値：取得したデータ(Status=0:取得成功、1:データ無し、9:その他のエラー)
    '引数：Id                      : 自動登録ID
    '備考：なし
    Public Function Model_SelectTrnAutoInputMove(ByVal Id As Integer) As TypeM_SelectTrnAutoInputMove

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectTrnAutoInputMove

        ' Status starts at 9 so that any exception thrown before a later assignment reaches the
        ' caller as the error code.
        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select   *")
                .Append(" from     TRNAUTOINPUTMOVE")
                ' Id is an Integer, so CStr yields only digits and an optional minus sign, and the
                ' condition stays a numeric literal; for example, Id 42 gives "where
                ' AUTOINPUTMOVEID = 42".
                .Append(" where    AUTOINPUTMOVEID = " & CStr(Id))
            End With

            ' With OLE DB, a command on a connection that has a pending local transaction must
            ' carry that transaction, or ExecuteReader throws an InvalidOperationException.
            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            ' The command is released as soon as the reader exists, and the rest of the method
            ' reads only through dtrMeisai; Dispose is called a second time after the reader
            ' closes.
            cmdDB.Dispose()
            ' HasRows separates the empty result, which becomes Status 1, from the case where rows
            ' exist and are read in the loop.
            If dtrMeisai.HasRows = True Then
                ' Each pass overwrites the same structure, so if several rows match the id, the
                ' values and Status of the last row read are returned.
                Do While dtrMeisai.Read() = True
                    ' A row whose id column is null is reported as no data rather than being
                    ' copied.
                    If IsDBNull(dtrMeisai("AUTOINPUTMOVEID")) = True Then
                        udtReturn.Status = 1
                    Else
                        ' A DBNull in any of the following columns makes its CInt, CDate, CDec or
                        ' CStr conversion throw, which jumps to the Catch with some fields already
                        ' filled. Status is then still 9, or 0 if an earlier row had completed.
                        udtReturn.AutoInputMoveId = CInt(dtrMeisai("AUTOINPUTMOVEID"))
                        udtReturn.NextDate = CDate(dtrMeisai("NEXTDATE"))
                        udtReturn.AmountFrom = CDec(dtrMeisai("AMOUNTFROM"))
                        udtReturn.AmountTo = CDec(dtrMeisai("AMOUNTTO"))
                        udtReturn.Quantity = CDec(dtrMeisai("QUANTITY"))
                        udtReturn.Price = CDec(dtrMeisai("PRICE"))
                        udtReturn.Comment = CStr(dtrMeisai("COMMENT"))
                        udtReturn.AccountIdFrom = CInt(dtrMeisai("ACCOUNTIDFROM"))
                        udtReturn.AccountIdTo = CInt(dtrMeisai("ACCOUNTIDTO"))
                        udtReturn.CycleKbn = CInt(dtrMeisai("CYCLEKBN"))
                        udtReturn.HolidayKbn = CInt(dtrMeisai("HOLIDAYKBN"))
                        ' The twelve month flags are copied one column per field, MONTH1 to Month1
                        ' through MONTH12 to Month12, with no check on their values.
                        udtReturn.Month1 = CInt(dtrMeisai("MONTH1"))
                        udtReturn.Month2 = CInt(dtrMeisai("MONTH2"))
                        udtReturn.Month3 = CInt(dtrMeisai("MONTH3"))
                        udtReturn.Month4 = CInt(dtrMeisai("MONTH4"))
                        udtReturn.Month5 = CInt(dtrMeisai("MONTH5"))
                        udtReturn.Month6 = CInt(dtrMeisai("MONTH6"))
                        udtReturn.Month7 = CInt(dtrMeisai("MONTH7"))
                        udtReturn.Month8 = CInt(dtrMeisai("MONTH8"))
                        udtReturn.Month9 = CInt(dtrMeisai("MONTH9"))
                        udtReturn.Month10 = CInt(dtrMeisai("MONTH10"))
                        udtReturn.Month11 = CInt(dtrMeisai("MONTH11"))
                        udtReturn.Month12 = CInt(dtrMeisai("MONTH12"))
                        udtReturn.ShowOrder = CInt(dtrMeisai("SHOWORDER"))
                        ' Status becomes 0 only after every column of the row has converted, so a
                        ' row that fails partway never reports success on its own.
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                udtReturn.Status = 1
            End If
            ' The reader is closed before returning so the shared connection is free for the next
            ' command; on OLE DB, an open reader blocks further commands on the same connection.
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectTrnAutoInputMove = udtReturn
        Catch ex As Exception
            ' dtrMeisai is still Nothing if the exception came from building the command or from
            ' ExecuteReader itself, so Close is attempted only when a reader was actually
            ' returned.
            If Not dtrMeisai Is Nothing Then dtrMeisai.Close()
            ' The caller receives whatever the structure held at the moment of failure, with
            ' Status normally 9.
            Model_SelectTrnAutoInputMove = udtReturn
        End Try

    End Function

    '機能：自動登録データを１件選択する
    '返値：取得したデータ(Status=0:取得成功、1:データ無し、9:その他のエラー)
    '引数：Id                      : 自動登録ID
    '備考：なし
    Public Function Model_SelectTrnAutoInput(ByVal Id As Integer) As TypeM_SelectTrnAutoInput

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectTrnAutoInput

        ' The same error-first pattern is used as in the move lookup: 9 until the query and every
        ' column conversion succeed.
        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select   *")
                .Append(" from     TRNAUTOINPUT")
                ' The query looks up TRNAUTOINPUT by AUTOINPUTID, with the Integer id again
                ' concatenated as a numeric literal.
                .Append(" where    AUTOINPUTID = " & CStr(Id))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            ' The command is disposed early here as well; the reader alone carries the result from
            ' this point.
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    ' A null AUTOINPUTID marks the row as no data instead of raising a conversion
                    ' error.
                    If IsDBNull(dtrMeisai("AUTOINPUTID")) = True Then
                        udtReturn.Status = 1
                    Else
                        ' Unlike the move record, this row carries item, goods and shop ids and a
                        ' single AMOUNT instead of AMOUNTFROM and AMOUNTTO. Any null among these
                        ' columns throws on conversion and ends in the Catch.
                        udtReturn.AutoInputId = CInt(dtrMeisai("AUTOINPUTID"))
                        udtReturn.NextDate = CDate(dtrMeisai("NEXTDATE"))
                        udtReturn.Item1Id = CInt(dtrMeisai("ITEM1ID"))
                        udtReturn.Item2Id = CInt(dtrMeisai("ITEM2ID"))
                        udtReturn.GoodsId = CInt(dtrMeisai("GOODSID"))
                        udtReturn.ShopId = CInt(dtrMeisai("SHOPID"))
                        udtReturn.Amount = CDec(dtrMeisai("AMOUNT"))
                        udtReturn.Quantity = CDec(dtrMeisai("QUANTITY"))
                        udtReturn.Price = CDec(dtrMeisai("PRICE"))
                        udtReturn.Comment = CStr(dtrMeisai("COMMENT"))
                        udtReturn.AccountIdFrom = CInt(dtrMeisai("ACCOUNTIDFROM"))
                        udtReturn.AccountIdTo = CInt(dtrMeisai("ACCOUNTIDTO"))
                        udtReturn.CycleKbn = CInt(dtrMeisai("CYCLEKBN"))
                        udtReturn.HolidayKbn = CInt(dtrMeisai("HOLIDAYKBN"))
                        udtReturn.Month1 = CInt(dtrMeisai("MONTH1"))
                        udtReturn.Month2 = CInt(dtrMeisai("MONTH2"))
                        udtReturn.Month3 = CInt(dtrMeisai("MONTH3"))
                        udtReturn.Month4 = CInt(dtrMeisai("MONTH4"))
                        udtReturn.Month5 = CInt(dtrMeisai("MONTH5"))
                        udtReturn.Month6 = CInt(dtrMeisai("MONTH6"))
                        udtReturn.Month7 = CInt(dtrMeisai("MONTH7"))
                        udtReturn.Month8 = CInt(dtrMeisai("MONTH8"))
                        udtReturn.Month9 = CInt(dtrMeisai("MONTH9"))
                        udtReturn.Month10 = CInt(dtrMeisai("MONTH10"))
                        udtReturn.Month11 = CInt(dtrMeisai("MONTH11"))
                        udtReturn.Month12 = CInt(dtrMeisai("MONTH12"))
                        udtReturn.ShowOrder = CInt(dtrMeisai("SHOWORDER"))
                        ' Success is set last, after all columns including SHOWORDER have
                        ' converted.
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                ' No matching row leaves every field at its default value, with Status 1.
                udtReturn.Status = 1
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectTrnAutoInput = udtReturn
        Catch ex As Exception
            ' The reader is closed on failure only when ExecuteReader had returned one.
            If Not dtrMeisai Is Nothing Then dtrMeisai.Close()
            Model_SelectTrnAutoInput = udtReturn
        End Try

    End Function

    '機能：汎用マスタリスト（休日）を選択する
    '返値：取得したデータ(Status=0:取得成功、1:データ無し、9:その他のエラー)
    '引数：なし
    '備考：なし
    Public Function Model_SelectMstGeneral_HolidayList() As TypeM_SelectMstGeneral_HolidayList

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectMstGeneral_HolidayList

        ' All eight lists are created before the query, so the caller gets empty lists rather than
        ' Nothing even when Status stays 9 or no rows match.
        udtReturn.Id = New ArrayList()
        udtReturn.Name = New ArrayList()
        udtReturn.Number1 = New ArrayList()
        udtReturn.Number2 = New ArrayList()
        udtReturn.Number3 = New ArrayList()
        udtReturn.String1 = New ArrayList()
        udtReturn.String2 = New ArrayList()
        udtReturn.String3 = New ArrayList()

        udtReturn.Status = 9

        Try

            With strSQL
                .Append(" select   *")
                .Append(" from     MSTGENERAL")
                ' The code literal passes through gstrFncReplaceString before it is placed between
                ' single quotes in the SQL text.
                .Append(" where    GENERALCODE = '" & gstrFncReplaceString("HOLIDAY") & "'")
                ' The rows come back sorted by DATAN1 and then DATAN2, and the lists keep that
                ' order.
                .Append(" order by DATAN1,DATAN2")
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            ' No HasRows check is made here; with zero rows the loop does not run, and the empty
            ' Id list later decides the status.
            Do While dtrMeisai.Read() = True
                ' The raw column objects are added without conversion, so null columns enter the
                ' lists as DBNull.Value. Index i in every list always refers to the same row.
                udtReturn.Id.Add(dtrMeisai("KBNID"))
                udtReturn.Name.Add(dtrMeisai("KBNNM"))
                udtReturn.Number1.Add(dtrMeisai("DATAN1"))
                udtReturn.Number2.Add(dtrMeisai("DATAN2"))
                udtReturn.Number3.Add(dtrMeisai("DATAN3"))
                udtReturn.String1.Add(dtrMeisai("DATAS1"))
                udtReturn.String2.Add(dtrMeisai("DATAS2"))
                udtReturn.String3.Add(dtrMeisai("DATAS3"))
            Loop
            dtrMeisai.Close()
            cmdDB.Dispose()
            ' Success depends only on whether at least one row was read; for example, three
            ' holiday rows give Id.Count 3 and Status 0.
            If udtReturn.Id.Count = 0 Then
                udtReturn.Status = 1
            Else
                udtReturn.Status = 0
            End If
            Model_SelectMstGeneral_HolidayList = udtReturn
        Catch ex As Exception
            ' If a read fails partway through the loop, the lists hold the rows added so far and
            ' Status stays 9.
            Model_SelectMstGeneral_HolidayList = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNBALANCE rows whose ITEM1ID equals the given id. Status is 0 whenever the query
    ''' runs, including a count of zero, and 9 only when an exception is caught.
    ''' </summary>
    Public Function Model_SelectDataCount_Item1(ByVal Item1Id As Integer) As TypeM_SelectDataCount_Item1

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCount_Item1

        udtReturn.Status = 9
        Try

            With strSQL
                ' COUNT(*) without GROUP BY returns exactly one row, so the HasRows-false and
                ' IsDBNull branches only guard against an unexpected result, and both yield Count
                ' 0 rather than Status 1.
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNBALANCE")
                .Append(" where  ITEM1ID = " & CStr(Item1Id))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        ' The single row's count is converted to Integer; for example, 3 matching
                        ' balance rows give Count 3 with Status 0.
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCount_Item1 = udtReturn
        Catch ex As Exception
            ' On an exception Count keeps the structure's default and Status stays 9, so a caller
            ' must check Status before trusting Count.
            Model_SelectDataCount_Item1 = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNAUTOINPUT rows whose ITEM1ID equals the given id. The result and status rules are
    ''' the same as for the TRNBALANCE count by Item1Id.
    ''' </summary>
    Public Function Model_SelectDataCountAutoInput_Item1(ByVal Item1Id As Integer) As TypeM_SelectDataCountAutoInput_Item1

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCountAutoInput_Item1

        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNAUTOINPUT")
                ' Item1Id is an Integer, so the condition is a plain number; for example, Item1Id
                ' 7 gives "where ITEM1ID = 7".
                .Append(" where  ITEM1ID = " & CStr(Item1Id))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCountAutoInput_Item1 = udtReturn
        Catch ex As Exception
            Model_SelectDataCountAutoInput_Item1 = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNBALANCE rows matching both ids at once; for example, Item1Id 5 and Item2Id 2 give
    ''' "where ITEM1ID = 5 and ITEM2ID = 2".
    ''' </summary>
    Public Function Model_SelectDataCount_Item2(ByVal Item1Id As Integer,
                                                ByVal Item2Id As Integer) As TypeM_SelectDataCount_Item2

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCount_Item2

        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNBALANCE")
                .Append(" where  ITEM1ID = " & CStr(Item1Id))
                ' Both conditions are joined with AND, so a row with the right Item2Id under
                ' another Item1Id is not counted.
                .Append(" and    ITEM2ID = " & CStr(Item2Id))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                ' Zero rows from the aggregate is reported as a count of zero with success, not as
                ' no data.
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCount_Item2 = udtReturn
        Catch ex As Exception
            Model_SelectDataCount_Item2 = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNAUTOINPUT rows whose ITEM1ID and ITEM2ID both match the arguments. Status is 0 on
    ''' any completed query and 9 on an exception.
    ''' </summary>
    Public Function Model_SelectDataCountAutoInput_Item2(ByVal Item1Id As Integer,
                                                         ByVal Item2Id As Integer) As TypeM_SelectDataCountAutoInput_Item2

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCountAutoInput_Item2

        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNAUTOINPUT")
                .Append(" where  ITEM1ID = " & CStr(Item1Id))
                ' The same two-column AND filter as the TRNBALANCE version is applied to the
                ' automatic-input table.
                .Append(" and    ITEM2ID = " & CStr(Item2Id))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCountAutoInput_Item2 = udtReturn
        Catch ex As Exception
            Model_SelectDataCountAutoInput_Item2 = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNBALANCE rows that reference the given GOODSID. Status is 0 even when nothing
    ''' matches, and 9 on an exception.
    ''' </summary>
    Public Function Model_SelectDataCount_Goods(ByVal GoodsId As Integer) As TypeM_SelectDataCount_Goods

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCount_Goods

        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNBALANCE")
                ' GoodsId is concatenated as a numeric literal; for example, GoodsId 12 gives
                ' "where GOODSID = 12".
                .Append(" where  GOODSID = " & CStr(GoodsId))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCount_Goods = udtReturn
        Catch ex As Exception
            Model_SelectDataCount_Goods = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNAUTOINPUT rows that reference the given GOODSID. Status is 0 on any completed
    ''' query, including a count of zero, and 9 on an exception.
    ''' </summary>
    Public Function Model_SelectDataCountAutoInput_Goods(ByVal GoodsId As Integer) As TypeM_SelectDataCountAutoInput_Goods

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCountAutoInput_Goods

        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNAUTOINPUT")
                .Append(" where  GOODSID = " & CStr(GoodsId))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        ' For example, two automatic-input rows for the goods id give Count 2 and
                        ' Status 0.
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCountAutoInput_Goods = udtReturn
        Catch ex As Exception
            Model_SelectDataCountAutoInput_Goods = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNAUTOINPUT rows that reference the given SHOPID, following the same zero-is-success
    ''' rule as the other counts.
    ''' </summary>
    Public Function Model_SelectDataCountAutoInput_Shop(ByVal ShopId As Integer) As TypeM_SelectDataCountAutoInput_Shop

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCountAutoInput_Shop

        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNAUTOINPUT")
                ' ShopId is an Integer, so the filter is always a plain number such as "where
                ' SHOPID = 4".
                .Append(" where  SHOPID = " & CStr(ShopId))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCountAutoInput_Shop = udtReturn
        Catch ex As Exception
            Model_SelectDataCountAutoInput_Shop = udtReturn
        End Try

    End Function

    ''' <summary>
    ''' Counts TRNBALANCE rows that reference the given SHOPID. A completed query gives Status 0
    ''' whatever the count, and an exception leaves Status 9.
    ''' </summary>
    Public Function Model_SelectDataCount_Shop(ByVal ShopId As Integer) As TypeM_SelectDataCount_Shop

        Dim cmdDB As New System.Data.OleDb.OleDbCommand
        Dim dtrMeisai As System.Data.OleDb.OleDbDataReader
        Dim strSQL As New StringBuilder
        Dim udtReturn As New TypeM_SelectDataCount_Shop

        udtReturn.Status = 9
        Try

            With strSQL
                .Append(" select COUNT(*) AS ROWCOUNT")
                .Append(" from   TRNBALANCE")
                .Append(" where  SHOPID = " & CStr(ShopId))
            End With

            cmdDB.Transaction = gadoTransaction
            cmdDB.Connection = gadoConnection
            cmdDB.CommandText = strSQL.ToString

            dtrMeisai = cmdDB.ExecuteReader()
            cmdDB.Dispose()
            If dtrMeisai.HasRows = True Then
                Do While dtrMeisai.Read() = True
                    If IsDBNull(dtrMeisai("ROWCOUNT")) = True Then
                        udtReturn.Count = 0
                        udtReturn.Status = 0
                    Else
                        udtReturn.Count = CInt(dtrMeisai("ROWCOUNT"))
                        udtReturn.Status = 0
                    End If
                Loop
            Else
                ' An empty result from the aggregate is treated as zero references with success.
                udtReturn.Count = 0
                udtReturn.Status = 0
            End If
            dtrMeisai.Close()
            cmdDB.Dispose()
            Model_SelectDataCount_Shop = udtReturn
        Catch ex As Exception
            ' The reader is not closed in this Catch; the structure is returned with Status 9 and
            ' Count at its default.
            Model_SelectDataCount_Shop = udtReturn
        End Try

    End Function

End Module
