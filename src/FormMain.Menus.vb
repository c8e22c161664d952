' Handles the main form's menus, toolbar buttons and summary-table grid. The master dialogs are
' opened modally; after each one closes, its result is read from a shared global status, and only
' a 0 status re-initialises the form and rebuilds the data. Deleting rows from the input grid or
' the move grid runs in two passes: first each stored record is fetched and its amounts are passed
' to mSubTableCalculate with the sign flipped, then the bound DataRows are deleted.
' Double-clicking a summary row moves focus to the input or move tab and sets default accounts,
' using the flags shared with the default-insert routines. The file also handles backup and
' restore, formats and paints the table, and saves window and column layout.
Option Strict Off
Option Explicit On

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the Account menu item and toolbar button. The dialog is disposed before its result
    ''' is checked; this works because the result lives in the global gtypCommonFormMstAccount
    ''' rather than on the form. mSubFromInitialize must run before mSubMainStartDataSet so that the
    ''' data is rebuilt on the re-initialised form.
    ''' </summary>
    Private Sub ToolStripMenuItemAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAccount.Click, ToolStripButtonAccount.Click

        Dim objFormMstAccount As FormMstAccount = New FormMstAccount()

        ' フォームを開く
        objFormMstAccount.ShowDialog()
        objFormMstAccount.Dispose()

        ' Only a Status of 0 re-initialises the form; any other value leaves the main form exactly
        ' as it was before the dialog opened.
        If gtypCommonFormMstAccount.Status = 0 Then
        Else
            Exit Sub
        End If

        ' INITIALIZE
        mSubFromInitialize()

        ' マスタ確定イベント
        mSubMainStartDataSet()

    End Sub
    ''' <summary>
    ''' Switching between the week and month views only rebuilds the data through
    ''' mSubMainStartDataSet; mSubFromInitialize is not called.
    ''' </summary>
    Private Sub RadioButtonWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonWeek.Click

        mSubMainStartDataSet()

    End Sub
    Private Sub RadioButtonMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonMonth.Click

        mSubMainStartDataSet()

    End Sub
    ''' <summary>
    ''' Follows the same open, dispose, check-global-Status, re-initialise sequence as the account
    ''' handler, using gtypCommonFormMstItem.
    ''' </summary>
    Private Sub ToolStripMenuItemItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemItem.Click, ToolStripButtonItem.Click

        Dim objFormMstItem As FormMstItem = New FormMstItem()

        ' フォームを開く
        objFormMstItem.ShowDialog()
        objFormMstItem.Dispose()
        objFormMstItem = Nothing

        If gtypCommonFormMstItem.Status = 0 Then
        Else
            Exit Sub
        End If


        ' INITIALIZE
        mSubFromInitialize()

        ' マスタ確定イベント
        mSubMainStartDataSet()

    End Sub
    ''' <summary>
    ''' Follows the same sequence as the other master dialogs; only a 0 in
    ''' gtypCommonFormMstGoods.Status triggers the rebuild.
    ''' </summary>
    Private Sub ToolStripMenuItemGoods_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemGoods.Click, ToolStripButtonGoods.Click

        Dim objFormMstGoods As FormMstGoods = New FormMstGoods()

        ' フォームを開く
        objFormMstGoods.ShowDialog()
        objFormMstGoods.Dispose()
        objFormMstGoods = Nothing

        If gtypCommonFormMstGoods.Status = 0 Then
        Else
            Exit Sub
        End If


        ' INITIALIZE
        mSubFromInitialize()

        ' マスタ確定イベント
        mSubMainStartDataSet()

    End Sub
    ''' <summary>
    ''' Follows the same sequence as the other master dialogs, driven by
    ''' gtypCommonFormMstShop.Status.
    ''' </summary>
    Private Sub ToolStripMenuItemShop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemShop.Click, ToolStripButtonShop.Click

        Dim objFormMstShop As FormMstShop = New FormMstShop()

        ' フォームを開く
        objFormMstShop.ShowDialog()
        objFormMstShop.Dispose()
        objFormMstShop = Nothing

        If gtypCommonFormMstShop.Status = 0 Then
        Else
            Exit Sub
        End If

        ' INITIALIZE
        mSubFromInitialize()

        ' マスタ確定イベント
        mSubMainStartDataSet()

    End Sub
    ''' <summary>
    ''' Deletes the selected input rows. Pass one checks each row and reverses its totals; pass two
    ''' deletes the bound DataRows. Nothing happens when no row is selected or the user answers No
    ''' to Q101.
    ''' </summary>
    Private Sub ToolStripMenuItemInputDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInputDelete.Click

        Dim typParameter As New TypeC_FormMain_ToolStripMenuItemInputDelete_Click

        ' 初期化
        Dim alWkList As New ArrayList()

        ' DataGridView列選択チェック
        If DataGridViewInput.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' 質問
        If gobjFncMessage("Q101", "", "", "") = DialogResult.No Then
            Exit Sub
        End If

        ' DataGridViewInput削除（一覧から削除予定）
        For ii As Integer = 0 To DataGridViewInput.SelectedRows.Count - 1
            ' Column 0 holds the record ID. A 0 ID means the row has no stored record, so there
            ' are no totals to reverse. The grid's last row is the new-row placeholder and is
            ' skipped.
            If DataGridViewInput.Rows(DataGridViewInput.SelectedRows(ii).Index).Cells(0).Value = 0 Then
                If DataGridViewInput.SelectedRows(ii).Index = DataGridViewInput.Rows.Count - 1 Then
                Else
                    ' 削除IDが０であればテーブルに追加ならOK
                    alWkList.Add(DataGridViewInput.SelectedRows(ii).Index)
                    DataGridViewInput.SelectedRows(ii).Tag = "DELETE"
                End If
            Else
                ' Table（FromAccount=Table.AccountId（FromとToは同じFromAccountの内容））
                typParameter = Control_FormMain_ToolStripMenuItemInputDelete_Click(DataGridViewInput.Rows(DataGridViewInput.SelectedRows(ii).Index).Cells(0).Value)
                If typParameter.Status = 0 Then
                    alWkList.Add(DataGridViewInput.SelectedRows(ii).Index)
                    DataGridViewInput.SelectedRows(ii).Tag = "DELETE"
                Else
                    ' Exiting here skips the second loop, so no grid row is deleted. Rows handled
                    ' earlier in this loop have already had their amounts passed to
                    ' mSubTableCalculate.
                    gobjFncMessage("E902", "Control_FormMain_ToolStripMenuItemInputDelete_Click", "", "")
                    Exit Sub
                End If


                ' From Table計算
                mSubTableCalculate(typParameter.FromAccount _
                                    , typParameter.FromDate _
                                    , typParameter.FromItem1 _
                                    , typParameter.FromItem2 _
                                    , typParameter.FromAmount * -1)
                ' A From_FromId of 0 means no linked record exists. Any other value means a linked
                ' record also exists, and both its From side and its To side are reversed the same
                ' way.
                If typParameter.From_FromId = 0 Then
                Else
                    ' From Table計算
                    mSubTableCalculate(typParameter.From_FromAccount _
                                        , typParameter.From_FromDate _
                                        , typParameter.From_FromItem1 _
                                        , typParameter.From_FromItem2 _
                                        , typParameter.From_FromAmount * -1)
                    ' To Table計算
                    mSubTableCalculate(typParameter.From_ToAccount _
                                        , typParameter.From_ToDate _
                                        , typParameter.From_ToItem1 _
                                        , typParameter.From_ToItem2 _
                                        , typParameter.From_ToAmount * -1)
                End If

            End If
        Next

        ' DataGridViewInput削除（一覧から削除）
        For Each oRow As DataGridViewRow In DataGridViewInput.SelectedRows

            ' The new-row placeholder at the end has no stored data and is never deleted.
            If oRow.Index = DataGridViewInput.Rows.Count - 1 Then
            Else
                ' 行はデータソースの表から消す（Mono は連結した DataGridView の Rows.Remove で表の行を消さない）
                CType(oRow.DataBoundItem, DataRowView).Row.Delete()
            End If

        Next

    End Sub
    ''' <summary>
    ''' Deletes the selected move rows using the same two passes as the input delete. It first
    ''' refuses the whole operation if any selected row is flagged in column 7.
    ''' </summary>
    Private Sub ToolStripMenuItemInputMoveDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInputMoveDelete.Click

        Dim typParameter As New TypeC_FormMain_ToolStripMenuItemInputMoveDelete_Click

        ' 初期化
        Dim alWkList As New ArrayList()

        ' DataGridView列選択チェック
        If DataGridViewInputMove.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' 摘要登録チェック
        For ii As Integer = 0 To DataGridViewInputMove.SelectedRows.Count - 1
            ' The DBNull test must come first: under late binding, comparing DBNull with 1 raises
            ' an error instead of returning False. A DBNull flag is treated as not flagged.
            If IsDBNull(DataGridViewInputMove.Rows(DataGridViewInputMove.SelectedRows(ii).Index).Cells(7).Value) Then
            Else
                If DataGridViewInputMove.Rows(DataGridViewInputMove.SelectedRows(ii).Index).Cells(7).Value = 1 Then
                    ' 摘要登録されておりメッセージ
                    gobjFncMessage("W112", "", "", "")
                    ' W112 is shown before the Q101 question, so a single flagged row stops the
                    ' deletion before any totals change.
                    Exit Sub
                End If
            End If
        Next

        ' 質問
        If gobjFncMessage("Q101", "", "", "") = DialogResult.No Then
            Exit Sub
        End If

        ' DataGridViewInput削除（一覧から削除予定）
        For ii As Integer = 0 To DataGridViewInputMove.SelectedRows.Count - 1
            ' In this grid the record ID is in column 6; as in the input grid, 0 marks an unsaved
            ' row.
            If DataGridViewInputMove.Rows(DataGridViewInputMove.SelectedRows(ii).Index).Cells(6).Value = 0 Then
                If DataGridViewInputMove.SelectedRows(ii).Index = DataGridViewInputMove.Rows.Count - 1 Then
                Else
                    ' 削除IDが０であればテーブルに追加ならOK
                    alWkList.Add(DataGridViewInputMove.SelectedRows(ii).Index)
                End If
            Else
                ' Table（FromAccount=Table.AccountId（FromとToは同じFromAccountの内容））
                typParameter = Control_FormMain_ToolStripMenuItemInputMoveDelete_Click(DataGridViewInputMove.Rows(DataGridViewInputMove.SelectedRows(ii).Index).Cells(6).Value)
                If typParameter.Status = 0 Then
                    alWkList.Add(DataGridViewInputMove.SelectedRows(ii).Index)
                Else
                    ' As in the input delete, an exit here skips the deletion pass even though
                    ' earlier rows' amounts have already been reversed.
                    gobjFncMessage("E902", "Control_FormMain_ToolStripMenuItemInputMoveDelete_Click", "", "")
                    Exit Sub
                End If

                ' From Table計算
                mSubTableCalculate(typParameter.From_FromAccount _
                                    , typParameter.From_FromDate _
                                    , typParameter.From_FromItem1 _
                                    , typParameter.From_FromItem2 _
                                    , typParameter.From_FromAmount * -1)
                ' To Table計算
                mSubTableCalculate(typParameter.From_ToAccount _
                                    , typParameter.From_ToDate _
                                    , typParameter.From_ToItem1 _
                                    , typParameter.From_ToItem2 _
                                    , typParameter.From_ToAmount * -1)

            End If
        Next

        ' DataGridViewInput削除（一覧から削除）
        For Each oRow As DataGridViewRow In DataGridViewInputMove.SelectedRows

            ' The placeholder row is excluded here too, so only rows that came from the data
            ' source are deleted.
            If oRow.Index = DataGridViewInputMove.Rows.Count - 1 Then
            Else
                ' 行はデータソースの表から消す（Mono は連結した DataGridView の Rows.Remove で表の行を消さない）
                CType(oRow.DataBoundItem, DataRowView).Row.Delete()
            End If

        Next

    End Sub
    ''' <summary>
    ''' Follows the same modal-dialog pattern as the masters; a 0 in gtypCommonFormOption.Status
    ''' re-initialises and rebuilds the form.
    ''' </summary>
    Private Sub ToolStripMenuItemOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOption.Click, ToolStripButtonOption.Click

        Dim objFormOption As FormOption = New FormOption()

        ' フォームを開く
        objFormOption.ShowDialog()
        objFormOption.Dispose()
        objFormOption = Nothing

        If gtypCommonFormOption.Status = 0 Then
        Else
            Exit Sub
        End If


        ' INITIALIZE
        mSubFromInitialize()

        ' マスタ確定イベント
        mSubMainStartDataSet()

    End Sub
    ''' <summary>
    ''' Routes a double-click on a summary row to an input tab. The two mboom flags are False while
    ''' DataGridViewTable_CellClick runs and True afterwards; then both default-insert routines are
    ''' called once directly. mbooSubDefaultInsert_DoubleInsertFlag is False while focus moves and
    ''' is True again on both exits after the header check.
    ''' </summary>
    Private Sub DataGridViewTable_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewTable.CellDoubleClick


        Dim wkBalanceKbn As Object

        ' A RowIndex of -1 is the column header. The handler leaves here before any flag is
        ' touched.
        If e.RowIndex < 0 Then
            Exit Sub
        End If


        ' 金額挿入フラグ
        mboomSubDefaultInsert_Input_Events = False
        mboomSubDefaultInsert_InputMove_Events = False

        DataGridViewTable_CellClick(sender, e)

        ' 金額挿入フラグ
        mboomSubDefaultInsert_Input_Events = True
        mboomSubDefaultInsert_InputMove_Events = True


        ' 金額挿入
        mSubDefaultInsert_Input()

        ' 金額移動挿入
        mSubDefaultInsert_InputMove()

        ' ダブルクリックフラグ>消込み
        mbooSubDefaultInsert_DoubleInsertFlag = False

        ' The value is an Object and is compared late-bound. A value equal to
        ' mC_TableWeek_Col_Budget or 50 leads to the input tab; 20 or 60 leads to the move tab;
        ' any other value changes no focus.
        wkBalanceKbn = marrTableBalanceKbn(e.RowIndex)
        If wkBalanceKbn = mC_TableWeek_Col_Budget OrElse wkBalanceKbn = 50 Then
            ' タブコントロール＞収入支出タブ選択
            Me.TabControlInput.SelectedIndex = 0
            ' 収入支出データグリッドビュー
            Me.DataGridViewInput.Focus()
            ' セルデフォルト選択
            Me.DataGridViewInput.ClearSelection()
            ' Every target cell is in the grid's last row, where a new entry is typed. A row with
            ' DataKbn 1 puts the cursor in column 3; any other row uses the column chosen by
            ' SelectItem2Action.
            If marrTableDataKbn(e.RowIndex) = 1 Then
                ' 項目２選択
                Me.DataGridViewInput(3, Me.DataGridViewInput.RowCount - 1).Selected = True
                ' フォーカス設定
                Me.DataGridViewInput.CurrentCell = Me.DataGridViewInput(3, Me.DataGridViewInput.RowCount - 1)

            Else
                ' Setting 1 selects column 4, setting 2 selects column 5, and any other value
                ' falls back to column 4.
                Select Case gtypCommonSetting.SelectItem2Action
                    Case 1
                        ' 品物選択
                        Me.DataGridViewInput(4, Me.DataGridViewInput.RowCount - 1).Selected = True
                        ' フォーカス設定
                        Me.DataGridViewInput.CurrentCell = Me.DataGridViewInput(4, Me.DataGridViewInput.RowCount - 1)
                    Case 2
                        ' 種類選択
                        Me.DataGridViewInput(5, Me.DataGridViewInput.RowCount - 1).Selected = True
                        ' フォーカス設定
                        Me.DataGridViewInput.CurrentCell = Me.DataGridViewInput(5, Me.DataGridViewInput.RowCount - 1)
                    Case Else
                        ' 項目２選択
                        Me.DataGridViewInput(4, Me.DataGridViewInput.RowCount - 1).Selected = True
                        ' フォーカス設定
                        Me.DataGridViewInput.CurrentCell = Me.DataGridViewInput(4, Me.DataGridViewInput.RowCount - 1)

                End Select


            End If

        ElseIf wkBalanceKbn = 20 OrElse wkBalanceKbn = 60 Then
            ' タブコントロール＞収入支出移動タブ選択
            Me.TabControlInput.SelectedIndex = 1
            ' 残高無し
            If marrTableAccountId(e.RowIndex) = 0 Then
                ' A 0 account ID means the summary row has no account. Both default accounts
                ' become the configured DefaultAccount, and the cursor starts in column 1 of the
                ' move grid's last row.
                Me.mintDefaultAccountFrom = gtypCommonSetting.DefaultAccount
                Me.mintDefaultAccountTo = gtypCommonSetting.DefaultAccount
                ' 収入支出移動データグリッドビュー
                Me.DataGridViewInputMove.Focus()
                ' セルデフォルト選択
                Me.DataGridViewInputMove.ClearSelection()
                ' フォーカス設定
                Me.DataGridViewInputMove.CurrentCell = Me.DataGridViewInputMove(1, Me.DataGridViewInputMove.RowCount - 1)

            ElseIf gintFncSelectComboBoxKey(Me.ComboBoxAccount, mobjTableAccount) = 0 Then
                ' A 0 from gintFncSelectComboBoxKey on ComboBoxAccount leaves DefaultAccount as
                ' the other side. BalanceKbn 20 puts the row's account on the From side; 60 puts
                ' it on the To side.
                If marrTableBalanceKbn(e.RowIndex) = 20 Then
                    ' 預入？
                    Me.mintDefaultAccountFrom = marrTableAccountId(e.RowIndex)
                    Me.mintDefaultAccountTo = gtypCommonSetting.DefaultAccount
                Else
                    ' 引出？
                    Me.mintDefaultAccountFrom = gtypCommonSetting.DefaultAccount
                    Me.mintDefaultAccountTo = marrTableAccountId(e.RowIndex)
                End If

                ' 収入支出移動データグリッドビュー
                Me.DataGridViewInputMove.Focus()
                ' セルデフォルト選択
                Me.DataGridViewInputMove.ClearSelection()
                ' フォーカス設定
                Me.DataGridViewInputMove.CurrentCell = Me.DataGridViewInputMove(3, Me.DataGridViewInputMove.RowCount - 1)
            Else

                ' Here the combo box's account becomes the other side. For example, with row
                ' account 5, combo account 3 and BalanceKbn 20, From is 5 and To is 3; with
                ' BalanceKbn 60, From is 3 and To is 5.
                If marrTableBalanceKbn(e.RowIndex) = 20 Then
                    ' 預入？
                    Me.mintDefaultAccountFrom = marrTableAccountId(e.RowIndex)
                    Me.mintDefaultAccountTo = gintFncSelectComboBoxKey(Me.ComboBoxAccount, mobjTableAccount)
                Else
                    ' 引出？
                    Me.mintDefaultAccountFrom = gintFncSelectComboBoxKey(Me.ComboBoxAccount, mobjTableAccount)
                    Me.mintDefaultAccountTo = marrTableAccountId(e.RowIndex)
                End If

                ' 収入支出移動データグリッドビュー
                Me.DataGridViewInputMove.Focus()
                ' セルデフォルト選択
                Me.DataGridViewInputMove.ClearSelection()
                ' フォーカス設定
                Me.DataGridViewInputMove.CurrentCell = Me.DataGridViewInputMove(3, Me.DataGridViewInputMove.RowCount - 1)
            End If

        Else
            ' 品目ならダブルクリック挿入対象外
            ' ダブルクリックフラグ>挿入
            mbooSubDefaultInsert_DoubleInsertFlag = True
            ' Rows whose BalanceKbn matches no branch change no tab or focus, but the double-click
            ' flag is still set back to True.
            Exit Sub
        End If

        ' ダブルクリックフラグ>挿入
        mbooSubDefaultInsert_DoubleInsertFlag = True


    End Sub
    ''' <summary>
    ''' Skips empty cells and the first column. Any other numeric value is converted to Decimal so
    ''' that negative amounts are drawn in the configured ColorMinus and all others in the normal
    ''' window text colour.
    ''' </summary>
    Private Sub DataGridViewTable_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewTable.CellFormatting

        If e.Value Is Nothing Then
            Exit Sub
        End If

        ' 最初の列は対象外
        If e.ColumnIndex = 0 Then
            Exit Sub
        End If

        ' IsNumeric also accepts strings outside Decimal's range. For example, "1E+30" passes this
        ' test, but CDec overflows on it, so the Catch shows 0 instead.
        If IsNumeric(e.Value) Then
            Try
                e.Value = CDec(e.Value)
                ' Relies on late binding: e.Value is an Object that now holds a Decimal.
                If e.Value < 0 Then
                    e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus
                Else
                    e.CellStyle.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                End If
            Catch ex As Exception
                ' CELL初期化は空白
                e.Value = 0D
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Replaces the default background of the row headers (ColumnIndex -1) and the column header
    ''' (RowIndex -1) with a diagonal gradient. Data cells keep their normal painting.
    ''' </summary>
    Private Sub DataGridViewTable_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewTable.CellPainting

        ' データ行ではない場合
        ' SelectionFormattingイベントを処理する
        Dim selectionFormatting As Boolean = _
            ((e.PaintParts And DataGridViewPaintParts.SelectionBackground) = DataGridViewPaintParts.SelectionBackground) _
                AndAlso _
            ((e.State And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected)

        ' 最初ヘッダー図形自動設定
        ' ヘッダーの場合グラデーションにする
        If e.ColumnIndex = -1 Or (e.RowIndex = -1 AndAlso (e.PaintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background) Then

            Dim back, fore As Color
            ' A selected header cell shades from its SelectionBackColor to black; any other header
            ' cell shades from Gainsboro to WhiteSmoke.
            If selectionFormatting Then
                back = e.CellStyle.SelectionBackColor
                fore = Color.Black
            Else
                back = Color.Gainsboro
                fore = Color.WhiteSmoke
            End If

            Using brush As New System.Drawing.Drawing2D.LinearGradientBrush(e.CellBounds, back, fore, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
                e.Graphics.FillRectangle(brush, e.CellBounds)
            End Using

            ' Removes the Background flag so that e.Paint draws the text, borders and other parts
            ' over the gradient without clearing it.
            Dim paintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background
            e.Paint(e.ClipBounds, paintParts)
            ' Setting Handled stops the grid from running its own painting, which would cover the
            ' gradient.
            e.Handled = True

        End If

    End Sub
    ''' <summary>
    ''' Suggests the name of the current database, an underscore, today's date as eight digits in
    ''' year-month-day order, and ".bak". The backup is written only after the user confirms the
    ''' save dialog.
    ''' </summary>
    Private Sub ToolStripMenuItemBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBackup.Click

        Dim typParameter As New TypeC_Common

        ' ダイアログ
        Me.SaveFileDialogMain.Title = "データのバックアップ"
        Me.SaveFileDialogMain.OverwritePrompt = True
        Me.SaveFileDialogMain.FileName = gstrCurrentDatabaseName & "_" & Format(Today, "yyyyMMdd") & ".bak"
        Me.SaveFileDialogMain.Filter = "すべてのファイル(*.*)|*.*|バックアップファイル(*.bak)|*.bak"
        ' FilterIndex counts from 1, so 2 selects the .bak filter, which is the second entry in
        ' the Filter string.
        Me.SaveFileDialogMain.FilterIndex = 2
        Me.SaveFileDialogMain.DefaultExt = "bak"

        If Me.SaveFileDialogMain.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Else
            Exit Sub
        End If

        ' バックアップ
        typParameter = Control_FormMain_Backup(SaveFileDialogMain.FileName)

        ' A nonzero Status shows E101 and skips the I101 success message.
        If typParameter.Status = 0 Then
        Else
            gobjFncMessage("E101", "", "", "")
            Exit Sub
        End If

        gobjFncMessage("I101", "", "", "")

    End Sub
    ''' <summary>
    ''' Restores the data from a chosen file after the Q102 confirmation. On success the form
    ''' reloads; on failure the application ends.
    ''' </summary>
    Private Sub ToolStripMenuItemRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRestore.Click

        Dim typParameter As New TypeC_Common

        If gobjFncMessage("Q102", "", "", "") = DialogResult.No Then
            Exit Sub
        End If

        ' ダイアログ
        Me.OpenFileDialogMain.Title = "データの復元"
        Me.OpenFileDialogMain.Filter = "すべてのファイル(*.*)|*.*|バックアップファイル(*.bak)|*.bak"
        Me.OpenFileDialogMain.FilterIndex = 2
        ' The dialog's result is not checked. Instead, if the name is empty or still the "*.bak"
        ' pattern, nothing was chosen; a cancelled dialog leaves that pattern in place.
        Me.OpenFileDialogMain.FileName = "*.bak"
        Me.OpenFileDialogMain.ShowDialog()

        If Me.OpenFileDialogMain.FileName <> "" And Me.OpenFileDialogMain.FileName <> "*.bak" Then
        Else
            Exit Sub
        End If


        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' 復元
        typParameter = Control_FormMain_Restore(Me.OpenFileDialogMain.FileName)

        ' A failed restore does not return to the form: E102 is shown, gSubEnd runs, and End stops
        ' the process at once.
        If typParameter.Status = 0 Then
        Else
            Me.Cursor = System.Windows.Forms.Cursors.Default
            gobjFncMessage("E102", "", "", "")
            gSubEnd()
            End
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        gobjFncMessage("I102", "", "", "")

        ' 再起動
        Me.FormMain_Load(sender, e)

    End Sub
    Private Sub ToolStripMenuItemEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEnd.Click

        ' gSubEnd must run first, because the End statement stops the process at once without the
        ' usual form closing events.
        gSubEnd()
        End

    End Sub
    ''' <summary>
    ''' Shows the version dialog modally and disposes it when it closes; no status is read
    ''' afterwards.
    ''' </summary>
    Private Sub ToolStripMenuItemVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemVersion.Click

        Dim objFormVersion As New FormVersion()

        ' フォームを開く
        objFormVersion.ShowDialog()
        objFormVersion.Dispose()
        objFormVersion = Nothing

    End Sub
    ''' <summary>
    ''' Collects the window's state and bounds, the splitter position and orientation, and the
    ''' column widths of all three grids, then sends them to Control_FormMain_FormPosition_Save.
    ''' Input-grid widths are taken from columns 1 to 9 and move-grid widths from columns 0 to 5.
    ''' </summary>
    Private Sub mSubFormPositionSave(ByVal BaseForm As Form)

        Dim typParameter As New TypeC_Common
        Dim typFormPosition_Save As New TypeC_FormMain_FormPosition_Save


        typFormPosition_Save.FormName = BaseForm.Name
        typFormPosition_Save.WindowState = BaseForm.WindowState
        typFormPosition_Save.Left = BaseForm.Left
        typFormPosition_Save.Top = BaseForm.Top
        typFormPosition_Save.Width = BaseForm.Width
        typFormPosition_Save.Height = BaseForm.Height

        typFormPosition_Save.SplitterDistance = Me.SplitContainerInputDetail.SplitterDistance
        ' Orientation is stored as a number: 0 for Horizontal and 1 for Vertical.
        If Me.SplitContainerInputDetail.Orientation = Orientation.Horizontal Then
            typFormPosition_Save.InputOrientation = 0
        Else
            typFormPosition_Save.InputOrientation = 1
        End If

        typFormPosition_Save.ColumWidthInputCalendar = Me.DataGridViewInput.Columns(1).Width
        typFormPosition_Save.ColumWidthInputItem1 = Me.DataGridViewInput.Columns(2).Width
        typFormPosition_Save.ColumWidthInputItem2 = Me.DataGridViewInput.Columns(3).Width
        typFormPosition_Save.ColumWidthInputGoods = Me.DataGridViewInput.Columns(4).Width
        typFormPosition_Save.ColumWidthInputAmount = Me.DataGridViewInput.Columns(5).Width
        typFormPosition_Save.ColumWidthInputShop = Me.DataGridViewInput.Columns(6).Width
        typFormPosition_Save.ColumWidthInputAccount = Me.DataGridViewInput.Columns(7).Width
        typFormPosition_Save.ColumWidthInputComment = Me.DataGridViewInput.Columns(8).Width
        typFormPosition_Save.ColumWidthInputDebitDate = Me.DataGridViewInput.Columns(9).Width

        typFormPosition_Save.ColumWidthMoveCalendar = Me.DataGridViewInputMove.Columns(0).Width
        typFormPosition_Save.ColumWidthMoveAccountFrom = Me.DataGridViewInputMove.Columns(1).Width
        typFormPosition_Save.ColumWidthMoveAccountTo = Me.DataGridViewInputMove.Columns(2).Width
        typFormPosition_Save.ColumWidthMoveAmountFrom = Me.DataGridViewInputMove.Columns(3).Width
        typFormPosition_Save.ColumWidthMoveAmountTo = Me.DataGridViewInputMove.Columns(4).Width
        typFormPosition_Save.ColumWidthMoveComment = Me.DataGridViewInputMove.Columns(5).Width

        ' With no table columns, the stored width fields are saved unchanged. Otherwise only the
        ' layout now shown refreshes its fields from the grid.
        If DataGridViewTable.Columns.Count = 0 Then

        Else
            ' More than 11 columns is read as the month layout, with the item column followed by
            ' twelve month columns. The week layout uses the item column, seven day columns, the
            ' week and month sums at columns 8 and 9, and the budget column.
            If DataGridViewTable.Columns.Count > 11 Then
                ' 月別
                mintColumnWidth_TableMonthItem = DataGridViewTable.Columns(0).Width
                mintColumnWidth_TableMonthM(0) = DataGridViewTable.Columns(1).Width
                mintColumnWidth_TableMonthM(1) = DataGridViewTable.Columns(2).Width
                mintColumnWidth_TableMonthM(2) = DataGridViewTable.Columns(3).Width
                mintColumnWidth_TableMonthM(3) = DataGridViewTable.Columns(4).Width
                mintColumnWidth_TableMonthM(4) = DataGridViewTable.Columns(5).Width
                mintColumnWidth_TableMonthM(5) = DataGridViewTable.Columns(6).Width
                mintColumnWidth_TableMonthM(6) = DataGridViewTable.Columns(7).Width
                mintColumnWidth_TableMonthM(7) = DataGridViewTable.Columns(8).Width
                mintColumnWidth_TableMonthM(8) = DataGridViewTable.Columns(9).Width
                mintColumnWidth_TableMonthM(9) = DataGridViewTable.Columns(10).Width
                mintColumnWidth_TableMonthM(10) = DataGridViewTable.Columns(11).Width
                mintColumnWidth_TableMonthM(11) = DataGridViewTable.Columns(12).Width

                mintColumnWidth_TableMonthYearSum = DataGridViewTable.Columns(mC_TableMonth_Col_Total).Width
                mintColumnWidth_TableMonthBudget = DataGridViewTable.Columns(mC_TableMonth_Col_Budget).Width

            Else
                ' 週別
                mintColumnWidth_TableWeekItem = DataGridViewTable.Columns(0).Width
                mintColumnWidth_TableWeekD(0) = DataGridViewTable.Columns(1).Width
                mintColumnWidth_TableWeekD(1) = DataGridViewTable.Columns(2).Width
                mintColumnWidth_TableWeekD(2) = DataGridViewTable.Columns(3).Width
                mintColumnWidth_TableWeekD(3) = DataGridViewTable.Columns(4).Width
                mintColumnWidth_TableWeekD(4) = DataGridViewTable.Columns(5).Width
                mintColumnWidth_TableWeekD(5) = DataGridViewTable.Columns(6).Width
                mintColumnWidth_TableWeekD(6) = DataGridViewTable.Columns(7).Width
                mintColumnWidth_TableWeekWeekSum = DataGridViewTable.Columns(8).Width
                mintColumnWidth_TableWeekMonthSum = DataGridViewTable.Columns(9).Width
                mintColumnWidth_TableWeekBudget = DataGridViewTable.Columns(mC_TableWeek_Col_Budget).Width

            End If

        End If
        ' Widths for both layouts are always saved. The layout not now shown keeps the values held
        ' in its fields since it was last read.
        typFormPosition_Save.ColumWidthTableWeekItem = mintColumnWidth_TableWeekItem
        typFormPosition_Save.ColumWidthTableWeekD1 = mintColumnWidth_TableWeekD(0)
        typFormPosition_Save.ColumWidthTableWeekD2 = mintColumnWidth_TableWeekD(1)
        typFormPosition_Save.ColumWidthTableWeekD3 = mintColumnWidth_TableWeekD(2)
        typFormPosition_Save.ColumWidthTableWeekD4 = mintColumnWidth_TableWeekD(3)
        typFormPosition_Save.ColumWidthTableWeekD5 = mintColumnWidth_TableWeekD(4)
        typFormPosition_Save.ColumWidthTableWeekD6 = mintColumnWidth_TableWeekD(5)
        typFormPosition_Save.ColumWidthTableWeekD7 = mintColumnWidth_TableWeekD(6)
        typFormPosition_Save.ColumWidthTableWeekWeekSum = mintColumnWidth_TableWeekWeekSum
        typFormPosition_Save.ColumWidthTableWeekMonthSum = mintColumnWidth_TableWeekMonthSum
        typFormPosition_Save.ColumWidthTableWeekBudget = mintColumnWidth_TableWeekBudget

        typFormPosition_Save.ColumWidthTableMonthItem = mintColumnWidth_TableMonthItem
        typFormPosition_Save.ColumWidthTableMonthM1 = mintColumnWidth_TableMonthM(0)
        typFormPosition_Save.ColumWidthTableMonthM2 = mintColumnWidth_TableMonthM(1)
        typFormPosition_Save.ColumWidthTableMonthM3 = mintColumnWidth_TableMonthM(2)
        typFormPosition_Save.ColumWidthTableMonthM4 = mintColumnWidth_TableMonthM(3)
        typFormPosition_Save.ColumWidthTableMonthM5 = mintColumnWidth_TableMonthM(4)
        typFormPosition_Save.ColumWidthTableMonthM6 = mintColumnWidth_TableMonthM(5)
        typFormPosition_Save.ColumWidthTableMonthM7 = mintColumnWidth_TableMonthM(6)
        typFormPosition_Save.ColumWidthTableMonthM8 = mintColumnWidth_TableMonthM(7)
        typFormPosition_Save.ColumWidthTableMonthM9 = mintColumnWidth_TableMonthM(8)
        typFormPosition_Save.ColumWidthTableMonthM10 = mintColumnWidth_TableMonthM(9)
        typFormPosition_Save.ColumWidthTableMonthM11 = mintColumnWidth_TableMonthM(10)
        typFormPosition_Save.ColumWidthTableMonthM12 = mintColumnWidth_TableMonthM(11)
        typFormPosition_Save.ColumWidthTableMonthYearSum = mintColumnWidth_TableMonthYearSum
        typFormPosition_Save.ColumWidthTableMonthBudget = mintColumnWidth_TableMonthBudget
        ' The record is built only from the values gathered above.
        typParameter = Control_FormMain_FormPosition_Save(typFormPosition_Save)

    End Sub
End Class
