' Bridges the forms and the Model_ data functions for five jobs: loading and saving option
' settings kept in the general master table, backing up and restoring the database file, copying
' one month's budget into the next, and replacing the open database with a starter template. Each
' public function builds a result object, presets its Status to 9 and sets it to 0 only at the
' very end of its success path, so every early Return reports failure and callers must check
' Status before trusting other fields. The option save runs all of its updates and the holiday
' rewrite inside the shared gadoTransaction, so they are committed or rolled back together. The
' backup, restore and startup functions close the shared connection before the database file is
' copied and open it again afterwards, except on the paths noted below.
Option Strict Off
Option Explicit On

Partial Module ModuleControl

    '処理結果ステータス
    Public Const Status_0_Normal As Integer = 0                 '正常
    ''' <summary>
    ''' Every function below presets Status to this value and replaces it with Status_0_Normal only
    ''' on its final success path, so any early Return already carries the failure code.
    ''' </summary>
    Public Const Status_9_Complete As Integer = 9               '異常

    ''--------------------------------------------------------------------------------
    ''　機能：環境設定[formOption]画面のロード処理
    ''　引数：なし
    ''　戻値：TypeC_FormOption_Load環境設定[formOption]画面アーギュメント
    ''--------------------------------------------------------------------------------
    Public Function Control_FormOption_Load() As TypeC_FormOption_Load

        ' Result object handed to the option form; every list in it is created empty before any
        ' query runs, so an early failure still returns empty lists rather than Nothing for the
        ' parts not yet loaded.
        Dim typFrmArg As TypeC_FormOption_Load
        typFrmArg = New TypeC_FormOption_Load()

        Dim typA_AccountComboData As TypeM_SelectMstAccountList
        ' This instance is replaced by the return value of Model_SelectMstAccountList below; the
        ' New only guarantees the variable is never Nothing.
        typA_AccountComboData = New TypeM_SelectMstAccountList()

        Dim typA_MonthFirstDayCombo As TypeM_SelectMstGeneralList
        Dim typA_HolidayList As TypeM_SelectMstGeneral_HolidayList
        ' One variable serves all five general-list queries (MONTH, DAY, WEEK, MOVESHOWFLAG,
        ' MOVESUMSHOWFLAG); each result's Id and Name are assigned into the form argument before
        ' the next query replaces the variable, so the order of assign-then-requery must be kept.
        typA_MonthFirstDayCombo = New TypeM_SelectMstGeneralList()
        typA_HolidayList = New TypeM_SelectMstGeneral_HolidayList()

        Dim typModCommon As TypeM_CommonSettingSelect
        ' Holds the saved option values read by Model_CommonSettingSelect; its fields map one to
        ' one onto the form argument fields copied below.
        typModCommon = New TypeM_CommonSettingSelect()

        ''コンボボックス用口座名リスト
        typFrmArg.AssistAccountDataList = New ArrayList()
        ' Each combo box gets a Key list and a Data list that are read in parallel: the entry at
        ' index i in the Key list is the Id stored in settings, and the same index in the Data
        ' list is the text shown.
        typFrmArg.AssistAccountKeyList = New ArrayList()

        ''コンボボックス用月始設定リスト（日）
        typFrmArg.AssistFirstDayOfMonthDataList = New ArrayList()
        typFrmArg.AssistFirstDayOfMonthKeyList = New ArrayList()

        ''コンボボックス用週始設定リスト
        typFrmArg.AssistFirstDayOfWeekDataList = New ArrayList()
        typFrmArg.AssistFirstDayOfWeekKeyList = New ArrayList()

        ''コンボボックス用年始設定リスト（月）
        typFrmArg.AssistFirstMonthOfYearDataList = New ArrayList()
        typFrmArg.AssistFirstMonthOfYearKeyList = New ArrayList()

        ''コンボボックス用移動資金日数表示リスト
        typFrmArg.AssistMoveShowFlagDataList = New ArrayList()
        typFrmArg.AssistMoveShowFlagKeyList = New ArrayList()

        ''コンボボックス用移動資金区分表示リスト
        typFrmArg.AssistMoveSumShowFlagDataList = New ArrayList()
        typFrmArg.AssistMoveSumShowFlagKeyList = New ArrayList()

        ''配列初期化：休日・祝日Id()
        typFrmArg.HolidayId = New ArrayList()

        ''配列初期化：休日・祝日名称()
        typFrmArg.HolidayName = New ArrayList()

        ''配列初期化：休日・祝日月()
        typFrmArg.HolidayMonth = New ArrayList()

        ''配列初期化：休日・祝日日()
        typFrmArg.HolidayDay = New ArrayList()

        ''ステータス初期化：Complete(9)
        typFrmArg.Status = Status_9_Complete

        ''画面初期表示データ選択
        typModCommon = Model_CommonSettingSelect()
        ' Failure here returns before anything is copied, so the caller receives Status 9 with
        ' default setting fields and all lists still empty.
        If typModCommon.Status <> Status_0_Normal Then
            Return typFrmArg
        End If
        ' The same names are written back by Control_FormOption_OK as OPTION rows 101 to 322, so
        ' the load and the save must stay in step when a setting is added.
        typFrmArg.DefaultAccountId = typModCommon.DefaultAccountId
        typFrmArg.SelectDefaultItem = typModCommon.SelectDefaultItem
        typFrmArg.SelectItem2Action = typModCommon.SelectItem2Action
        typFrmArg.FirstMonthOfYear = typModCommon.FirstMonthOfYear
        typFrmArg.FirstDayOfWeek = typModCommon.FirstDayOfWeek
        typFrmArg.FirstDayOfMonth = typModCommon.FirstDayOfMonth
        typFrmArg.MoveShowFlag = typModCommon.MoveShowFlag
        typFrmArg.MoveSumShowFlag = typModCommon.MoveSumShowFlag
        typFrmArg.ColorZan = typModCommon.ColorZan
        typFrmArg.ColorSyunyuSum = typModCommon.ColorSyunyuSum
        typFrmArg.ColorSyunyu = typModCommon.ColorSyunyu
        typFrmArg.ColorSyunyuDetails = typModCommon.ColorSyunyuDetails
        typFrmArg.ColorSyunyuMove = typModCommon.ColorSyunyuMove
        typFrmArg.ColorSyunyuMoveDetails = typModCommon.ColorSyunyuMoveDetails
        typFrmArg.ColorSisyutuSum = typModCommon.ColorSisyutuSum
        typFrmArg.ColorSisyutu = typModCommon.ColorSisyutu
        typFrmArg.ColorSisyutuDetails = typModCommon.ColorSisyutuDetails
        typFrmArg.ColorSisyutuMove = typModCommon.ColorSisyutuMove
        typFrmArg.ColorSisyutuMoveDetails = typModCommon.ColorSisyutuMoveDetails
        typFrmArg.ColorProfit = typModCommon.ColorProfit
        typFrmArg.ColorSelectColum = typModCommon.ColorSelectColum
        typFrmArg.ColorCreditInput = typModCommon.ColorCreditInput

        ''口座名コンボデータ呼出し
        typA_AccountComboData = Model_SelectMstAccountList()
        ' From here on a failure returns with the settings already filled but Status still 9; the
        ' caller should not treat the partly filled object as loaded.
        If typA_AccountComboData.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''口座Idデータ取得
        typFrmArg.AssistAccountKeyList = typA_AccountComboData.Id
        ''口座名データ取得
        typFrmArg.AssistAccountDataList = typA_AccountComboData.AccountName

        ''年始コンボデータ(GENERALCODE="MONTH")
        typA_MonthFirstDayCombo = Model_SelectMstGeneralList("MONTH")
        ' Model_SelectMstGeneralList is keyed only by the general code string; each code gives one
        ' Id/Name pair of lists for one combo box.
        If typA_MonthFirstDayCombo.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''年始Idデータ取得
        typFrmArg.AssistFirstMonthOfYearKeyList = typA_MonthFirstDayCombo.Id
        ''年始名データ取得
        typFrmArg.AssistFirstMonthOfYearDataList = typA_MonthFirstDayCombo.Name

        ''月始コンボデータ(GENERALCODE="DAY")
        typA_MonthFirstDayCombo = Model_SelectMstGeneralList("DAY")
        ' The DAY list feeds the first-day-of-month combo, stored in settings as FirstDayOfMonth.
        If typA_MonthFirstDayCombo.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''月始Idデータ取得
        typFrmArg.AssistFirstDayOfMonthKeyList = typA_MonthFirstDayCombo.Id
        ''月始名データ取得
        typFrmArg.AssistFirstDayOfMonthDataList = typA_MonthFirstDayCombo.Name

        ''週始コンボデータ(GENERALCODE="WEEK")
        typA_MonthFirstDayCombo = Model_SelectMstGeneralList("WEEK")
        ' The WEEK list feeds the first-day-of-week combo, stored in settings as FirstDayOfWeek.
        If typA_MonthFirstDayCombo.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''週始Idデータ取得
        typFrmArg.AssistFirstDayOfWeekKeyList = typA_MonthFirstDayCombo.Id
        ''週始名データ取得
        typFrmArg.AssistFirstDayOfWeekDataList = typA_MonthFirstDayCombo.Name

        ''移動資金日数表示コンボデータ(GENERALCODE="MOVESHOWFLAG")
        typA_MonthFirstDayCombo = Model_SelectMstGeneralList("MOVESHOWFLAG")
        ' Same pattern as the calendar lists: Id goes to the Key list, Name to the Data list.
        If typA_MonthFirstDayCombo.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''移動資金日数表示Idデータ取得
        typFrmArg.AssistMoveShowFlagKeyList = typA_MonthFirstDayCombo.Id
        ''移動資金日数表示名データ取得
        typFrmArg.AssistMoveShowFlagDataList = typA_MonthFirstDayCombo.Name

        ''残高集計コンボデータ(GENERALCODE="MOVESUMSHOWFLAG")
        typA_MonthFirstDayCombo = Model_SelectMstGeneralList("MOVESUMSHOWFLAG")
        ' Last of the combo lists; after this check every combo box has both its lists filled.
        If typA_MonthFirstDayCombo.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''残高集計Idデータ取得
        typFrmArg.AssistMoveSumShowFlagKeyList = typA_MonthFirstDayCombo.Id
        ''残高集計名データ取得
        typFrmArg.AssistMoveSumShowFlagDataList = typA_MonthFirstDayCombo.Name

        ''休日・祝日
        typA_HolidayList = Model_SelectMstGeneral_HolidayList()
        ' Unlike the earlier checks, this one stops only when the status is exactly
        ' Status_9_Complete, so any other status from the holiday query lets the load continue.
        If typA_HolidayList.Status = Status_9_Complete Then
            Return typFrmArg
        End If

        ' The four holiday lists are parallel by index: name in String1, month in Number1, day in
        ' Number2, matching how Control_FormOption_OK inserts HOLIDAY rows.
        typFrmArg.HolidayId = typA_HolidayList.Id
        typFrmArg.HolidayName = typA_HolidayList.String1
        typFrmArg.HolidayMonth = typA_HolidayList.Number1
        typFrmArg.HolidayDay = typA_HolidayList.Number2

        ''ステータス退避 OK
        typFrmArg.Status = Status_0_Normal
        ' Reached only after every query above has passed its check.
        Return typFrmArg
    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：環境設定[formOption]画面のOK時の処理
    ''　引数：typArg   環境設定[formOption]画面アーギュメント
    ''　戻値：TypeC_Common共通アーギュメント
    ''--------------------------------------------------------------------------------
    Public Function Control_FormOption_OK(ByVal typArg As TypeC_FormOption_OK) As TypeC_Common

        ' Receives the status of each update, delete and insert in turn; only its Status field is
        ' read.
        Dim typModCommon As TypeM_Common
        Dim typModCommon_Update_Mst_General_N1 As TypeM_CommonMstGeneral_N1

        ' One request object is reused for every OPTION update; only Id and Number1 change between
        ' calls, and GeneralCode is set again each time to the same value.
        Dim typM_UpdateMstGeneral_N1 As TypeM_UpdateMstGeneral_N1
        Dim typM_InsertMstGeneral As TypeM_InsertMstGeneral
        Dim typFrmArg As TypeC_Common

        ' Result returned to the form; only Status is set, to 9 before the transaction work and to
        ' 0 after Commit.
        typFrmArg = New TypeC_Common
        typM_UpdateMstGeneral_N1 = New TypeM_UpdateMstGeneral_N1()

        typModCommon_Update_Mst_General_N1 = New TypeM_CommonMstGeneral_N1()
        typModCommon = New TypeM_Common
        ' Reused for every holiday row in the insert loop, with all fields overwritten on each
        ' pass.
        typM_InsertMstGeneral = New TypeM_InsertMstGeneral()

        ''トランザクション開始 ＠＠＠＠

        gadoTransaction = gadoConnection.BeginTransaction

        ''処理ステータス設定
        typFrmArg.Status = Status_9_Complete

        '============================================================================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Each OPTION setting is one row keyed by Id with its value in Number1; the 1xx Ids hold
        ' account and item behaviour, the 2xx Ids hold calendar and transfer display choices, and
        ' the 3xx Ids hold colours.
        typM_UpdateMstGeneral_N1.Id = 101           '' 口座コード
        typM_UpdateMstGeneral_N1.Number1 = typArg.DefaultAccountId

        ' A non-normal status rolls back the transaction, disposes it and returns Status 9; the
        ' same pattern follows every update below, so either all settings are saved or none are.
        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        ' Only the Else branch does work; the empty Then just lets the success path fall through
        ' to the next update.
        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' GeneralCode stays OPTION; only the Id and the value change for each setting.
        typM_UpdateMstGeneral_N1.Id = 102           '' 初期項目区分コード
        typM_UpdateMstGeneral_N1.Number1 = typArg.SelectDefaultItem


        ' Second update on the same transaction; a failure here also undoes the Id 101 update
        ' already made.
        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Id 103 stores the second-selection behaviour chosen on the form.
        typM_UpdateMstGeneral_N1.Id = 103           '' ２枚目動作区分コード
        typM_UpdateMstGeneral_N1.Number1 = typArg.SelectItem2Action

        ' Failure from here on rolls back Ids 101 and 102 as well.
        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Ids 201, 202 and 203 hold the first month of the year, first day of the month and first
        ' day of the week, in that order, which differs from the order the form lists them.
        typM_UpdateMstGeneral_N1.Id = 201           '' 年始
        typM_UpdateMstGeneral_N1.Number1 = typArg.FirstMonthOfYear

        ' The value stored is the Id the user picked from the MONTH combo list filled by
        ' Control_FormOption_Load.
        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Takes its value from the DAY combo list.
        typM_UpdateMstGeneral_N1.Id = 202           '' 月始
        typM_UpdateMstGeneral_N1.Number1 = typArg.FirstDayOfMonth

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ' 週始
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Takes its value from the WEEK combo list.
        typM_UpdateMstGeneral_N1.Id = 203           '' 週始
        typM_UpdateMstGeneral_N1.Number1 = typArg.FirstDayOfWeek

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ' 移動資金日付変更区分
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Id 204 takes its value from the MOVESHOWFLAG combo list.
        typM_UpdateMstGeneral_N1.Id = 204           '' 移動資金表示区分
        typM_UpdateMstGeneral_N1.Number1 = typArg.MoveShowFlag

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ' 移動資金日付変更区分
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Id 205 takes its value from the MOVESUMSHOWFLAG combo list.
        typM_UpdateMstGeneral_N1.Id = 205           '' 移動資金集計区分
        typM_UpdateMstGeneral_N1.Number1 = typArg.MoveSumShowFlag

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================

        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Colour settings run from Id 301 to 312 and then jump to 321 and 322; each stores one
        ' colour value in Number1.
        typM_UpdateMstGeneral_N1.Id = 301           '' 残高色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorZan

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Ids 302 to 306 hold the income colours: total, plain, details, transfer and transfer
        ' details.
        typM_UpdateMstGeneral_N1.Id = 302           '' 収入合計色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSyunyuSum

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 303           '' 収入色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSyunyu

        ' Same rollback-and-return pattern; any failed colour update undoes every earlier setting
        ' in this save.
        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 304           '' 収入計色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSyunyuDetails

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 305           '' 移動資金収入色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSyunyuMove

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 306           '' 移動資金収入計色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSyunyuMoveDetails

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Ids 307 to 311 mirror the income colours for spending in the same order.
        typM_UpdateMstGeneral_N1.Id = 307           '' 支出合計色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSisyutuSum

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 308           '' 支出色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSisyutu

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 309           '' 支出計色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSisyutuDetails

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 310           '' 移動資金支出色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSisyutuMove

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 311           '' 移動資金支出計色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSisyutuMoveDetails

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' Id 312 is the last colour in the 3xx run before the jump to 321.
        typM_UpdateMstGeneral_N1.Id = 312           '' 収支損益色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorProfit

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        ' The Id jumps from 312 to 321; the next Ids, 321 and 322, hold the selected-column colour
        ' and the credit-input row colour.
        typM_UpdateMstGeneral_N1.Id = 321           '' テンキー選択色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorSelectColum

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================
        ''MST_GENERAL_N1更新
        typM_UpdateMstGeneral_N1.GeneralCode = "OPTION"
        typM_UpdateMstGeneral_N1.Id = 322           '' クレジット入力行色
        typM_UpdateMstGeneral_N1.Number1 = typArg.ColorCreditInput

        typModCommon = Model_UpdateMstGeneral_N1(typM_UpdateMstGeneral_N1)

        ' After this check all OPTION rows are written, but nothing is committed until the holiday
        ' rows are rewritten too.
        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If
        '=======================================

        ''休日マスタ更新
        typModCommon = Model_DeleteMstGeneral("HOLIDAY")
        ' Holidays are replaced wholesale: every HOLIDAY row is deleted, then one row is inserted
        ' per list entry, so an empty list leaves no holidays at all.
        If typModCommon.Status = Status_0_Normal Then

        Else
            ''ロールバック  @@@@@
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()

            Return typFrmArg
        End If

        ' Holiday_Id is used only for its Count; Holiday_Month, Holiday_Day and Holiday_Name are
        ' read at the same index, so each must have at least as many entries. Earlier Ids are not
        ' kept: with three holidays the rows get Ids 0, 1 and 2.
        For i As Integer = 0 To typArg.Holiday_Id.Count - 1

            typM_InsertMstGeneral.GeneralCode = "HOLIDAY"
            ' The new Id is the list position, so a holiday's Id can change after each save if
            ' entries are added or removed before it.
            typM_InsertMstGeneral.Id = i
            typM_InsertMstGeneral.Name = "休日・祝日"
            typM_InsertMstGeneral.Number1 = CInt(typArg.Holiday_Month(i))    ''月を保管（通常時、0）
            typM_InsertMstGeneral.Number2 = CInt(typArg.Holiday_Day(i))    ''日を保管（通常時、0）
            ' Number3, String2 and String3 are unused for holidays and are written as 0 and empty
            ' strings.
            typM_InsertMstGeneral.Number3 = 0
            typM_InsertMstGeneral.String1 = CStr(typArg.Holiday_Name(i))
            typM_InsertMstGeneral.String2 = ""
            typM_InsertMstGeneral.String3 = ""
            ' ShowOrder equals the Id, so rows come back in the order the form listed them.
            typM_InsertMstGeneral.ShowOrder = i

            ' A failed insert rolls back the delete as well, so the previous holidays and all
            ' option updates stay as they were.
            typModCommon = Model_InsertMstGeneral(typM_InsertMstGeneral)

            If typModCommon.Status = Status_0_Normal Then

            Else
                ''ロールバック  @@@@@
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()

                Return typFrmArg
            End If
        Next

        ''コミット  @@@@@
        gadoTransaction.Commit()
        ' gadoTransaction is disposed on every exit path after BeginTransaction, whether by Commit
        ' or by Rollback.
        gadoTransaction.Dispose()

        ''処理ステータス設定

        typFrmArg.Status = Status_0_Normal
        ' Status 0 is reported only after a successful Commit.
        Return typFrmArg
    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：メニュー[ファイルの取り込み]のファイルメニュークリック時の処理
    ''　引数：SaveFileName    取り込みファイル名
    ''　戻値：TypeC_Common    共通アーギュメント
    ''--------------------------------------------------------------------------------
    Public Function Control_FormMain_Backup(ByVal SaveFileName As String) As TypeC_Common

        ' Receives the status of the backup call; Model_CommonDatabaseBackup is given only the
        ' target file name.
        Dim typModCommon As TypeM_Common
        Dim typFrmArg As TypeC_Common
        typFrmArg = New TypeC_Common
        ' The shared connection is closed next, so the backup runs while the program holds no open
        ' connection to the database.
        typModCommon = New TypeM_Common

        ''処理ステータス設定   											　　　@@@@@＠＠＠＠
        typFrmArg.Status = Status_9_Complete

        ''コネクションを切断
        Model_CommonConnectionClose()

        ''バックアップ実行
        typModCommon = Model_CommonDatabaseBackup(SaveFileName)

        ' On failure this returns before the reopen, so the caller gets Status 9 with the shared
        ' connection still closed.
        If typModCommon.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''コネクションを再確立
        Model_CommonConnectionOpenPassword("DB_PASSWORD_PLACEHOLDER", False)

        ''処理ステータス設定   					    　　　　　　　　　　　　　　　　　@@@@@＠＠＠＠

        typFrmArg.Status = Status_0_Normal
        ' The reopen above is not checked, so Status 0 here means the backup call succeeded, not
        ' that the connection came back.
        Return typFrmArg

    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：画面[formDbSelect]のbackup時の処理
    ''　引数：SaveFileName    取り込みファイル名
    ''　戻値：TypeC_Common    共通アーギュメント
    ''--------------------------------------------------------------------------------
    Public Function Control_FormDbSelect_Backup(ByVal SaveFileName As String) As TypeC_Common

        ' Follows the same close, back up, reopen sequence as Control_FormMain_Backup, for the
        ' database selection form.
        Dim typModCommon As TypeM_Common
        Dim typFrmArg As TypeC_Common
        typFrmArg = New TypeC_Common
        typModCommon = New TypeM_Common

        ''処理ステータス設定   											　　　@@@@@＠＠＠＠
        typFrmArg.Status = Status_9_Complete

        ''コネクションを切断
        Model_CommonConnectionClose()

        ''バックアップ実行
        typModCommon = Model_CommonDatabaseBackup(SaveFileName)

        ' As in the main-menu backup, a failure returns with the shared connection left closed.
        If typModCommon.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''コネクションを再確立
        Model_CommonConnectionOpenPassword("DB_PASSWORD_PLACEHOLDER", False)

        ''処理ステータス設定   					    　　　　　　　　　　　　　　　　　@@@@@＠＠＠＠

        typFrmArg.Status = Status_0_Normal
        ' Status 0 reflects only the backup result; the reopen result is not checked.
        Return typFrmArg

    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：メニュー[ファイルの書き出し]のファイルメニュークリック時の処理
    ''　引数：OpenFileName  取り込みファイル名
    ''　戻値：TypeC_Common    共通アーギュメント
    ''--------------------------------------------------------------------------------
    Public Function Control_FormMain_Restore(ByVal OpenFileName As String) As TypeC_Common
        ' Restores from a chosen file, choosing between a whole-file copy and a data restore by
        ' the version stored inside that file.
        Dim typFrmArg As TypeC_Common
        typFrmArg = New TypeC_Common
        Dim typModCommon As TypeM_Common
        typModCommon = New TypeM_Common
        Dim typM_ConnectionOpenPassword_Backup As TypeM_CommonConnectionOpenPassword_Backup
        ' Receives a separate connection to the chosen file, apart from the shared connection.
        typM_ConnectionOpenPassword_Backup = New TypeM_CommonConnectionOpenPassword_Backup
        Dim typM_SelectBackupFileVersion As TypeM_CommonSelectBackupFileVersion
        typM_SelectBackupFileVersion = New TypeM_CommonSelectBackupFileVersion
        '	// 処理ステータス設定
        typFrmArg.Status = Status_9_Complete
        '	// 取込みファイル接続
        typM_ConnectionOpenPassword_Backup = Model_CommonConnectionOpenPassword_Backup(OpenFileName, "DB_PASSWORD_PLACEHOLDER", False)
        ' The chosen file is opened first through its own connection so its version can be read
        ' before anything in the current database is touched.
        If typM_ConnectionOpenPassword_Backup.Status = Status_0_Normal Then

        Else
            '	//　ロールバック   	 						　　　@@@@@＠＠＠
            Control_FormMain_Restore = typFrmArg
            ' Assigning to the function name and then Exit Function returns the same object as
            ' Return typFrmArg would.
            Exit Function
        End If

        ' The version is read from the backup file through its own connection, not from the
        ' current database.
        typM_SelectBackupFileVersion = Model_CommonSelectBackupFileVersion(typM_ConnectionOpenPassword_Backup.Connection)
        ' Failure here leaves the current database untouched, since nothing has been closed or
        ' replaced yet.
        If typM_SelectBackupFileVersion.Status = Status_0_Normal Then
            '	OK
        Else
            '	ロールバック   	 											　　@@@@@＠＠＠

            Control_FormMain_Restore = typFrmArg
            '	終了
            Exit Function
        End If

        '	「Version=7」の時は、通常のコピー処理を行う。
        If typM_SelectBackupFileVersion.Version = 7 Then
            '	コネクションを切断
            Model_CommonConnectionClose()
            ' Version 7 files are copied over the current database while the shared connection is
            ' closed; for example, a file reporting Version 7 takes this branch and any other
            ' value takes the Else branch.
            typModCommon = Model_CommonDatabaseRestore(OpenFileName)
            '	//　データソース確認
            If typModCommon.Status = Status_0_Normal Then
                '	処理ステータス設定
                '	OK
            Else
                '	//　ロールバック  @@@@@＠＠＠＠
                Control_FormMain_Restore = typFrmArg
                ' This exit happens after the close, so the shared connection stays closed on
                ' failure.
                Exit Function
            End If
            '	コネクションを再確立
            Model_CommonConnectionOpenPassword("DB_PASSWORD_PLACEHOLDER", False)
        Else
            '	Version=6」なら、リストア処理を行う。
            typModCommon = Model_CommonRestore(typM_ConnectionOpenPassword_Backup.Connection, typM_SelectBackupFileVersion.Version)
            '	ロールバック  @@@@@＠＠＠＠
            If typModCommon.Status = Status_0_Normal Then
                '	OK
                ''処理ステータス設定
            Else
                '	//　ロールバック  	 								       	 　@@@@@＠＠＠＠
                Control_FormMain_Restore = typFrmArg
                ' Non-7 files go through Model_CommonRestore with the file's own connection and
                ' version while the shared connection stays open.
                Exit Function
            End If
        End If

        '	'//　処理ステータス設定														@@@@@
        typFrmArg.Status = Status_0_Normal
        ' Both branches reach here only after their restore step reports Status 0.
        Return typFrmArg
    End Function


    ''--------------------------------------------------------------------------------
    ''　機能：メニュー[ファイルの書き出し]のファイルメニュークリック時の処理
    ''　引数：OpenFileName  取り込みファイル名
    ''　戻値：TypeC_Common    共通アーギュメント
    ''--------------------------------------------------------------------------------
    Public Function Control_FormDbSelect_Restore(ByVal OpenFileName As String) As TypeC_Common
        ' Restore for the database selection form; it differs from the main-menu version in how it
        ' handles the shared connection and files older than version 7.
        Dim typFrmArg As TypeC_Common
        typFrmArg = New TypeC_Common
        Dim typModCommon As TypeM_Common
        typModCommon = New TypeM_Common
        Dim typM_ConnectionOpenPassword_Backup As TypeM_CommonConnectionOpenPassword_Backup
        typM_ConnectionOpenPassword_Backup = New TypeM_CommonConnectionOpenPassword_Backup
        Dim typM_SelectBackupFileVersion As TypeM_CommonSelectBackupFileVersion
        ' Holds the version read from the chosen file; it decides between the whole-file copy and
        ' the data restore below.
        typM_SelectBackupFileVersion = New TypeM_CommonSelectBackupFileVersion
        '	// 処理ステータス設定
        typFrmArg.Status = Status_9_Complete

        '	// 取込みファイル接続
        typM_ConnectionOpenPassword_Backup = Model_CommonConnectionOpenPassword_Backup(OpenFileName, "DB_PASSWORD_PLACEHOLDER", False)

        ' As in the main-menu restore, the chosen file gets its own connection before any change
        ' is made.
        If typM_ConnectionOpenPassword_Backup.Status = Status_0_Normal Then

        Else
            '	//　ロールバック   	 						　　　@@@@@＠＠＠
            Control_FormDbSelect_Restore = typFrmArg
            ' Nothing has been changed yet, so the current database is as it was.
            Exit Function
        End If

        '	// 取込みファイルのバージョンの差によって処理を振り分ける
        typM_SelectBackupFileVersion = Model_CommonSelectBackupFileVersion(typM_ConnectionOpenPassword_Backup.Connection)
        ' Failure to read the version also exits before any change.
        If typM_SelectBackupFileVersion.Status = Status_0_Normal Then
            '	OK
        Else
            '	//　ロールバック   	 								　　　　　 @@@@@＠＠＠

            Control_FormDbSelect_Restore = typFrmArg
            '	終了
            Exit Function
        End If

        '	「Version=7」の時は、通常のコピー処理を行う。
        If typM_SelectBackupFileVersion.Version = 7 Then
            ' Unlike the main-menu restore, this branch neither closes nor reopens the shared
            ' connection around the file copy.
            typModCommon = Model_CommonDatabaseRestore(OpenFileName)
            '	//　データソース確認
            If typModCommon.Status = Status_0_Normal Then
                '	OK
                ''処理ステータス設定	
            Else
                '	//　ロールバック  @@@@@＠＠＠
                Control_FormDbSelect_Restore = typFrmArg
                ' Returns Status 9 with the copy reported as failed; no connection is reopened
                ' here.
                Exit Function
            End If
        Else
            ''コネクションを確立
            Model_CommonConnectionOpenPassword("DB_PASSWORD_PLACEHOLDER", False)

            ''MST_VERSIONより現在のバージョンを取得する。
            Dim typM_SelectMstGeneral As TypeM_SelectMstGeneral
            '' SELECT
            typM_SelectMstGeneral = Model_SelectMstGeneral("VERSION", 0)

            ' In the Else branch the shared connection is opened and the VERSION row with Id 0 is
            ' read; its Number1 is the current database's version. If it is below 7 the connection
            ' is closed, the template file beside the executable is copied over the current
            ' database, and the connection is reopened before the restore. For example, a current
            ' Number1 of 6 leads to the template copy first, while 7 goes straight to the restore.
            If typM_SelectMstGeneral.Status = Status_0_Normal Then
                '	OK
                ''処理ステータス設定
            Else
                '	//　ロールバック   	 								       　　　@@@@@＠＠＠
                Control_FormDbSelect_Restore = typFrmArg
                ' Returns with the shared connection still open, as opened just above.
                Exit Function
            End If

            '	// バージョン7より小さい場合、データベースの初期化＆コピーを行う。
            If typM_SelectMstGeneral.Number1 < 7 Then
                ' コネクションを切断
                Model_CommonConnectionClose()
                '	 画面上は初期バージョン以降からのアップグレードだが、
                '	 テストプロジェクトやコンソール作成時のため、
                '	 初期バージョン以前もチェックして記述しておく。

                '	 最初にバックアップを取り、DBを初期化することでアップグレードを行う
                typModCommon = Model_CommonDatabaseRestore(System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) & "\LifeData_1.mdb")
                '	//　データソース確認
                If typModCommon.Status = Status_0_Normal Then
                    '	処理ステータス設定	 		    			　　　@@@@＠＠＠＠
                    '	OK
                Else
                    '	//　ロールバック   									　　　@@@@＠＠＠＠
                    Control_FormDbSelect_Restore = typFrmArg
                    ' This failure exit comes after the close for the template copy, so the shared
                    ' connection stays closed.
                    Exit Function
                End If

                ' コネクションを再確立
                Model_CommonConnectionOpenPassword("DB_PASSWORD_PLACEHOLDER", False)
            End If

            '	//　リストアを行う　									　　　@@@@＠＠＠＠
            typModCommon = Model_CommonRestore(typM_ConnectionOpenPassword_Backup.Connection, typM_SelectBackupFileVersion.Version)
            '	ロールバック  @@@@@＠＠＠＠
            If typModCommon.Status = Status_0_Normal Then
                '	OK
                ''処理ステータス設定

            Else
                '	//　ロールバック   	 								       	　@@@@＠＠＠＠
                Control_FormDbSelect_Restore = typFrmArg
                ' On a failed restore this exits before the closing step below, so the shared
                ' connection is left open.
                Exit Function
            End If

            '	// 再ロード確認メッセージの後、再ロードを行わないと不整合が起きる為、
            '	// コネクションクローズを行う
            Model_CommonConnectionClose()
        End If

        '	'//　処理ステータス設定														@@@@@
        typFrmArg.Status = Status_0_Normal
        ' On success the shared connection is closed on both branches: the version 7 branch never
        ' opened it here, and the other branch closes it just above.
        Return typFrmArg
    End Function


    ''--------------------------------------------------------------------------------
    ''　機能：予算入力[formBudget]画面の前月コピーボタン押下時の処理
    ''　引数：SelectDate      現在選択中の日
    ''　戻値：TypeC_FormBudget_Copy予算入力[formBudget]画面アーギュメント
    ''--------------------------------------------------------------------------------
    Public Function Control_FormBudget_Copy(ByVal SelectDate As Date) As TypeC_FormBudget_Copy

        ' Copies the previous period's budget rows into the period containing SelectDate and
        ' returns those rows for display.
        Dim typFrmArg As TypeC_FormBudget_Copy
        typFrmArg = New TypeC_FormBudget_Copy

        Dim typA_Budget As TypeM_SelectBudgetList
        Dim typA_BudgetInput As TypeM_CommonBudgetInput
        Dim typA_CloseDay As Type_CommonCloseDay
        typA_Budget = New TypeM_SelectBudgetList()
        typA_BudgetInput = New TypeM_CommonBudgetInput()
        ' typA_CloseDay first holds the period one month before SelectDate, then is reused for
        ' SelectDate's own period; for example, with SelectDate on 15 March it first gets the
        ' period gtypFncCloseDay assigns to 15 February.
        typA_CloseDay = New Type_CommonCloseDay()

        ''配列初期化：収支区分
        typFrmArg.TableBalanceKbn = New ArrayList()

        ''配列初期化：科目Id
        typFrmArg.TableItemId = New ArrayList()

        ''配列初期化：金額
        typFrmArg.TableBudget = New ArrayList()

        ''処理ステータス設定
        typFrmArg.Status = Status_9_Complete

        ''現在の選択月の前月取得
        typA_CloseDay = gtypFncCloseDay(DateAdd(DateInterval.Month, -1, SelectDate))

        ''表示データ選択
        typA_Budget = Model_SelectBudgetList(typA_CloseDay.CloseYear, typA_CloseDay.CloseMonth)
        ' Failure reading the previous period returns Status 9 with all three tables empty and
        ' nothing written.
        If typA_Budget.Status <> Status_0_Normal Then
            Return typFrmArg
        End If

        ''現在の選択月の日を取得
        typA_CloseDay = gtypFncCloseDay(SelectDate)

        ' Item1Id and Amount are read at the same index, one budget write per previous-period row;
        ' if the previous period has no rows the loop is skipped and the function still succeeds
        ' with empty tables.
        For i As Integer = 0 To typA_Budget.Item1Id.Count - 1
            ''MST_BUDGET更新
            typA_BudgetInput = Model_CommonBudgetInput(typA_CloseDay.CloseYear, typA_CloseDay.CloseMonth, _
            CInt(typA_Budget.Item1Id(i)), CDec(typA_Budget.Amount(i)))
            ' This function opens no transaction of its own, so rows written before a failed write
            ' remain and the caller sees Status 9.
            If typA_BudgetInput.Status <> Status_0_Normal Then
                Return typFrmArg
            End If
        Next


        ''リターンステータス設定
        typFrmArg.TableBalanceKbn = typA_Budget.BalanceKbn
        ' The returned tables are the previous period's lists, whose item Ids and amounts are the
        ' values just written into the selected period.
        typFrmArg.TableItemId = typA_Budget.Item1Id
        typFrmArg.TableBudget = typA_Budget.Amount

        ''処理ステータス設定
        typFrmArg.Status = Status_0_Normal
        ' Status 0 means every previous-period row was written without error.
        Return typFrmArg
    End Function

    ''--------------------------------------------------------------------------------
    ''　機能：初期設定[FormStartup]画面のOK時の処理
    ''　　　　開いているデータベースを、選んだ費目（カテゴリ）の初期データで置き換える
    ''　引数：Standard   True:標準（LifeData_1.mdb） False:家計調査形式（LifeData_2.mdb）
    ''　戻値：TypeC_Common共通アーギュメント（Status 0:正常 9:異常）
    ''--------------------------------------------------------------------------------
    Public Function Control_FormStartup_Ok(ByVal Standard As Boolean) As TypeC_Common
        ' Replaces the open database with one of two template files beside the executable, picked
        ' by Standard.
        Dim typReturn As New TypeC_Common
        Dim strFileName As String

        ' Stays 9 unless the template copy succeeds.
        typReturn.Status = Status_9_Complete

        ' The template books sit beside the program and already carry INITIALIZE 1, so the
        ' FormMain_Load that runs next (and opens the connection again) finds the book set up.
        If Standard = True Then
            ' Standard True picks the gC_DataBaseFileName_Standard template.
            strFileName = gC_DataBaseFileName_Standard
        Else
            ' Standard False picks the gC_DataBaseFileName_Formal template.
            strFileName = gC_DataBaseFileName_Formal
        End If

        ' The file can be replaced only while it is closed. All current data is discarded (Q103).
        Model_CommonConnectionClose()
        ' The template path is the executable's folder joined with the chosen file name by a
        ' backslash.
        If Model_CommonDatabaseRestore(System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) & "\" & strFileName).Status <> Status_0_Normal Then
            ' The book is left as it was; open it again so that the program can go on with it.
            Model_CommonConnectionOpenPassword(gC_DBPassword, False)
            ' Status stays 9, and the shared connection is open again through the reopen just
            ' above.
            Return typReturn
        End If

        ' On success the shared connection is left closed; nothing in this function reopens it.
        typReturn.Status = Status_0_Normal
        Return typReturn
    End Function

End Module
