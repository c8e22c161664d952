' Keeps the main form's summary grid, input grid and date navigation in step. The table helpers
' add or subtract an amount from budget cells and carry it forward through later balance columns.
' The input grid's editing combos get per-column SelectedIndexChanged handlers that reset
' dependent cells or recolor the row for credit accounts. Clicking a table cell either toggles
' detail rows or loads input data for that column's date, and the date links rewrite
' LinkLabelDate.Text, which every reload reads as the current date. Boolean mboo flags are cleared
' around programmatic changes so that handlers checking them skip re-entrant events.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adjusts the budget column of three rows at once: RowIndex, RowIndexSum and RowIndexPro. Each
    ''' cell is read through gdecFncDataGridView and written back. MonthFlag picks either the month
    ''' grid's budget column or the week grid's. When BalanceKbn equals the value of
    ''' mC_TableWeek_Col_Budget, Amount is added; 50 subtracts it; any other value leaves every cell
    ''' unchanged. For example, with Amount 1000 and budgets of 5000, 20000 and 30000, the add case
    ''' leaves 6000, 21000 and 31000. If two of the indexes name the same row, that row changes
    ''' twice.
    ''' </summary>
    Private Sub mSubTableCalculate_BudgetUpdate( _
                                                  ByVal RowIndex As Integer, _
                                                  ByVal RowIndexSum As Integer, _
                                                  ByVal RowIndexPro As Integer, _
                                                  ByVal MonthFlag As Boolean, _
                                                  ByVal BalanceKbn As Integer, _
                                                  ByVal Amount As Decimal _
                                                  )
        If MonthFlag Then
            ' 月表示
            ' 月の予算の値を変更
            Select Case BalanceKbn
                ' BalanceKbn is compared against this column constant's value, so changing
                ' mC_TableWeek_Col_Budget also changes which BalanceKbn adds to the budget.
                Case Me.mC_TableWeek_Col_Budget
                    ' 週・月予算
                    DataGridViewTable.Rows(RowIndex).Cells(Me.mC_TableMonth_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, Me.mC_TableMonth_Col_Budget) + Amount
                    DataGridViewTable.Rows(RowIndexSum).Cells(Me.mC_TableMonth_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexSum, Me.mC_TableMonth_Col_Budget) + Amount
                    DataGridViewTable.Rows(RowIndexPro).Cells(Me.mC_TableMonth_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexPro, Me.mC_TableMonth_Col_Budget) + Amount

                ' Mirror of the add case: the same three rows lose Amount, so a call with 50 after
                ' a matching add returns each cell to its earlier value.
                Case 50
                    ' 予算から削除
                    DataGridViewTable.Rows(RowIndex).Cells(Me.mC_TableMonth_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, Me.mC_TableMonth_Col_Budget) - Amount
                    DataGridViewTable.Rows(RowIndexSum).Cells(Me.mC_TableMonth_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexSum, Me.mC_TableMonth_Col_Budget) - Amount
                    DataGridViewTable.Rows(RowIndexPro).Cells(Me.mC_TableMonth_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexPro, Me.mC_TableMonth_Col_Budget) - Amount
                Case Else
                    ' 全部戻し

            End Select


        Else
            ' 日・週表示
            ' 月の予算の値を変更
            Select Case BalanceKbn
                ' Week grid follows the same rules on mC_TableWeek_Col_Budget, which is both the
                ' column written and the BalanceKbn value that selects the add.
                Case Me.mC_TableWeek_Col_Budget
                    ' 週・月予算
                    DataGridViewTable.Rows(RowIndex).Cells(Me.mC_TableWeek_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, Me.mC_TableWeek_Col_Budget) + Amount
                    DataGridViewTable.Rows(RowIndexSum).Cells(Me.mC_TableWeek_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexSum, Me.mC_TableWeek_Col_Budget) + Amount
                    DataGridViewTable.Rows(RowIndexPro).Cells(Me.mC_TableWeek_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexPro, Me.mC_TableWeek_Col_Budget) + Amount

                Case 50
                    ' 予算から削除
                    DataGridViewTable.Rows(RowIndex).Cells(Me.mC_TableWeek_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, Me.mC_TableWeek_Col_Budget) - Amount
                    DataGridViewTable.Rows(RowIndexSum).Cells(Me.mC_TableWeek_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexSum, Me.mC_TableWeek_Col_Budget) - Amount
                    DataGridViewTable.Rows(RowIndexPro).Cells(Me.mC_TableWeek_Col_Budget).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndexPro, Me.mC_TableWeek_Col_Budget) - Amount
                Case Else
                    ' 全部戻し

            End Select

        End If

    End Sub


    ''' <summary>
    ''' Carries a change through the running balance of one row. Every column from StartColIndex to
    ''' the last date column (12 in month view, 7 in day/week view) gets the same adjustment, so
    ''' later periods inherit it. A BalanceKbn equal to mC_TableWeek_Col_Budget's value, or 20, adds
    ''' Amount; 50 and 60 subtract it; other values change nothing. For example, in month view,
    ''' StartColIndex 10 with case 20 and Amount 300 adds 300 to columns 10, 11 and 12. A
    ''' StartColIndex past the end column runs no iterations.
    ''' </summary>
    Private Sub mSubTableCalculate_ZanUpdate( _
                                                ByVal MonthFlag As Boolean, _
                                                ByVal StartColIndex As Integer, _
                                                ByVal RowIndex As Integer, _
                                                ByVal BalanceKbn As Integer, _
                                                ByVal Amount As Decimal _
                                                )

        ' 残を計算する処理（順番に行う）
        If MonthFlag Then
            ' 月表示
            For intLoop As Integer = StartColIndex To 12
                ' Each column is read and rewritten on its own, so the columns need not hold equal
                ' values beforehand; only the difference Amount is applied to each.
                Select Case BalanceKbn
                    Case Me.mC_TableWeek_Col_Budget
                        ' 週・月予算
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) + Amount
                    Case 20
                        ' 実績入力
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) + Amount
                    ' Cases 50 and 60 apply the same subtraction here; the existing comments only
                    ' mark 50 as the out-of-scope kind.
                    Case 50
                        ' 残から減る（対象外）
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) - Amount
                    Case 60
                        ' 残から減る
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) - Amount
                    Case Else
                        ' 全部戻し

                End Select
            Next intLoop

        Else
            ' 日・週表示
            For intLoop As Integer = StartColIndex To 7
                ' The day/week grid has seven date columns, so the carry stops at column 7;
                ' StartColIndex 5 touches columns 5, 6 and 7.
                Select Case BalanceKbn
                    Case Me.mC_TableWeek_Col_Budget
                        ' 週・月予算
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) + Amount
                    Case 20
                        ' 実績入力
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) + Amount
                    Case 50
                        ' 残から減る（対象外）
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) - Amount
                    Case 60
                        ' 残から減る
                        DataGridViewTable.Rows(RowIndex).Cells(intLoop).Value = ModulePublic.gdecFncDataGridView(DataGridViewTable, RowIndex, intLoop) - Amount
                    Case Else
                        ' 全部戻し

                End Select
            Next intLoop

        End If

    End Sub
    ''' <summary>
    ''' Handling DataError, even with an empty body, keeps DataGridView from showing its default
    ''' error dialog for bad cell values in the input grid.
    ''' </summary>
    Private Sub DataGridViewInput_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridViewInput.DataError


    End Sub

    ''' <summary>
    ''' Supplies no defaults for the new row; the click and reload paths call
    ''' mSubDefaultInsert_Input for default values instead.
    ''' </summary>
    Private Sub DataGridViewInput_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridViewInput.DefaultValuesNeeded

        Exit Sub

    End Sub

    ''' <summary>
    ''' As for the input grid, having this handler attached suppresses the default error dialog for
    ''' the move grid.
    ''' </summary>
    Private Sub DataGridViewInputMove_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridViewInputMove.DataError


    End Sub

    ''' <summary>
    ''' Leaves new move rows empty; the click and reload paths call mSubDefaultInsert_InputMove for
    ''' them.
    ''' </summary>
    Private Sub DataGridViewInputMove_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridViewInputMove.DefaultValuesNeeded

        Exit Sub

    End Sub
    '------------------------------------------------------------------------------
    'コントロール名   : DataGridViewInput_EditingControlShowing
    '機能             : EditingControlShowingのイベント処理
    '返り値           : なし
    '------------------------------------------------------------------------------
    Private Sub DataGridViewInput_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridViewInput.EditingControlShowing

        ' 再利用されるコンボボックスから以前のイベントを外す
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            ' DataGridView reuses one combo editing control across cells and columns, so handlers
            ' attached for an earlier cell would still fire here. All three are detached first;
            ' RemoveHandler of a handler that is not attached does nothing. The blocks below then
            ' switch columns 4 and 6 to DropDown style so text can be typed, and attach exactly
            ' one handler for column 2, 3 or 7. Each block repeats the TypeOf test and reads
            ' CurrentCell, so their order does not change the outcome.
            Dim editingComboBox As DataGridViewComboBoxEditingControl = DirectCast(e.Control, DataGridViewComboBoxEditingControl)
            RemoveHandler editingComboBox.SelectedIndexChanged, AddressOf DataGridViewComboBoxInputItem1_SelectedIndexChanged
            RemoveHandler editingComboBox.SelectedIndexChanged, AddressOf DataGridViewComboBoxInputItem2_SelectedIndexChanged
            ' Any new combo handler for another column must be added to this removal list, or one
            ' extra subscription accumulates each time the control is shown.
            RemoveHandler editingComboBox.SelectedIndexChanged, AddressOf DataGridViewComboBoxAccount_SelectedIndexChanged
        End If

        ' コンボボックスだった場合
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' イベント発生オブジェクトを設定
            Dim dataGridView As DataGridView = CType(sender, DataGridView)

            ' 対象列を設定
            If dataGridView.CurrentCell.OwningColumn.Index = 4 Then

                ' コンボボックスのオブジェクトを作る
                Dim comboBox As DataGridViewComboBoxEditingControl = _
                    DirectCast(e.Control, DataGridViewComboBoxEditingControl)

                ' 行があるか調べるかどうか
                If dataGridView.CurrentCell.OwningRow.Index < 0 Then Return

                ' 編集可能とする
                comboBox.DropDownStyle = ComboBoxStyle.DropDown

            End If

        End If


        ' コンボボックスだった場合
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' イベント発生オブジェクトを設定
            Dim dataGridView As DataGridView = CType(sender, DataGridView)

            ' 対象列を設定
            If dataGridView.CurrentCell.OwningColumn.Index = 6 Then

                ' コンボボックスのオブジェクトを作る
                Dim comboBox As DataGridViewComboBoxEditingControl = _
                    DirectCast(e.Control, DataGridViewComboBoxEditingControl)

                ' 行があるか調べるかどうか
                If dataGridView.CurrentCell.OwningRow.Index < 0 Then Return

                ' 編集可能とする
                comboBox.DropDownStyle = ComboBoxStyle.DropDown

            End If

        End If

        ' コンボボックスだった場合
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' イベント発生オブジェクトを設定
            Dim dataGridView As DataGridView = CType(sender, DataGridView)

            ' 対象列を設定
            If dataGridView.CurrentCell.OwningColumn.Index = 2 Then

                ' イベント付加
                dataGridViewComboBox = CType(e.Control, DataGridViewComboBoxEditingControl)

                ' イベント設定
                AddHandler dataGridViewComboBox.SelectedIndexChanged, _
                    New EventHandler(AddressOf DataGridViewComboBoxInputItem1_SelectedIndexChanged)

            End If

        End If

        ' コンボボックスだった場合
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' イベント発生オブジェクトを設定
            Dim dataGridView As DataGridView = CType(sender, DataGridView)

            ' 対象列を設定
            If dataGridView.CurrentCell.OwningColumn.Index = 3 Then

                ' イベント付加
                dataGridViewComboBox = CType(e.Control, DataGridViewComboBoxEditingControl)

                ' イベント設定
                AddHandler dataGridViewComboBox.SelectedIndexChanged, _
                    New EventHandler(AddressOf DataGridViewComboBoxInputItem2_SelectedIndexChanged)

            End If

        End If


        ' コンボボックスだった場合
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' イベント発生オブジェクトを設定
            Dim dataGridView As DataGridView = CType(sender, DataGridView)

            ' 対象列を設定
            If dataGridView.CurrentCell.OwningColumn.Index = 7 Then

                ' イベント付加
                dataGridViewComboBox = CType(e.Control, DataGridViewComboBoxEditingControl)

                ' イベント設定
                AddHandler dataGridViewComboBox.SelectedIndexChanged, _
                    New EventHandler(AddressOf DataGridViewComboBoxAccount_SelectedIndexChanged)

            End If

        End If

    End Sub


    ''' <summary>
    ''' Cascades a change of the first item combo. SelectedIndex is turned into a key by position in
    ''' mobjInputAssistItem1.Keys, so the combo's items must be in the same order as that
    ''' collection. For that key, the second item list is rebuilt, column 3 is set to 0, goods are
    ''' reloaded with a second item of 0, and the goods name in column 4 is cleared.
    ''' </summary>
    Private Sub DataGridViewComboBoxInputItem1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' イベント発生オブジェクトを設定
        Dim dataGridViewComboBox As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)

        ' The flag is cleared while the dependent cells are rewritten, so any SelectedIndexChanged
        ' those writes raise lands here and exits instead of cascading again.
        If Not mbooDataGridViewComboBox_SelectedIndexChanged_Event Then Exit Sub

        ' -1 means nothing is selected, so there is no position to map to a key.
        If dataGridViewComboBox.SelectedIndex = -1 Then Exit Sub

        ' 半イベント停止
        mbooDataGridViewComboBox_SelectedIndexChanged_Event = False

        ' 全部選択した場合
        mSubDataGridViewInput_AssistItem2Set(CType(mobjInputAssistItem1.Keys.Item(dataGridViewComboBox.SelectedIndex), Integer), Me.DataGridViewInput.CurrentCell.RowIndex)
        ' Column 3 holds the second item; 0 pairs with the 0 passed to
        ' mSubDataGridViewInput_AssistGoodsSet next, so the cell and the goods list agree on the
        ' first, all-items choice.
        Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentCell.RowIndex).Cells(3).Value = 0
        mSubDataGridViewInput_AssistGoodsSet(CType(mobjInputAssistItem1.Keys.Item(dataGridViewComboBox.SelectedIndex), Integer), 0, Me.DataGridViewInput.CurrentCell.RowIndex)
        Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentCell.RowIndex).Cells(4).Value = ""

        ' イベント復帰
        mbooDataGridViewComboBox_SelectedIndexChanged_Event = True

    End Sub

    ''' <summary>
    ''' Rebuilds the row's goods list from the first item in column 2 and the chosen second item,
    ''' then clears the goods name in column 4. It uses its own flag rather than the first combo's,
    ''' so only its own updates suppress it.
    ''' </summary>
    Private Sub DataGridViewComboBoxInputItem2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' イベント発生オブジェクトを設定
        Dim dataGridViewComboBox As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)

        If Not mbooDataGridViewComboBoxInputItem2_SelectedIndexChanged_Event Then Exit Sub

        If dataGridViewComboBox.SelectedIndex = -1 Then Exit Sub

        ' Only a String SelectedValue passes; any other type, including Nothing, leaves the row
        ' untouched and the flag unchanged.
        If Not (TypeOf (dataGridViewComboBox.SelectedValue) Is String) Then Exit Sub

        ' 半イベント停止
        mbooDataGridViewComboBoxInputItem2_SelectedIndexChanged_Event = False

        ' Index 0 is the all entry and is passed as 0; otherwise SelectedValue, a String per the
        ' check above, is passed as the second item id.
        If dataGridViewComboBox.SelectedIndex = 0 Then
            ' 全部選択した場合
            Call mSubDataGridViewInput_AssistGoodsSet(Me.DataGridViewInput.CurrentRow.Cells(2).Value, 0, Me.DataGridViewInput.CurrentCell.RowIndex)
        Else
            ' 項目変更した場合
            Call mSubDataGridViewInput_AssistGoodsSet(Me.DataGridViewInput.CurrentRow.Cells(2).Value, dataGridViewComboBox.SelectedValue, Me.DataGridViewInput.CurrentCell.RowIndex)
        End If

        ' Handlers that check this flag skip the programmatic clear of column 4 that follows.
        mbooDataGridViewInput_CellValueChanged_Event = False
        ' 品名を消す
        Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentCell.RowIndex).Cells(4).Value = "" '　空バージョン
        ' イベント復帰
        mbooDataGridViewInput_CellValueChanged_Event = True


        ' イベント復帰
        mbooDataGridViewComboBoxInputItem2_SelectedIndexChanged_Event = True

    End Sub


    ''' <summary>
    ''' Styles the row for the chosen account. Account data sit in parallel marrInputAssistAccount_
    ''' lists indexed by the combo's SelectedIndex, so those lists must follow the combo's item
    ''' order. AccountKbn 30 (credit card) tints the whole row and column 9, and an auto-input card
    ''' also fills an empty column 9 with its debit date. Any other account, or a card without auto
    ''' input, restores standard colors and clears column 9.
    ''' </summary>
    Private Sub DataGridViewComboBoxAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' イベント発生オブジェクトを設定
        Dim dataGridViewComboBox As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)

        If dataGridViewComboBox.SelectedIndex = -1 Then Exit Sub

        If marrInputAssistAccount_AccountKbn.Item(dataGridViewComboBox.SelectedIndex) = 30 Then

            ' 採り置き加算（クレジットカード）

            ' 背景色を変更
            Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorCreditInput '薄黄色
            ' 金額のセルの色を変更
            Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).Cells.Item(9).Style.BackColor = gtypCommonSetting.ColorCreditInput ' 薄黄色

            ' AutoInputKbn 1 marks a card whose debit date this code computes; only then does
            ' column 9 keep its tint.
            If marrInputAssistAccount_AutoInputKbn.Item(dataGridViewComboBox.SelectedIndex) = 1 Then

                ' 自動生成のクレジットの場合、そのカードの引き落とし日をセット

                If Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).Cells.Item(9).Value = "" Then
                    ' Column 9 is filled only while it is empty, so a date already entered is
                    ' kept; the flag stops flag-checking CellValueChanged code from treating this
                    ' write as user input.
                    mbooDataGridViewInput_CellValueChanged_Event = False
                    ' gdatFncDebitDate takes the row's date from column 1 plus the card's close
                    ' day, debit month, debit day and holiday setting. The result is written as
                    ' text through gstrFncFormatDate8, the same formatter used for LinkLabelDate.
                    Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).Cells.Item(9).Value _
                        = gstrFncFormatDate8(gdatFncDebitDate(Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).Cells.Item(1).Value, _
                                            marrInputAssistAccount_CloseDay.Item(dataGridViewComboBox.SelectedIndex), _
                                            marrInputAssistAccount_DebitMonth.Item(dataGridViewComboBox.SelectedIndex), _
                                            marrInputAssistAccount_DebitDay.Item(dataGridViewComboBox.SelectedIndex), _
                                            marrInputAssistAccount_HolidayKbn.Item(dataGridViewComboBox.SelectedIndex)))
                    mbooDataGridViewInput_CellValueChanged_Event = True
                End If

            Else
                ' 自動生成ではないクレジットカードの場合
                ' 金額のセルの色を変更
                Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).Cells.Item(9).Style.BackColor = Me.DataGridViewInput.BackgroundColor '標準
                ' 生成日をクリアする
                mbooDataGridViewInput_CellValueChanged_Event = False
                ' CurrentCell.RowIndex here and CurrentRow.Index in the color code both name the
                ' row being edited.
                Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentCell.RowIndex).Cells(9).Value = ""
                mbooDataGridViewInput_CellValueChanged_Event = True
            End If

        Else

            ' クレジットカードではない場合

            ' 背景色を復帰
            Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).DefaultCellStyle.BackColor = Me.DataGridViewInput.DefaultCellStyle.BackColor
            ' 金額のセルの色を復帰
            Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentRow.Index).Cells.Item(9).Style.BackColor = Me.DataGridViewInput.BackgroundColor '標準
            ' 生成日をクリアする
            mbooDataGridViewInput_CellValueChanged_Event = False
            ' Switching away from a card therefore also drops any debit date the card had filled
            ' in.
            Me.DataGridViewInput.Rows.Item(Me.DataGridViewInput.CurrentCell.RowIndex).Cells.Item(9).Value = ""
            mbooDataGridViewInput_CellValueChanged_Event = True

        End If

    End Sub


    ''' <summary>
    ''' A click either toggles detail rows or loads input for the clicked date. On column 0 of a row
    ''' whose DataKbn is 1, every row with the same Item1Id and DataKbn 2 flips visibility, and the
    ''' method then exits. On a date column it sets the default items, reloads the input grid for
    ''' that column's date, updates LinkLabelDate and the header highlight, and inserts default
    ''' rows. Other clicks below the header stop after the selection and default reset.
    ''' </summary>
    Private Sub DataGridViewTable_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewTable.CellClick

        ' Makes sure the expand state is saved once per click, even when several detail rows are
        ' toggled.
        Dim booFirstFlag As Boolean = True
        Dim typFncControl As New ModuleControl.TypeC_Common
        Dim intLoop As Integer

        ' -1 is the column header row, which has no data row behind it.
        If e.RowIndex = -1 Then Exit Sub

        ' Mono は選択を更新する前に CellClick を起こすため、下の SelectedCells が読むクリックしたセルをここで選択する
        If e.ColumnIndex >= 0 Then
            ' Clearing first leaves SelectedCells(0) as the clicked cell, which every column check
            ' and date lookup below reads.
            DataGridViewTable.ClearSelection()
            DataGridViewTable(e.ColumnIndex, e.RowIndex).Selected = True
        End If

        ' Defaults return to the common settings on every click and are overridden below only for
        ' ordinary item rows.
        mintDefaultItem1 = gtypCommonSetting.DefaultItem1
        mintDefaultItem2 = gtypCommonSetting.DefaultItem2

        If RadioButtonMonth.Checked Then

            ' VB's And evaluates both sides, so marrTableDataKbn must have an entry for e.RowIndex
            ' even when the click is not in column 0.
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex = 0 And marrTableDataKbn.Item(e.RowIndex) = 1 Then
                ' 月表示で売掛金の場合
                For intLoop = 0 To DataGridViewTable.Rows.Count - 1
                    ' Scans the whole grid, so detail rows are found by matching Item1Id, not by
                    ' sitting next to the clicked row.
                    If marrTableItem1Id.Item(e.RowIndex) = marrTableItem1Id.Item(intLoop) Then
                        ' 同じ項目の場合
                        If marrTableDataKbn.Item(intLoop) = 2 Then
                            ' Each detail row flips from its own current visibility, so a group
                            ' with mixed states stays mixed, and the saved state follows the first
                            ' detail row found.
                            If DataGridViewTable.Rows.Item(intLoop).Visible Then
                                ' 表示の場合
                                DataGridViewTable.Rows.Item(intLoop).Visible = False
                                mSubTableItemDetailsOpenItemNameSet(e.RowIndex, False)
                                If booFirstFlag Then
                                    ' Saves 0 (collapsed) under the clicked row's Item1Id; later
                                    ' rows in the group skip the save because booFirstFlag is
                                    ' already False.
                                    typFncControl = ModuleControl.Control_FormMain_TableExpand_Save(marrTableItem1Id.Item(e.RowIndex), 0)
                                    booFirstFlag = False
                                End If
                            Else
                                DataGridViewTable.Rows.Item(intLoop).Visible = True
                                mSubTableItemDetailsOpenItemNameSet(e.RowIndex, True)
                                If booFirstFlag Then
                                    typFncControl = ModuleControl.Control_FormMain_TableExpand_Save(marrTableItem1Id.Item(e.RowIndex), 1)
                                    booFirstFlag = False
                                End If
                            End If
                        End If
                    End If
                Next
                ' A toggle never loads input data for the clicked column.
                Exit Sub
            End If

        Else

            ' The day/week branch repeats the month logic unchanged, so a change to one branch
            ' must be copied to the other.
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex = 0 And marrTableDataKbn.Item(e.RowIndex) = 1 Then
                ' 週表示で売掛金の場合
                For intLoop = 0 To DataGridViewTable.Rows.Count - 1
                    If marrTableItem1Id.Item(e.RowIndex) = marrTableItem1Id.Item(intLoop) Then
                        ' 同じ項目の場合
                        If marrTableDataKbn.Item(intLoop) = 2 Then
                            If DataGridViewTable.Rows.Item(intLoop).Visible Then
                                ' 表示の場合
                                DataGridViewTable.Rows.Item(intLoop).Visible = False
                                mSubTableItemDetailsOpenItemNameSet(e.RowIndex, False)
                                If booFirstFlag Then
                                    typFncControl = ModuleControl.Control_FormMain_TableExpand_Save(marrTableItem1Id.Item(e.RowIndex), 0)
                                    booFirstFlag = False
                                End If
                            Else
                                DataGridViewTable.Rows.Item(intLoop).Visible = True
                                mSubTableItemDetailsOpenItemNameSet(e.RowIndex, True)
                                If booFirstFlag Then
                                    typFncControl = ModuleControl.Control_FormMain_TableExpand_Save(marrTableItem1Id.Item(e.RowIndex), 1)
                                    booFirstFlag = False
                                End If
                            End If
                        End If
                    End If
                Next
                Exit Sub
            End If

        End If

        If RadioButtonMonth.Checked Then
            ' Only date columns continue: column 0 and everything from mC_TableMonth_Col_Total
            ' onward are excluded.
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex >= Me.mC_TableMonth_Col_Total Or DataGridViewTable.SelectedCells.Item(0).ColumnIndex <= 0 Then
                Exit Sub
            End If
        Else
            ' Week view has date columns 1 to 7, so column 8 and beyond are ignored.
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex >= 8 Or DataGridViewTable.SelectedCells.Item(0).ColumnIndex <= 0 Then
                Exit Sub
            End If
        End If

        ' Rows whose BalanceKbn is 5, 49, 89, 95, 98, 20 or 60 keep the common default items; any
        ' other row makes its own Item1Id and Item2Id the defaults. A click on a row of kind 20,
        ' for example, leaves the settings' defaults in place.
        Select Case marrTableBalanceKbn.Item(e.RowIndex)
            Case 5, 49, 89, 95, 98, 20, 60  ' その他残　売上残 収入 入力 合計　消費税
            Case Else
                mintDefaultItem1 = marrTableItem1Id.Item(e.RowIndex)
                mintDefaultItem2 = marrTableItem2Id.Item(e.RowIndex)
        End Select

        ' 入力文字列のセット(アクセスが速くなればいらないが・・・）
        mSubDataGridViewInputSet(mobjInputAssistItem1, mobjInputAssistGoods, mobjInputAssistShop, mobjInputAssistAccount)

        ' 入力用のデータを作る
        mSubDataGridViewInputDataSet(gintFncSelectComboBoxKey(ComboBoxAccount, mobjTableAccount), CDate(Me.mobjTableColIndex.Keys.Item(Me.DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1)), RadioButtonMonth.Checked, False)

        If RadioButtonMonth.Checked Then
            ' Column N maps to key N-1 of mobjTableColIndex because column 0 holds labels;
            ' clicking column 3 takes the third key, converted with CDate and reformatted.
            LinkLabelDate.Text = gstrFncFormatDate8(CDate(Me.mobjTableColIndex.Keys.Item((DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1))))
        Else
            ' Produces the same label text as the month branch; only the week branch adds the
            ' header highlight.
            LinkLabelDate.Text = gstrFncFormatDate8(CDate(Me.mobjTableColIndex.Keys.Item((DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1))))

            ' 選択日の列見出しを太字にする
            Dim intColLoop As Integer
            ' Walks the seven date keys. Key i belongs to column i+1, so a match on key 2 bolds
            ' column 3, and every other header goes back to regular.
            For intColLoop = 0 To 6    ' 週
                ' Compares as dates rather than strings, so the label and the keys only need to
                ' convert to the same day.
                If CDate(LinkLabelDate.Text) = CDate(Me.mobjTableColIndex.Keys.Item(intColLoop)) Then
                    DataGridViewTable.Columns(intColLoop + 1).HeaderCell.Style.Font = New Drawing.Font(Me.Font, FontStyle.Bold)
                Else
                    DataGridViewTable.Columns(intColLoop + 1).HeaderCell.Style.Font = New Drawing.Font(Me.Font, FontStyle.Regular)
                End If
            Next intColLoop

        End If

        ' 選択したセル分の色・日付
        mSubTableSelectColColor()


        ' 入力行のデフォルト値を挿入
        mSubDefaultInsert_Input()
        ' 移動行のデフォルト値を挿入
        mSubDefaultInsert_InputMove()

    End Sub

    ''' <summary>
    ''' The flag lets code fill or reset ComboBoxAccount without starting a full reload.
    ''' </summary>
    Private Sub ComboBoxAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxAccount.SelectedIndexChanged

        If Not mbooComboBoxAccount_SelectedIndexChanged_Events Then Exit Sub

        ' データ取得実行
        mSubMainStartDataSet()

    End Sub

    ''' <summary>
    ''' Reloads everything for the current account, LinkLabelDate.Text and view mode. The table is
    ''' built first. Its columns are then deselected and the start cell of row 0 is selected, and
    ''' only after that are the input data and default rows loaded. The wait cursor covers the whole
    ''' sequence.
    ''' </summary>
    Private Sub mSubMainStartDataSet()

        Dim typFncCloseDay As ModuleCloseDay.Type_CommonCloseDay

        Me.Cursor = Cursors.WaitCursor

        ' テーブル表示
        mSubDataGridViewTableSet(gintFncSelectComboBoxKey(ComboBoxAccount, mobjTableAccount), CType(LinkLabelDate.Text, Date), RadioButtonMonth.Checked)
        ' 入力文字列のセット(アクセスが速くなればいらないが・・・）
        mSubDataGridViewInputSet(mobjInputAssistItem1, mobjInputAssistGoods, mobjInputAssistShop, mobjInputAssistAccount)

        ' 選択を解除する
        Dim intLoop As Integer
        ' Loops to mobjTableColIndex.Count - 1, so the grid needs at least as many columns as that
        ' collection has keys.
        For intLoop = 0 To (Me.mobjTableColIndex.Count - 1)
            Me.DataGridViewTable.Columns(intLoop).Selected = False
        Next intLoop

        '月の２番目に移動する（１個目は前残）
        If RadioButtonMonth.Checked Then
            ' Month view starts at MonthFirstDate, which gtypFncCloseDay returns for the label
            ' date.
            typFncCloseDay = ModuleCloseDay.gtypFncCloseDay(CDate(LinkLabelDate.Text))
            ' mobjTableColIndex maps a date key to its column number, and GetValues(...)(0) takes
            ' the first column stored for that key. Month view looks the key up with CStr of the
            ' date, while week view uses gstrFncFormatDate8, so each form must match how the keys
            ' were stored.
            Me.DataGridViewTable.Rows(0).Cells(CInt(Me.mobjTableColIndex.GetValues(CStr(typFncCloseDay.MonthFirstDate))(0))).Selected = True
        Else
            Me.DataGridViewTable.Rows(0).Cells(CInt(Me.mobjTableColIndex.GetValues(gstrFncFormatDate8(CDate(LinkLabelDate.Text)))(0))).Selected = True
        End If

        ' 選択された列のデータの表示
        mSubDataGridViewInputDataSet(gintFncSelectComboBoxKey(ComboBoxAccount, mobjTableAccount), CType(LinkLabelDate.Text, Date), RadioButtonMonth.Checked, False)

        ' 入力行のデフォルト値を挿入
        mSubDefaultInsert_Input()
        ' 移動行のデフォルト値を挿入
        mSubDefaultInsert_InputMove()

        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' The calendar dialog reads and returns its date through gtypCommonFormCalendar. Status 0
    ''' accepts the pick; anything else leaves the label and data as they were.
    ''' </summary>
    Private Sub LinkLabelDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkLabelDate.Click

        ' カレンダー選択画面を立ち上げる
        Dim WinformCalendar As New FormCalendar
        gtypCommonFormCalendar.SelectDate = CDate(LinkLabelDate.Text)
        WinformCalendar.ShowDialog()
        ' Disposed right after it closes, because a form shown with ShowDialog is not disposed on
        ' close.
        WinformCalendar.Dispose()
        WinformCalendar = Nothing

        If gtypCommonFormCalendar.Status = 0 Then
            ' 入力されたデータを格納
            LinkLabelDate.Text = gstrFncFormatDate8(gtypCommonFormCalendar.SelectDate)
        Else
            Exit Sub
        End If

        ' データ取得実行
        mSubMainStartDataSet()

    End Sub


    ''' <summary>
    ''' Week view steps one day and month view one month. DateAdd by month keeps the day where it
    ''' can and otherwise takes the month's last day, so day 31 moving into a 30-day month becomes
    ''' day 30.
    ''' </summary>
    Private Sub LinkLabelNextDate1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkLabelNextDate1.Click

        If RadioButtonWeek.Checked Then
            ' 翌日
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Day, 1, CDate(LinkLabelDate.Text)))
        Else
            ' 翌月
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Month, 1, CDate(LinkLabelDate.Text)))
        End If

        ' データ取得実行
        mSubMainStartDataSet()

    End Sub


    ''' <summary>
    ''' Mirror of the next-date link: minus one day in week view or one month otherwise, followed by
    ''' a full reload.
    ''' </summary>
    Private Sub LinkLabelPreviousDate1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkLabelPreviousDate1.Click

        If RadioButtonWeek.Checked Then
            ' 前日
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Day, -1, CDate(LinkLabelDate.Text)))
        Else
            ' 前月
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Month, -1, CDate(LinkLabelDate.Text)))
        End If

        ' データ取得実行
        mSubMainStartDataSet()

    End Sub

    ''' <summary>
    ''' The second link pair takes bigger steps: seven days in week view, one year in month view.
    ''' </summary>
    Private Sub LinkLabelNextDate2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkLabelNextDate2.Click

        If RadioButtonWeek.Checked Then
            ' 翌週
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Day, 7, CDate(LinkLabelDate.Text)))
        Else
            ' 翌年
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Year, 1, CDate(LinkLabelDate.Text)))
        End If

        ' データ取得実行
        mSubMainStartDataSet()

    End Sub


    ''' <summary>
    ''' Mirror of LinkLabelNextDate2_Click with negative steps.
    ''' </summary>
    Private Sub LinkLabelPreviousDate2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LinkLabelPreviousDate2.Click

        If RadioButtonWeek.Checked Then
            ' 前週
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Day, -7, CDate(LinkLabelDate.Text)))
        Else
            ' 前年
            LinkLabelDate.Text = gstrFncFormatDate8(DateAdd(DateInterval.Year, -1, CDate(LinkLabelDate.Text)))
        End If

        ' データ取得実行
        mSubMainStartDataSet()

    End Sub


End Class
