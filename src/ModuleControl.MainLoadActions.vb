' Runs the main form's database work. At startup it reads the common settings and two
' general-master flags, then posts every due scheduled balance entry and scheduled balance move as
' real balance data. After posting, each schedule is advanced to its next date or deleted, and all
' of this happens in one transaction. The delete handlers read a balance row, plus its linked
' credit or move partner, return those values to the caller, and delete the rows. Write paths
' share the global gadoConnection and gadoTransaction: each opens a transaction, then commits or
' rolls back and disposes it before returning. Every result starts with Status 9 and becomes 0
' only on success.
Option Explicit On
Partial Module ModuleControl

    ''' <summary>
    ''' Builds the startup result for the main form. Any failed step rolls back the whole
    ''' transaction, so balance rows already posted in this call are undone. The result still comes
    ''' back with Status 9, and its AutoInput lists may already hold entries from earlier
    ''' iterations, so callers must check Status before trusting the lists.
    ''' </summary>
    Function Control_FormMain_Load() As TypeC_FormMain_Load

        '------------------------------------------
        'Dimステートメント
        '------------------------------------------
        Dim TYPC_FormMain_Load As New TypeC_FormMain_Load
        Dim TYPM_COMMON As New TypeM_Common
        Dim TYPM_CommonFormMainInput_In As New TypeM_CommonFormMainInput_In
        Dim TYPM_CommonFormMainInput_Out As New TypeM_CommonFormMainInput_Out
        Dim TYPM_CommonFormMainInputMove_In As New TypeM_CommonFormMainInputMove_In
        Dim TYPM_CommonFormMainInputMove_Out As New TypeM_CommonFormMainInputMove_Out
        Dim TYPM_CommonSettingSelect As New TypeM_CommonSettingSelect
        Dim TYPM_SELECT_MstGeneral As New TypeM_SelectMstGeneral
        Dim TYPM_SELECT_MstGoods As New TypeM_SelectMstGoods
        Dim TYPM_SELECT_MstItem1 As New TypeM_SelectMstItem1
        Dim TYPM_SELECT_MstItem2 As New TypeM_SelectMstItem2
        Dim TYPM_SELECT_MstShop As New TypeM_SelectMstShop
        Dim TYPM_SELECT_TrnAutoInput_List As New TypeM_SelectTrnAutoInput_List
        Dim TYPM_SELECT_TrnAutoInputMove_List As New TypeM_SelectTrnAutoInputMove_List
        Dim TYPM_SELECT_MstAccount_From As New TypeM_SelectMstAccount
        Dim TYPM_SELECT_MstAccount_To As New TypeM_SelectMstAccount
        Dim TYPM_SELECT_MstAccount As New TypeM_SelectMstAccount
        Dim TYPM_SELECT_AccountCash As New TypeM_SelectAccountCash
        Dim intCounter As Integer

        '初期化
        TYPC_FormMain_Load.Status = 9
        ' Creates the three lists before any early return, so a caller never gets Nothing. They
        ' are parallel: each posted entry adds one date, one display text and one amount at the
        ' same index.
        TYPC_FormMain_Load.AutoInputDate = New ArrayList
        TYPC_FormMain_Load.AutoInputItem = New ArrayList
        TYPC_FormMain_Load.AutoInputAmount = New ArrayList

        '------------------------------------------
        'モデル(Common)を実行
        '------------------------------------------
        Call Model_CommonConnectionOpenPassword(gC_DBPassword, False)

        'トランザクションの開始
        Try
            ' The transaction is stored in the shared global that the model calls below work
            ' within. If BeginTransaction throws, there is no transaction to roll back, so the
            ' function just returns Status 9.
            gadoTransaction = gadoConnection.BeginTransaction
        Catch ex As Exception
            Return TYPC_FormMain_Load
        End Try

        '------------------------------------------
        '共通設定マスタのデータを取得
        '------------------------------------------
        TYPM_CommonSettingSelect = Model_CommonSettingSelect()
        ' Only Status 0 counts as success. Every other value rolls back and disposes the
        ' transaction before returning, and each model call below follows the same pattern.
        If TYPM_CommonSettingSelect.Status = 0 Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_Load
        End If

        TYPC_FormMain_Load.DefaultAccountId = TYPM_CommonSettingSelect.DefaultAccountId
        ' CBool turns the stored value into a flag: zero gives False and any nonzero value gives
        ' True.
        TYPC_FormMain_Load.SelectDefaultItem = CBool(TYPM_CommonSettingSelect.SelectDefaultItem)
        TYPC_FormMain_Load.SelectItem2Action = TYPM_CommonSettingSelect.SelectItem2Action
        TYPC_FormMain_Load.FirstMonthOfYear = TYPM_CommonSettingSelect.FirstMonthOfYear
        TYPC_FormMain_Load.FirstDayOfMonth = TYPM_CommonSettingSelect.FirstDayOfMonth
        TYPC_FormMain_Load.FirstDayOfWeek = TYPM_CommonSettingSelect.FirstDayOfWeek

        TYPC_FormMain_Load.ColorZan = TYPM_CommonSettingSelect.ColorZan
        TYPC_FormMain_Load.ColorSyunyuSum = TYPM_CommonSettingSelect.ColorSyunyuSum
        TYPC_FormMain_Load.ColorSyunyu = TYPM_CommonSettingSelect.ColorSyunyu
        TYPC_FormMain_Load.ColorSyunyuDetails = TYPM_CommonSettingSelect.ColorSyunyuDetails
        TYPC_FormMain_Load.ColorSyunyuMove = TYPM_CommonSettingSelect.ColorSyunyuMove
        TYPC_FormMain_Load.ColorSyunyuMoveDetails = TYPM_CommonSettingSelect.ColorSyunyuMoveDetails
        TYPC_FormMain_Load.ColorSisyutuSum = TYPM_CommonSettingSelect.ColorSisyutuSum
        TYPC_FormMain_Load.ColorSisyutu = TYPM_CommonSettingSelect.ColorSisyutu
        TYPC_FormMain_Load.ColorSisyutuDetails = TYPM_CommonSettingSelect.ColorSisyutuDetails
        TYPC_FormMain_Load.ColorSisyutuMove = TYPM_CommonSettingSelect.ColorSisyutuMove
        TYPC_FormMain_Load.ColorSisyutuMoveDetails = TYPM_CommonSettingSelect.ColorSisyutuMoveDetails
        TYPC_FormMain_Load.ColorProfit = TYPM_CommonSettingSelect.ColorProfit
        TYPC_FormMain_Load.ColorSelectColum = TYPM_CommonSettingSelect.ColorSelectColum
        TYPC_FormMain_Load.ColorCreditInput = TYPM_CommonSettingSelect.ColorCreditInput

        TYPC_FormMain_Load.HolidayMonth = TYPM_CommonSettingSelect.HolidayMonth
        TYPC_FormMain_Load.HolidayDay = TYPM_CommonSettingSelect.HolidayDay
        TYPC_FormMain_Load.HolidayName = TYPM_CommonSettingSelect.HolidayName
        TYPC_FormMain_Load.DefaultItem1 = TYPM_CommonSettingSelect.DefaultItem1

        ' The holiday month and day lists are also stored in the global gtypCommonSetting, not
        ' only in the returned result. They are set here, before the scheduled entries are posted
        ' below.
        gtypCommonSetting.HolidayMonth = TYPM_CommonSettingSelect.HolidayMonth
        gtypCommonSetting.HolidayDay = TYPM_CommonSettingSelect.HolidayDay

        '------------------------------------------
        '汎用マスタのデータを取得
        '------------------------------------------
        TYPM_SELECT_MstGeneral = Model_SelectMstGeneral("INITIALIZE", 0)
        If TYPM_SELECT_MstGeneral.Status = 0 Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_Load
        End If

        ' Number1 of general-master row INITIALIZE/0 equal to zero sets InitializeFlag to True.
        ' Any other value sets it to False.
        If TYPM_SELECT_MstGeneral.Number1 = 0 Then
            TYPC_FormMain_Load.InitializeFlag = True
        Else
            TYPC_FormMain_Load.InitializeFlag = False
        End If

        '------------------------------------------
        '汎用マスタのデータを取得
        '------------------------------------------
        TYPM_SELECT_MstGeneral = Model_SelectMstGeneral("TOOLBAR", 0)
        If TYPM_SELECT_MstGeneral.Status = 0 Then
        Else
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_Load
        End If

        ' Only Number1 = 1 shows the toolbar, which matches the 1/0 that Control_FormMain_ToolBar
        ' writes to the same TOOLBAR/0 row.
        If TYPM_SELECT_MstGeneral.Number1 = 1 Then
            TYPC_FormMain_Load.ToolBarFlag = True
        Else
            TYPC_FormMain_Load.ToolBarFlag = False
        End If

        '------------------------------------------
        '残高データ(自動記録データ)を取得
        '------------------------------------------
        TYPM_SELECT_TrnAutoInput_List = Model_SelectTrnAutoInput_List()
        ' Only Status 9 aborts here. Any other status continues, and the loop then runs over
        ' whatever the lists contain; with zero rows it does nothing.
        If TYPM_SELECT_TrnAutoInput_List.Status = 9 Then
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_Load
        End If

        ' intCounter indexes every parallel list of the schedule result (ids, dates, amounts,
        ' month flags), so all of them must have the same length.
        For intCounter = 0 To TYPM_SELECT_TrnAutoInput_List.AutoInputId.Count - 1
            ' An entry is posted only when its holiday-adjusted date is on or before today. For
            ' example, a NextDate three days from now is skipped. Each loaded row is posted at
            ' most once per call, even if its advanced date is still due; a later load picks that
            ' up.
            If gdatFncNextOpen(CDate(TYPM_SELECT_TrnAutoInput_List.NextDate(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.HolidayKbn(intCounter))) <= Today Then

                '科目名を取得
                TYPM_SELECT_MstItem1 = Model_SelectMstItem1(CInt(TYPM_SELECT_TrnAutoInput_List.Item1Id(intCounter)))
                ' The item-1 lookup is required, because its balance kind and name are used below.
                ' A failed lookup aborts the whole load.
                If TYPM_SELECT_MstItem1.Status = 0 Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return TYPC_FormMain_Load
                End If

                '内訳名を取得
                TYPM_SELECT_MstItem2 = Model_SelectMstItem2(CInt(TYPM_SELECT_TrnAutoInput_List.Item1Id(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Item2Id(intCounter)))
                If TYPM_SELECT_MstItem2.Status = 0 Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return TYPC_FormMain_Load
                End If

                ' Goods and shop lookups are optional. For Status 1 or 9 the name is blanked and
                ' posting goes on with an empty string instead of aborting.
                TYPM_SELECT_MstGoods = Model_SelectMstGoods(CInt(TYPM_SELECT_TrnAutoInput_List.GoodsId(intCounter)))
                Select Case TYPM_SELECT_MstGoods.Status
                    Case 0
                    Case 1
                        TYPM_SELECT_MstGoods.Name = ""
                    Case 9
                        TYPM_SELECT_MstGoods.Name = ""
                End Select

                TYPM_SELECT_MstShop = Model_SelectMstShop(CInt(TYPM_SELECT_TrnAutoInput_List.ShopId(intCounter)))
                Select Case TYPM_SELECT_MstShop.Status
                    Case 0
                    Case 1
                        TYPM_SELECT_MstShop.Name = ""
                    Case 9
                        TYPM_SELECT_MstShop.Name = ""
                End Select

                '振込元勘定科目マスタ情報を取得
                TYPM_SELECT_MstAccount = Model_SelectMstAccount(CInt(TYPM_SELECT_TrnAutoInput_List.AccountIdFrom(intCounter)))
                ' The from-account lookup is required, because its AccountKbn decides whether
                ' cash-account settings are fetched and whether a separate debit date is computed.
                If TYPM_SELECT_MstAccount.Status = 0 Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return TYPC_FormMain_Load
                End If

                '現金以外の場合
                If TYPM_SELECT_MstAccount.AccountKbn = 30 Then
                    '勘定科目現金データを取得
                    TYPM_SELECT_AccountCash = Model_SelectAccountCash(CInt(TYPM_SELECT_TrnAutoInput_List.AccountIdFrom(intCounter)), #1/1/0100#)
                    ' Failing to read the cash-account settings aborts the load, because the debit
                    ' date below depends on them.
                    If TYPM_SELECT_AccountCash.Status = 0 Then
                    Else
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Return TYPC_FormMain_Load
                    End If
                End If

                ''-------------------------------------
                ''残高データ登録(モデル・共通)
                ''-------------------------------------

                '入力値を設定
                TYPM_CommonFormMainInput_In.InputId = 0
                ' InputId 0 is passed for every posted entry, so Model_CommonFormMainInput gets
                ' the same Id value each time; what it does with it is up to that function.
                TYPM_CommonFormMainInput_In.InputAccount = CInt(TYPM_SELECT_TrnAutoInput_List.AccountIdFrom(intCounter))
                TYPM_CommonFormMainInput_In.InputAmount = CDec(TYPM_SELECT_TrnAutoInput_List.Amount(intCounter))
                ' The balance kind comes from the item-1 master, not from the schedule row, so a
                ' later change to the master applies to future postings.
                TYPM_CommonFormMainInput_In.InputBalanceKbn = TYPM_SELECT_MstItem1.ItemBalanceKbn
                TYPM_CommonFormMainInput_In.InputComment = CStr(TYPM_SELECT_TrnAutoInput_List.Comment(intCounter))
                ' This recomputes the same holiday-adjusted date used in the due test, so the
                ' posted date is exactly the date that was checked against today.
                TYPM_CommonFormMainInput_In.InputDate = CDate(gdatFncNextOpen(CDate(TYPM_SELECT_TrnAutoInput_List.NextDate(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.HolidayKbn(intCounter))))
                TYPM_CommonFormMainInput_In.InputGoods = TYPM_SELECT_MstGoods.Name
                TYPM_CommonFormMainInput_In.InputItem1 = CInt(TYPM_SELECT_TrnAutoInput_List.Item1Id(intCounter))
                TYPM_CommonFormMainInput_In.InputItem2 = CInt(TYPM_SELECT_TrnAutoInput_List.Item2Id(intCounter))
                TYPM_CommonFormMainInput_In.InputShop = TYPM_SELECT_MstShop.Name
                '現金以外の場合
                If TYPM_SELECT_MstAccount.AccountKbn = 30 And TYPM_SELECT_AccountCash.AutoInputKbn = 1 Then
                    TYPM_CommonFormMainInput_In.InputDebitDate = gdatFncDebitDate(TYPM_CommonFormMainInput_In.InputDate, TYPM_SELECT_AccountCash.CloseDay, TYPM_SELECT_AccountCash.DebitMonth, TYPM_SELECT_AccountCash.DebitDay, TYPM_SELECT_AccountCash.HolidayKbn)
                Else
                    TYPM_CommonFormMainInput_In.InputDebitDate = TYPM_CommonFormMainInput_In.InputDate
                End If
                '残高データ追加
                TYPM_CommonFormMainInput_Out = Model_CommonFormMainInput(TYPM_CommonFormMainInput_In)
                ' The posted row is written before the schedule is changed, so a failure here
                ' leaves the schedule untouched once the rollback runs.
                If TYPM_CommonFormMainInput_Out.Status = 0 Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return TYPC_FormMain_Load
                End If

                ' CycleKbn 0 marks a one-time schedule, which is deleted after posting. Any other
                ' cycle gets a new NextDate from gdatAutoNextDate. That call uses the stored
                ' NextDate, not the holiday-adjusted one, together with the cycle kind and the
                ' twelve month values.
                If TYPM_SELECT_TrnAutoInput_List.CycleKbn(intCounter) = 0 Then

                    '自動記録データの削除(モデル・共通)
                    TYPM_COMMON = Model_DeleteTrnAutoInput(CInt(TYPM_SELECT_TrnAutoInput_List.AutoInputId(intCounter)))
                    If TYPM_COMMON.Status = 0 Then
                    Else
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Return TYPC_FormMain_Load
                    End If
                Else

                    '自動記録データ更新

                    TYPM_COMMON = Model_UpdateTrnAutoInput_NextDate(CInt(TYPM_SELECT_TrnAutoInput_List.AutoInputId(intCounter)), gdatAutoNextDate(CDate(TYPM_SELECT_TrnAutoInput_List.NextDate(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.CycleKbn(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month1(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month2(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month3(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month4(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month5(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month6(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month7(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month8(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month9(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month10(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month11(intCounter)), CInt(TYPM_SELECT_TrnAutoInput_List.Month12(intCounter))))
                    If TYPM_COMMON.Status = 0 Then
                    Else
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Return TYPC_FormMain_Load
                    End If

                End If

                '入力内容を設定
                TYPC_FormMain_Load.AutoInputDate.Add(TYPM_CommonFormMainInput_In.InputDate)
                ' The display text joins the item-1 name and the item-2 name with one space.
                TYPC_FormMain_Load.AutoInputItem.Add(String.Format("{0} {1}", TYPM_SELECT_MstItem1.ItemName, TYPM_SELECT_MstItem2.Item2Name))
                TYPC_FormMain_Load.AutoInputAmount.Add(TYPM_CommonFormMainInput_In.InputAmount)
            End If

        Next

        '------------------------------------------
        '残高移動データ(自動記録データ)を取得
        '------------------------------------------
        TYPM_SELECT_TrnAutoInputMove_List = Model_SelectTrnAutoInputMove_List()
        ' As with the balance schedules, only Status 9 aborts; other statuses let the loop run
        ' over the returned lists.
        If TYPM_SELECT_TrnAutoInputMove_List.Status = 9 Then
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_Load
        End If

        For intCounter = 0 To TYPM_SELECT_TrnAutoInputMove_List.AutoInputMoveId.Count - 1

            ' This is the same due test as for balance schedules: the holiday-adjusted NextDate
            ' must be on or before today.
            If gdatFncNextOpen(CDate(TYPM_SELECT_TrnAutoInputMove_List.NextDate(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.HolidayKbn(intCounter))) <= Today Then

                ''-------------------------------------
                ''残高データ移動登録(モデル・共通)
                ''-------------------------------------

                '入力値を設定
                TYPM_CommonFormMainInputMove_In.InputMoveId = 0
                TYPM_CommonFormMainInputMove_In.InputMoveAccountFrom = CInt(TYPM_SELECT_TrnAutoInputMove_List.AccountIdFrom(intCounter))
                TYPM_CommonFormMainInputMove_In.InputMoveAccountTo = CInt(TYPM_SELECT_TrnAutoInputMove_List.AccountIdTo(intCounter))
                ' The from and to amounts are passed separately, so a move can debit one amount
                ' and credit another. Only AmountFrom goes into the summary list.
                TYPM_CommonFormMainInputMove_In.InputMoveAmountFrom = CDec(TYPM_SELECT_TrnAutoInputMove_List.AmountFrom(intCounter))
                TYPM_CommonFormMainInputMove_In.InputMoveAmountTo = CDec(TYPM_SELECT_TrnAutoInputMove_List.AmountTo(intCounter))
                TYPM_CommonFormMainInputMove_In.InputMoveComment = CStr(TYPM_SELECT_TrnAutoInputMove_List.Comment(intCounter))
                TYPM_CommonFormMainInputMove_In.InputMoveDate = CDate(gdatFncNextOpen(CDate(TYPM_SELECT_TrnAutoInputMove_List.NextDate(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.HolidayKbn(intCounter))))

                '残高データ追加
                TYPM_CommonFormMainInputMove_Out = Model_CommonFormMainInputMove(TYPM_CommonFormMainInputMove_In)
                ' The move is inserted before the account names are looked up, so a failed insert
                ' aborts without any lookups.
                If TYPM_CommonFormMainInputMove_Out.Status = 0 Then
                Else
                    gadoTransaction.Rollback()
                    gadoTransaction.Dispose()
                    Return TYPC_FormMain_Load
                End If

                '勘定科目マスタ情報を取得(振替元勘定科目)
                TYPM_SELECT_MstAccount_From = Model_SelectMstAccount(CInt(TYPM_SELECT_TrnAutoInputMove_List.AccountIdFrom(intCounter)))
                ' Unlike the balance loop, a failed account lookup here does not abort. It only
                ' blanks the name, because the name is used just for the summary text.
                If TYPM_SELECT_MstAccount_From.Status = 0 Then
                Else
                    TYPM_SELECT_MstAccount_From.AccountName = ""
                End If

                '勘定科目マスタ情報を取得(振替先勘定科目)
                TYPM_SELECT_MstAccount_To = Model_SelectMstAccount(CInt(TYPM_SELECT_TrnAutoInputMove_List.AccountIdTo(intCounter)))
                If TYPM_SELECT_MstAccount_To.Status = 0 Then
                Else
                    TYPM_SELECT_MstAccount_To.AccountName = ""
                End If

                ' As in the balance loop, CycleKbn 0 deletes the one-time move schedule, and any
                ' other value advances its NextDate from the stored date, cycle kind and month
                ' values.
                If TYPM_SELECT_TrnAutoInputMove_List.CycleKbn(intCounter) = 0 Then

                    '自動記録データの削除(モデル・共通)
                    TYPM_COMMON = Model_DeleteTrnAutoInputMove(CInt(TYPM_SELECT_TrnAutoInputMove_List.AutoInputMoveId(intCounter)))
                    If TYPM_COMMON.Status = 0 Then
                    Else
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Return TYPC_FormMain_Load
                    End If
                Else

                    '自動記録データ更新
                    TYPM_COMMON = Model_UpdateTrnAutoInputMove_NextDate(CInt(TYPM_SELECT_TrnAutoInputMove_List.AutoInputMoveId(intCounter)), gdatAutoNextDate(CDate(TYPM_SELECT_TrnAutoInputMove_List.NextDate(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.CycleKbn(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month1(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month2(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month3(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month4(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month5(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month6(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month7(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month8(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month9(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month10(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month11(intCounter)), CInt(TYPM_SELECT_TrnAutoInputMove_List.Month12(intCounter))))
                    If TYPM_COMMON.Status = 0 Then
                    Else
                        gadoTransaction.Rollback()
                        gadoTransaction.Dispose()
                        Return TYPC_FormMain_Load
                    End If
                End If

                '入力内容を設定
                TYPC_FormMain_Load.AutoInputDate.Add(TYPM_CommonFormMainInputMove_In.InputMoveDate)
                ' The summary shows the source and target account names joined by an arrow. A
                ' blanked name leaves that side empty.
                TYPC_FormMain_Load.AutoInputItem.Add(String.Format("{0} → {1}", TYPM_SELECT_MstAccount_From.AccountName, TYPM_SELECT_MstAccount_To.AccountName))
                TYPC_FormMain_Load.AutoInputAmount.Add(TYPM_CommonFormMainInputMove_In.InputMoveAmountFrom)
            End If

        Next

        '------------------------------------------
        'コミット＆クローズ
        '------------------------------------------
        gadoTransaction.Commit()
        ' Commit comes only after both loops finish, so all postings and schedule changes of this
        ' load are saved together or not at all.
        gadoTransaction.Dispose()

        ' Status 0 is set only here, after a successful commit.
        TYPC_FormMain_Load.Status = 0
        Return TYPC_FormMain_Load

    End Function

    ''' <summary>
    ''' Reads the goods master by Id, without opening a transaction, and returns its Amount. On any
    ''' status other than 0, Status stays 9 and Amount keeps its default.
    ''' </summary>
    Function Control_FormMain_GoodsAmount(ByVal Id As Integer) As TypeC_FormMain_GoodsAmount

        '------------------------------------------
        'Dimステートメント
        '------------------------------------------
        Dim TYPC_FormMain_GoodsAmount As New TypeC_FormMain_GoodsAmount
        Dim TYPM_SELECT_MstGoods As New TypeM_SelectMstGoods

        TYPC_FormMain_GoodsAmount.Status = 9

        TYPM_SELECT_MstGoods = Model_SelectMstGoods(Id)
        If TYPM_SELECT_MstGoods.Status = 0 Then
        Else
            'エラーの場合は制御を戻す
            Return TYPC_FormMain_GoodsAmount
        End If

        '終了
        TYPC_FormMain_GoodsAmount.Amount = TYPM_SELECT_MstGoods.Amount
        TYPC_FormMain_GoodsAmount.Status = 0
        Return TYPC_FormMain_GoodsAmount

    End Function


#Region "入力処理"

    ''' <summary>
    ''' Deletes one balance row inside a transaction. The row is read first so its values can be
    ''' returned to the caller after it is gone. If the row has a link, Model_CommonDeleteCredit
    ''' handles the linked credit data first, and the From_ fields it returns are passed through. A
    ''' failure at any step rolls everything back.
    ''' </summary>
    Function Control_FormMain_ToolStripMenuItemInputDelete_Click(ByVal Id As Integer) As TypeC_FormMain_ToolStripMenuItemInputDelete_Click

        '------------------------------------------
        'Dimステートメント
        '------------------------------------------
        Dim TYPC_FormMain_ToolStripMenuItemInputDelete_Click As New TypeC_FormMain_ToolStripMenuItemInputDelete_Click
        Dim TYPM_SELECT_TrnBalance As New TypeM_SelectTrnBalance
        Dim TYPM_CommonDeleteCredit_Out As New TypeM_CommonDeleteCredit_Out
        Dim TYPM_Common As New TypeM_Common

        'トランザクションの開始
        gadoTransaction = gadoConnection.BeginTransaction

        ' Status is preset to 9 after the transaction starts, so every early return below reports
        ' failure.
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.Status = 9

        '-------------------------------------
        '残高データ削除入力(モデル・共通)
        '-------------------------------------

        '残高データマスタ情報を取得
        TYPM_SELECT_TrnBalance = Model_SelectTrnBalance(Id)
        If TYPM_SELECT_TrnBalance.Status = 0 Then
        Else
            '失敗の場合
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_ToolStripMenuItemInputDelete_Click
        End If

        ' LinkID 0 means the row has no linked credit data. From_Credit is then False and the
        ' From_ fields keep their defaults.
        If TYPM_SELECT_TrnBalance.LinkID = 0 Then
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_Credit = False
        Else

            '残高データクレジットカード情報を削除(モデル・共通)
            TYPM_CommonDeleteCredit_Out = Model_CommonDeleteCredit(TYPM_SELECT_TrnBalance.LinkID)
            ' Only Status 9 aborts here; any other status is treated as success and its output
            ' fields are copied.
            If TYPM_CommonDeleteCredit_Out.Status = 9 Then
                '失敗の場合
                gadoTransaction.Rollback()
                gadoTransaction.Dispose()
                Return TYPC_FormMain_ToolStripMenuItemInputDelete_Click
            End If

            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_Credit = True
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_FromAccount = TYPM_CommonDeleteCredit_Out.From_FromAccount
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_FromAmount = TYPM_CommonDeleteCredit_Out.From_FromAmount
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_FromDate = TYPM_CommonDeleteCredit_Out.From_FromDate
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_FromId = TYPM_CommonDeleteCredit_Out.From_FromId
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_FromItem1 = TYPM_CommonDeleteCredit_Out.From_FromItem1
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_FromItem2 = TYPM_CommonDeleteCredit_Out.From_FromItem2
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_ToAccount = TYPM_CommonDeleteCredit_Out.From_ToAccount
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_ToAmount = TYPM_CommonDeleteCredit_Out.From_ToAmount
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_ToDate = TYPM_CommonDeleteCredit_Out.From_ToDate
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_ToId = TYPM_CommonDeleteCredit_Out.From_ToId
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_ToItem1 = TYPM_CommonDeleteCredit_Out.From_ToItem1
            TYPC_FormMain_ToolStripMenuItemInputDelete_Click.From_ToItem2 = TYPM_CommonDeleteCredit_Out.From_ToItem2
        End If

        ' These values are copied before the delete below, since the row can no longer be read
        ' after it is removed.
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.FromAccount = TYPM_SELECT_TrnBalance.AccountIDFrom
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.FromAmount = TYPM_SELECT_TrnBalance.Amount
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.FromDate = TYPM_SELECT_TrnBalance.BalanceDate
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.FromId = TYPM_SELECT_TrnBalance.Id
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.FromItem1 = TYPM_SELECT_TrnBalance.Item1ID
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.FromItem2 = TYPM_SELECT_TrnBalance.Item2ID

        '残高データの削除(モデル・共通)
        TYPM_Common = Model_DeleteTrnBalance(Id)
        ' The balance row is deleted only after the linked credit step succeeds, and both are
        ' committed together.
        If TYPM_Common.Status = 0 Then
        Else
            '失敗の場合
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_ToolStripMenuItemInputDelete_Click
        End If

        'コミット＆クローズ
        gadoTransaction.Commit()
        gadoTransaction.Dispose()

        '終了
        TYPC_FormMain_ToolStripMenuItemInputDelete_Click.Status = 0
        Return TYPC_FormMain_ToolStripMenuItemInputDelete_Click

    End Function

    ''' <summary>
    ''' Deletes a balance-move pair: the row with the given Id and the row named by its LinkID. Both
    ''' are read first and their values returned: the given row fills From_From* and the partner
    ''' fills From_To*. Both deletes share one transaction, so either both rows go or neither does.
    ''' </summary>
    Function Control_FormMain_ToolStripMenuItemInputMoveDelete_Click(ByVal Id As Integer) As TypeC_FormMain_ToolStripMenuItemInputMoveDelete_Click

        '------------------------------------------
        'Dimステートメント
        '------------------------------------------
        Dim TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click As New TypeC_FormMain_ToolStripMenuItemInputMoveDelete_Click
        Dim TYPM_SELECT_TrnBalance_From As New TypeM_SelectTrnBalance
        Dim TYPM_SELECT_TrnBalance_To As New TypeM_SelectTrnBalance
        Dim TYPM_Common As New TypeM_Common

        'トランザクションの開始
        gadoTransaction = gadoConnection.BeginTransaction

        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.Status = 9

        '-------------------------------------
        '残高データマスタ情報を取得(振替先)
        '-------------------------------------

        TYPM_SELECT_TrnBalance_From = Model_SelectTrnBalance(Id)
        If TYPM_SELECT_TrnBalance_From.Status = 0 Then
        Else
            'エラーの場合は制御を戻す
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click
        End If

        '-------------------------------------
        '残高データマスタ情報を取得(振替元)
        '-------------------------------------

        TYPM_SELECT_TrnBalance_To = Model_SelectTrnBalance(TYPM_SELECT_TrnBalance_From.LinkID)
        ' The partner row must exist. If the lookup by LinkID fails (for example, LinkID points to
        ' no row), nothing is deleted.
        If TYPM_SELECT_TrnBalance_To.Status = 0 Then
        Else
            'エラーの場合は制御を戻す
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click
        End If

        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_FromAccount = TYPM_SELECT_TrnBalance_From.AccountIDFrom
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_FromAmount = TYPM_SELECT_TrnBalance_From.Amount
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_FromDate = TYPM_SELECT_TrnBalance_From.BalanceDate
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_FromId = TYPM_SELECT_TrnBalance_From.Id
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_FromItem1 = TYPM_SELECT_TrnBalance_From.Item1ID
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_FromItem2 = TYPM_SELECT_TrnBalance_From.Item2ID

        ' For the partner, AccountIDFrom is what is reported as From_ToAccount, so both account
        ' values come from each row's own AccountIDFrom field.
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_ToAccount = TYPM_SELECT_TrnBalance_To.AccountIDFrom
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_ToAmount = TYPM_SELECT_TrnBalance_To.Amount
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_ToDate = TYPM_SELECT_TrnBalance_To.BalanceDate
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_ToId = TYPM_SELECT_TrnBalance_To.Id
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_ToItem1 = TYPM_SELECT_TrnBalance_To.Item1ID
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.From_ToItem2 = TYPM_SELECT_TrnBalance_To.Item2ID


        '残高データの削除(モデル・共通)
        TYPM_Common = Model_DeleteTrnBalance(Id)
        ' The given row is deleted first and its partner second. A failure in the second delete
        ' rolls back the first one too.
        If TYPM_Common.Status = 0 Then
        Else
            'エラーの場合は制御を戻す
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click
        End If

        '残高データの削除(モデル・共通)
        TYPM_Common = Model_DeleteTrnBalance(TYPM_SELECT_TrnBalance_From.LinkID)
        ' This deletes the partner using the LinkID read before the first delete, because the
        ' given row can no longer be read at this point.
        If TYPM_Common.Status = 0 Then
        Else
            'エラーの場合は制御を戻す
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
            Return TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click
        End If

        'コミット＆クローズ
        gadoTransaction.Commit()
        gadoTransaction.Dispose()

        '終了
        TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click.Status = 0
        Return TYPC_FormMain_ToolStripMenuItemInputMoveDelete_Click

    End Function

#End Region

#Region "D.換算レート"

    ''' <summary>
    ''' Deletes the rate data for one currency and key date. No transaction is opened here, and the
    ''' model's result is reduced to Status 0 on success or 9 otherwise.
    ''' </summary>
    Function Control_FormRate_ToolStripMenuItemDelete_Click(ByVal CurrencyId As Integer, ByVal KeyDate As Date) As TypeC_Common

        '------------------------------------------
        'Dimステートメント
        '------------------------------------------
        Dim TYPC_Common As New TypeC_Common
        Dim TYPM_Common As New TypeM_Common

        '初期化
        TYPC_Common.Status = 9

        '------------------------------------------
        '換算レートデータの削除(モデル・共通)
        '------------------------------------------
        TYPM_Common = Model_DeleteTrnCurrency(CurrencyId, KeyDate)
        If TYPM_Common.Status = 0 Then
        Else
            Return TYPC_Common
        End If

        '------------------------------------------
        '終了
        '------------------------------------------
        TYPC_Common.Status = 0
        Return TYPC_Common

    End Function

#End Region

#Region "Control_FormMain_TableExpand_Save"

    ''' <summary>
    ''' 集計表の費目１行の展開状態（0:閉じる 1:展開する）を記録する。
    ''' </summary>
    Public Function Control_FormMain_TableExpand_Save(ByVal Item1Id As Integer, ByVal Expand As Integer) As TypeC_Common
        ' The transaction must be opened before the model call, because mtypFncTransactionEnd
        ' commits or rolls back whatever gadoTransaction currently holds and then disposes it.
        gadoTransaction = gadoConnection.BeginTransaction
        Return mtypFncTransactionEnd(Model_UpdateMstItem1_Expand(Item1Id, Expand))
    End Function

    ''' <summary>
    ''' 集計表の全ての費目１行の展開状態（0:全て閉じる 1:全て展開する）を記録する。
    ''' </summary>
    Public Function Control_FormMain_TableExpand_SaveAll(ByVal Expand As Integer) As TypeC_Common
        ' Same order as the single-row save: open the transaction, run the model update, then let
        ' mtypFncTransactionEnd finish it.
        gadoTransaction = gadoConnection.BeginTransaction
        Return mtypFncTransactionEnd(Model_UpdateMstItem1_ExpandAll(Expand))
    End Function

#End Region

    ''' <summary>
    ''' 開始したトランザクションを、モデル処理が正常（Status 0）ならコミットし、それ以外はロールバックする。
    ''' </summary>
    Private Function mtypFncTransactionEnd(ByVal typModel As TypeM_Common) As TypeC_Common
        ' Ends the transaction opened by the caller. Model Status 0 commits and returns 0; any
        ' other value, for example 1, rolls back and returns 9. The transaction is disposed in
        ' both cases, so a caller must open a new one before its next write.
        Dim TYPC_Common As New TypeC_Common

        If typModel.Status = 0 Then
            gadoTransaction.Commit()
            TYPC_Common.Status = 0
        Else
            gadoTransaction.Rollback()
            TYPC_Common.Status = 9
        End If
        gadoTransaction.Dispose()

        Return TYPC_Common
    End Function

#Region "Control_FormMain_ToolBar"

    ''' <summary>
    ''' ツールバーの表示（汎用マスタ TOOLBAR/0 の DATAN1 1:表示 0:非表示）を記録する。
    ''' </summary>
    Public Function Control_FormMain_ToolBar(ByVal ShowFlag As Boolean) As TypeC_Common
        Dim typUpdateMstGeneral_N1 As New TypeM_UpdateMstGeneral_N1

        typUpdateMstGeneral_N1.GeneralCode = "TOOLBAR"
        typUpdateMstGeneral_N1.Id = 0
        ' IIf yields 1 for True and 0 for False. Startup later treats only 1 as shown.
        typUpdateMstGeneral_N1.Number1 = IIf(ShowFlag, 1, 0)

        ' The update values are filled in first, and the transaction is opened just before the
        ' model call that mtypFncTransactionEnd then completes.
        gadoTransaction = gadoConnection.BeginTransaction
        Return mtypFncTransactionEnd(Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1))
    End Function

#End Region

End Module
