' Keeps the account summary grid DataGridViewTable in step with edits made in the fund-transfer
' grid DataGridViewInputMove. When a transfer row changes, the handler validates it and hands it
' to ModuleControl.Control_FormMainInputMove, which returns a From_ set and a To_ set of postings.
' The From_ amounts are subtracted and the To_ amounts are added, each through mSubTableCalculate.
' That method converts the amount by a currency rate and classifies the date with
' mFncCalculateDateCheck. It then adds the amount to item, detail, budget, income/expense, total
' and balance cells, found through the mobjTableRowIndex and mobjTableColIndex key lookups. The
' flag mbooDataGridViewInputMove_CellValueChanged_Event is cleared around the handler's own cell
' writes so those writes do not re-enter it.
Option Explicit On 

Imports System.Collections.Specialized

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ' WEEK 列の見出し番号

    ' MONTH　列の見出し番号

    ' 明細行の見出しプレフィックス

    ' *************************************************************************************************
    '! <summary>
    '! 科目別の通貨Id
    '! </summary>
    ' *************************************************************************************************


    ' *************************************************************************************************
    '! <summary>
    '! 資金移動の行コントロール　科目残入力時の操作
    '! </summary>
    ' *************************************************************************************************
    Private Sub DataGridViewInputMove_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewInputMove.CellValueChanged

        ' RaisingEventがFalseの時、処理を終了する
        If mbooDataGridViewInputMove_CellValueChanged_Event = False Then
            ' The flag is False only while this handler writes cells 4 and 6 itself, so those
            ' writes do not re-validate the row or post it a second time.
            Exit Sub
        End If

        ' 行Count-1 < 行Index のとき　処理を終了する
        If DataGridViewInputMove.Rows.Count - 1 < e.RowIndex Then
            ' An event whose row index is past the last row is ignored; for example, RowIndex 5 in
            ' a grid of 5 rows (Count-1 = 4) exits here.
            Exit Sub
        End If

        ' 科目コードFrom がNull  処理を終了する
        If IsDBNull(DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value) = True Then
            ' Both account codes, cell 1 (From) and cell 2 (To), must be filled before anything is
            ' posted; an incomplete row simply waits for more input and gets no error text.
            Exit Sub
        End If

        ' 科目コードFrom ="" のとき  処理を終了する
        If DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value = "" Then
            Exit Sub
        End If

        ' 科目コードTo がNull  処理を終了する
        If IsDBNull(DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value) = True Then
            Exit Sub
        Else
            ' 科目コードTo ="" のとき  処理を終了する
            If DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value = "" Then
                Exit Sub
            End If
        End If

        ' 科目コードFrom=科目コードTo のとき　警告を表示する、処理を終了する
        If DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value = DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value Then
            ' When the same account is on both sides, the row gets error text W102 and nothing is
            ' sent to the control layer or the summary grid.
            DataGridViewInputMove.Rows(e.RowIndex).ErrorText = gstrMessage("W102", "")
        Else
            ' 行パラメータを整備する

            ' 通貨をコンバートする
            Dim intAccountFromId As Integer
            Dim intAccountToId As Integer
            ' mobjInputAssistCurrencyId maps an account code to its currency Id, and (0) takes the
            ' first value stored under that key; the two Ids decide below whether amount To must
            ' be entered separately.
            intAccountFromId = mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value)(0)
            intAccountToId = mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value)(0)

            ' パラメータセット
            ' 入力値をチェックする
            ' 金額FromがDBNullのとき　警告を表示し、処理を終了する
            ' 金額Fromが数値でないとき　警告を表示し、処理を終了する
            If IsDBNull(DataGridViewInputMove.Rows(e.RowIndex).Cells(3).Value) = True Then
                ' Amount From (cell 3) is required and must be numeric in every case; otherwise
                ' W101 stays on the row and the row is not posted.
                DataGridViewInputMove.Rows(e.RowIndex).ErrorText = gstrMessage("W101", "")
                Exit Sub
            Else
                If IsNumeric(DataGridViewInputMove.Rows(e.RowIndex).Cells(3).Value) = False Then
                    DataGridViewInputMove.Rows(e.RowIndex).ErrorText = gstrMessage("W101", "")
                    Exit Sub
                End If
            End If

            ' 通貨IdFrom<>通貨IdTo のとき
            If intAccountFromId <> intAccountToId Then

                ' 金額ToがDBNullのとき　警告を表示し、処理を終了する
                ' 金額Toが数値でないとき　警告を表示し、処理を終了する
                If IsDBNull(DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Value) = True Then
                    ' Amount To (cell 4) is checked only when the two currencies differ, because
                    ' only then can the received amount not be taken from amount From; a missing
                    ' or non-numeric value shows W140.
                    DataGridViewInputMove.Rows(e.RowIndex).ErrorText = gstrMessage("W140", "")
                    Exit Sub
                Else
                    If IsNumeric(DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Value) = False Then
                        DataGridViewInputMove.Rows(e.RowIndex).ErrorText = gstrMessage("W140", "")
                        Exit Sub
                    End If
                End If
            End If

            ' 警告を非表示にする
            DataGridViewInputMove.Rows(e.RowIndex).ErrorText = ""

            ' 通貨IdFrom=通貨IdTo のとき　金額Toをクリアする
            If mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value)(0) =
                mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value)(0) Then
                ' For the same currency, cell 4 is blanked with the event flag off so this write
                ' does not fire CellValueChanged again; the amount To sent below is taken from
                ' cell 3 instead.
                mbooDataGridViewInputMove_CellValueChanged_Event = False
                DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Value = ""
                mbooDataGridViewInputMove_CellValueChanged_Event = True
            End If

            ' 行パラメータを整備する
            Dim objTypeIn As New ModuleControl.TypeC_FormMainInputMove_In
            ' Cell 6 carries the transfer Id of the row's record into the control call, and after
            ' the call it is replaced by To_FromId, so the next edit of this row refers to the
            ' stored record.
            objTypeIn.InputMoveId = DataGridViewInputMove.Rows(e.RowIndex).Cells(6).Value
            objTypeIn.InputMoveDate = DataGridViewInputMove.Rows(e.RowIndex).Cells(0).Value
            objTypeIn.InputMoveAccountFrom = DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value
            objTypeIn.InputMoveAccountTo = DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value
            objTypeIn.InputMoveAmountFrom = DataGridViewInputMove.Rows(e.RowIndex).Cells(3).Value

            ' 通貨IdFrom=通貨IdTo のとき　金額Fromを金額Toにセットする
            ' 通貨IdFrom<>通貨IdTo のとき　金額ToがDBNullのとき「0」を金額Toにセットする
            ' 数値のとき、金額Toをセットする
            ' 文字列のとき、金額Toを0にセットする
            If intAccountFromId = intAccountToId Then
                ' With the same currency, amount From is copied; for example, 1000 in cell 3 sends
                ' 1000 as amount To even though cell 4 was just cleared.
                objTypeIn.InputMoveAmountTo = DataGridViewInputMove.Rows(e.RowIndex).Cells(3).Value
            Else
                If IsDBNull(DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Value) = True Then
                    objTypeIn.InputMoveAmountTo = 0
                Else
                    If IsNumeric(DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Value) = True Then
                        objTypeIn.InputMoveAmountTo = DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Value
                    Else
                        objTypeIn.InputMoveAmountTo = 0
                    End If
                End If
            End If

            If IsDBNull(DataGridViewInputMove.Rows(e.RowIndex).Cells(5).Value) Then
                objTypeIn.InputMoveComment = ""
            Else
                ' The comment is cut to its first 255 characters, and a DBNull cell is sent as an
                ' empty string.
                objTypeIn.InputMoveComment = Strings.Left(DataGridViewInputMove.Rows(e.RowIndex).Cells(5).Value, 255)
            End If

            ' 移動データを操作する
            Dim objTypeOut As ModuleControl.TypeC_FormMainInputMove_Out
            objTypeOut = ModuleControl.Control_FormMainInputMove(objTypeIn)
            ' Status 9 is treated as fatal: message E901 naming the control function is shown,
            ' gSubEnd is called and the form disposes itself before any summary cell is touched.
            If objTypeOut.Status = 9 Then
                gobjFncMessage("E901", "Control_FormMainInputMove", "", "")
                gSubEnd()
                Me.Dispose()
                Exit Sub
            End If

            ' 上書きか新規かを設定する
            mbooDataGridViewInputMove_CellValueChanged_Event = False
            ' The returned Id is written back with the event flag off, for the same reentry reason
            ' as the cell 4 clear above.
            DataGridViewInputMove.Rows(e.RowIndex).Cells(6).Value = objTypeOut.To_FromId
            mbooDataGridViewInputMove_CellValueChanged_Event = True

            ' 科目別集計表を計算する

            ' Fromの場合　マイナスする
            mSubTableCalculate(objTypeOut.From_FromAccount, objTypeOut.From_FromDate, objTypeOut.From_FromItem1, objTypeOut.From_FromItem2, objTypeOut.From_FromAmount * -1)
            ' The two From_ postings are applied negated and the two To_ postings as returned, so
            ' both accounts of the transfer are updated; for example, a From_FromAmount of 500 is
            ' applied as -500. Each call filters by account and date on its own, so some of the
            ' four may change nothing.
            mSubTableCalculate(objTypeOut.From_ToAccount, objTypeOut.From_ToDate, objTypeOut.From_ToItem1, objTypeOut.From_ToItem2, objTypeOut.From_ToAmount * -1)
            ' Toの場合　プラスする
            mSubTableCalculate(objTypeOut.To_FromAccount, objTypeOut.To_FromDate, objTypeOut.To_FromItem1, objTypeOut.To_FromItem2, objTypeOut.To_FromAmount)
            mSubTableCalculate(objTypeOut.To_ToAccount, objTypeOut.To_ToDate, objTypeOut.To_ToItem1, objTypeOut.To_ToItem2, objTypeOut.To_ToAmount)

        End If

    End Sub

    ' *****************************************************************************
    '! <summary>
    '! 選択日付から操作を判定する
    '! </summary>
    ' *****************************************************************************
    Private Function mFncCalculateDateCheck( ByVal Month As Boolean , ByVal TableFromDate As Date, ByVal TableToDate As Date, ByVal SelectDate As Date)

        ' Returns a code that mSubTableCalculate switches on: 0 means skip, 1 means inside the
        ' displayed period, 2 means before it, and 3 and 4 mean outside the displayed week but
        ' inside the closing month of TableFromDate. Each bound comes from
        ' ModuleCloseDay.gtypFncCloseDay, which gives closing-year and closing-month first and
        ' last dates for a date.
        Dim typCloseDay As ModuleCloseDay.Type_CommonCloseDay
        Dim typCloseDay2 As ModuleCloseDay.Type_CommonCloseDay
        Dim typCloseDay3 As ModuleCloseDay.Type_CommonCloseDay

        ' 月次集計表を計画する
        If Month = True Then
            ' In monthly mode only the closing year of TableFromDate matters, and TableToDate is
            ' not consulted; a date before that year gives 2, a date inside it gives 1, and a
            ' later date gives 0.
            typCloseDay = ModuleCloseDay.gtypFncCloseDay(TableFromDate)
            If SelectDate < typCloseDay.YearFirstDate Then
                ' 年度前の場合 [1]:前年処理する
                Return 2
            ElseIf SelectDate >= typCloseDay.YearFirstDate And SelectDate <= typCloseDay.YearLastDate Then
                ' 年期間の場合 [1]：今期処理する
                Return 1
            Else
                ' 年度後の場合 [1]:処理しない
                Return 0
            End If
        Else
            ' 週次集計表を処理する
            ' 選択日付　< テーブル開始日のとき
            If SelectDate < TableFromDate Then
                ' 月初日 <= 選択日付

                typCloseDay2 = ModuleCloseDay.gtypFncCloseDay(TableFromDate)
                ' In weekly mode, a date before the first shown day gives 3 if it is still in the
                ' closing month containing TableFromDate, and 2 for any earlier month.
                If SelectDate >= typCloseDay2.MonthFirstDate And SelectDate <= typCloseDay2.MonthLastDate Then
                    ' 年度前先週の場合　[1]翌月処理する
                    Return 3
                Else
                    ' 年度前の場合　[1]:前年処理する
                    Return 2
                End If
            End If

            ' 選択日付　> テーブル終了日のとき
            If SelectDate > TableToDate Then
                ' A date after the last shown day is also compared with TableFromDate's closing
                ' month: inside it gives 4, beyond it gives 0. Dates from TableFromDate through
                ' TableToDate fall to 1.
                typCloseDay3 = ModuleCloseDay.gtypFncCloseDay(TableFromDate)
                If typCloseDay3.MonthFirstDate <= SelectDate And typCloseDay3.MonthLastDate >= SelectDate Then
                    ' 年度後先週の場合 [1]:前月処理する
                    Return 4
                Else
                    ' 対象外の場合 [1]:処理しない
                    Return 0
                End If
            Else
                ' 選択日付　<= テーブル終了日のとき
                ' 年度
                Return 1
            End If
        End If

    End Function

    ' *****************************************************************************
    '! <summary>
    '! 残テーブルを更新する
    '! </summary>
    ' *****************************************************************************
    Private Sub mSubTableCalculate(ByVal Account As Integer, ByVal SelectDate As Date, ByVal Item1 As Integer, ByVal item2 As Integer, ByVal Amount As Decimal)

        ' 科目コードコンボの選択がAccountと異なるときは処理しない
        Dim intSelectAccountId As Integer
        ' Adds one posting to the summary grid. 0 from the account combo lets every account
        ' through; any other selection applies only postings whose Account equals it, and the
        ' budget rows further down change only in the unfiltered case.
        intSelectAccountId = gintFncSelectComboBoxKey(Me.ComboBoxAccount, mobjTableAccount)
        If intSelectAccountId = Account Or intSelectAccountId = 0 Then
        Else
            Exit Sub
        End If

        Dim intDateIndex As Integer

        ' 選択日付から操作を判定する
        If RadioButtonMonth.Checked = True Then
            ' 月次集計表を計算する
            intDateIndex = mFncCalculateDateCheck(Me.RadioButtonMonth.Checked, mobjTableColIndex.Keys(0), mobjTableColIndex.Keys(11), SelectDate)
        Else
            ' 週次集計表を計算する
            intDateIndex = mFncCalculateDateCheck(Me.RadioButtonMonth.Checked, mobjTableColIndex.Keys(0), mobjTableColIndex.Keys(6), SelectDate)
        End If


        ' 対象外の場合、処理を中止する
        If intDateIndex = 0 Then
            ' Code 0 means the date lies outside anything the grid shows, so no cell changes.
            Exit Sub
        End If

        Dim typTableCalculate As New ModuleControl.TypeC_FormMain_TableCalculate
        Try
            ' The rate is looked up by the account's currency Id and the posting date. The
            ' converted amount is rounded to whole units with Decimal.Round, which rounds
            ' midpoints to even, so 100 × 1.245 = 124.5 becomes 124. Any exception here drops the
            ' posting silently.
            typTableCalculate = ModuleControl.Control_FormMain_TableCalculate(mobjInputAssistCurrencyId.GetValues(CStr(Account))(0), SelectDate)
            ' 処理を判定する
            ' 正常終了　処理を継続する
            If typTableCalculate.Status = 0 Then
            Else
                ' 異常終了
                gobjFncMessage("E901", "Control_FormMain_TableCalculate", "", "")
                ' A non-zero status shows E901 but, unlike the transfer handler, leaves the form
                ' open and skips only this posting.
                Exit Sub
            End If

            '  レート計算する
            Amount = Decimal.Round(Amount * typTableCalculate.Rate, 0)

        Catch ex As Exception
            ' レート取得に失敗した場合
            ' 　処理を終了する
            Exit Sub
        End Try

        ' 残高区分を得る

        Dim intTable As Integer

        Try
            ' The balance class of the posting comes from Item1; an Item1 without an entry aborts
            ' the posting without a message.
            intTable = mobjInputAssistItemBalanceKbn.GetValues(CStr(Item1))(0)
        Catch ex As Exception
            ' 残高区分を得るに失敗した場合
            ' 　処理を終了する
            Exit Sub
        End Try

        Dim booTableWeekTotalKbn As Boolean

        ' Balance class 20 or 60 sets the flag that the Example#108 blocks below test. Flagged
        ' items still update item, detail and total cells, but skip the budget row and the row
        ' keyed "95".
        If intTable = 20 Or intTable = 60 Then
            booTableWeekTotalKbn = True
        Else
            booTableWeekTotalKbn = False
        End If

        Dim intTableColIndex As Integer

        ' 項目行　Index
        Dim intTableItem1ParentIndex As Integer
        Dim intTableItem1Index As Integer

        ' 予算行と収支行の行位置
        Dim intTableDayBudgetRowIndex As Integer
        Dim intTableWeekBudgetRowIndex As Integer

        ' 当日と週の残高行の行位置
        Dim intTableDayRowIndex As Integer
        Dim intTableWeekRowIndex As Integer

        ' Codes 2, 3 and 4 are finished inside this Select and exit. Code 1 falls out of it into
        ' the normal path below.
        Select Case (intDateIndex)

            Case 1
                ' 通常 今期　

            Case 2
                ' 通常 前年　

                ' 当日の列位置と行位置を得る
                ' 週の列位置と行位置を得る
                intTableDayRowIndex = mobjTableRowIndex.GetValues(CStr(5))(0)
                ' Code 2: no displayed date column holds the date, so only the rows keyed "5" and
                ' "98" are passed to mSubTableCalculate_ZanUpdate at column 1.
                intTableWeekRowIndex = mobjTableRowIndex.GetValues(CStr(98))(0)

                ' 週次集計表　残高列を更新する
                mSubTableCalculate_ZanUpdate(Me.RadioButtonMonth.Checked, 1, intTableDayRowIndex, intTable, Amount)
                mSubTableCalculate_ZanUpdate(Me.RadioButtonMonth.Checked, 1, intTableWeekRowIndex, intTable, Amount)
                Exit Sub

            Case 3
                ' 翌月処理

                ' 当日の列位置と行位置を得る
                ' 週の列位置と行位置を得る
                intTableDayRowIndex = mobjTableRowIndex.GetValues(CStr(5))(0)
                ' Code 3 applies the same balance update as code 2. It also adds the amount to the
                ' column 9 totals and, when unfiltered, to the budget rows.
                intTableWeekRowIndex = mobjTableRowIndex.GetValues(CStr(98))(0)

                ' 項目行　Index
                intTableItem1ParentIndex = mobjTableRowIndex.GetValues(mC_TableItemPrefix & Item1)(0)
                intTableItem1Index = mobjTableRowIndex.GetValues(mC_TableItem2Prefix & Item1 & "-" & item2)(0)

                ' 予算行の　列位置と行位置を得る
                ' 週の列位置と行位置を得る
                Select Case (intTable)
                    ' The row to put in intTableDayBudgetRowIndex depends on the balance class:
                    ' mC_TableWeek_Col_Budget selects the row keyed "49" and 50 selects the row
                    ' keyed "89". Any other class leaves the index at 0.
                    Case mC_TableWeek_Col_Budget
                        intTableDayBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(49))(0)
                    Case 50
                        intTableDayBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(89))(0)
                End Select
                intTableWeekBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(95))(0)

                ' 週次集計表　残高列を更新する
                mSubTableCalculate_ZanUpdate(Me.RadioButtonMonth.Checked, 1, intTableDayRowIndex, intTable, Amount)
                mSubTableCalculate_ZanUpdate(Me.RadioButtonMonth.Checked, 1, intTableWeekRowIndex, intTable, Amount)

                '科目別集計表　累計列を更新する
                mSubTableCalculate_MonthTotalUpdate(intTableItem1ParentIndex, intTableItem1Index, intTableDayBudgetRowIndex, intTableWeekBudgetRowIndex, booTableWeekTotalKbn, intTable, Amount)

                ' 絞込みコードコンボが0のときのみ　予算を更新する
                If intSelectAccountId = 0 Then
                    ' The budget is updated only when the account combo is unfiltered (0).
                    mSubTableCalculate_BudgetUpdate(intTableItem1ParentIndex, intTableDayBudgetRowIndex, intTableWeekBudgetRowIndex, Me.RadioButtonMonth.Checked, intTable, Amount)
                End If
                Exit Sub

            Case 4
                ' 前月処理
                ' 週次集計表　累計列を更新する

                ' 項目行　Index
                intTableItem1ParentIndex = mobjTableRowIndex.GetValues(mC_TableItemPrefix & Item1)(0)
                ' Code 4 changes no balance row; it updates only the column 9 totals and, when
                ' unfiltered, the budget.
                intTableItem1Index = mobjTableRowIndex.GetValues(mC_TableItem2Prefix & Item1 & "-" & item2)(0)

                ' 予算行の　列位置と行位置を得る
                ' 週の列位置と行位置を得る
                Select Case (intTable)
                    Case mC_TableWeek_Col_Budget
                        intTableDayBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(49))(0)
                    Case 50
                        intTableDayBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(89))(0)
                End Select
                intTableWeekBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(95))(0)

                '科目別集計表　累計列を更新する
                mSubTableCalculate_MonthTotalUpdate(intTableItem1ParentIndex, intTableItem1Index, intTableDayBudgetRowIndex, intTableWeekBudgetRowIndex, booTableWeekTotalKbn, intTable, Amount)

                ' 絞込みコードコンボが0のときのみ　予算を更新する
                If intSelectAccountId = 0 Then
                    mSubTableCalculate_BudgetUpdate(intTableItem1ParentIndex, intTableDayBudgetRowIndex, intTableWeekBudgetRowIndex, Me.RadioButtonMonth.Checked, intTable, Amount)
                End If
                Exit Sub

        End Select


        Try

            ' 通常時

            ' 項目行　Index
            intTableItem1ParentIndex = mobjTableRowIndex.GetValues(mC_TableItemPrefix & Item1)(0)
            intTableItem1Index = mobjTableRowIndex.GetValues(mC_TableItem2Prefix & Item1 & "-" & item2)(0)

            ' 日付の列位置を得る
            Dim typCloseDay As ModuleCloseDay.Type_CommonCloseDay
            If Me.RadioButtonMonth.Checked = True Then
                ' 月次集計表を計画する
                typCloseDay = ModuleCloseDay.gtypFncCloseDay(SelectDate)
                ' In monthly mode the column key is the first day of the date's closing month, so
                ' every day of that month lands in the same column. In weekly mode the key is the
                ' date formatted by gstrFncFormatDate8.
                intTableColIndex = mobjTableColIndex.GetValues(CStr(typCloseDay.MonthFirstDate))(0)
            Else
                ' 週次集計表を処理する
                intTableColIndex = mobjTableColIndex.GetValues(gstrFncFormatDate8(SelectDate))(0)
            End If

        Catch ex As Exception
            Exit Sub
        End Try


        ' 予算行の　行位置を得る
        Select Case (intTable)
            ' The same class-to-row choice as in codes 3 and 4; a class other than these two
            ' leaves intTableDayBudgetRowIndex at 0.
            Case mC_TableWeek_Col_Budget
                intTableDayBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(49))(0)
            Case 50
                intTableDayBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(89))(0)
        End Select

        ' 収支行の　行位置を得る
        intTableWeekBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(95))(0)

        ' 当日と週の残高行の　行位置を得る
        intTableDayRowIndex = mobjTableRowIndex.GetValues(CStr(5))(0)
        intTableWeekRowIndex = mobjTableRowIndex.GetValues(CStr(98))(0)


        ' 集計表
        ' 項目行を更新する
        Me.DataGridViewTable.Rows(intTableItem1ParentIndex).Cells(intTableColIndex).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableItem1ParentIndex, intTableColIndex) + Amount

        ' 明細行を更新する
        Me.DataGridViewTable.Rows(intTableItem1Index).Cells(intTableColIndex).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableItem1Index, intTableColIndex) + Amount

        ' Example#108 資金移動は収支に加算しない。
        If booTableWeekTotalKbn = True Then
        Else
            ' 予算行を更新する
            Me.DataGridViewTable.Rows(intTableDayBudgetRowIndex).Cells(intTableColIndex).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableDayBudgetRowIndex, intTableColIndex) + Amount
        End If

        If booTableWeekTotalKbn = True Then
        Else
            ' 収支を更新する
            ' 残高区分情報を得る
            intTableWeekBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(95))(0)
            Select Case (intTable)
                Case mC_TableWeek_Col_Budget
                    Me.DataGridViewTable.Rows(intTableWeekBudgetRowIndex).Cells(intTableColIndex).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableWeekBudgetRowIndex, intTableColIndex) + Amount
                Case 50
                    Me.DataGridViewTable.Rows(intTableWeekBudgetRowIndex).Cells(intTableColIndex).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableWeekBudgetRowIndex, intTableColIndex) - Amount
            End Select
        End If

        ' 集計表　累計
        ' 項目行を更新する
        If RadioButtonMonth.Checked Then
            ' Running totals go in mC_TableMonth_Col_Total in monthly mode and in column 8 in
            ' weekly mode, mirroring the date-column updates above.
            Me.DataGridViewTable.Rows(intTableItem1ParentIndex).Cells(mC_TableMonth_Col_Total).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableItem1ParentIndex, mC_TableMonth_Col_Total) + Amount
            ' 明細行を更新する
            Me.DataGridViewTable.Rows(intTableItem1Index).Cells(mC_TableMonth_Col_Total).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableItem1Index, mC_TableMonth_Col_Total) + Amount
        Else
            Me.DataGridViewTable.Rows(intTableItem1ParentIndex).Cells(8).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableItem1ParentIndex, 8) + Amount
            ' 明細行を更新する
            Me.DataGridViewTable.Rows(intTableItem1Index).Cells(8).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableItem1Index, 8) + Amount
        End If

        ' Example#108 資金移動は収支に加算しない。
        If booTableWeekTotalKbn = True Then
        Else
            ' 予算行を更新する
            If RadioButtonMonth.Checked Then
                ' The budget-row total follows the same Example#108 skip and the same column
                ' choice as the item totals.
                Me.DataGridViewTable.Rows(intTableDayBudgetRowIndex).Cells(mC_TableMonth_Col_Total).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableDayBudgetRowIndex, mC_TableMonth_Col_Total) + Amount
            Else
                Me.DataGridViewTable.Rows(intTableDayBudgetRowIndex).Cells(8).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableDayBudgetRowIndex, 8) + Amount
            End If
        End If

        ' 収支を更新する
        ' 残高区分情報を得る
        If booTableWeekTotalKbn = True Then
        Else
            intTableWeekBudgetRowIndex = mobjTableRowIndex.GetValues(CStr(95))(0)
            If RadioButtonMonth.Checked Then
                ' The sign rule of the row keyed "95" is repeated for the total column, so the
                ' total stays consistent with the date column.
                Select Case (intTable)
                    Case mC_TableWeek_Col_Budget
                        Me.DataGridViewTable.Rows(intTableWeekBudgetRowIndex).Cells(mC_TableMonth_Col_Total).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableWeekBudgetRowIndex, mC_TableMonth_Col_Total) + Amount
                    Case 50
                        Me.DataGridViewTable.Rows(intTableWeekBudgetRowIndex).Cells(mC_TableMonth_Col_Total).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableWeekBudgetRowIndex, mC_TableMonth_Col_Total) - Amount
                End Select
            Else
                Select Case (intTable)
                    Case mC_TableWeek_Col_Budget
                        Me.DataGridViewTable.Rows(intTableWeekBudgetRowIndex).Cells(8).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableWeekBudgetRowIndex, 8) + Amount
                    Case 50
                        Me.DataGridViewTable.Rows(intTableWeekBudgetRowIndex).Cells(8).Value = gdecFncDataGridView(Me.DataGridViewTable, intTableWeekBudgetRowIndex, 8) - Amount
                End Select
            End If
        End If


        ' 月次集計表
        ' 週次集計表の月が同じであれば、計算する
        If RadioButtonMonth.Checked Then
        Else
            Dim typCloseDayTable As ModuleCloseDay.Type_CommonCloseDay
            Dim typCloseDaySelect As ModuleCloseDay.Type_CommonCloseDay
            ' In weekly mode, the column 9 totals change only when the posting's closing year and
            ' month match those of the first displayed day. Postings from other months affect only
            ' the weekly columns.
            typCloseDayTable = ModuleCloseDay.gtypFncCloseDay(mobjTableColIndex.Keys(0))
            typCloseDaySelect = ModuleCloseDay.gtypFncCloseDay(SelectDate)
            If typCloseDayTable.CloseYear = typCloseDaySelect.CloseYear And typCloseDayTable.CloseMonth = typCloseDaySelect.CloseMonth Then
                mSubTableCalculate_MonthTotalUpdate(intTableItem1ParentIndex, intTableItem1Index, intTableDayBudgetRowIndex, intTableWeekBudgetRowIndex, booTableWeekTotalKbn, intTable, Amount)
            End If
        End If

        ' 絞込みコードコンボが0のときのみ　予算を更新する
        If intSelectAccountId = 0 Then
            ' 月次集計表 且つ 年が同じであれば更新

            If RadioButtonMonth.Checked Then
                Dim typCloseDayTable As ModuleCloseDay.Type_CommonCloseDay
                Dim typCloseDaySelect As ModuleCloseDay.Type_CommonCloseDay
                typCloseDayTable = ModuleCloseDay.gtypFncCloseDay(mobjTableColIndex.Keys(0))
                typCloseDaySelect = ModuleCloseDay.gtypFncCloseDay(SelectDate)
                ' Monthly budget rows change only for a posting in the same closing year as the
                ' first displayed month.
                If typCloseDayTable.CloseYear = typCloseDaySelect.CloseYear Then
                    mSubTableCalculate_BudgetUpdate(intTableItem1ParentIndex, intTableDayBudgetRowIndex, intTableWeekBudgetRowIndex, Me.RadioButtonMonth.Checked, intTable, Amount)
                End If
            Else
                Dim typCloseDayTable As ModuleCloseDay.Type_CommonCloseDay
                Dim typCloseDaySelect As ModuleCloseDay.Type_CommonCloseDay
                typCloseDayTable = ModuleCloseDay.gtypFncCloseDay(mobjTableColIndex.Keys(0))
                typCloseDaySelect = ModuleCloseDay.gtypFncCloseDay(SelectDate)
                ' Weekly budget rows need the same closing year and the same closing month as the
                ' first displayed day.
                If typCloseDayTable.CloseYear = typCloseDaySelect.CloseYear And typCloseDayTable.CloseMonth = typCloseDaySelect.CloseMonth Then
                    mSubTableCalculate_BudgetUpdate(intTableItem1ParentIndex, intTableDayBudgetRowIndex, intTableWeekBudgetRowIndex, Me.RadioButtonMonth.Checked, intTable, Amount)
                End If
            End If
        End If

        ' 残高を更新する
        mSubTableCalculate_ZanUpdate(Me.RadioButtonMonth.Checked, intTableColIndex + 1, intTableDayRowIndex, intTable, Amount)
        mSubTableCalculate_ZanUpdate(Me.RadioButtonMonth.Checked, intTableColIndex, intTableWeekRowIndex, intTable, Amount)

    End Sub

    ' *****************************************************************************
    '! <summary>
    '! 累計列を更新する
    '! </summary>
    ' *****************************************************************************
    Private Sub mSubTableCalculate_MonthTotalUpdate(ByVal RowIndex As Integer, ByVal RowIndexDetails As Integer, ByVal RowIndexSum As Integer, ByVal RowIndexPro As Integer, ByVal MoveFlag As Boolean, ByVal BalanceKbn As Integer, ByVal Amount As Decimal)

        ' 項目行を更新する
        Me.DataGridViewTable.Rows(RowIndex).Cells(9).Value = gdecFncDataGridView(Me.DataGridViewTable, RowIndex, 9) + Amount

        ' 明細行を更新する
        Me.DataGridViewTable.Rows(RowIndexDetails).Cells(9).Value = gdecFncDataGridView(Me.DataGridViewTable, RowIndexDetails, 9) + Amount

        ' Example#108 資金移動は収支に加算しない。
        If MoveFlag = True Then Exit Sub

        ' 予算行を更新する
        Me.DataGridViewTable.Rows(RowIndexSum).Cells(9).Value = gdecFncDataGridView(Me.DataGridViewTable, RowIndexSum, 9) + Amount

        ' 収支を更新する
        Select Case (BalanceKbn)
            Case mC_TableWeek_Col_Budget
                ' Column 9 holds the running totals for the item, detail, budget and "95" rows.
                ' When MoveFlag is set, only the item and detail cells change. On the row keyed
                ' "95", class mC_TableWeek_Col_Budget adds the amount and class 50 subtracts it.
                Me.DataGridViewTable.Rows(RowIndexPro).Cells(9).Value = gdecFncDataGridView(Me.DataGridViewTable, RowIndexPro, 9) + Amount
            Case 50
                Me.DataGridViewTable.Rows(RowIndexPro).Cells(9).Value = gdecFncDataGridView(Me.DataGridViewTable, RowIndexPro, 9) - Amount
        End Select
    End Sub

End Class
