' Controller functions for the schedule, chart, and recurring-transaction screens sit between the
' forms and the Model_ data functions. Each function starts its result with Status 9, calls one or
' more Model_ functions, and returns at the first model status that counts as failure, so Status
' becomes 0 only after every required call succeeded. Only the calendar comment update opens the
' shared gadoTransaction on gadoConnection; the other functions call the model functions with no
' transaction opened here. Each new-record path derives its id as the current maximum id plus one.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module ModuleControl

#Region "スケジュール画面"

    ''' <summary>
    ''' Saves the comment for one calendar date: it updates the existing row for that date, or
    ''' inserts a new row with a freshly computed id. All steps run inside one transaction, and
    ''' every failure path rolls it back before returning Status 9.
    ''' </summary>
    Function Control_FormSchedule_CommentUpdate(ByVal SelectDate As Date, ByVal Comment As String) As TypeC_Common
        Dim result As TypeC_Common = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_Common = Nothing
        Dim typInsert As TypeM_InsertTrnCalendar = Nothing
        Dim typSelect As TypeM_SelectTrnCalendar_ScDate = Nothing
        Dim typUpdate As TypeM_UpdateTrnCalendar = Nothing
        Dim typSelectMax As TypeM_SelectMaxIdTrnCalendar = Nothing

        ' Status 9 is the failure value that every early Return below hands back. It changes to 0
        ' only after the commit.
        result.Status = 9

        '*** 開始 ***
        gadoTransaction = gadoConnection.BeginTransaction()

        ' The lookup's Status picks the branch: 0 means a row exists for this date, 1 means none
        ' exists, and any other value is treated as an error and rolls back.
        typSelect = Model_SelectTrnCalendar_ScDate(SelectDate)
        Select Case typSelect.Status
            Case 0
                '登録済なので更新
                typUpdate.Id = typSelect.Id
                typUpdate.ScDate = SelectDate
                typUpdate.Comment = Comment
                typCommandResult = Model_UpdateTrnCalendar(typUpdate)
            ' The max-id query must succeed before an id can be built. If it fails, the
            ' transaction is rolled back even though nothing has been written yet.
            Case 1
                '未登録なので登録
                typSelectMax = Model_SelectMaxIdTrnCalendar()
                Select Case typSelectMax.Status
                    Case 0
                    Case Else
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Return result
                End Select
                ' The new id is the current maximum plus one. For example, a stored maximum of 41
                ' gives 42.
                typInsert.Id = typSelectMax.Id + 1
                typInsert.ScDate = SelectDate
                typInsert.Comment = Comment
                typCommandResult = Model_InsertTrnCalendar(typInsert)
            Case Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return result
        End Select

        ' One check covers both branches, because both the update and the insert leave their
        ' outcome in typCommandResult.
        Select Case typCommandResult.Status
            Case 0
            Case Else
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return result
        End Select

        ' The commit is reached only when both the lookup and the write returned Status 0.
        gadoTransaction.Commit()
        gadoTransaction.Dispose()

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Builds two parallel lists with one entry per day from FromDate through ToDate, both ends
    ''' included. Entries at the same index belong to the same day. If FromDate is later than
    ''' ToDate, the lists come back empty with Status 0.
    ''' </summary>
    Function Control_FormSchedule_CalendarRefresh(ByVal FromDate As Date, ByVal ToDate As Date) As TypeC_FormSchedule_CalendarRefresh
        Dim result As TypeC_FormSchedule_CalendarRefresh = Nothing

        '*** 初期化 ***
        Dim typSelect As TypeM_SelectTrnCalendar_ScDate = Nothing
        result.TableId = New ArrayList
        result.TableComment = New ArrayList

        result.Status = 9

        Dim wkDate As Date
        wkDate = FromDate
        ' The loop runs until the date passes ToDate, so ToDate itself is included. For example,
        ' 1st through 3rd gives three iterations and three entries in each list.
        Do Until wkDate > ToDate
            typSelect = Model_SelectTrnCalendar_ScDate(wkDate)
            If typSelect.Status = 0 Then
                result.TableId.Add(typSelect.Id)
                result.TableComment.Add(typSelect.Comment)
            Else
                result.TableId.Add(0)
                result.TableComment.Add("")
            End If
            ' Adds one day per pass, so each calendar day is queried separately.
            wkDate = DateAdd(DateInterval.Day, 1, wkDate)
        Loop

        result.Status = 0
        Return result
    End Function

#End Region

#Region "分析画面"

    ''' <summary>
    ''' Loads the chart screen's header data: the name of the selected Item1, plus two flags.
    ''' AllShowAccount stays True only if no account has ChartFlag 0. AllShowItem stays True only if
    ''' no Item1 and no Item2 beneath it has ItemChartFlag 0. Any model failure returns Status 9,
    ''' possibly with the flags partly set.
    ''' </summary>
    Function Control_FormChart_Load(ByVal Item1 As Object) As TypeC_FormChart_Load
        Dim result As TypeC_FormChart_Load = Nothing

        '*** 初期化 ***
        Dim typSelectMstAccountList As TypeM_SelectMstAccountList = Nothing
        Dim typSelectMstItem1 As TypeM_SelectMstItem1 = Nothing
        Dim typSelectMstItem1List As TypeM_SelectMstitem1List = Nothing
        Dim typSelectMstItem2List As TypeM_SelectMstitem2List = Nothing

        Dim i1 As Integer
        Dim i2 As Integer
        Dim i1Max As Integer
        Dim i2Max As Integer

        result.Status = 9

        ' Item1 arrives as Object, so it is converted with CInt. A value that cannot be converted
        ' raises an exception here instead of returning Status 9.
        typSelectMstItem1 = Model_SelectMstItem1(CInt(Item1))
        With typSelectMstItem1
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        ' The argument 0 is passed to the Item1 list query. The Item2 scan further down walks the
        ' rows this query returns.
        typSelectMstItem1List = Model_SelectMstitem1List(0)
        With typSelectMstItem1List
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        '項目と科目リストのチェック
        result.AllShowAccount = True
        typSelectMstAccountList = Model_SelectMstAccountList()
        With typSelectMstAccountList
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
            ' Stops at the first account whose ChartFlag is 0, because one such account is enough
            ' to make AllShowAccount False.
            For i1 = 0 To .Id.Count - 1
                If .ChartFlag.Item(i1) = 0 Then
                    result.AllShowAccount = False
                    Exit For
                End If
            Next
        End With

        result.AllShowItem = True
        ' For each Item1, its own flag is checked and its Item2 list is loaded by that Item1's id.
        ' A failed Item2 query aborts the whole load with Status 9.
        For i1 = 0 To typSelectMstItem1List.Id.Count - 1
            If typSelectMstItem1List.ItemChartFlag.Item(i1) = 0 Then result.AllShowItem = False
            typSelectMstItem2List = Model_SelectMstitem2List(CInt(typSelectMstItem1List.Id.Item(i1)))
            With typSelectMstItem2List
                Select Case .Status
                    Case 0
                    Case Else
                        Return result
                End Select
            End With
            For i2 = 0 To typSelectMstItem2List.Id.Count - 1
                If typSelectMstItem2List.ItemChartFlag.Item(i2) = 0 Then result.AllShowItem = False
            Next
            ' Once AllShowItem is False, no later Item1 can make it True again, so the outer loop
            ' exits. The flag is only checked after the current Item1's Item2 rows have all been
            ' scanned.
            If result.AllShowItem = True Then
            Else
                Exit For
            End If
        Next i1

        ' The name comes from the single Item1 fetched at the start. It is assigned only on
        ' success, just before Status becomes 0.
        result.Item1Name = typSelectMstItem1.ItemName
        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Supplies the account context menu with parallel id and name lists, taken directly from the
    ''' account list query.
    ''' </summary>
    Function Control_FormChart_ContextMenuStripAccount_Opening() As TypeC_FormChart_ContextMenuStripAccount_Opening
        Dim result As TypeC_FormChart_ContextMenuStripAccount_Opening = Nothing

        '*** 初期化 ***
        Dim typSelectAccountList As TypeM_SelectAccountList = Nothing

        result.Status = 9

        typSelectAccountList = Model_SelectAccountList()
        With typSelectAccountList
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.AccountKeyList = typSelectAccountList.Id
        result.AccountDataList = typSelectAccountList.AccountName

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Fills three pairs of parallel key/name lists for the Item1 context menu by calling the Item1
    ''' list query with different category arguments. The first failing query returns Status 9, and
    ''' the pairs filled before it stay populated.
    ''' </summary>
    Function Control_FormChart_ContextMenuStripItem1_Opening() As TypeC_FormChart_ContextMenuStripItem1_Opening
        Dim result As TypeC_FormChart_ContextMenuStripItem1_Opening = Nothing

        '*** 初期化 ***
        Dim typSelectMstItem1List As TypeM_SelectMstitem1List = Nothing

        result.Status = 9

        ' Argument 10 fills the Syunyu pair.
        typSelectMstItem1List = Model_SelectMstitem1List(10)
        With typSelectMstItem1List
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.Item1SyunyuKeyList = typSelectMstItem1List.Id
        result.Item1SyunyuDataList = typSelectMstItem1List.ItemName


        ' Argument 50 fills the Sisyutu pair. The same local is reused for each query, and each
        ' pair is assigned before the next call.
        typSelectMstItem1List = Model_SelectMstitem1List(50)
        With typSelectMstItem1List
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.Item1SisyutuKeyList = typSelectMstItem1List.Id
        result.Item1SisyutuDataList = typSelectMstItem1List.ItemName

        ' Argument 20 fills the Move pair. These lists are extended by the next query.
        typSelectMstItem1List = Model_SelectMstitem1List(20)
        With typSelectMstItem1List
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.Item1MoveKeyList = typSelectMstItem1List.Id
        result.Item1MoveDataList = typSelectMstItem1List.ItemName

        ' The query with argument 60 contributes only its first row, which is appended to the Move
        ' lists. It therefore expects at least one row.
        typSelectMstItem1List = Model_SelectMstitem1List(60)
        With typSelectMstItem1List
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        ' Add is called on the list object taken from the argument-20 query, so the appended id
        ' and name end up as the last entries of both Move lists.
        result.Item1MoveKeyList.Add(typSelectMstItem1List.Id.Item(0))
        result.Item1MoveDataList.Add(typSelectMstItem1List.ItemName.Item(0))

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Thin wrapper around one chart query: on model Status 0 it copies the ChartDataSet and
    ''' reports 0; otherwise it returns Status 9 with no dataset. The chart functions below follow
    ''' the same pattern.
    ''' </summary>
    Function Control_FormChart_Compare(ByVal Account As Integer, ByVal Item1 As Integer) As TypeC_FormChart_Compare
        Dim result As TypeC_FormChart_Compare = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartCompare = Nothing
        result.Status = 9

        typCommandResult = Model_SelectChartCompare(Account, Item1)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Passes Account, Balance, and Period unchanged to the Item1 layered chart query.
    ''' </summary>
    Function Control_FormChart_Item1Layered100(ByVal Account As Integer, ByVal Balance As Integer, ByVal Period As Integer) As TypeC_FormChart_Item1Layered100
        Dim result As TypeC_FormChart_Item1Layered100 = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartItem1Layered100 = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartItem1Layered100(Account, Balance, Period)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Same wrapper pattern, keyed by Item1 instead of Balance, for the Item2 layered chart.
    ''' </summary>
    Function Control_FormChart_Item2Layered100(ByVal Account As Integer, ByVal Item1 As Integer, ByVal Period As Integer) As TypeC_FormChart_Item2Layered100
        Dim result As TypeC_FormChart_Item2Layered100 = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartItem2Layered100 = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartItem2Layered100(Account, Item1, Period)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' SelectMonth is passed as a Date. Any reduction to a month is left to the model query.
    ''' </summary>
    Function Control_FormChart_Item1Ratio(ByVal Account As Integer, ByVal Balance As Integer, ByVal SelectMonth As Date) As TypeC_FormChart_Item1Ratio
        Dim result As TypeC_FormChart_Item1Ratio = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartItem1Ratio = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartItem1Ratio(Account, Balance, SelectMonth)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    Function Control_FormChart_Item2Ratio(ByVal Account As Integer, ByVal Item1 As Integer, ByVal SelectMonth As Date) As TypeC_FormChart_Item2Ratio
        Dim result As TypeC_FormChart_Item2Ratio = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartItem2Ratio = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartItem2Ratio(Account, Item1, SelectMonth)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Calls the same model query as Control_FormChart_AccountChangeLayered, so both return the
    ''' same dataset for the same Period.
    ''' </summary>
    Function Control_FormChart_AccountLayered100(ByVal Period As Integer) As TypeC_FormChart_AccountLayered100
        Dim result As TypeC_FormChart_AccountLayered100 = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartAccountChangeLayered = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartAccountChangeLayered(Period)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Only OptionAccount is forwarded. The meaning of its values is handled inside the model
    ''' query.
    ''' </summary>
    Function Control_FormChart_AccountRatio(ByVal OptionAccount As Integer) As TypeC_FormChart_AccountRatio
        Dim result As TypeC_FormChart_AccountRatio = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartAccountRatio = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartAccountRatio(OptionAccount)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Wraps the all-accounts layered change query for the given Period.
    ''' </summary>
    Function Control_FormChart_AccountChangeLayeredAll(ByVal Period As Integer) As TypeC_FormChart_AccountChangeLayeredAll
        Dim result As TypeC_FormChart_AccountChangeLayeredAll = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartAccountChangeLayeredAll = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartAccountChangeLayeredAll(Period)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Wraps the all-accounts change query for the given Period.
    ''' </summary>
    Function Control_FormChart_AccountChangeAll(ByVal Period As Integer) As TypeC_FormChart_AccountChangeAll
        Dim result As TypeC_FormChart_AccountChangeAll = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartAccountChangeAll = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartAccountChangeAll(Period)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Identical to Control_FormChart_AccountLayered100 apart from its return type.
    ''' </summary>
    Function Control_FormChart_AccountChangeLayered(ByVal Period As Integer) As TypeC_FormChart_AccountChangeLayered
        Dim result As TypeC_FormChart_AccountChangeLayered = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_SelectChartAccountChangeLayered = Nothing

        result.Status = 9

        typCommandResult = Model_SelectChartAccountChangeLayered(Period)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.ChartDataSet = typCommandResult.ChartDataSet

        result.Status = 0
        Return result
    End Function

#End Region

#Region "自動取引データ入力画面"

    ''' <summary>
    ''' Deletes one recurring-input row by id. Only model Status 0 counts as success, and no
    ''' transaction is opened here.
    ''' </summary>
    Function Control_FormInputAuto_Delete(ByVal Id As Integer) As TypeC_Common
        Dim result As TypeC_Common = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_Common = Nothing

        result.Status = 9

        typCommandResult = Model_DeleteTrnAutoInput(Id)
        Select Case typCommandResult.Status
            Case 0
            Case Else
                Return result
        End Select

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Same as the delete above, but for recurring fund-move rows.
    ''' </summary>
    Function Control_FormInputAutoMove_Delete(ByVal Id As Integer) As TypeC_Common
        Dim result As TypeC_Common = Nothing

        '*** 初期化 ***
        Dim typCommandResult As TypeM_Common = Nothing

        result.Status = 9

        typCommandResult = Model_DeleteTrnAutoInputMove(Id)
        With typCommandResult
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        result.Status = 0
        Return result
    End Function

#End Region

#Region "自動取引データ入力画面　資金移動画面"

    ''' <summary>
    ''' Saves a recurring fund move. Id 0 inserts a new row with max id plus one; any other Id
    ''' updates that row. Both account lookups must succeed before anything is written, because
    ''' their currencies decide the destination amount.
    ''' </summary>
    Function Control_FormInputAutoDetailsMove_OK(ByVal typArg As TypeC_FormInputAutoDetailsMove_OK_In) As TypeC_FormInputAutoDetailsMove_OK_Out
        Dim result As TypeC_FormInputAutoDetailsMove_OK_Out = Nothing

        Dim typCommandResult As TypeM_Common = Nothing
        Dim typInsert As TypeM_InsertTrnAutoInputMove = Nothing
        Dim typSelect As TypeM_SelectMaxIdTrnAutoInputMove = Nothing
        Dim typUpdate As TypeM_UpdateTrnAutoInputMove = Nothing
        Dim typResultCommonGoodsInsertUpdate As TypeM_CommonGoodsInsertUpdate = Nothing
        Dim typSelectAccountFrom As TypeM_SelectAccountCash = Nothing
        Dim typSelectAccountTo As TypeM_SelectAccountCash = Nothing

        result.Status = 9

        ' Both accounts are looked up with the same fixed date argument. Only CurrencyId is used
        ' from these results, for the comparison below.
        typSelectAccountFrom = Model_SelectAccountCash(typArg.AccountIdFrom, #1/1/0100#)
        Select Case typSelectAccountFrom.Status
            Case 0
            Case Else
                Return result
        End Select
        typSelectAccountTo = Model_SelectAccountCash(typArg.AccountIdTo, #1/1/0100#)
        Select Case typSelectAccountTo.Status
            Case 0
            Case Else
                Return result
        End Select

        ' Id 0 marks a new record. A nonzero Id is taken as the key of an existing row.
        If typArg.Id = 0 Then
            typSelect = Model_SelectMaxIdTrnAutoInputMove()
            Select Case typSelect.Status
                Case 0
                Case Else
                    Return result
            End Select
            ' The new id comes from the max-id query. For example, a maximum of 7 gives 8.
            typInsert.AutoInputMoveId = typSelect.Id + 1
            typInsert.AccountIdFrom = typArg.AccountIdFrom
            typInsert.AccountIdTo = typArg.AccountIdTo
            ' When both accounts share a currency, the destination amount is forced to equal the
            ' source amount and the caller's AmountTo is ignored. For example, AmountFrom 5000
            ' stores 5000 on both sides. Only across currencies are the two amounts kept
            ' separately.
            If typSelectAccountFrom.CurrencyId = typSelectAccountTo.CurrencyId Then
                typInsert.AmountFrom = typArg.AmountFrom
                typInsert.AmountTo = typArg.AmountFrom
            Else
                typInsert.AmountFrom = typArg.AmountFrom
                typInsert.AmountTo = typArg.AmountTo
            End If
            typInsert.Comment = typArg.Comment
            typInsert.CycleKbn = typArg.CycleKbn
            typInsert.HolidayKbn = typArg.HolidayKbn
            typInsert.Month1 = typArg.Month1
            typInsert.Month2 = typArg.Month2
            typInsert.Month3 = typArg.Month3
            typInsert.Month4 = typArg.Month4
            typInsert.Month5 = typArg.Month5
            typInsert.Month6 = typArg.Month6
            typInsert.Month7 = typArg.Month7
            typInsert.Month8 = typArg.Month8
            typInsert.Month9 = typArg.Month9
            typInsert.Month10 = typArg.Month10
            typInsert.Month11 = typArg.Month11
            typInsert.Month12 = typArg.Month12
            typInsert.NextDate = typArg.NextDate
            ' Price and Quantity are always stored as 0 on this path.
            typInsert.Price = 0
            typInsert.Quantity = 0
            ' The new row's display order is the maximum order from the same query plus one, so it
            ' sorts after the existing rows.
            typInsert.ShowOrder = typSelect.Showorder + 1
            typCommandResult = Model_InsertTrnAutoInputMove(typInsert)
            Select Case typCommandResult.Status
                Case 0
                Case Else
                    Return result
            End Select

        Else
            typUpdate.AutoInputMoveId = typArg.Id
            typUpdate.AccountIdFrom = typArg.AccountIdFrom
            typUpdate.AccountIdTo = typArg.AccountIdTo
            If typSelectAccountFrom.CurrencyId = typSelectAccountTo.CurrencyId Then
                typUpdate.AmountFrom = typArg.AmountFrom
                typUpdate.AmountTo = typArg.AmountFrom
            Else
                typUpdate.AmountFrom = typArg.AmountFrom
                typUpdate.AmountTo = typArg.AmountTo
            End If

            typUpdate.Comment = typArg.Comment
            typUpdate.CycleKbn = typArg.CycleKbn
            typUpdate.HolidayKbn = typArg.HolidayKbn
            typUpdate.Month1 = typArg.Month1
            typUpdate.Month2 = typArg.Month2
            typUpdate.Month3 = typArg.Month3
            typUpdate.Month4 = typArg.Month4
            typUpdate.Month5 = typArg.Month5
            typUpdate.Month6 = typArg.Month6
            typUpdate.Month7 = typArg.Month7
            typUpdate.Month8 = typArg.Month8
            typUpdate.Month9 = typArg.Month9
            typUpdate.Month10 = typArg.Month10
            typUpdate.Month11 = typArg.Month11
            typUpdate.Month12 = typArg.Month12
            typUpdate.NextDate = typArg.NextDate
            typUpdate.Price = 0
            typUpdate.Quantity = 0
            ' On update, ShowOrder is set to the record's own Id rather than kept from the stored
            ' row.
            typUpdate.ShowOrder = typArg.Id
            typCommandResult = Model_UpdateTrnAutoInputMove(typUpdate)
            Select Case typCommandResult.Status
                Case 0
                Case Else
                    Return result
            End Select
        End If

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Prepares the fund-move detail form: the holiday-rule choices and the account list, with
    ''' currency ids, are always loaded. The stored move's fields are loaded as well when Id is
    ''' nonzero. Id 0 returns only the choice lists, for a blank new entry.
    ''' </summary>
    Function Control_FormInputAutoDetailsMove_Load(ByVal Id As Integer) As TypeC_FormInputAutoDetailsMove_Load
        Dim result As TypeC_FormInputAutoDetailsMove_Load = Nothing

        '*** 初期化 ***
        Dim typSelectTrnAutoInputMove As TypeM_SelectTrnAutoInputMove = Nothing
        Dim typSelectMstGeneralList As TypeM_SelectMstGeneralList = Nothing

        Dim typSelectAccountList As TypeM_SelectAccountList = Nothing

        ' Empty lists are created up front so that a caller receiving Status 9 from an early
        ' return still gets non-Nothing lists.
        result.AssistHolidayKey = New ArrayList
        result.AssistHolidayData = New ArrayList
        result.AssistAccountKey = New ArrayList
        result.AssistAccountData = New ArrayList
        result.AssistAccountCurrencyId = New ArrayList

        result.Status = 9

        ' The "HOLIDAYKBN" key selects which general-master list fills the holiday choices.
        typSelectMstGeneralList = Model_SelectMstGeneralList("HOLIDAYKBN")
        With typSelectMstGeneralList
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        typSelectAccountList = Model_SelectAccountList()
        With typSelectAccountList
            Select Case .Status
                Case 0
                Case Else
                    Return result
            End Select
        End With

        ' With Id 0 the record fields are left at their defaults, and only the lists below are
        ' filled.
        If Id = 0 Then
        Else
            typSelectTrnAutoInputMove = Model_SelectTrnAutoInputMove(Id)
            With typSelectTrnAutoInputMove
                Select Case .Status
                    Case 0
                    Case Else
                        Return result
                End Select
            End With

            result.AutoInputId = Id
            result.NextDate = typSelectTrnAutoInputMove.NextDate
            result.AmountFrom = typSelectTrnAutoInputMove.AmountFrom
            result.AmountTo = typSelectTrnAutoInputMove.AmountTo
            result.Comment = typSelectTrnAutoInputMove.Comment
            result.AccountIdFrom = typSelectTrnAutoInputMove.AccountIdFrom
            result.AccountIdTo = typSelectTrnAutoInputMove.AccountIdTo
            result.CycleKbn = typSelectTrnAutoInputMove.CycleKbn
            result.HolidayKbn = typSelectTrnAutoInputMove.HolidayKbn
            result.Month1 = typSelectTrnAutoInputMove.Month1
            result.Month2 = typSelectTrnAutoInputMove.Month2
            result.Month3 = typSelectTrnAutoInputMove.Month3
            result.Month4 = typSelectTrnAutoInputMove.Month4
            result.Month5 = typSelectTrnAutoInputMove.Month5
            result.Month6 = typSelectTrnAutoInputMove.Month6
            result.Month7 = typSelectTrnAutoInputMove.Month7
            result.Month8 = typSelectTrnAutoInputMove.Month8
            result.Month9 = typSelectTrnAutoInputMove.Month9
            result.Month10 = typSelectTrnAutoInputMove.Month10
            result.Month11 = typSelectTrnAutoInputMove.Month11
            result.Month12 = typSelectTrnAutoInputMove.Month12

        End If

        ' On success the placeholder lists are replaced by the model's lists.
        ' AssistAccountCurrencyId stays index-aligned with the account keys, so the form can match
        ' currencies per account.
        result.AssistHolidayKey = typSelectMstGeneralList.Id
        result.AssistHolidayData = typSelectMstGeneralList.Name

        result.AssistAccountKey = typSelectAccountList.Id
        result.AssistAccountData = typSelectAccountList.AccountName
        result.AssistAccountCurrencyId = typSelectAccountList.CurrencyId

        result.Status = 0
        Return result
    End Function

#End Region

#Region "自動取引データ入力画面　詳細入力画面"

    ''' <summary>
    ''' Saves a recurring income or expense entry. Before the entry itself is written, the goods and
    ''' shop records it refers to are created or updated, so their ids can be stored in it. Id 0
    ''' inserts a new entry; any other Id updates that entry.
    ''' </summary>
    Function Control_FormInputAutoDetails_OK(ByVal typArg As TypeC_FormInputAutoDetails_OK_In) As TypeC_FormInputAutoDetails_OK_Out
        Dim result As TypeC_FormInputAutoDetails_OK_Out = Nothing

        Dim typCommandResult As TypeM_Common = Nothing
        Dim typInsert As TypeM_InsertTrnAutoInput = Nothing
        Dim typSelect As TypeM_SelectMaxIdTrnAutoInput = Nothing
        Dim typUpdate As TypeM_UpdateTrnAutoInput = Nothing
        Dim typResultCommonGoodsInsertUpdate As TypeM_CommonGoodsInsertUpdate = Nothing
        Dim typResultCommonShopInsert As TypeM_CommonShopInsert = Nothing

        result.Status = 9

        ' A new entry needs the max-id query to succeed before any goods or shop write happens.
        If typArg.Id = 0 Then
            typSelect = Model_SelectMaxIdTrnAutoInput()
            Select Case typSelect.Status
                Case 0
                Case Else
                    Return result
            End Select
            ' Only Status 9 from the goods and shop helpers is treated as failure. Any other
            ' status lets the save continue, using the returned Id.
            typResultCommonGoodsInsertUpdate = Model_CommonGoodsInsertUpdate(typArg.Item1Id, typArg.Item2Id, typArg.Goods, typArg.Amount)
            If typResultCommonGoodsInsertUpdate.Status = 9 Then
                Return result
            End If
            typResultCommonShopInsert = Model_CommonShopInsert(typArg.Shop)
            If typResultCommonShopInsert.Status = 9 Then
                Return result
            End If

            ' The new id is the maximum plus one. AccountIdTo is fixed at 0, because this form
            ' records a single account.
            typInsert.AutoInputId = typSelect.Id + 1
            typInsert.AccountIdFrom = typArg.AccountId
            typInsert.AccountIdTo = 0
            typInsert.Amount = typArg.Amount
            typInsert.Comment = typArg.Comment
            typInsert.CycleKbn = typArg.CycleKbn
            typInsert.GoodsId = typResultCommonGoodsInsertUpdate.Id
            typInsert.HolidayKbn = typArg.HolidayKbn
            typInsert.Item1Id = typArg.Item1Id
            typInsert.Item2Id = typArg.Item2Id
            typInsert.Month1 = typArg.Month1
            typInsert.Month2 = typArg.Month2
            typInsert.Month3 = typArg.Month3
            typInsert.Month4 = typArg.Month4
            typInsert.Month5 = typArg.Month5
            typInsert.Month6 = typArg.Month6
            typInsert.Month7 = typArg.Month7
            typInsert.Month8 = typArg.Month8
            typInsert.Month9 = typArg.Month9
            typInsert.Month10 = typArg.Month10
            typInsert.Month11 = typArg.Month11
            typInsert.Month12 = typArg.Month12
            typInsert.NextDate = typArg.NextDate
            typInsert.Price = 0
            typInsert.Quantity = 0
            typInsert.ShopId = typResultCommonShopInsert.Id
            ' The display order equals the entry's own id, so new entries sort in creation order.
            typInsert.ShowOrder = typInsert.AutoInputId

            typCommandResult = Model_InsertTrnAutoInput(typInsert)
            Select Case typCommandResult.Status
                Case 0
                Case Else
                    Return result
            End Select
        Else
            ' The update path repeats the goods and shop steps so that edited goods or shop names
            ' get current ids.
            typResultCommonGoodsInsertUpdate = Model_CommonGoodsInsertUpdate(typArg.Item1Id, typArg.Item2Id, typArg.Goods, typArg.Amount)
            If typResultCommonGoodsInsertUpdate.Status = 9 Then
                Return result
            End If
            typResultCommonShopInsert = Model_CommonShopInsert(typArg.Shop)
            If typResultCommonShopInsert.Status = 9 Then
                Return result
            End If

            typUpdate.AutoInputId = typArg.Id
            typUpdate.AccountIdFrom = typArg.AccountId
            typUpdate.AccountIdTo = 0
            typUpdate.Amount = typArg.Amount
            typUpdate.Comment = typArg.Comment
            typUpdate.CycleKbn = typArg.CycleKbn
            typUpdate.GoodsId = typResultCommonGoodsInsertUpdate.Id
            typUpdate.HolidayKbn = typArg.HolidayKbn
            typUpdate.Item1Id = typArg.Item1Id
            typUpdate.Item2Id = typArg.Item2Id
            typUpdate.Month1 = typArg.Month1
            typUpdate.Month2 = typArg.Month2
            typUpdate.Month3 = typArg.Month3
            typUpdate.Month4 = typArg.Month4
            typUpdate.Month5 = typArg.Month5
            typUpdate.Month6 = typArg.Month6
            typUpdate.Month7 = typArg.Month7
            typUpdate.Month8 = typArg.Month8
            typUpdate.Month9 = typArg.Month9
            typUpdate.Month10 = typArg.Month10
            typUpdate.Month11 = typArg.Month11
            typUpdate.Month12 = typArg.Month12
            typUpdate.NextDate = typArg.NextDate
            typUpdate.Price = 0
            typUpdate.Quantity = 0
            typUpdate.ShopId = typResultCommonShopInsert.Id
            ' The display order is reset to the entry id on every update as well.
            typUpdate.ShowOrder = typUpdate.AutoInputId

            typCommandResult = Model_UpdateTrnAutoInput(typUpdate)
            Select Case typCommandResult.Status
                Case 0
                Case Else
                    Return result
            End Select
        End If

        result.Status = 0
        Return result
    End Function

    ''' <summary>
    ''' Returns parallel goods id and name lists for the given Item1/Item2 pair, for input
    ''' assistance.
    ''' </summary>
    Function Control_FormInputAutoDetails_AssistGoods(ByVal Item1Id As Integer, _
                                                    ByVal Item2Id As Integer) As TypeC_FormInputAutoDetails_AssistGoods
        Dim result As TypeC_FormInputAutoDetails_AssistGoods = Nothing

        '*** 初期化 ***
        Dim typSelectGoods As TypeM_SelectMstGoodsList = Nothing

        ' Empty lists are set first, so a failed query still returns usable, empty lists.
        result.Id = New ArrayList
        result.GoodsName = New ArrayList

        result.Status = 9

        typSelectGoods = Model_SelectMstGoodsList(Item1Id, Item2Id)
        With typSelectGoods
            Select Case .Status
                ' Unlike the other checks in this module, only Status 9 is failure here. Any other
                ' status, including not-found codes, copies the returned lists and reports
                ' success.
                Case 9
                    Return result
                Case Else
                    result.Id = .Id
                    result.GoodsName = .GoodsName
            End Select
        End With

        result.Status = 0
        Return result
    End Function

#End Region

End Module
