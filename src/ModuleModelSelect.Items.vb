' Reads master and budget rows from an OLE DB database into result structures for callers. Each
' function builds its SQL text and runs it on the shared gadoConnection under gadoTransaction, so
' both must be set up before any call. Each function then copies the columns into a freshly
' created result. List functions fill one ArrayList per column, so index i in each list describes
' the same row; single-row functions copy into plain fields, and the last row read wins. Status
' follows one convention throughout: 9 is the starting value and survives an exception raised
' before any status is set, 1 means no usable row, and 0 means data was returned.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.Oledb
Imports System.Text
Partial Module ModuleModelSelect
    ''' <summary>
    ''' Returns every goods row when Item1Id is 0, otherwise only rows matching both Item1Id and
    ''' Item2Id; Item2Id is ignored in the first case. For example (0, 7) reads all of MSTGOODS,
    ''' while (3, 7) adds where ITEM1ID = 3 and ITEM2ID = 7. Both forms sort by SHOWORDER.
    ''' </summary>
    Public Function Model_SelectMstGoodsList(ByVal Item1Id As Integer, ByVal Item2Id As Integer) As TypeM_SelectMstGoodsList
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader = Nothing
        Dim sb As New StringBuilder
        Dim Ret As New TypeM_SelectMstGoodsList

        ' The lists are created before the Try, so even a failed call hands back empty lists
        ' rather than Nothing to callers that iterate them.
        Ret.Id = New ArrayList
        Ret.GoodsName = New ArrayList
        Ret.HighAmount = New ArrayList
        Ret.BottomAmount = New ArrayList
        Ret.Amount = New ArrayList
        Ret.GoodsComment = New ArrayList
        Ret.ShowOrder = New ArrayList
        ' 9 survives only if an exception interrupts the function, since both normal paths below
        ' overwrite it.
        Ret.Status = 9

        Try
            If Item1Id = 0 Then
                With sb
                    ' Each fragment starts with a space so the appended pieces never run together,
                    ' e.g. " from     MSTGOODS" followed by " order by SHOWORDER".
                    .Append(" select   *")
                    .Append(" from     MSTGOODS")
                    .Append(" order by SHOWORDER")
                End With
            Else
                With sb
                    .Append(" select   *")
                    .Append(" from     MSTGOODS")
                    ' The integer IDs are concatenated directly into the text, so the statement
                    ' carries literal values such as ITEM1ID = 3.
                    .Append(" where    ITEM1ID = " & Item1Id)
                    .Append("   and    ITEM2ID = " & Item2Id)
                    .Append(" order by SHOWORDER")
                End With
            End If
            ' The command uses the module-wide connection and transaction; OLE DB requires a
            ' command to carry the connection's pending transaction, if there is one, before it
            ' will execute.
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            ' Each Read advances one row, and all seven lists receive one entry per row, keeping
            ' them the same length and index-aligned.
            Do Until adoReder.Read = False
                Ret.Id.Add(adoReder.Item("ID"))
                Ret.GoodsName.Add(adoReder.Item("GOODSNM"))
                Ret.HighAmount.Add(adoReder.Item("HIGHAMOUNT"))
                Ret.BottomAmount.Add(adoReder.Item("BOTTOMAMOUNT"))
                Ret.Amount.Add(adoReder.Item("AMOUNT"))
                Ret.GoodsComment.Add(adoReder.Item("COMMENT"))
                Ret.ShowOrder.Add(adoReder.Item("SHOWORDER"))
            Loop
            adoReder.Close()
            adoCommand.Dispose()
            ' Status 1 for an empty result and 0 otherwise lets callers tell "nothing found" apart
            ' from "failed", which stays 9.
            If Ret.Id.Count = 0 Then
                Ret.Status = 1
            Else
                Ret.Status = 0
            End If
            Model_SelectMstGoodsList = Ret
            Exit Function
        Catch ex As Exception
            ' Status is still 9 here because it is set only after the loop, though the lists may
            ' already hold rows read before the failure. The reader is closed only if
            ' ExecuteReader had returned one.
            If adoReder IsNot Nothing Then adoReder.Close()
            Model_SelectMstGoodsList = Ret
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Joins MSTITEM1 to MSTITEM2 through ITEM2's ITEM1ID and keeps only rows whose BALANCEKBN is
    ''' 10 or 50. The result has one row per second-level item, carrying its parent's name and
    ''' BALANCEKBN.
    ''' </summary>
    Public Function Model_SelectMstItemList() As TypeM_SelectMstItemList
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim sb As New StringBuilder
        Dim Ret As New TypeM_SelectMstItemList

        Ret.Id = New ArrayList
        Ret.BalanceKbn = New ArrayList
        Ret.Item1Id = New ArrayList
        Ret.Item2Id = New ArrayList
        Ret.Item1Name = New ArrayList
        Ret.Item2Name = New ArrayList
        Ret.Status = 9

        Try

            With sb
                .Append(" select   BALANCEKBN,")
                ' ID is qualified because both tables have one; the selected column is MSTITEM2's,
                ' so Ret.Id holds second-level IDs.
                .Append("          MSTITEM2.ID,")
                .Append("          ITEM1ID,")
                .Append("          ITEM2ID,")
                .Append("          ITEM1NM,")
                .Append("          ITEM2NM")
                .Append(" from     MSTITEM1,MSTITEM2")
                .Append(" where    MSTITEM1.ID = MSTITEM2.ITEM1ID")
                .Append("   and   (BALANCEKBN = " & 10)
                .Append("      or  BALANCEKBN = " & 50 & ")")
                ' Ordering by BALANCEKBN, then the parent's SHOWORDER, then the child's, keeps
                ' children grouped under their parent, with the 10 group ahead of the 50 group.
                .Append(" order by BALANCEKBN,MSTITEM1.SHOWORDER,MSTITEM2.SHOWORDER")
            End With

            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            Do Until adoReder.Read = False
                ' Item("ID") resolves to the single ID column in this result set, the MSTITEM2 one
                ' selected above.
                Ret.Id.Add(adoReder.Item("ID"))
                Ret.BalanceKbn.Add(adoReder.Item("BALANCEKBN"))
                Ret.Item1Id.Add(adoReder.Item("ITEM1ID"))
                Ret.Item2Id.Add(adoReder.Item("ITEM2ID"))
                Ret.Item1Name.Add(adoReder.Item("ITEM1NM"))
                Ret.Item2Name.Add(adoReder.Item("ITEM2NM"))
            Loop
            adoReder.Close()
            adoCommand.Dispose()
            If Ret.Id.Count = 0 Then
                Ret.Status = 1
            Else
                Ret.Status = 0
            End If
            Model_SelectMstItemList = Ret
            Exit Function
        Catch ex As Exception
            ' Returns Status 9 together with whatever rows were gathered before the failure.
            Model_SelectMstItemList = Ret
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns every MSTITEM2 row under the given Item1Id in SHOWORDER order; an unmatched Item1Id
    ''' yields Status 1 with empty lists.
    ''' </summary>
    Public Function Model_SelectMstitem2List(ByVal Item1Id As Integer) As TypeM_SelectMstitem2List
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim sql As String
        Dim Ret As New TypeM_SelectMstitem2List

        Ret.Id = New ArrayList
        Ret.Item1Id = New ArrayList
        Ret.Item2Id = New ArrayList
        Ret.ItemName = New ArrayList
        Ret.ItemShowOrder = New ArrayList
        Ret.ItemComment = New ArrayList
        Ret.ItemChartFlag = New ArrayList
        Ret.Status = 9
        Try
            ' With Item1Id = 4 the statement ends in where ITEM1ID = 4 order by SHOWORDER.
            sql = "select * from MSTITEM2 where ITEM1ID = " & CStr(Item1Id) & " order by SHOWORDER"
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sql
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            Do Until adoReder.Read = False
                Ret.Id.Add(adoReder.Item("ID"))
                Ret.Item1Id.Add(adoReder.Item("ITEM1ID"))
                Ret.Item2Id.Add(adoReder.Item("ITEM2ID"))
                ' ITEM2NM is stored under ItemName, so this list holds second-level names.
                Ret.ItemName.Add(adoReder.Item("ITEM2NM"))
                Ret.ItemShowOrder.Add(adoReder.Item("SHOWORDER"))
                Ret.ItemComment.Add(adoReder.Item("COMMENT"))
                Ret.ItemChartFlag.Add(adoReder.Item("CHARTFLAG"))
            Loop
            adoReder.Close()
            adoCommand.Dispose()
            ' Counting Item1Id rather than Id gives the same result, since every row adds one
            ' entry to each list.
            If Ret.Item1Id.Count = 0 Then
                Ret.Status = 1
            Else
                Ret.Status = 0
            End If
            Model_SelectMstitem2List = Ret
            Exit Function
        Catch ex As Exception
            Model_SelectMstitem2List = Ret
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Passing 0 for BalanceKbn omits the where clause and returns all first-level items; any other
    ''' value filters to that BALANCEKBN.
    ''' </summary>
    Public Function Model_SelectMstitem1List(ByVal BalanceKbn As Integer) As TypeM_SelectMstitem1List
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim sb As New StringBuilder
        Dim Ret As New TypeM_SelectMstitem1List


        Ret.Id = New ArrayList
        Ret.ItemName = New ArrayList
        Ret.ItemBalanceKbn = New ArrayList
        Ret.ItemExpand = New ArrayList
        Ret.ItemShowOrder = New ArrayList
        Ret.ItemComment = New ArrayList
        Ret.ItemChartFlag = New ArrayList
        Ret.Status = 9
        Try
            With sb
                .Append(" select   *")
                .Append(" from     MSTITEM1")
                ' The empty Then branch is the 0 case: no filter is appended, so the statement is
                ' just select * from MSTITEM1 order by BALANCEKBN,SHOWORDER.
                If BalanceKbn = 0 Then
                Else
                    .Append(" where    BALANCEKBN = " & BalanceKbn)
                End If
                ' Sorting by BALANCEKBN first matters mainly in the unfiltered case, where it
                ' groups items by that value before SHOWORDER.
                .Append(" order by BALANCEKBN,SHOWORDER")

            End With
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            Do Until adoReder.Read = False
                Ret.Id.Add(adoReder.Item("ID"))
                Ret.ItemName.Add(adoReder.Item("ITEM1NM"))
                Ret.ItemBalanceKbn.Add(adoReder.Item("BALANCEKBN"))
                Ret.ItemExpand.Add(adoReder.Item("EXPAND"))
                Ret.ItemShowOrder.Add(adoReder.Item("SHOWORDER"))
                Ret.ItemComment.Add(adoReder.Item("COMMENT"))
                Ret.ItemChartFlag.Add(adoReder.Item("CHARTFLAG"))
            Loop
            adoReder.Close()
            adoCommand.Dispose()
            If Ret.Id.Count = 0 Then
                Ret.Status = 1
            Else
                Ret.Status = 0
            End If
            Model_SelectMstitem1List = Ret
            Exit Function
        Catch ex As Exception
            Model_SelectMstitem1List = Ret
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Looks up one MSTITEM1 row by its ID and copies its columns into Ret's plain fields.
    ''' </summary>
    Public Function Model_SelectMstItem1(ByVal Item1Id As Integer) As TypeM_SelectMstItem1
        Dim sb As New StringBuilder
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim Ret As New TypeM_SelectMstItem1

        Ret.Status = 9
        Try
            With sb
                .Append(" select   *")
                .Append(" from     MSTITEM1")
                .Append(" where    ID = " & Item1Id)
            End With
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            ' HasRows separates "no row" (Status 1) from the read loop. If several rows matched,
            ' each later row overwrites the earlier fields and the last one decides Status.
            If adoReder.HasRows Then
                Do Until adoReder.Read = False
                    ' A DBNull ID marks the row unusable, setting Status 1 without copying its
                    ' other columns.
                    If IsDBNull(adoReder.Item("ID")) Then
                        Ret.Status = 1
                    Else
                        ' Item returns Object; Option Strict Off lets it be assigned to each field
                        ' with a run-time conversion instead of an explicit cast.
                        Ret.Id = adoReder.Item("ID")
                        Ret.ItemName = adoReder.Item("ITEM1NM")
                        Ret.ItemBalanceKbn = adoReder.Item("BALANCEKBN")
                        Ret.ItemExpand = adoReder.Item("EXPAND")
                        Ret.ItemShowOrder = adoReder.Item("SHOWORDER")
                        Ret.ItemComment = adoReder.Item("COMMENT")
                        Ret.ItemChartFlag = adoReder.Item("CHARTFLAG")
                        Ret.Status = 0
                    End If
                Loop
            Else
                Ret.Status = 1
            End If
            adoReder.Close()
            adoCommand.Dispose()
            Model_SelectMstItem1 = Ret
            Exit Function
        Catch ex As Exception
            Model_SelectMstItem1 = Ret
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Fetches first-level items by BALANCEKBN into single fields, so when several items share the
    ''' value the last row read wins. No order by is given, so the database decides which row that
    ''' is.
    ''' </summary>
    Public Function Model_SelectMstItem1_BalanceKbn(ByVal BalanceKbn As Integer) As TypeM_SelectMstItem1_BalanceKbn
        Dim sb As New StringBuilder
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim Ret As New TypeM_SelectMstItem1_BalanceKbn

        Ret.Status = 9
        Try
            With sb
                .Append(" select   *")
                .Append(" from     MSTITEM1")
                .Append(" where    BALANCEKBN = " & BalanceKbn)
            End With
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            If adoReder.HasRows Then
                Do Until adoReder.Read = False
                    If IsDBNull(adoReder.Item("ID")) Then
                        Ret.Status = 1
                    Else
                        Ret.Id = adoReder.Item("ID")
                        Ret.ItemName = adoReder.Item("ITEM1NM")
                        Ret.ItemBalanceKbn = adoReder.Item("BALANCEKBN")
                        Ret.ItemExpand = adoReder.Item("EXPAND")
                        Ret.ItemShowOrder = adoReder.Item("SHOWORDER")
                        ' CHARTFLAG is not read here, unlike Model_SelectMstItem1, so
                        ' Ret.ItemChartFlag keeps whatever value a new
                        ' TypeM_SelectMstItem1_BalanceKbn starts with.
                        Ret.ItemComment = adoReder.Item("COMMENT")
                        Ret.Status = 0
                    End If
                Loop
            Else
                Ret.Status = 1
            End If
            adoReder.Close()
            adoCommand.Dispose()
            Model_SelectMstItem1_BalanceKbn = Ret
            Exit Function
        Catch ex As Exception
            Model_SelectMstItem1_BalanceKbn = Ret
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Fetches one MSTITEM2 row by its own ID; the overload below fills the same result type using
    ''' the ITEM1ID and ITEM2ID pair instead.
    ''' </summary>
    Public Function Model_SelectMstItem2(ByVal Id As Integer) As TypeM_SelectMstItem2
        Dim sb As New StringBuilder
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim Ret As New TypeM_SelectMstItem2

        Ret.Status = 9
        Try
            With sb
                .Append(" select   *")
                .Append(" from     MSTITEM2")
                .Append(" where    ID = " & Id)
            End With
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            If adoReder.HasRows Then
                Do Until adoReder.Read = False
                    If IsDBNull(adoReder.Item("ID")) Then
                        Ret.Status = 1
                    Else
                        Ret.Id = adoReder.Item("ID")
                        Ret.Item1Id = adoReder.Item("ITEM1ID")
                        Ret.Item2Id = adoReder.Item("ITEM2ID")
                        Ret.Item2Name = adoReder.Item("ITEM2NM")
                        ' The ACCOUNT column is stored in AccountId.
                        Ret.AccountId = adoReder.Item("ACCOUNT")
                        Ret.ShowOrder = adoReder.Item("SHOWORDER")
                        Ret.Comment = adoReder.Item("COMMENT")
                        Ret.ChartFlag = adoReder.Item("CHARTFLAG")
                        Ret.Status = 0
                    End If
                Loop
            Else
                Ret.Status = 1
            End If
            adoReder.Close()
            adoCommand.Dispose()
            Model_SelectMstItem2 = Ret
            Exit Function
        Catch ex As Exception
            Model_SelectMstItem2 = Ret
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Looks up an MSTITEM2 row by its parent ITEM1ID and its ITEM2ID; with (2, 5) the where clause
    ''' is ITEM1ID = 2 and ITEM2ID = 5. If the pair matched more than one row, the last row read is
    ''' returned.
    ''' </summary>
    Public Function Model_SelectMstItem2(ByVal Item1Id As Integer, ByVal Item2Id As Integer) As TypeM_SelectMstItem2
        Dim sb As New StringBuilder
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim Ret As New TypeM_SelectMstItem2

        Ret.Status = 9
        Try
            With sb
                .Append(" select   *")
                .Append(" from     MSTITEM2")
                .Append(" where    ITEM1ID = " & Item1Id)
                .Append("   and    ITEM2ID = " & Item2Id)
            End With
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            If adoReder.HasRows Then
                Do Until adoReder.Read = False
                    If IsDBNull(adoReder.Item("ID")) Then
                        Ret.Status = 1
                    Else
                        Ret.Id = adoReder.Item("ID")
                        Ret.Item1Id = adoReder.Item("ITEM1ID")
                        Ret.Item2Id = adoReder.Item("ITEM2ID")
                        Ret.Item2Name = adoReder.Item("ITEM2NM")
                        Ret.AccountId = adoReder.Item("ACCOUNT")
                        Ret.ShowOrder = adoReder.Item("SHOWORDER")
                        Ret.Comment = adoReder.Item("COMMENT")
                        Ret.ChartFlag = adoReder.Item("CHARTFLAG")
                        Ret.Status = 0
                    End If
                Loop
            Else
                Ret.Status = 1
            End If
            adoReder.Close()
            adoCommand.Dispose()
            Model_SelectMstItem2 = Ret
            Exit Function
        Catch ex As Exception
            Model_SelectMstItem2 = Ret
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns all shops ordered by SHOWORDER, with no filter; an empty MSTSHOP gives Status 1.
    ''' </summary>
    Public Function Model_SelectMstShopList() As TypeM_SelectMstShopList
        Dim adoCommand As New OleDbCommand
        Dim adoReder As OleDbDataReader
        Dim sql As String
        Dim Ret As New TypeM_SelectMstShopList

        Ret.Id = New ArrayList
        Ret.ShopName = New ArrayList
        Ret.ShowOrder = New ArrayList
        Ret.ShopComment = New ArrayList
        Ret.Status = 9
        Try
            sql = "select * from MSTSHOP order by SHOWORDER"
            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sql
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()
            ' The four lists grow together, so ShopName(i) belongs to Id(i).
            Do Until adoReder.Read = False
                Ret.Id.Add(adoReder.Item("ID"))
                Ret.ShopName.Add(adoReder.Item("SHOPNM"))
                Ret.ShowOrder.Add(adoReder.Item("SHOWORDER"))
                Ret.ShopComment.Add(adoReder.Item("COMMENT"))
            Loop
            adoReder.Close()
            adoCommand.Dispose()
            If Ret.Id.Count = 0 Then
                Ret.Status = 1
            Else
                Ret.Status = 0
            End If
            Model_SelectMstShopList = Ret
            Exit Function
        Catch ex As Exception
            Model_SelectMstShopList = Ret
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Reads the budget for one year, month and first-level item, matching all three exactly as
    ''' integers; Month 4, for instance, yields KEYMONTH = 4.
    ''' </summary>
    Public Function Model_SelectTrnBudget(ByVal Year As Integer, ByVal Month As Integer, ByVal Item1Id As Integer) As TypeM_SelectTrnBudget
        Dim adoReder As OleDbDataReader
        Dim adoCommand As New OleDbCommand
        Dim sb As New StringBuilder
        Dim Ret As New TypeM_SelectTrnBudget

        Ret.Status = 9

        Try
            With sb
                .Append(" select *")
                .Append(" from   TRNBUDGET")
                .Append(" where  KEYYEAR    = " & Year)
                .Append("   and  KEYMONTH   = " & Month)
                .Append("   and  ITEM1ID = " & Item1Id)
            End With

            adoCommand.Transaction = gadoTransaction
            adoCommand.Connection = gadoConnection
            adoCommand.CommandText = sb.ToString
            adoReder = adoCommand.ExecuteReader
            adoCommand.Dispose()

            If adoReder.HasRows Then
                Do Until adoReder.Read = False
                    ' Here AMOUNT, not ID, decides whether a row is usable: a null amount gives
                    ' Status 1 and leaves Year, Month, Item1Id and Amount unset for that row.
                    If IsDBNull(adoReder.Item("AMOUNT")) Then
                        Ret.Status = 1
                    Else
                        Ret.Year = adoReder.Item("KEYYEAR")
                        Ret.Month = adoReder.Item("KEYMONTH")
                        Ret.Item1Id = adoReder.Item("ITEM1ID")
                        Ret.Amount = adoReder.Item("AMOUNT")
                        Ret.Status = 0
                    End If
                Loop
            Else
                ' A missing budget row also gives Status 1, so Status alone does not tell a
                ' missing row apart from a null amount.
                Ret.Status = 1
            End If
            adoReder.Close()
            adoCommand.Dispose()
            Model_SelectTrnBudget = Ret
            Exit Function
        Catch ex As Exception
            ' Any database error returns Status 9, or 0 if a usable row was copied before the
            ' failure.
            Model_SelectTrnBudget = Ret
            Exit Function
        End Try
    End Function

End Module
