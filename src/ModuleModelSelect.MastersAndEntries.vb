' Reads master records (general codes, goods, shops, accounts, items) and balance transactions
' from an OLE DB database and returns them in typed result structures. Each function builds SQL
' with positional ? markers, runs it on the shared gadoConnection under gadoTransaction, and
' copies reader columns by name into the result. Status starts at 9 and is set to 1 when nothing
' is found and 0 when a row is copied, except in the input list, which ends at 0 whenever the
' query completes. On an exception the result is returned as far as it was filled. The connection,
' and any transaction, must be set up by the caller before these functions run.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Data.OleDb

Partial Module ModuleModelSelect
#Region "     汎用データ.選択"
    ''' <summary>
    ''' Looks up one MSTGENERAL row by code and KBNID; a Nothing code is sent as an empty string so
    ''' the parameter always has a value. If several rows match, each loop pass overwrites the
    ''' fields, so the last row read wins.
    ''' </summary>
    Public Function Model_SelectMstGeneral(ByVal GENERALCODE As String _
                                         , ByVal Id As Integer) As TypeM_SelectMstGeneral
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim stb As New StringBuilder
        Dim typM_SelectMstGeneral As New TypeM_SelectMstGeneral
        ' Status stays 9 only if an exception occurs before any row is copied or the not-found
        ' branch is taken, so 9 means the lookup failed rather than found nothing.
        typM_SelectMstGeneral.Status = 9

        Try
            With stb
                .Append(" select   GENERALCODE,KBNID,KBNNM,DATAN1,DATAN2,DATAN3,DATAS1,DATAS2,DATAS3")
                .Append(" from     MSTGENERAL")
                .Append(" where    GENERALCODE = ?")
                .Append("   and    KBNID       = ?")
            End With

            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = stb.ToString
                ' OLE DB binds parameters by position, not by name: the first AddWithValue fills
                ' the first ? (GENERALCODE) and the second fills KBNID, so reordering either the
                ' where clause or these calls swaps the values.
                .Parameters.AddWithValue("@GENERALCODE", If(GENERALCODE, String.Empty))
                .Parameters.AddWithValue("@KBNID", Id)
                dr = .ExecuteReader
                .Dispose()
            End With

            ' HasRows separates "no match" (Status 1) from the read loop; without it an empty
            ' result would leave Status at 9 and look like an error.
            If dr.HasRows Then
                Do Until dr.Read = False
                    ' A null key column is treated the same as a missing row.
                    If IsDBNull(dr.Item("GENERALCODE")) = True Then
                        typM_SelectMstGeneral.Status = 1
                    Else
                        ' With Option Strict Off, the Object values from the reader are converted
                        ' implicitly to the field types; if a conversion throws, the catch returns
                        ' the result with Status still at its earlier value.
                        typM_SelectMstGeneral.GeneralCode = dr.Item("GENERALCODE")
                        typM_SelectMstGeneral.Id = dr.Item("KBNID")
                        typM_SelectMstGeneral.Name = dr.Item("KBNNM")
                        typM_SelectMstGeneral.Number1 = dr.Item("DATAN1")
                        typM_SelectMstGeneral.Number2 = dr.Item("DATAN2")
                        typM_SelectMstGeneral.Number3 = dr.Item("DATAN3")
                        typM_SelectMstGeneral.String1 = dr.Item("DATAS1")
                        typM_SelectMstGeneral.String2 = dr.Item("DATAS2")
                        typM_SelectMstGeneral.String3 = dr.Item("DATAS3")
                        typM_SelectMstGeneral.Status = 0
                    End If
                Loop
            Else
                typM_SelectMstGeneral.Status = 1
            End If

            dr.Close()
            cmd.Dispose()

            Return typM_SelectMstGeneral
        Catch ex As Exception
            ' The reader is closed only if ExecuteReader got far enough to assign it; the partly
            ' filled result goes back to the caller, who must check Status before using the
            ' fields.
            If dr IsNot Nothing Then dr.Close()
            Return typM_SelectMstGeneral
        End Try
    End Function
#End Region

#Region "     商品マスタ.選択"
    ''' <summary>
    ''' Reads one goods row by ID using select *, so the columns are found by name, and a renamed
    ''' column in MSTGOODS raises an exception here and returns Status 9.
    ''' </summary>
    Public Function Model_SelectMstGoods(ByVal Id As Integer) As TypeM_SelectMstGoods
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim stb As New StringBuilder
        Dim typM_SelectMstGoods As New TypeM_SelectMstGoods
        typM_SelectMstGoods.Status = 9

        Try
            With stb
                .Append(" select   *")
                .Append(" from     MSTGOODS")
                .Append(" where    ID = ?")
            End With

            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = stb.ToString
                .Parameters.AddWithValue("@ID", Id)
                dr = .ExecuteReader
                .Dispose()
            End With

            If dr.HasRows Then
                Do Until dr.Read = False
                    ' The ID column doubles as the found marker: null ID gives Status 1 and leaves
                    ' the other fields at their defaults.
                    If IsDBNull(dr.Item("ID")) = True Then
                        typM_SelectMstGoods.Status = 1
                    Else
                        typM_SelectMstGoods.Id = dr.Item("ID")
                        typM_SelectMstGoods.Item1Id = dr.Item("ITEM1ID")
                        typM_SelectMstGoods.Item2Id = dr.Item("ITEM2ID")
                        typM_SelectMstGoods.Name = dr.Item("GOODSNM")
                        typM_SelectMstGoods.HighAmount = dr.Item("HIGHAMOUNT")
                        typM_SelectMstGoods.BottomAmount = dr.Item("BOTTOMAMOUNT")
                        typM_SelectMstGoods.Amount = dr.Item("AMOUNT")
                        typM_SelectMstGoods.ShowOrder = dr.Item("SHOWORDER")
                        typM_SelectMstGoods.Comment = dr.Item("COMMENT")
                        typM_SelectMstGoods.Status = 0
                    End If
                Loop
            Else
                typM_SelectMstGoods.Status = 1
            End If

            dr.Close()
            cmd.Dispose()

            Return typM_SelectMstGoods
        Catch ex As Exception
            If dr IsNot Nothing Then dr.Close()
            Return typM_SelectMstGoods
        End Try
    End Function
#End Region

#Region "     ショップマスタ.選択"
    ''' <summary>
    ''' Reads one shop row by ID with the same single-row pattern and Status rules as the goods
    ''' lookup.
    ''' </summary>
    Public Function Model_SelectMstShop(ByVal Id As Integer) As TypeM_SelectMstShop
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim stb As New StringBuilder
        Dim typM_SelectMstShop As New TypeM_SelectMstShop
        typM_SelectMstShop.Status = 9

        Try
            With stb
                .Append(" select   *")
                .Append(" from     MSTSHOP")
                .Append(" where    ID = ?")
            End With

            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = stb.ToString
                .Parameters.AddWithValue("@ID", Id)
                dr = .ExecuteReader
                .Dispose()
            End With

            If dr.HasRows Then
                Do Until dr.Read = False
                    If IsDBNull(dr.Item("ID")) = True Then
                        typM_SelectMstShop.Status = 1
                    Else
                        typM_SelectMstShop.Id = dr.Item("ID")
                        typM_SelectMstShop.Name = dr.Item("SHOPNM")
                        typM_SelectMstShop.Comment = dr.Item("COMMENT")
                        typM_SelectMstShop.ShowOrder = dr.Item("SHOWORDER")
                        typM_SelectMstShop.Status = 0
                    End If
                Loop
            Else
                typM_SelectMstShop.Status = 1
            End If

            dr.Close()
            cmd.Dispose()

            Return typM_SelectMstShop
        Catch ex As Exception
            If dr IsNot Nothing Then dr.Close()
            Return typM_SelectMstShop
        End Try
    End Function
#End Region

#Region "     勘定科目マスタ.一覧選択"
    ''' <summary>
    ''' Returns every MSTACCOUNT row ordered by SHOWORDER, then ID, as parallel ArrayLists: index i
    ''' in Id, AccountName, AccountKbn, ShowOrder, Comment and ChartFlag all describe the same row.
    ''' </summary>
    Public Function Model_SelectMstAccountList() As TypeM_SelectMstAccountList
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim stb As New StringBuilder
        Dim typM_SelectMstAccountList As New TypeM_SelectMstAccountList
        ' The lists are created before the Try, so a caller gets empty lists rather than Nothing
        ' even when the query fails.
        typM_SelectMstAccountList.Id = New ArrayList
        typM_SelectMstAccountList.AccountName = New ArrayList
        typM_SelectMstAccountList.AccountKbn = New ArrayList
        typM_SelectMstAccountList.ShowOrder = New ArrayList
        typM_SelectMstAccountList.Comment = New ArrayList
        typM_SelectMstAccountList.ChartFlag = New ArrayList
        typM_SelectMstAccountList.Status = 9

        Try

            With stb
                .Append(" select   ID,ACCOUNTNM,ACCOUNTKBN,SHOWORDER,COMMENT,CHARTFLAG")
                .Append(" from     MSTACCOUNT")
                .Append(" order by SHOWORDER,ID")
            End With

            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = stb.ToString
                dr = .ExecuteReader
                .Dispose()
            End With

            ' No HasRows check here; emptiness is judged afterwards from the number of ids
            ' collected.
            Do Until dr.Read = False
                typM_SelectMstAccountList.Id.Add(dr.Item("ID"))
                typM_SelectMstAccountList.AccountName.Add(dr.Item("ACCOUNTNM"))
                typM_SelectMstAccountList.AccountKbn.Add(dr.Item("ACCOUNTKBN"))
                typM_SelectMstAccountList.ShowOrder.Add(dr.Item("SHOWORDER"))
                typM_SelectMstAccountList.Comment.Add(dr.Item("COMMENT"))
                typM_SelectMstAccountList.ChartFlag.Add(dr.Item("CHARTFLAG"))
            Loop

            dr.Close()
            cmd.Dispose()

            ' For example, a table with three accounts gives Id.Count = 3 and Status 0, while an
            ' empty table gives Count 0 and Status 1.
            If typM_SelectMstAccountList.Id.Count = 0 Then
                typM_SelectMstAccountList.Status = 1
            Else
                typM_SelectMstAccountList.Status = 0
            End If

            Return typM_SelectMstAccountList
        Catch ex As Exception
            ' On an exception the lists hold the rows read so far and Status remains 9; a failure
            ' part-way through a row can leave the lists with different lengths.
            Return typM_SelectMstAccountList
        End Try
    End Function
#End Region

#Region "     科目別収支移動 項目２.選択"
    ''' <summary>
    ''' Finds the MSTITEM2 row whose ACCOUNT matches and whose parent MSTITEM1 row has the given
    ''' BALANCEKBN, returning the parent id, the item2 code and the MSTITEM2 row ID; with several
    ''' matches, the last one read wins.
    ''' </summary>
    Public Function Model_SelectItem2AccountMove(ByVal Balancekbn As Integer _
                                       , ByVal Account As Integer) As TypeM_SelectItem2AccountMove
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim stb As New StringBuilder
        Dim typM_SelectItem2AccountMove As New TypeM_SelectItem2AccountMove
        typM_SelectItem2AccountMove.Status = 9

        Try

            With stb
                .Append(" select IT2.ID, IT2.ITEM1ID, IT2.ITEM2ID")
                .Append(" from   MSTITEM1 as IT1, MSTITEM2 as IT2")
                ' The join is written in the where clause: IT2.ITEM1ID must equal IT1.ID, so an
                ' item2 row with no parent never matches.
                .Append(" where  IT1.ID = IT2.ITEM1ID")
                .Append("   and  IT1.BALANCEKBN = ?")
                .Append("   and  IT2.ACCOUNT = ?")
            End With

            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = stb.ToString
                ' Parameter order follows the ? order in the where clause: BALANCEKBN first, then
                ' ACCOUNT.
                .Parameters.AddWithValue("@BALANCEKBN", Balancekbn)
                .Parameters.AddWithValue("@ACCOUNT", Account)
                dr = .ExecuteReader
                .Dispose()
            End With

            If dr.HasRows Then
                Do Until dr.Read = False
                    If IsDBNull(dr.Item("ID")) = True Then
                        ' All three ids are reset to 0 when not found, so a caller can test
                        ' Item3ID = 0 as well as Status 1.
                        typM_SelectItem2AccountMove.Item1ID = 0
                        typM_SelectItem2AccountMove.Item2ID = 0
                        typM_SelectItem2AccountMove.Item3ID = 0
                        typM_SelectItem2AccountMove.Status = 1
                    Else
                        typM_SelectItem2AccountMove.Item1ID = dr.Item("ITEM1ID")
                        typM_SelectItem2AccountMove.Item2ID = dr.Item("ITEM2ID")
                        ' Item3ID receives IT2.ID, the row key of MSTITEM2, while Item1ID and
                        ' Item2ID are the pair of codes that the input list joins on.
                        typM_SelectItem2AccountMove.Item3ID = dr.Item("ID")
                        typM_SelectItem2AccountMove.Status = 0
                    End If
                Loop
            Else
                typM_SelectItem2AccountMove.Item1ID = 0
                typM_SelectItem2AccountMove.Item2ID = 0
                typM_SelectItem2AccountMove.Item3ID = 0
                typM_SelectItem2AccountMove.Status = 1
            End If

            dr.Close()
            cmd.Dispose()

            Return typM_SelectItem2AccountMove
        Catch ex As Exception
            Return typM_SelectItem2AccountMove
        End Try
    End Function
#End Region

#Region "     口座別収支.選択"
    ''' <summary>
    ''' Reads one TRNBALANCE row by ID; when no row is found, Id is set to 0 and Status to 1, so
    ''' either can be tested.
    ''' </summary>
    Public Function Model_SelectTrnBalance(ByVal ID As Integer) As TypeM_SelectTrnBalance
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim strSQL As String
        Dim typM_SelectTrnBalance As New TypeM_SelectTrnBalance
        typM_SelectTrnBalance.Status = 9

        Try

            strSQL = "select * from TRNBALANCE " _
                   & "where ID = ? "

            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = strSQL
                .Parameters.AddWithValue("@ID", ID)
                dr = .ExecuteReader
                .Dispose()
            End With

            If dr.HasRows Then
                Do Until dr.Read = False
                    If IsDBNull(dr.Item("ID")) = True Then
                        typM_SelectTrnBalance.Id = 0
                        typM_SelectTrnBalance.Status = 1
                    Else
                        ' Every column is copied by name, including DEBITDATE and COMMENT; a null
                        ' in any of them goes through the same implicit conversion as the other
                        ' fields.
                        typM_SelectTrnBalance.Id = dr.Item("ID")
                        typM_SelectTrnBalance.BalanceDate = dr.Item("BALANCEDATE")
                        typM_SelectTrnBalance.BalanceKbn = dr.Item("BALANCEKBN")
                        typM_SelectTrnBalance.Item1ID = dr.Item("ITEM1ID")
                        typM_SelectTrnBalance.Item2ID = dr.Item("ITEM2ID")
                        typM_SelectTrnBalance.GoodsID = dr.Item("GOODSID")
                        typM_SelectTrnBalance.ShopID = dr.Item("SHOPID")
                        typM_SelectTrnBalance.Amount = dr.Item("AMOUNT")
                        typM_SelectTrnBalance.Quantity = dr.Item("QUANTITY")
                        typM_SelectTrnBalance.Price = dr.Item("PRICE")
                        typM_SelectTrnBalance.AccountIDFrom = dr.Item("ACCOUNTIDFROM")
                        typM_SelectTrnBalance.AccountIDTo = dr.Item("ACCOUNTIDTO")
                        typM_SelectTrnBalance.AutoInput = dr.Item("AUTOINPUT")
                        typM_SelectTrnBalance.LinkID = dr.Item("LINKID")
                        typM_SelectTrnBalance.DebitDate = dr.Item("DEBITDATE")
                        typM_SelectTrnBalance.Comment = dr.Item("COMMENT")
                        typM_SelectTrnBalance.Status = 0
                    End If
                Loop
            Else
                typM_SelectTrnBalance.Id = 0
                typM_SelectTrnBalance.Status = 1
            End If

            dr.Close()
            cmd.Dispose()

            Return typM_SelectTrnBalance
        Catch ex As Exception
            If dr IsNot Nothing Then dr.Close()
            Return typM_SelectTrnBalance
        End Try
    End Function


#End Region
#Region "     口座別収支.選択　LinkID　基本入力"
    ''' <summary>
    ''' Reads the TRNBALANCE row linked by LINKID whose AUTOINPUT is 0, leaving out linked rows with
    ''' any other AUTOINPUT value; if more than one qualifies, the last row read is returned.
    ''' </summary>
    Public Function Model_SelectTrnBalance_BaseLinkID(ByVal LinkID As Integer) _
                    As TypeM_SelectTrnBalance_BaseLinkID
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim stb As New StringBuilder
        Dim typM_SelectTrnBalance_BaseLinkID As New TypeM_SelectTrnBalance_BaseLinkID
        typM_SelectTrnBalance_BaseLinkID.Status = 9

        Try

            With stb
                .Append(" select")
                .Append("        *")
                .Append(" from")
                .Append("        TRNBALANCE")
                .Append(" where")
                .Append("        LINKID    = ?")
                ' The AUTOINPUT value is written into the SQL as a literal, so only LINKID is
                ' bound as a parameter.
                .Append("   and  AUTOINPUT = 0")
                .Append("")

            End With
            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = stb.ToString
                .Parameters.AddWithValue("@LINKID", LinkID)
                dr = .ExecuteReader
                .Dispose()
            End With

            If dr.HasRows Then
                Do Until dr.Read = False
                    If IsDBNull(dr.Item("ID")) = True Then
                        typM_SelectTrnBalance_BaseLinkID.Id = 0
                        typM_SelectTrnBalance_BaseLinkID.Status = 1
                    Else
                        typM_SelectTrnBalance_BaseLinkID.Id = dr.Item("ID")
                        typM_SelectTrnBalance_BaseLinkID.BalanceDate = dr.Item("BALANCEDATE")
                        typM_SelectTrnBalance_BaseLinkID.BalanceKbn = dr.Item("BALANCEKBN")
                        typM_SelectTrnBalance_BaseLinkID.Item1ID = dr.Item("ITEM1ID")
                        typM_SelectTrnBalance_BaseLinkID.Item2ID = dr.Item("ITEM2ID")
                        typM_SelectTrnBalance_BaseLinkID.GoodsID = dr.Item("GOODSID")
                        typM_SelectTrnBalance_BaseLinkID.ShopID = dr.Item("SHOPID")
                        typM_SelectTrnBalance_BaseLinkID.Amount = dr.Item("AMOUNT")
                        typM_SelectTrnBalance_BaseLinkID.Quantity = dr.Item("QUANTITY")
                        typM_SelectTrnBalance_BaseLinkID.Price = dr.Item("PRICE")
                        typM_SelectTrnBalance_BaseLinkID.AccountIDFrom = dr.Item("ACCOUNTIDFROM")
                        typM_SelectTrnBalance_BaseLinkID.AccountIDTo = dr.Item("ACCOUNTIDTO")
                        typM_SelectTrnBalance_BaseLinkID.AutoInput = dr.Item("AUTOINPUT")
                        typM_SelectTrnBalance_BaseLinkID.LinkID = dr.Item("LINKID")
                        typM_SelectTrnBalance_BaseLinkID.DebitDate = dr.Item("DEBITDATE")
                        typM_SelectTrnBalance_BaseLinkID.Comment = dr.Item("COMMENT")
                        typM_SelectTrnBalance_BaseLinkID.Status = 0
                    End If
                Loop
            Else
                ' The not-found result matches the plain ID lookup: Id 0 and Status 1.
                typM_SelectTrnBalance_BaseLinkID.Id = 0
                typM_SelectTrnBalance_BaseLinkID.Status = 1
            End If

            dr.Close()
            cmd.Dispose()

            Return typM_SelectTrnBalance_BaseLinkID
        Catch ex As Exception
            If dr IsNot Nothing Then dr.Close()
            Return typM_SelectTrnBalance_BaseLinkID
        End Try
    End Function


#End Region
#Region "     お支払い 入力一覧画面　表示選択　TrnBALANCE"
    ''' <summary>
    ''' Lists balance rows dated from FromSelectDate to ToSelectDate inclusive whose BALANCEKBN is
    ''' 10 or 50, optionally limited to one account, sorted by date, then by item1 and item2
    ''' SHOWORDER. Item masters are inner joined, so rows without matching items drop out; goods and
    ''' shop are left joined, so their names may be null.
    ''' </summary>
    Public Function Model_SelectInputList(ByVal Account As Integer, ByVal FromSelectDate As Date, ByVal ToSelectDate As Date) _
                                           As TypeM_SelectInputList
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim stb As New StringBuilder
        Dim typM_SelectInputList As New TypeM_SelectInputList
        typM_SelectInputList.InputId = New ArrayList
        typM_SelectInputList.InputDate = New ArrayList
        typM_SelectInputList.InputItem1 = New ArrayList
        typM_SelectInputList.InputItem2 = New ArrayList
        typM_SelectInputList.InputItem2ID = New ArrayList
        typM_SelectInputList.InputGoods = New ArrayList
        typM_SelectInputList.InputShop = New ArrayList
        typM_SelectInputList.InputAmount = New ArrayList
        typM_SelectInputList.InputAccount = New ArrayList
        typM_SelectInputList.InputComment = New ArrayList
        typM_SelectInputList.InputDebitDate = New ArrayList
        typM_SelectInputList.Status = 9

        Try

            With stb
                .Append(" SELECT")
                .Append("   BLN.ID,BLN.BALANCEDATE,BLN.ITEM1ID,BLN.ITEM2ID,IT2.ID,GOO.GOODSNM,SHP.SHOPNM,BLN.SHOPID,BLN.AMOUNT,BLN.ACCOUNTIDFROM,BLN.COMMENT,BLN.DEBITDATE")
                .Append(" FROM")
                ' Each join is wrapped in its own pair of parentheses so the four joins chain left
                ' to right onto TRNBALANCE, one opening parenthesis per joined table.
                .Append("   ((((TRNBALANCE as BLN")
                .Append("   INNER JOIN MSTITEM2 as IT2")
                .Append("   ON  BLN.ITEM1ID = IT2.ITEM1ID")
                .Append("   AND BLN.ITEM2ID = IT2.ITEM2ID)")
                .Append("   INNER JOIN MSTITEM1 as IT1")
                .Append("   ON  BLN.ITEM1ID = IT1.ID)")
                .Append("   LEFT JOIN MSTGOODS as GOO")
                .Append("   ON  BLN.GOODSID = GOO.ID)")
                .Append("   LEFT JOIN MSTSHOP as SHP")
                .Append("   ON  BLN.SHOPID = SHP.ID)")

                .Append(" WHERE")
                .Append("        BLN.BALANCEDATE >= ? ")
                ' Parameters are added in the same step as the text that holds their ?, keeping
                ' positional order. With Account = 5 the command gets FROMDATE, TODATE, 5, 5 for
                ' the four markers; with Account = 0 it gets only the two dates.
                cmd.Parameters.Add("@FROMDATE", OleDbType.Date).Value = FromSelectDate
                .Append("   and  BLN.BALANCEDATE <= ? ")
                cmd.Parameters.Add("@TODATE", OleDbType.Date).Value = ToSelectDate
                ' The two BALANCEKBN values are joined into the text as literals, producing
                ' "(BLN.BALANCEKBN = 10 or BLN.BALANCEKBN = 50)".
                .Append("   and (BLN.BALANCEKBN   =  " & 10)
                .Append("    or  BLN.BALANCEKBN   =  " & 50 & ")" _
                        )
                ' Account 0 means no account filter, so no further ? or parameter is added.
                If Account = 0 Then

                Else
                    ' A row matches if the account is either its source or its destination, so the
                    ' same value is bound twice, once for each marker.
                    .Append("   and (BLN.ACCOUNTIDFROM = ? or ACCOUNTIDTO = ?)")
                    cmd.Parameters.AddWithValue("@ACCOUNTIDFROM", Account)
                    cmd.Parameters.AddWithValue("@ACCOUNTIDTO", Account)
                End If
                .Append(" ORDER BY")
                .Append("   BLN.BALANCEDATE,")
                .Append("   IT1.SHOWORDER,")
                .Append("   IT2.SHOWORDER")
            End With

            With cmd
                .Transaction = gadoTransaction
                .Connection = gadoConnection
                .CommandText = stb.ToString
                dr = .ExecuteReader
                .Dispose()
            End With

            Do Until dr.Read = False
                ' The two ID columns are read by qualified name, BLN.ID for the transaction and
                ' IT2.ID for the item row; the other columns have unique names and are read bare.
                typM_SelectInputList.InputId.Add(dr.Item("BLN.ID"))
                typM_SelectInputList.InputDate.Add(dr.Item("BALANCEDATE"))
                typM_SelectInputList.InputItem1.Add(dr.Item("ITEM1ID"))
                typM_SelectInputList.InputItem2.Add(dr.Item("ITEM2ID"))
                typM_SelectInputList.InputItem2ID.Add(dr.Item("IT2.ID"))
                ' Goods and shop names can be DBNull from the left joins; ArrayList.Add stores
                ' DBNull as is, so display code must handle it.
                typM_SelectInputList.InputGoods.Add(dr.Item("GOODSNM"))
                typM_SelectInputList.InputShop.Add(dr.Item("SHOPNM"))
                typM_SelectInputList.InputAmount.Add(dr.Item("AMOUNT"))
                ' Only ACCOUNTIDFROM is returned, even when the row was matched through
                ' ACCOUNTIDTO.
                typM_SelectInputList.InputAccount.Add(dr.Item("ACCOUNTIDFROM"))
                typM_SelectInputList.InputComment.Add(dr.Item("COMMENT"))
                typM_SelectInputList.InputDebitDate.Add(dr.Item("DEBITDATE"))
            Loop

            dr.Close()
            cmd.Dispose()

            ' Status becomes 0 whenever the query completes, including when it returns no rows;
            ' emptiness is seen only through InputId.Count.
            typM_SelectInputList.Status = 0

            Return typM_SelectInputList
        Catch ex As Exception
            ' On an exception Status stays 9 and the lists hold whatever rows were added before
            ' the failure.
            Return typM_SelectInputList
        End Try
    End Function
#End Region
End Module
