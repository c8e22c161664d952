' Sits between the forms and the Model_ data functions, turning form requests into model calls and
' copying the results back into form result types. Every Control_ function sets Status to
' C_STATUS_9 first and overwrites it only at the end, so any early return reports failure. The
' chart-flag save functions run their updates in a transaction held in the shared gadoTransaction
' on gadoConnection, and roll back on the first failed update. The database-selection functions
' keep a database list in an XML file through Model_XML_ calls. When a selected database's stored
' VERSION is below 7, it is copied to a timestamped backup, replaced with the bundled template,
' and refilled from the backup through Model_CommonRestore. The search and foreign-currency
' functions read lists or names and copy them across unchanged.
Option Explicit On

Imports NormeTor.ModulePublic

Partial Module ModuleControl
#Region "定数"


#Region "処理結果ステータス"
    ''' <summary>
    ''' These codes are the shared return convention: callers test Status against them. C_STATUS_1
    ''' also carries a function-specific meaning, such as "version too old" or "already exists".
    ''' </summary>
    Public Const C_STATUS_0 As Integer = 0                      '正常
    Public Const C_STATUS_1 As Integer = 1                      'フォルダなし／該当なし
    Public Const C_STATUS_2 As Integer = 2                      'ファイルなし
    Public Const C_STATUS_9 As Integer = 9                      '異常

    ''' <summary>
    ''' Passed as the category argument to the master selects below (Model_SelectMstitem1List and
    ''' the VERSION lookup in Model_SelectMstGeneral).
    ''' </summary>
    Public Const C_DEL_0 As Integer = 0                         '区分：0
    ''' <summary>
    ''' Taken from gC_DBPassword in ModulePublic. It is used for every password open in this module,
    ''' both the main connection and the backup connection during an upgrade.
    ''' </summary>
    Public Const C_DATABASE_PASSWORD_RELEASE As String = gC_DBPassword    'データベースパスワード
#End Region

#Region "フォーム位置情報"
    ' F001 : frmMainMenu
    ' F002 : frmInput
    ' F003 : frmInput_Move
    ' F004 : frmShopSearch
    ' F005 : frmTabBudget
    ' F006 : frmStockSell
    ' F007 : frmChartFlagItem
    ' F008 : frmChartFlagAccount 不使用
    ' F009 : frmDbSelect
    ' F010 : frmStockBuy
    ' F011 : frmBackupClear
    ' F012 : frmSearch
    ' F014 : frmReport
    ' F015 : frmReportGraph
    ' F016 : frmCalcuration
    ' F017 : frmMoveBackUp
    ' F018 : frmMstItem_Edit
    ' F019 : frmMstAccount_Edit

    Private Const mC_FormPosition_SplitterDistance As Integer = 210
    Private Const mC_FormPosition_InputOrientation As Integer = 220                    '0:Horizontal 1:Vertical

    ''' <summary>
    ''' The form-position constants are grouped by hundreds per grid: 3xx for the input grid
    ''' columns, 4xx for the move grid, 5xx for the weekly table and 6xx for the monthly table.
    ''' </summary>
    Private Const mC_FormPosition_ColumWidthInputCalendar As Integer = 310
    Private Const mC_FormPosition_ColumWidthInputItem1 As Integer = 320
    Private Const mC_FormPosition_ColumWidthInputItem2 As Integer = 330
    Private Const mC_FormPosition_ColumWidthInputGoods As Integer = 340
    Private Const mC_FormPosition_ColumWidthInputShop As Integer = 350
    Private Const mC_FormPosition_ColumWidthInputAmount As Integer = 360
    Private Const mC_FormPosition_ColumWidthInputAccount As Integer = 370
    Private Const mC_FormPosition_ColumWidthInputComment As Integer = 380
    Private Const mC_FormPosition_ColumWidthInputDebitDate As Integer = 390

    Private Const mC_FormPosition_ColumWidthMoveCalendar As Integer = 410
    Private Const mC_FormPosition_ColumWidthMoveAccountFrom As Integer = 420
    Private Const mC_FormPosition_ColumWidthMoveAccountTo As Integer = 430
    Private Const mC_FormPosition_ColumWidthMoveAmountFrom As Integer = 440
    Private Const mC_FormPosition_ColumWidthMoveAmountTo As Integer = 450
    Private Const mC_FormPosition_ColumWidthMoveComment As Integer = 460

    Private Const mC_FormPosition_ColumWidthTableWeekItem As Integer = 510
    ''' <summary>
    ''' The seven day columns run consecutively, so day n is 520 + n (D3 is 523); the sums and
    ''' budget sit at the round values 530, 540 and 550.
    ''' </summary>
    Private Const mC_FormPosition_ColumWidthTableWeekD1 As Integer = 521
    Private Const mC_FormPosition_ColumWidthTableWeekD2 As Integer = 522
    Private Const mC_FormPosition_ColumWidthTableWeekD3 As Integer = 523
    Private Const mC_FormPosition_ColumWidthTableWeekD4 As Integer = 524
    Private Const mC_FormPosition_ColumWidthTableWeekD5 As Integer = 525
    Private Const mC_FormPosition_ColumWidthTableWeekD6 As Integer = 526
    Private Const mC_FormPosition_ColumWidthTableWeekD7 As Integer = 527
    Private Const mC_FormPosition_ColumWidthTableWeekWeekSum As Integer = 530
    Private Const mC_FormPosition_ColumWidthTableWeekMonthSum As Integer = 540
    Private Const mC_FormPosition_ColumWidthTableWeekBudget As Integer = 550

    Private Const mC_FormPosition_ColumWidthTableMonthItem As Integer = 610
    ''' <summary>
    ''' The twelve month columns follow the same rule as the week days, 620 + n, so M10 is 630 and
    ''' M12 is 632.
    ''' </summary>
    Private Const mC_FormPosition_ColumWidthTableMonthM1 As Integer = 621
    Private Const mC_FormPosition_ColumWidthTableMonthM2 As Integer = 622
    Private Const mC_FormPosition_ColumWidthTableMonthM3 As Integer = 623
    Private Const mC_FormPosition_ColumWidthTableMonthM4 As Integer = 624
    Private Const mC_FormPosition_ColumWidthTableMonthM5 As Integer = 625
    Private Const mC_FormPosition_ColumWidthTableMonthM6 As Integer = 626
    Private Const mC_FormPosition_ColumWidthTableMonthM7 As Integer = 627
    Private Const mC_FormPosition_ColumWidthTableMonthM8 As Integer = 628
    Private Const mC_FormPosition_ColumWidthTableMonthM9 As Integer = 629
    Private Const mC_FormPosition_ColumWidthTableMonthM10 As Integer = 630
    Private Const mC_FormPosition_ColumWidthTableMonthM11 As Integer = 631
    Private Const mC_FormPosition_ColumWidthTableMonthM12 As Integer = 632
    Private Const mC_FormPosition_ColumWidthTableMonthYearSum As Integer = 640
    Private Const mC_FormPosition_ColumWidthTableMonthBudget As Integer = 650

#End Region

#End Region

#Region "データタイプ（共通）"


#End Region

#Region "コントロール処理"
    '''<summary>コントロール処理:フォーム集計チャート設定表示[項目]</summary>
    '''<remarks>コントロール処理:フォーム集計チャート設定表示[項目]</remarks>
    '''<version>1.0.0</version>
    '''<history>
    '''2011/10/01 1.0.0 P-04870 (10)フォーム集計チャート設定 集計項目の集計チェックボックスを活用する
    '''</history>
    Public Function Control_FormChartFlagItem_Load() As TypeC_FormChartFlagItem_Load

        ' Builds a two-level view: it reads the Item1 masters, then for each Item1 id reads that
        ' item's Item2 children. Index i of each Item2 array therefore belongs to Item1Id(i). Any
        ' failed read returns at once with Status 9 and whatever has been filled so far.
        Dim typC_FormChartFlagItem_Load As New TypeC_FormChartFlagItem_Load
        Dim typResultSelectMstitem1List As TypeM_SelectMstitem1List = Nothing
        Dim typResultSelectMstitem2List As TypeM_SelectMstitem2List = Nothing
        Dim intCount As Integer

        typC_FormChartFlagItem_Load.Status = C_STATUS_9

        ' Starting with empty lists means a failure of the first select still hands the form
        ' non-Nothing Item1 lists.
        typC_FormChartFlagItem_Load.Item1Id = New ArrayList
        typC_FormChartFlagItem_Load.Item1Name = New ArrayList
        typC_FormChartFlagItem_Load.Item1ChartFlag = New ArrayList


        'MstItem1 Select
        typResultSelectMstitem1List = Model_SelectMstitem1List(C_DEL_0)
        If typResultSelectMstitem1List.Status = C_STATUS_0 Then
            '読込成功
        Else
            Return typC_FormChartFlagItem_Load

        End If

        '5-1 データ取得
        typC_FormChartFlagItem_Load.Item1Id = typResultSelectMstitem1List.Id
        ' The empty lists are replaced by the model result's lists, so Item1Id, Item1Name and
        ' Item1ChartFlag stay aligned by position.
        typC_FormChartFlagItem_Load.Item1Name = typResultSelectMstitem1List.ItemName
        typC_FormChartFlagItem_Load.Item1ChartFlag = typResultSelectMstitem1List.ItemChartFlag

        '6ループ
        '6-1 Select MstItem2
        ReDim typC_FormChartFlagItem_Load.Item2Id(typResultSelectMstitem1List.Id.Count - 1)
        ' All three Item2 arrays get one slot per Item1 row. For example, 3 Item1 rows give an
        ' upper bound of 2. Zero rows give ReDim (-1), an empty array, so the loop is skipped and
        ' Status 0 is returned with no children.
        ReDim typC_FormChartFlagItem_Load.Item2Name(typResultSelectMstitem1List.Id.Count - 1)
        ReDim typC_FormChartFlagItem_Load.Item2ChartFlag(typResultSelectMstitem1List.Id.Count - 1)

        ' The Item1 id is stored as Object in the ArrayList and converted to Integer for the child
        ' select. A single failed child read abandons the whole load, not just that item.
        For intCount = 0 To typResultSelectMstitem1List.Id.Count - 1
            typResultSelectMstitem2List = Model_SelectMstitem2List(CType(typResultSelectMstitem1List.Id(intCount), Integer))
            If typResultSelectMstitem2List.Status = C_STATUS_0 Then
                '読込成功
            Else
                Return typC_FormChartFlagItem_Load

            End If

            '6-2 データ取得
            typC_FormChartFlagItem_Load.Item2Id(intCount) = typResultSelectMstitem2List.Id
            ' Each slot holds the whole child list returned for Item1Id(intCount), giving a jagged
            ' structure that Control_FormChartFlagItem_Ok walks back in the same shape.
            typC_FormChartFlagItem_Load.Item2Name(intCount) = typResultSelectMstitem2List.ItemName
            typC_FormChartFlagItem_Load.Item2ChartFlag(intCount) = typResultSelectMstitem2List.ItemChartFlag
        Next intCount

        ' Reached only after every child read succeeded.
        typC_FormChartFlagItem_Load.Status = C_STATUS_0
        Return typC_FormChartFlagItem_Load

    End Function

    '''<summary>コントロール処理:フォーム集計チャート設定表示[項目]更新</summary>
    '''<remarks>コントロール処理:フォーム集計チャート設定表示[項目]更新</remarks>
    '''<version>1.0.0</version>
    '''<history>
    '''2011/10/01 1.0.0 P-04870 (10)フォーム集計チャート設定 集計項目の集計チェックボックスを活用する
    '''</history>
    Public Function Control_FormChartFlagItem_Ok(ByVal typArg As TypeC_FormChartFlagItem_Ok) As TypeC_FormChartFlagItem_Ok_Out

        ' Writes the chart flags back in the shape produced by Control_FormChartFlagItem_Load:
        ' first every Item1 flag, then every Item2 flag of every Item1. All updates share one
        ' transaction, so a failure in the second loop also undoes the Item1 updates already made.
        ' Along the way it works out AllSelect for the caller.
        Dim typC_FormChartFlagItem_Ok_Out As New TypeC_FormChartFlagItem_Ok_Out

        'OutMod 2012/09/16 (8)集計機能拡張 GUIに与える情報に項目[項目,取引先]の全選択を素早く設定する
        Dim typM_UpdateMstItem1_ChartFlag As New TypeM_UpdateMstItem1_ChartFlag
        ' A single update argument object per level is reused; its Id and ChartFlag are
        ' overwritten on each pass before the model call.
        Dim typM_UpdateMstItem2_ChartFlag As New TypeM_UpdateMstItem2_ChartFlag

        Dim typResult As New TypeM_Common
        Dim intCount1 As Integer
        Dim intCount2 As Integer
        'OutMod 2012/09/16 (8)集計機能拡張 GUIに与える情報に項目[項目,取引先]の全選択を素早く設定する
        typC_FormChartFlagItem_Ok_Out.Status = C_STATUS_9
        ' AllSelect starts True and is cleared by any flag equal to 0 at either level. For
        ' example, all Item1 flags at 1 but one child flag at 0 gives False. On a failed update it
        ' reflects only the rows checked so far.
        typC_FormChartFlagItem_Ok_Out.AllSelect = True

        '3Begin Tran
        gadoTransaction = gadoConnection.BeginTransaction

        '4ループ
        'OutMod 2012/09/16 (8)集計機能拡張 GUIに与える情報に項目[項目,取引先]の全選択を素早く設定する
        For intCount1 = 0 To typArg.Item1Id.Count - 1
            '4-1項目更新
            '------入力チェック-----
            'ADD 2012/02/03 項目自動更新機能追加
            If typArg.Item1ChartFlag(intCount1) = 0 Then
                typC_FormChartFlagItem_Ok_Out.AllSelect = False
            End If
            'ADD 2012/02/03 項目自動更新機能追加
            typM_UpdateMstItem1_ChartFlag.Id = CType(typArg.Item1Id(intCount1), Integer)
            ' Both values arrive as Object in ArrayLists and are converted to Integer here. A flag
            ' that cannot be converted throws rather than returning a status.
            typM_UpdateMstItem1_ChartFlag.ChartFlag = CType(typArg.Item1ChartFlag(intCount1), Integer)

            ' Only Status 0 lets the loop continue; any other status ends the save.
            typResult = Model_UpdateMstItem1_ChartFlag(typM_UpdateMstItem1_ChartFlag)
            If typResult.Status = C_STATUS_0 Then
                '正常終了
            Else
                'Rollback 
                gadoTransaction.Rollback()
                ' The transaction is rolled back and disposed before returning, so nothing from
                ' this call is committed and Status stays 9.
                gadoTransaction.Dispose()
                Return typC_FormChartFlagItem_Ok_Out
            End If

        Next intCount1

        '4-2項目内部ループ
        For intCount1 = 0 To typArg.Item1Id.Count - 1
            ' Item2Id(intCount1) and Item2ChartFlag(intCount1) are walked with the same index, so
            ' the two lists for one Item1 must have equal length.
            For intCount2 = 0 To typArg.Item2Id(intCount1).Count - 1
                '4-3項目更新
                '------入力チェック-----
                'ADD 2012/02/03 項目自動更新機能追加
                If typArg.Item2ChartFlag(intCount1)(intCount2) = 0 Then
                    typC_FormChartFlagItem_Ok_Out.AllSelect = False
                End If
                'ADD 2012/02/03 項目自動更新機能追加
                typM_UpdateMstItem2_ChartFlag.Id = CType(typArg.Item2Id(intCount1)(intCount2), Integer)
                typM_UpdateMstItem2_ChartFlag.ChartFlag = CType(typArg.Item2ChartFlag(intCount1)(intCount2), Integer)

                typResult = Model_UpdateMstItem2_ChartFlag(typM_UpdateMstItem2_ChartFlag)
                If typResult.Status = C_STATUS_0 Then
                    '正常終了
                Else
                    'Rollback 
                    gadoTransaction.Rollback()
                    ' The rollback here also discards the Item1 updates from the first loop,
                    ' because both loops run in the same transaction.
                    gadoTransaction.Dispose()
                    Return typC_FormChartFlagItem_Ok_Out
                End If
            Next intCount2

        Next intCount1

        '5Commit Tran
        gadoTransaction.Commit()
        ' The commit happens only once both loops finish. The transaction is then disposed, so the
        ' next save must begin a new one.
        gadoTransaction.Dispose()

        ' Status 0 means every flag at both levels was stored.
        typC_FormChartFlagItem_Ok_Out.Status = C_STATUS_0

        Return typC_FormChartFlagItem_Ok_Out

    End Function


    '''<summary>コントロール処理:フォーム集計チャート設定表示[口座]</summary>
    '''<remarks>コントロール処理:フォーム集計チャート設定表示[口座]</remarks>
    '''<version>1.0.0</version>
    '''<history>
    '''2013/03/13 1.0.0 No129
    '''-(8)集計機能拡張 口座にチャートフラグを設定し、チャートフラグを映すことにより変動要素を自動で集計ができるものとする。
    '''</history>
    Public Function Control_FormChartFlagAccount_Load() As TypeC_FormChartFlagAccount_Load

        ' A single select of all accounts; its three parallel lists are handed to the form as they
        ' are.
        Dim typC_FormChartFlagAccount_Load As New TypeC_FormChartFlagAccount_Load
        Dim typResultSelectAccountList As TypeM_SelectAccountList

        typC_FormChartFlagAccount_Load.Status = C_STATUS_9

        'MasterAccount select (All)
        typResultSelectAccountList = Model_SelectAccountList()

        ' On failure the account lists are never assigned, unlike the item load, which starts from
        ' empty lists.
        If typResultSelectAccountList.Status = C_STATUS_0 Then
            '読込成功
        Else
            Return typC_FormChartFlagAccount_Load
        End If

        typC_FormChartFlagAccount_Load.AccountId = typResultSelectAccountList.Id
        typC_FormChartFlagAccount_Load.AccountName = typResultSelectAccountList.AccountName
        typC_FormChartFlagAccount_Load.ChartFlag = typResultSelectAccountList.ChartFlag

        typC_FormChartFlagAccount_Load.Status = C_STATUS_0

        Return typC_FormChartFlagAccount_Load

    End Function
    '''<summary>コントロール処理:フォーム集計チャート設定表示[口座]更新</summary>
    '''<remarks>コントロール処理:フォーム集計チャート設定表示[口座]更新</remarks>
    '''<version>1.0.0</version>
    '''<history>
    '''2013/03/13 1.0.0 No129
    '''-(8)集計機能拡張 口座にチャートフラグを設定し、チャートフラグを映すことにより変動要素を自動で集計ができるものとする。
    '''</history>
    Public Function Control_FormChartFlagAccount_Ok(ByVal typArg As TypeC_FormChartFlagAccount_Ok) As TypeC_Common
        ' Saves one chart flag per account inside one transaction, converting the form's Boolean
        ' into the 1/0 integer that the update takes.
        Dim typResultUpdateMstAccount_ChartFlag As New TypeM_Common
        Dim typC_Common As New TypeC_Common
        Dim typM_UpdateMstAccount_ChartFlag As New TypeM_UpdateMstAccount_ChartFlag
        Dim intCount As Integer

        typC_Common.Status = C_STATUS_9

        'Begin Tran
        gadoTransaction = gadoConnection.BeginTransaction

        ' AccountId and ChartFlag are read with the same index, so they must have the same length.
        For intCount = 0 To typArg.AccountId.Count - 1

            typM_UpdateMstAccount_ChartFlag.Id = CType(typArg.AccountId(intCount), Integer)

            If typArg.ChartFlag(intCount) = True Then
                ' True is stored as 1 and anything else as 0. For example, flags {True, False}
                ' become 1 and 0.
                typM_UpdateMstAccount_ChartFlag.ChartFlag = 1
            Else
                typM_UpdateMstAccount_ChartFlag.ChartFlag = 0
            End If

            typResultUpdateMstAccount_ChartFlag = Model_UpdateMstAccount_ChartFlag(typM_UpdateMstAccount_ChartFlag)

            If typResultUpdateMstAccount_ChartFlag.Status = C_STATUS_0 Then
                '正常終了
            Else
                'Rollback 
                gadoTransaction.Rollback()
                ' Any failed account update rolls back the accounts already written in this call
                ' and returns Status 9.
                gadoTransaction.Dispose()
                Return typC_Common
            End If
        Next intCount

        'Commit Tran
        gadoTransaction.Commit()
        ' The commit runs only after every account row is updated.
        gadoTransaction.Dispose()

        typC_Common.Status = C_STATUS_0
        Return typC_Common

    End Function


    '''<summary>コントロール処理:フォーム検索[口座]</summary>
    '''<remarks>コントロール処理:フォーム検索[口座]</remarks>
    '''<version>1.0.0</version>
    '''<history>
    '''2013/06/28 1.0.0 No164 C-00271 検索機能の不具合
    '''</history>
    Public Function Control_FormSearch_MoveSearch(ByVal SearchKeyWord As String, _
                                                  ByVal FromSelectDate As Date, ByVal ToSelectDate As Date) As TypeC_FormSearch_MoveSearch

        ' Only Status 9 from the model counts as failure. A model status such as 1 (no match)
        ' still copies the lists and returns Status 0, so "nothing found" reaches the form as an
        ' ordinary result.
        Dim typC_FormSearch_MoveSearch As New TypeC_FormSearch_MoveSearch
        Dim typResultSelectMoveSearch_List As New TypeM_SelectMoveSearch_List

        typC_FormSearch_MoveSearch.Status = C_STATUS_9
        typResultSelectMoveSearch_List = Model_SelectMoveSearch_List(SearchKeyWord, FromSelectDate, ToSelectDate)

        If typResultSelectMoveSearch_List.Status = C_STATUS_9 Then
            Return typC_FormSearch_MoveSearch
        End If

        'Set Return Data
        typC_FormSearch_MoveSearch.MoveId = typResultSelectMoveSearch_List.MoveId
        ' Each list is taken over as a whole from the model result, so entries at the same
        ' position still describe the same move.
        typC_FormSearch_MoveSearch.MoveDate = typResultSelectMoveSearch_List.MoveDate
        typC_FormSearch_MoveSearch.MoveAccountNameFrom = typResultSelectMoveSearch_List.MoveAccountNameFrom
        typC_FormSearch_MoveSearch.MoveAccountNameTo = typResultSelectMoveSearch_List.MoveAccountNameTo
        typC_FormSearch_MoveSearch.MoveAmountFrom = typResultSelectMoveSearch_List.MoveAmountFrom
        typC_FormSearch_MoveSearch.MoveAmountTo = typResultSelectMoveSearch_List.MoveAmountTo
        typC_FormSearch_MoveSearch.MoveComment = typResultSelectMoveSearch_List.MoveComment
        typC_FormSearch_MoveSearch.MoveCurrencyIdFrom = typResultSelectMoveSearch_List.MoveCurrencyIdFrom
        typC_FormSearch_MoveSearch.MoveCurrencyIdTo = typResultSelectMoveSearch_List.MoveCurrencyIdTo
        'ADD 2013/02/03 入出金額集計機能対応
        typC_FormSearch_MoveSearch.MoveAccountKbnFrom = typResultSelectMoveSearch_List.MoveAccountKbnFrom
        ' The account category lists for the From and To sides come through unchanged with the
        ' rest of the row data.
        typC_FormSearch_MoveSearch.MoveAccountKbnTo = typResultSelectMoveSearch_List.MoveAccountKbnTo
        'ADD 2013/02/03 入出金額集計機能対応

        typC_FormSearch_MoveSearch.Status = C_STATUS_0

        Return typC_FormSearch_MoveSearch

    End Function

    '''<summary>コントロール処理:フォーム検索[入力]</summary>
    '''<remarks>コントロール処理:フォーム検索[入力]</remarks>
    '''<version>1.0.0</version>
    '''<history>
    ''' 2011.xx.xx 1.0.x A-04331,A-04895 検索機能拡張
    '''2012/02/03 (2) グリッド 項目部・取引先部にデータバインドの機能追加 
    '''2013/06/28 1.0.0 No164 C-00271 検索機能の不具合
    '''</history>
    Public Function Control_FormSearch_InputSearch(ByVal SearchKeyWord As String, _
                                                   ByVal FromSelectDate As Date, ByVal ToSelectDate As Date) As TypeC_FormSearch_InputSearch

        ' Follows the same rule as the move search: only Status 9 from the model aborts. Any other
        ' model status yields Status 0 with the returned lists.
        Dim typC_FormSearch_InputSearch As New TypeC_FormSearch_InputSearch
        Dim typResultSelectInputSearch_List As New TypeM_SelectInputSearch_List

        typC_FormSearch_InputSearch.Status = C_STATUS_9
        typResultSelectInputSearch_List = Model_SelectInputSearch_List(SearchKeyWord, FromSelectDate, ToSelectDate)
        If typResultSelectInputSearch_List.Status = C_STATUS_9 Then
            Return typC_FormSearch_InputSearch
        End If

        ' A straight field-by-field copy. A field not assigned here stays at its default in the
        ' returned structure.
        typC_FormSearch_InputSearch.InputAccountName = typResultSelectInputSearch_List.InputAccountName
        typC_FormSearch_InputSearch.InputAmountIn = typResultSelectInputSearch_List.InputAmountIn
        typC_FormSearch_InputSearch.InputAmountOut = typResultSelectInputSearch_List.InputAmountOut
        typC_FormSearch_InputSearch.InputBalanceKbn = typResultSelectInputSearch_List.InputBalanceKbn
        typC_FormSearch_InputSearch.InputComment = typResultSelectInputSearch_List.InputComment
        typC_FormSearch_InputSearch.InputCurrencyId = typResultSelectInputSearch_List.InputCurrencyId
        typC_FormSearch_InputSearch.InputDate = typResultSelectInputSearch_List.InputDate
        typC_FormSearch_InputSearch.InputDebitDate = typResultSelectInputSearch_List.InputDebitDate
        typC_FormSearch_InputSearch.InputGoodsName = typResultSelectInputSearch_List.InputGoodsName
        typC_FormSearch_InputSearch.InputId = typResultSelectInputSearch_List.InputId
        'ADD 2012/02/03 (2) グリッド 項目部・取引先部にデータバインドの機能追加
        typC_FormSearch_InputSearch.InputItem1Name = typResultSelectInputSearch_List.InputItem1Name
        typC_FormSearch_InputSearch.InputItem2Name = typResultSelectInputSearch_List.InputItem2Name
        typC_FormSearch_InputSearch.InputShopName = typResultSelectInputSearch_List.InputShopName
        ' The converted amount list comes from the model as it is; no conversion happens in this
        ' layer.
        typC_FormSearch_InputSearch.InputAmountJPY = typResultSelectInputSearch_List.InputAmountJPY
        'MOD 2013/02/03 入出金額集計機能対応
        typC_FormSearch_InputSearch.InputAccountKbn = typResultSelectInputSearch_List.InputAccountKbn
        'MOD 2013/02/03 入出金額集計機能対応

        typC_FormSearch_InputSearch.Status = C_STATUS_0

        Return typC_FormSearch_InputSearch

    End Function


#Region "DB選択"
    '''<summary>コントロール処理:DB選択 接続</summary>
    '''<remarks>コントロール処理:DB選択 接続</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormDbSelect_DatabaseSelect(ByVal typArg As TypeC_FormDbSelect_DatabaseSelect_In) As TypeC_Common

        ' First saves the database list to XML, then opens the selected database and reads its
        ' VERSION row. If Number1 is below 7, it upgrades: the file is copied to a timestamped
        ' backup, overwritten with the LifeData_1.mdb template from the program folder, refilled
        ' from the backup by Model_CommonRestore, and the backup is deleted. Status 0 covers both
        ' an up-to-date database and a completed upgrade.
        Dim typC_Common As New TypeC_Common
        Dim typResultSelectMstGeneral As New TypeM_SelectMstGeneral
        Dim typResultXml As New TypeM_XML_Common
        Dim typM_XML_Write_In As New TypeM_XML_Write_In

        typC_Common.Status = C_STATUS_9

        '1XML書込み処理
        '1-1Set)
        typM_XML_Write_In.DatabaseName = typArg.DatabaseName
        ' The XML is written before any database work, so the list and selection are saved even if
        ' the version check or upgrade fails later.
        typM_XML_Write_In.FilePath = typArg.FilePath
        typM_XML_Write_In.Id = typArg.Id
        typM_XML_Write_In.SettingAutoStart = typArg.SettingAutoStart
        typM_XML_Write_In.ShowOrder = typArg.ShowOrder

        '1-2Call XML Wirte
        typResultXml = Model_XML_Write(typM_XML_Write_In)
        If typResultXml.Status = C_STATUS_0 Then
            '正常終了
        Else
            Return typC_Common
        End If

        '2 DB読込み処理/バージョン確認処理
        '　　このタイミンｸでパスワードを解除するため
        '2-1パスワードオープン処理
        Model_CommonConnectionOpenPassword(C_DATABASE_PASSWORD_RELEASE, False)

        '2-2 取得対象情報をSelect
        typResultSelectMstGeneral = Model_SelectMstGeneral("VERSION", C_DEL_0)

        ' Whether the password open above worked is judged only through this select's status.
        If typResultSelectMstGeneral.Status = C_STATUS_0 Then
            '正常終了
        Else
            ' The main connection is closed on both outcomes before the upgrade branch, which
            ' reopens it later.
            Model_CommonConnectionClose()
            Return typC_Common
        End If
        'Close connectionDB
        Model_CommonConnectionClose()

        ' A Number1 of 7 or more skips straight to Status 0; anything lower runs the upgrade
        ' below.
        If typResultSelectMstGeneral.Number1 < 7 Then
            '古いバージョンの場合
            'バックアップファイルを最新バージョンでbackup
            Dim typResultModel_CommonRestore_dataLoad As New TypeM_Common

            'バックアップ処理用 
            Dim strFullPath As New String("")
            ' The full path is FilePath & "\" & DatabaseName & ".mdb" for SelectDatabaseIndex; the
            ' connection path is the same without ".mdb". For example, a folder "D:\work" and name
            ' "Home" give "D:\work\Home.mdb" and "D:\work\Home". The index must be valid for both
            ' lists.
            Dim strConnectionFullPath As New String("")

            'バックアップファイル　アップ対応(アップ前にバックアップし異常終了した場合)
            'Ene:フルパス作成、Conectionフルパス作成できた値を置き換える
            '------入力チェック-----
            'MOD Start 2012/04/13 参照チェックで注意メッセージが発生する
            strFullPath = CType(typArg.FilePath(typArg.SelectDatabaseIndex) & "\" & typArg.DatabaseName(typArg.SelectDatabaseIndex) & ".mdb", String)
            'MOD End 2012/04/13
            strConnectionFullPath = CType(typArg.FilePath(typArg.SelectDatabaseIndex) & "\" & typArg.DatabaseName(typArg.SelectDatabaseIndex), String)

            Dim strBackupFullPath As New String("")
            Dim strFileName As New String("")
            Dim strBackupConnectionFullPath As New String("")
            ' Fourteen digits: a four-digit year, then two-digit month, day, hour, minute and
            ' second.
            strFileName = _
                String.Format("{0:0000}{1:00}{2:00}{3:00}{4:00}{5:00}", Date.Today.Year, Date.Today.Month, Date.Today.Day _
                , Date.Now.Hour, Date.Now.Minute, Date.Now.Second)

            ' The backup name is the database name with the stamp appended, for example "Home"
            ' followed by the 14 digits and ".mdb", placed in the same folder as the original.
            strBackupConnectionFullPath = CType(strConnectionFullPath & strFileName & ".mdb", String)


            'BackupFileをrestoreする
            'Connectionバックアップファイルを読込する
            '3-2 バックアップファイル作成
            strBackupFullPath = CType(strConnectionFullPath & strFileName & ".mdb", String)
            'DBバックアップ(ファイルコピー)
            Try
                ' overwrite is False, so an existing file with the same stamped name throws, and
                ' Status 9 is returned before the original is touched.
                System.IO.File.Copy(strFullPath, strBackupFullPath, False)
            Catch ex As Exception
                Return typC_Common
            End Try
            '2-1 restoreする前に、Databaseファイルを初期化
            Dim strconnectionInitialFullPath As New String("")
            ' The template is looked up next to the running assembly, not in the database folder.
            strconnectionInitialFullPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\LifeData_1.mdb"
            Try
                ' This overwrites the selected database with the template. From here on, the
                ' original data exists only in the backup file, and the returns below leave the
                ' backup in place.
                System.IO.File.Copy(strconnectionInitialFullPath, strFullPath, True)
            Catch ex As Exception
                Return typC_Common
            End Try

            Dim typM_CommonConnectionOpenPassword_Backup As New TypeM_CommonConnectionOpenPassword_Backup
            Dim typM_CommonSelectBackupFileVersion As New TypeM_CommonSelectBackupFileVersion

            '2 DB読込み処理/バージョン確認処理
            '　　このタイミングでパスワードを解除するため
            '2-1パスワードオープン処理
            'ADD 2012/08/14 不具合制御票No.101 1回目のバックアップがうまく行かない
            Model_CommonConnectionOpenPassword(C_DATABASE_PASSWORD_RELEASE, False)
            'ADD 2012/08/14 不具合制御票No.101 1回目のバックアップがうまく行かない
            '3-2ConnectionOpen
            typM_CommonConnectionOpenPassword_Backup = Model_CommonConnectionOpenPassword_Backup(strBackupConnectionFullPath, _
                                                                                                 C_DATABASE_PASSWORD_RELEASE, False)
            ' The backup is opened as a separate connection object. The restore reads from it
            ' while the main connection opened just above receives the data.
            If typM_CommonConnectionOpenPassword_Backup.Status = C_STATUS_0 Then
                '正常終了
            Else
                Return typC_Common
            End If

            'バックアップファイルバージョン取得 ADD 2012/02/03 項目自動更新機能追加
            typM_CommonSelectBackupFileVersion = Model_CommonSelectBackupFileVersion(typM_CommonConnectionOpenPassword_Backup.Connection)
            ' The version read from the backup file itself is what Model_CommonRestore receives,
            ' rather than the value checked against 7.
            If typM_CommonSelectBackupFileVersion.Status = C_STATUS_0 Then
                '正常終了
            Else
                ' The error path closes and disposes the backup connection, then closes the main
                ' connection, before returning Status 9.
                typM_CommonConnectionOpenPassword_Backup.Connection.Close()
                typM_CommonConnectionOpenPassword_Backup.Connection.Dispose()
                Model_CommonConnectionClose()
                Return typC_Common
            End If

            'Backup処理 ADD 2012/02/03 項目自動更新機能追加
            'MOD 2013/02/03 入出金額集計機能対応
            typResultModel_CommonRestore_dataLoad = Model_CommonRestore(typM_CommonConnectionOpenPassword_Backup.Connection, typM_CommonSelectBackupFileVersion.Version)
            'MOD 2013/02/03 入出金額集計機能対応

            'restoreエラーの場合
            If typResultModel_CommonRestore_dataLoad.Status = C_STATUS_0 Then
                '正常終了
            Else
                ' A failed restore releases both connections the same way; the backup file is
                ' kept.
                typM_CommonConnectionOpenPassword_Backup.Connection.Close()
                typM_CommonConnectionOpenPassword_Backup.Connection.Dispose()
                Model_CommonConnectionClose()
                Return typC_Common
            End If

            'ADD 2013/02/03
            typM_CommonConnectionOpenPassword_Backup.Connection.Close()
            typM_CommonConnectionOpenPassword_Backup.Connection.Dispose()
            'ADD 2013/02/03

            Try
                ' The backup is deleted only after a successful restore, and only after its
                ' connection has been closed above. It goes to the recycle bin, and Windows
                ' shows a dialog only on error. If the delete throws, status 9 is returned
                ' even though the restore has already finished. (Mono: see Model_XML_DatabaseDelete.)
                Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(strBackupFullPath, _
                    Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
            Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
            Catch ex As Exception
                Return typC_Common
            End Try
            'Close connectionDB
            Model_CommonConnectionClose()

        End If

        '3 正常処理 
        typC_Common.Status = C_STATUS_0

        ' Status 0 is reached both when no upgrade was needed and when the upgrade and the backup
        ' deletion succeeded.
        Return typC_Common

    End Function
    '''<summary>コントロール処理:DB選択 接続(初回起動チェック内で使用)</summary>
    '''<remarks>コントロール処理:DB選択 接続(初回起動チェック内で使用)</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormDbSelect_DatabaseSelect_Check(ByVal DatabaseName As String, ByVal FilePath As String) As TypeC_Common

        ' Opens the main connection with the password and reads VERSION. It returns 1 when Number1
        ' is below 7, 0 otherwise, and 9 when the read fails. Model_CommonConnectionClose is not
        ' called here on any path.
        Dim typC_Common As New TypeC_Common

        typC_Common.Status = C_STATUS_9

        '1 初期処理
        '1-1パスワードオープン処理
        Model_CommonConnectionOpenPassword(C_DATABASE_PASSWORD_RELEASE, False)

        '1-2 取得対象情報をSelect
        Dim typResultSelectMstGeneral As TypeM_SelectMstGeneral = _
                Model_SelectMstGeneral("VERSION", C_DEL_0)

        If typResultSelectMstGeneral.Status = C_STATUS_0 Then
            '正常終了
        Else
            Return typC_Common
        End If

        '1-3バージョンの確認
        If typResultSelectMstGeneral.Number1 < 7 Then
            'バージョンが低かったらバックアップ
            typC_Common.Status = C_STATUS_1
        Else
            typC_Common.Status = C_STATUS_0
        End If

        ' For example, Number1 6 gives Status 1 and Number1 7 gives Status 0.
        Return typC_Common

    End Function
#End Region

#Region "DB選択 連動処理(表示順の更新)"
    '''<summary>コントロール処理:DB選択 表示順の更新</summary>
    '''<remarks>コントロール処理:DB選択 表示順の更新</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormDbSelect_DatabaseShowOrderUpdate(ByVal typArg As TypeC_FormDbSelect_DatabaseShowOrderUpdate_In) As TypeC_Common

        ' Rewrites the XML database list with the five lists the caller supplies; no database is
        ' opened. The new order is whatever ShowOrder holds.
        Dim typC_Common As New TypeC_Common
        Dim typM_XML_Write_In As New TypeM_XML_Write_In
        Dim typResultXml As New TypeM_XML_Common

        typC_Common.Status = C_STATUS_9

        '1 XML書込み処理
        '1-1Set)
        typM_XML_Write_In.DatabaseName = typArg.DatabaseName
        ' The whole lists are passed, so the XML afterwards matches exactly what the form sent,
        ' not just the changed rows.
        typM_XML_Write_In.FilePath = typArg.FilePath
        typM_XML_Write_In.Id = typArg.Id
        typM_XML_Write_In.SettingAutoStart = typArg.SettingAutoStart
        typM_XML_Write_In.ShowOrder = typArg.ShowOrder

        '1-2Call XML Write
        typResultXml = Model_XML_Write(typM_XML_Write_In)
        If typResultXml.Status = C_STATUS_0 Then
            '正常終了
        Else
            Return typC_Common
        End If

        '2 正常処理 
        typC_Common.Status = C_STATUS_0

        Return typC_Common

    End Function
#End Region

#Region "DB選択 DB削除"
    '''<summary>コントロール処理:DB選択 DB削除</summary>
    '''<remarks>コントロール処理:DB選択 DB削除</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormDbSelect_DeleteDataBase(ByVal typArg As TypeC_FormDbSelect_DeleteDataBase_In) As TypeC_Common

        ' Runs in two steps: Model_XML_DatabaseDelete for the named database, then a rewrite of
        ' the XML list from typArg. If the delete fails, the list is not rewritten. If the rewrite
        ' fails after a successful delete, Status 9 is returned even though the delete has
        ' happened.
        Dim typC_Common As New TypeC_Common
        Dim typResult As New TypeM_XML_Common

        Dim typM_XML_Write_In As New TypeM_XML_Write_In
        Dim typResultXml As New TypeM_XML_Common

        typC_Common.Status = C_STATUS_9

        'XML　DB削除処理
        typResult = Model_XML_DatabaseDelete(typArg.DeleteDatabaseName)

        '------入力チェック-----
        If typResult.Status = C_STATUS_0 Then
        Else
            Return typC_Common 'エラー
        End If

        'XML書込み処理
        '1XML書込み処理
        '1-1Set)
        typM_XML_Write_In.DatabaseName = typArg.DatabaseName
        ' The list written is exactly the one the caller passes; this function does not remove the
        ' deleted entry from it.
        typM_XML_Write_In.FilePath = typArg.FilePath
        typM_XML_Write_In.Id = typArg.Id
        typM_XML_Write_In.SettingAutoStart = typArg.SettingAutoStart
        typM_XML_Write_In.ShowOrder = typArg.ShowOrder

        '1-2Call XML Wirte
        typResultXml = Model_XML_Write(typM_XML_Write_In)

        '------入力チェック-----
        If typResultXml.Status = C_STATUS_0 Then

        Else
            Return typC_Common
        End If

        typC_Common.Status = C_STATUS_0

        Return typC_Common

    End Function
#End Region

#Region "DB選択 新規データベース"
    '''<summary>コントロール処理:DB選択 新規データベース</summary>
    '''<remarks>コントロール処理:DB選択 新規データベース</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormDbSelect_NewDataBase(ByVal typArg As TypeC_FormDbSelect_NewDataBase_In) As TypeC_Common

        ' The index found for NewId in the Id list picks which DatabaseName entry is created. The
        ' XML list is written only after the creation succeeds.
        Dim intIndex As Integer
        Dim typC_Common As New TypeC_Common
        Dim typResult As New TypeM_XML_Common

        Dim typM_XML_Write_In As New TypeM_XML_Write_In
        Dim typResultXml As New TypeM_XML_Common

        typC_Common.Status = C_STATUS_9

        'DB作成処理
        intIndex = gintFncArrayListIndex(typArg.Id, typArg.NewId)
        ' A create Status of 1 is passed back as 1 so the form can tell that case apart. Any other
        ' non-zero status returns 9, and in both cases nothing is written to XML.
        typResult = Model_XML_DatabaseCreate(CType(typArg.DatabaseName(intIndex), String))

        If typResult.Status = C_STATUS_0 Then
            '正常終了
        ElseIf typResult.Status = C_STATUS_1 Then
            'MOD S 2012/09/30 Mod SQLServer対応
            typC_Common.Status = C_STATUS_1
            Return typC_Common
            'MOD E 2012/09/30 Mod SQLServer対応
        Else
            'MOD S 2012/09/30 Mod SQLServer対応
            Return typC_Common
            'MOD E 2012/09/30 Mod SQLServer対応

        End If

        '1XML書込み処理
        '1-1Set)
        typM_XML_Write_In.DatabaseName = typArg.DatabaseName
        typM_XML_Write_In.FilePath = typArg.FilePath
        typM_XML_Write_In.Id = typArg.Id
        typM_XML_Write_In.SettingAutoStart = typArg.SettingAutoStart
        typM_XML_Write_In.ShowOrder = typArg.ShowOrder

        typResultXml = Model_XML_Write(typM_XML_Write_In)

        '------入力チェック-----
        If typResultXml.Status = C_STATUS_0 Then

        Else
            'MOD S 2012/09/30 Mod SQLServer対応
            Return typC_Common
            'MOD E 2012/09/30 Mod SQLServer対応

        End If

        ' Status 0 means the database was created and the updated list was saved.
        typC_Common.Status = C_STATUS_0

        Return typC_Common

    End Function
#End Region

#Region "DB選択 ラベル名変更"
    '''<summary>コントロール処理:DB選択 ラベル名変更</summary>
    '''<remarks>コントロール処理:DB選択 ラベル名変更</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormDbSelect_ReName(ByVal typArg As TypeC_FormDbSelect_ReName_In) As TypeC_Common

        ' The index of ReNameId selects both the folder and the new name. OldName comes from the
        ' caller separately, since the lists already hold the new name.
        Dim intIndex As Integer
        Dim typC_Common As New TypeC_Common
        Dim typResult As New TypeM_XML_Common

        Dim typM_XML_Write_In As New TypeM_XML_Write_In
        Dim typResultXml As New TypeM_XML_Common

        typC_Common.Status = C_STATUS_9

        'データベース 表示名変更処理
        intIndex = gintFncArrayListIndex(typArg.Id, typArg.ReNameId)
        ' The arguments are the folder, the old name and the new name, in that order. The XML list
        ' is rewritten only if this rename succeeds.
        typResult = Model_XML_DatabaseReName(CType(typArg.FilePath(intIndex), String), typArg.OldName, _
                      CType(typArg.DatabaseName(intIndex), String))

        '------入力チェック-----
        If typResult.Status = C_STATUS_0 Then
        Else
            Return typC_Common
        End If

        '1XML書込み処理
        '1-1Set)
        typM_XML_Write_In.DatabaseName = typArg.DatabaseName
        typM_XML_Write_In.FilePath = typArg.FilePath
        typM_XML_Write_In.Id = typArg.Id
        typM_XML_Write_In.SettingAutoStart = typArg.SettingAutoStart
        typM_XML_Write_In.ShowOrder = typArg.ShowOrder

        typResultXml = Model_XML_Write(typM_XML_Write_In)

        '------入力チェック-----
        If typResultXml.Status = C_STATUS_0 Then
        Else
            ' A failed list write after a successful rename still returns Status 9.
            Return typC_Common
        End If

        typC_Common.Status = C_STATUS_0
        Return typC_Common

    End Function
#End Region

#Region "DB選択 Load"
    '''<summary>コントロール処理:DB選択 Load</summary>
    '''<remarks>コントロール処理:DB選択 Load</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormDbSelect_Load() As TypeC_FormDbSelect_Load

        ' Checks for the XML settings file, creates it on first start, then reads the database
        ' list. On any failure the caller receives empty lists and SettingAutoStart 0.
        Dim typResult As New TypeC_FormDbSelect_Load
        Dim typResult1 As New TypeM_XML_LifePlusCheck
        Dim typResult2 As New TypeM_XML_LifePlusGet

        '処理ステータス
        ' 0:処理成功
        ' 1:
        ' 9:DBエラー

        typResult.Status = C_STATUS_9

        '初期値
        typResult.Id = New ArrayList
        ' These defaults are what the form sees whenever the function returns early.
        typResult.DatabaseName = New ArrayList
        typResult.FilePath = New ArrayList
        typResult.ShowOrder = New ArrayList
        typResult.SettingAutoStart = 0

        '1 XML読込処理
        typResult1 = Model_XML_LifePlusCheck()

        '2 確認処理
        Select Case typResult1.Status
            Case C_STATUS_0
                '処理を続行
            Case C_STATUS_1
                '初回起動
                'XMLファイル作成するためのフォルダを作成する
                Try
                    ' Creating a folder that already exists does not throw in .NET. Any other
                    ' failure returns Status 9 before setup.
                    System.IO.Directory.CreateDirectory(typResult1.FolderPath)
                Catch ex As Exception
                    Return typResult
                End Try
                Dim typResult3 As New TypeM_XML_Common
                ' The setup result is kept but not tested; the flow goes on to read the file in
                ' step 3 either way.
                typResult3 = Model_XML_FirstStartSetup(typResult1.FolderPath, typResult1.FilePath)

            Case C_STATUS_2
                '取得したXMLファイルが欠落している
                typResult.Status = C_STATUS_1
            Case Else
                Return typResult
        End Select

        '3 XML読込処理
        typResult2 = Model_XML_LifePlusGet(typResult1.FilePath)

        ' For a status that was not 0, 1 or 2 the function has already returned, so this read only
        ' runs after a recognised check result.
        If typResult2.Status = C_STATUS_0 Then
            'OK
        Else
            Return typResult
        End If

        '4 正常処理
        typResult.Id = typResult2.Id
        typResult.DatabaseName = typResult2.DatabaseName
        typResult.FilePath = typResult2.FilePath
        typResult.ShowOrder = typResult2.ShowOrder
        ' The list fields and SettingAutoStart are replaced only once the read has succeeded.
        typResult.SettingAutoStart = typResult2.SettingAutoStart
        typResult.Status = C_STATUS_0

        Return typResult

    End Function
#End Region

#Region "フォーム外貨通貨選択"
    '''<summary>コントロール処理:フォーム外貨通貨選択</summary>
    '''<remarks>コントロール処理:フォーム外貨通貨選択</remarks>
    '''<version>1.0.0</version>
    Public Function Control_FormForeingCurrency_Load(ByVal AccountIdFrom As Integer, ByVal AccountIdTo As Integer) As TypeC_FormForeingCurrency_Load

        ' Resolves display data for a move between two accounts: both account names, then for each
        ' account its currency id and currency name. A failed account or cash read returns Status
        ' 9; a missing currency name only leaves the name empty.
        Dim typC_FormForeingCurrency_Load As New TypeC_FormForeingCurrency_Load
        Dim typResultSelectAccountCash As New TypeM_SelectAccountCash
        Dim typResultSelectMstAccount As New TypeM_SelectMstAccount
        Dim typResultSelectMstGeneral As New TypeM_SelectMstGeneral

        '移動元勘定科目(From)の取得
        typC_FormForeingCurrency_Load.Status = C_STATUS_9

        ' One result variable is reused for both accounts, so the From name is copied out before
        ' the To lookup overwrites it.
        typResultSelectMstAccount = Model_SelectMstAccount(AccountIdFrom)

        If typResultSelectMstAccount.Status = C_STATUS_0 Then
        Else
            Return typC_FormForeingCurrency_Load
        End If

        ' Set before the To lookup, so it is already filled even if the function later returns
        ' Status 9.
        typC_FormForeingCurrency_Load.AccountNameFrom = typResultSelectMstAccount.AccountName

        '移動先勘定科目(To)の取得
        typResultSelectMstAccount = Model_SelectMstAccount(AccountIdTo)

        If typResultSelectMstAccount.Status = C_STATUS_0 Then
        Else
            Return typC_FormForeingCurrency_Load
        End If
        typC_FormForeingCurrency_Load.AccountNameTo = typResultSelectMstAccount.AccountName

        '通貨(From)の取得
        typResultSelectAccountCash = Model_SelectAccountCash(AccountIdFrom, #1/1/0100#)

        ' The same date literal is used for both the From and the To cash lookup.
        If typResultSelectAccountCash.Status = C_STATUS_0 Then
        Else
            Return typC_FormForeingCurrency_Load
        End If

        'MasterGeneral通貨Name検索
        typResultSelectMstGeneral = Model_SelectMstGeneral("CURRENCYID", typResultSelectAccountCash.CurrencyId)

        If typResultSelectMstGeneral.Status = C_STATUS_0 Then
            ' A failed name lookup is not an error. For example, a currency id with no CURRENCYID
            ' row gives "" while CurrencyIdFrom is still returned.
            typC_FormForeingCurrency_Load.CurrencyNameFrom = typResultSelectMstGeneral.Name
        Else
            typC_FormForeingCurrency_Load.CurrencyNameFrom = ""
        End If

        ' The currency id is converted to Integer here; the lookup above used the unconverted
        ' value.
        typC_FormForeingCurrency_Load.CurrencyIdFrom = CType(typResultSelectAccountCash.CurrencyId, Integer)

        '通貨(To)の取得
        typResultSelectAccountCash = Model_SelectAccountCash(AccountIdTo, #1/1/0100#)

        If typResultSelectAccountCash.Status = C_STATUS_0 Then
        Else
            Return typC_FormForeingCurrency_Load
        End If

        'MasterGeneral通貨Name検索
        typResultSelectMstGeneral = Model_SelectMstGeneral("CURRENCYID", typResultSelectAccountCash.CurrencyId)

        If typResultSelectMstGeneral.Status = C_STATUS_0 Then
            ' The To side follows the same rule as From: an empty name is returned but the id is
            ' kept.
            typC_FormForeingCurrency_Load.CurrencyNameTo = typResultSelectMstGeneral.Name
        Else
            typC_FormForeingCurrency_Load.CurrencyNameTo = ""
        End If

        typC_FormForeingCurrency_Load.CurrencyIdTo = CType(typResultSelectAccountCash.CurrencyId, Integer)

        ' Reached only when both account reads and both cash reads succeeded, whatever happened to
        ' the currency names.
        typC_FormForeingCurrency_Load.Status = C_STATUS_0

        Return typC_FormForeingCurrency_Load

    End Function
#End Region


#End Region

End Module
