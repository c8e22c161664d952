''' <summary>
''' フォーム　為替レート設定
''' </summary>
Public Class FormRate

    '処理結果ステータス
    Public Enum EnumStatus
        ''' <summary>
        ''' Status values shared with the Control_FormRate_* calls and stored in
        ''' gtypCommonFormRate.Status. KOTEI means success, and FormClosed treats it as "closed with
        ''' OK". UPDATE_MIKAKUTEI is returned by Control_FormRate_Input when the row already exists.
        ''' SYORI_CHU is set while the form is open. CHUSHI is set by Cancel. ERR (9) is written
        ''' back when the OK processing fails, so it can be read after the form closes.
        ''' </summary>
        KOTEI = 0                                               '確定
        UPDATE_MIKAKUTEI = 1                                    '更新未確定（既に登録済み）
        SYORI_CHU = 2                                           '処理中
        CHUSHI = 3                                              '中止
        ERR = 9                                                 '異常
    End Enum

    ''' <summary>
    ''' Currency keys in the same order as ComboBoxCurrency.Items. The combo's SelectedIndex is used
    ''' as the index into this list and into mobjFirstRate, so all three lists must be filled and
    ''' cleared together.
    ''' </summary>
    Private mobjAssistCurrencyKey As New ArrayList         '通貨KEY
    ''' <summary>
    ''' Initial rate for each currency, indexed by the combo's SelectedIndex. It is replaced at
    ''' load, overwritten with the text box contents in TextBoxFirstRate_Leave, and passed with the
    ''' keys to Control_FormRate_OK when the form closes with OK.
    ''' </summary>
    Private mobjFirstRate As New ArrayList                 '初期レート

    ''' <summary>
    ''' Re-entrancy guard for CellValueChanged. It is set to False only while the handler writes the
    ''' hidden key cell, so that write does not trigger a second save.
    ''' </summary>
    Private mbooEvent_DataGridViewInput_CellValueChanged As Boolean = True '児童入力イベントを使用するならTRUE,使用しないならFALSE

    ''' <summary>
    ''' These three positions must match both the order in which mSubDataGridViewInputSet adds grid
    ''' columns and the order of the DataTable columns, because rows are added to the table
    ''' positionally.
    ''' </summary>
    Private Const mC_ColumnIndex_InputDateKey As Integer = 0       '値引き期間KEY カラム位置
    Private Const mC_ColumnIndex_InputDate As Integer = 1          '日付(KEY)カラム位置
    Private Const mC_ColumnIndex_InputRate As Integer = 2          'レート カラム位置

    ''***************************************************************************
    ''機能　:　フォームClosed
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.0.00
    '''****************************************************************************
    Private Sub FormRate_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The OK and Cancel buttons only set the status and close the form; the actual commit or
        ' rollback happens here. Any status other than KOTEI takes the cancel path. This includes
        ' SYORI_CHU, which remains set when the window is closed without a button or when loading
        ' fails.
        Dim typRtn As TypeC_Common = Nothing

        '今回の処理がOK | キャンセルで処理が異なる
        If gtypCommonFormRate.Status = EnumStatus.KOTEI Then

            'OKボタンの処理を行う
            typRtn = Control_FormRate_OK(mobjAssistCurrencyKey, mobjFirstRate)

            ' On failure, the status is changed to ERR so that the caller can tell after the form
            ' closes that the OK processing did not complete.
            If typRtn.Status = EnumStatus.KOTEI Then
                '正常終了
            Else
                gobjFncMessage("E902", "Control_FormRate_OK", "", "")
                gtypCommonFormRate.Status = EnumStatus.ERR
            End If
        Else
            'キャンセルボタンの処理
            typRtn = Control_FormRate_Cancel()
        End If

    End Sub

    ''***************************************************************************
    ''機能　:　フォームロード
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.0.00
    '''****************************************************************************
    Private Sub FormRate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The status is set to "in progress" before loading. If loading fails and Me.Close runs,
        ' FormClosed therefore sees a non-KOTEI status and runs the cancel processing.
        Dim typRtn As TypeC_FormRate_Load = Nothing

        '処理状態に使用中をセットする
        gtypCommonFormRate.Status = EnumStatus.SYORI_CHU

        typRtn = Control_FormRate_Load()

        If typRtn.Status = EnumStatus.KOTEI Then
            '正常終了
        Else
            gobjFncMessage("E901", "Control_FormRate_Load", "", "")
            Me.Close()
            Exit Sub
        End If

        '為替レートに表示する初期レートを設定する
        mobjFirstRate = typRtn.FirstRate

        'コントロールに必要な値をセットする
        mobjAssistCurrencyKey.Clear()
        ' The combo items and the key list are built in the same loop, so item i and key i always
        ' refer to the same currency.
        ComboBoxCurrency.Items.Clear()
        For i As Integer = 0 To typRtn.AssistCurrencyKey.Count - 1
            ComboBoxCurrency.Items.Add(typRtn.AssistCurrencyName(i))
            mobjAssistCurrencyKey.Add(typRtn.AssistCurrencyKey(i))
        Next


        'データグリッド設定部品養成
        mSubDataGridViewInputSet()

        'データグリッド設定データ設定処理
        mSubDataGridViewInputDataSet()

        'データグリッドに仮追加行を事前に保持させる
        mSubDefaultInsert_Input()

        '通貨選択に先頭の値を設定
        ComboBoxCurrency.SelectedIndex = 0

        '初期フォームカーソルを為替レートに設定する
        DataGridViewInput.CurrentCell = DataGridViewInput(1, DataGridViewInput.RowCount - 1)

    End Sub


    ''***************************************************************************
    ''機能　:　DataGridView構成部品生成処理
    ''返り　:　無し
    ''機能説明　:　DataGridView上で仮生成
    ''備考　:　
    ''更新履歴　:　2008/04/02　Ver1.01.00
    '''****************************************************************************
    Private Sub mSubDataGridViewInputSet()

        ' Builds an empty three-column grid bound to a new untyped DataTable. It must run before
        ' mSubDataGridViewInputDataSet and mSubDefaultInsert_Input, which both cast DataSource to
        ' DataTable.
        Dim objCellDateKey As New DataGridViewTextBoxColumn    '日付(KEY)
        Dim objCellDate As New CalendarColumn                  '日付
        Dim objCellRate As New DataGridViewTextBoxColumn       'レート
        Dim objDataTable As New DataTable("DataTable")         '表示データテーブル

        '既存データを消去する
        DataGridViewInput.DataSource = Nothing
        ' The DataSource is cleared first because a data-bound DataGridView does not allow
        ' Rows.Clear.
        DataGridViewInput.Rows.Clear()
        DataGridViewInput.Columns.Clear()

        DataGridViewInput.RowTemplate.Height = 21

        '日付(KEY)
        objCellDateKey.HeaderText = "日付(KEY)"
        ' DataPropertyName links each grid column to the DataTable column with the same name
        ' below. The hidden key column holds the stored date of a saved row, or an empty string
        ' for the placeholder row.
        objCellDateKey.DataPropertyName = "InputDateKey"         '日付(KEY)
        objCellDateKey.Visible = False '表示しない
        '　非表示列では無いが非表示なので後で数字は設定します
        DataGridViewInput.Columns.Add(objCellDateKey)

        '日付
        objCellDate.HeaderText = "日付"
        objCellDate.DataPropertyName = "InputDate"
        objCellDate.Width = 100
        objCellDate.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewInput.Columns.Add(objCellDate)

        'レート
        objCellRate.Name = "レート"
        objCellRate.DataPropertyName = "InputRate"
        objCellRate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Only the display is formatted here; CellFormatting applies the same format again after
        ' converting the value to Decimal.
        objCellRate.DefaultCellStyle.Format = "#,##0.00"
        objCellRate.Width = 75
        objCellRate.ValueType = GetType(System.Decimal)
        objCellRate.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewInput.Columns.Add(objCellRate)

        'テーブルにカラム追加
        objDataTable.Columns.Add("InputDateKey")
        ' These columns are added without a type, so they hold whatever values are passed to
        ' Rows.Add, such as the empty strings of the placeholder row.
        objDataTable.Columns.Add("InputDate")
        objDataTable.Columns.Add("InputRate")

        DataGridViewInput.DataSource = objDataTable

    End Sub


    ''***************************************************************************
    ''機能　:　DataGridView構成部品データ設定処理
    ''返り　:　無し
    ''機能説明　: 
    ''備考　:　
    ''更新履歴　:　2008/04/02　Ver1.01.00
    '''****************************************************************************
    Private Sub mSubDataGridViewInputDataSet()

        ' Reloads the grid for the currently selected currency and shows that currency's initial
        ' rate. The DataTable is cleared first, which also removes the placeholder row, so callers
        ' add it again afterwards.
        Dim objDataTable As DataTable                          '表示データテーブル
        Dim typRtn As TypeC_FormRate_InputDataSet = Nothing
        Dim i As Integer

        'DBから為替レート情報を取得
        CalendarColumnDefaultValue = Today
        ' During Load this runs before SelectedIndex is set to 0, so it uses whatever key
        ' gintFncSelectComboBoxKey returns for no selection. Setting SelectedIndex later raises
        ' SelectedIndexChanged, which reloads the data for the first currency.
        typRtn = Control_FormRate_InputDataSet(gintFncSelectComboBoxKey(ComboBoxCurrency, mobjAssistCurrencyKey))

        If typRtn.Status = EnumStatus.KOTEI Then
            '正常終了
        Else
            gobjFncMessage("E901", "Control_FormRate_InputDataSet", "", "")
            Me.Close()
            Exit Sub
        End If

        ' If no currency is selected, the initial rate text box keeps its previous text.
        If ComboBoxCurrency.SelectedIndex < 0 Then
            ''リスト無い場合は何もしない
        Else
            ' The stored initial rate is formatted according to the selected currency's key.
            TextBoxFirstRate.Text = gstrFncFormatCurrencyZero(CDec(mobjFirstRate.Item(ComboBoxCurrency.SelectedIndex)), CInt(mobjAssistCurrencyKey.Item(ComboBoxCurrency.SelectedIndex)))
        End If

        'データテーブルに値を入れなおす
        objDataTable = CType(DataGridViewInput.DataSource, DataTable)

        objDataTable.Clear()

        ' Filling starts at index 1, so the entry at index 0 of the returned lists is not added to
        ' the table. Each row gets the raw stored date as its key, the date formatted by
        ' gstrFncFormatDate8 for display, and the rate.
        For i = 1 To typRtn.InputID.Count - 1
            ' The hidden key column keeps the stored date. Each save writes the saved date back
            ' into it, so the key still identifies the stored record.
            objDataTable.Rows.Add(typRtn.InputDate.Item(i), gstrFncFormatDate8(CDate(typRtn.InputDate.Item(i))), typRtn.InputRate.Item(i))
        Next

    End Sub

    ''***************************************************************************
    ''機能　:　データグリッドの行選択イベント
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2008/04/02　Ver1.01.00
    '''****************************************************************************
    Private Sub DataGridViewInput_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridViewInput.CellBeginEdit

        ' Starting an edit on the last row appends a new placeholder row, so a blank row stays
        ' available below the row being edited.
        If e.RowIndex = DataGridViewInput.RowCount - 1 Then
            mSubDefaultInsert_Input()
        End If

    End Sub


    ''***************************************************************************
    ''機能　:　セル移動イベント
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:  2007/12/20　Ver1.00.00
    '''****************************************************************************
    Private Sub DataGridViewInput_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewInput.CellEnter

        '表示カラムの設定な時
        Select Case e.ColumnIndex - 1

            ' Subtracting 1 on both sides still matches the actual column indexes. The hidden key
            ' column (index 0) matches no case and leaves the IME mode unchanged.
            Case mC_ColumnIndex_InputDate - 1           '日付
                DataGridViewInput.ImeMode = Windows.Forms.ImeMode.Off

            Case mC_ColumnIndex_InputRate - 1           'レート
                DataGridViewInput.ImeMode = Windows.Forms.ImeMode.Off

        End Select

    End Sub

    ''***************************************************************************
    ''機能　:　セル書式設定
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.00.00
    '''****************************************************************************
    Private Sub DataGridViewInput_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewInput.CellFormatting

        ' Only the rate column is converted. Its value is turned into Decimal for display, and
        ' negative rates are drawn in the configured minus colour.
        If e.Value Is Nothing Then
            '値が入っていない時は処理を抜ける
            Exit Sub
        End If

        '保存対象カラムか？のチェック
        If e.ColumnIndex = mC_ColumnIndex_InputRate Then      'レート

            ' Non-numeric values, such as the empty string in the placeholder row, are displayed
            ' unchanged.
            If IsNumeric(e.Value) Then

                Try
                    '数値に変わるときエラーが発生すると入力無しと同値として扱う

                    e.Value = CDec(e.Value)

                    ' For example, a stored value of -1.5 is displayed as "-1.50" in
                    ' gtypCommonSetting.ColorMinus, while 120 is displayed as "120.00" in the
                    ' normal window text colour.
                    If e.Value < 0 Then
                        e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus
                    Else
                        e.CellStyle.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                    End If

                    e.CellStyle.Format = "#,##0.00"

                Catch ex As Exception

                    ' If the conversion fails, the cell shows 0; only the displayed value is
                    ' changed, not the stored one.
                    e.Value = CDec(0)

                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Paints row headers (column -1) and the column header row (row -1) with a diagonal gradient.
    ''' The selected row header fades from the selection colour to black; all other headers fade
    ''' from Gainsboro to WhiteSmoke.
    ''' </summary>
    Private Sub DataGridViewInput_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewInput.CellPainting

        If e.ColumnIndex = -1 Or (e.RowIndex = -1 AndAlso CBool(e.PaintParts And DataGridViewPaintParts.Background)) Then
            Dim bkgrndStartColor As Color
            Dim bkgrndendColor As Color

            If CBool((e.PaintParts And DataGridViewPaintParts.SelectionBackground)) AndAlso CBool((e.State And DataGridViewElementStates.Selected)) Then
                bkgrndStartColor = e.CellStyle.SelectionBackColor
                bkgrndendColor = Color.Black
            Else
                bkgrndStartColor = Color.Gainsboro
                bkgrndendColor = Color.WhiteSmoke
            End If

            Using backgrndBrush As New Drawing2D.LinearGradientBrush(e.CellBounds, bkgrndStartColor, bkgrndendColor, Drawing2D.LinearGradientMode.ForwardDiagonal)
                e.Graphics.FillRectangle(backgrndBrush, e.CellBounds)
            End Using

            ' The background is excluded here because it was just filled; text and borders are
            ' then drawn by the default painter on top of the gradient.
            Dim paintPatrs As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background

            e.Paint(e.ClipBounds, paintPatrs)

            ' Setting Handled prevents the grid from repainting the cell in the default style over
            ' the gradient.
            e.Handled = True
        End If


    End Sub

    Private Sub ComboBoxCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCurrency.SelectedIndexChanged

        ' Switching currency reloads that currency's rows and shows its initial rate. Because the
        ' reload clears the table, the placeholder row is appended again afterwards.
        mSubDataGridViewInputDataSet()
        mSubDefaultInsert_Input()

    End Sub

    ''***************************************************************************
    ''機能　:　仮追加処理
    ''返り　:　無し
    ''機能説明　:　DataGrid上で仮の入力行追加を行う
    ''備考　:　
    ''更新履歴　:　2008/04/02　Ver1.01.00
    '''****************************************************************************
    Private Sub mSubDefaultInsert_Input()

        ' Appends a placeholder row with an empty key, today's date formatted for display, and an
        ' empty rate. The empty key is what CellValueChanged treats as a new record and what the
        ' delete handler skips.
        Dim objTable As DataTable                 'データテーブル

        objTable = CType(DataGridViewInput.DataSource, DataTable)

        'データテーブルに値を追加する
        objTable.Rows.Add("", gstrFncFormatDate8(Today), "")

    End Sub

    ''***************************************************************************
    ''機能　:　入力値検証
    ''返り　:　無し
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.00.00
    '''****************************************************************************
    Private Sub DataGridViewInput_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridViewInput.CellValidating

        ' Only the rate column is checked here. Setting e.Cancel keeps focus in the cell until
        ' gbooFncCurrencyCheck accepts the text.
        Select Case e.ColumnIndex - 1
            Case mC_ColumnIndex_InputDate - 1    '日付
                'チェック処理は無し

            Case mC_ColumnIndex_InputRate - 1    'レート

                '金額チェック処理
                If gbooFncCurrencyCheck(e.FormattedValue) Then
                Else
                    ' The warning message is shown first; then the edit is cancelled so the
                    ' invalid text is not committed.
                    gobjFncMessage("W103", "", "", "")
                    e.Cancel = True
                End If

        End Select

    End Sub

    ''***************************************************************************
    ''機能　:　DataGridView上の中身を変更した時
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.00.00
    '''****************************************************************************
    Private Sub DataGridViewInput_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewInput.CellValueChanged

        ' Saves a row to storage as soon as it holds a valid date and a numeric rate. If a check
        ' fails, the reason is shown in the row's ErrorText and nothing is saved.
        Dim typPrm As TypeC_FormRate_Input = Nothing
        Dim typRtn As TypeC_Common = Nothing

        ' This is False only while this handler writes the key cell itself.
        If mbooEvent_DataGridViewInput_CellValueChanged = False Then Exit Sub

        ' The checks run in order: date present, date parseable, rate present, rate numeric. The
        ' first failure sets ErrorText and exits, so a row with a bad date shows only the date
        ' message.
        If Not IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDate).Value) Then

            '日付が入っている時
            If Not IsDate(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDate).Value) Then
                '日付ではなかった
                DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W133", "")
                ' The row is not saved while its date is invalid; the message stays until a later
                ' change passes all checks.
                Exit Sub
            End If

        Else

            '日付が入っていない時
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W133", "")
            ' W133 is used both for a missing date and for an unparseable date.
            Exit Sub

        End If

        '日付が入っていてレートが入っていない時
        If Not IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputRate).Value) Then

            '数値では無い時処理を抜ける
            If Not IsNumeric(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputRate).Value) Then
                ' W132 is used both for a missing rate and for a non-numeric rate.
                DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W132", "")
                Exit Sub
            End If

        Else
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W132", "")
            Exit Sub
        End If

        '入力内容都合良かった
        DataGridViewInput.Rows(e.RowIndex).ErrorText = ""

        '日付(KEY)空白の時は新規追加とする
        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDateKey).Value) Then
            ' A DBNull key or an empty key means the row has not been stored yet, so it is sent as
            ' a new record. Otherwise the stored date in the key is sent as KeyDate so the
            ' existing record can be located, even if the visible date has been edited.
            typPrm.NewAddFlag = True
        ElseIf DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDateKey).Value = "" Then
            typPrm.NewAddFlag = True
        Else
            typPrm.NewAddFlag = False
            typPrm.KeyDate = CDate(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDateKey).Value)
        End If

        ' The currency key comes from the combo's current selection through the parallel key list.
        typPrm.KeyCurrencyId = gintFncSelectComboBoxKey(ComboBoxCurrency, mobjAssistCurrencyKey)
        typPrm.InputDate = CDate(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDate).Value)
        typPrm.InputRate = CDec(DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputRate).Value)

        '実行
        typRtn = Control_FormRate_Input(typPrm)

        ' Example: the user types 105.5 in the placeholder row. Its key is "", so the row is added
        ' as new; on KOTEI the key becomes the entered date. If the user later changes the date,
        ' the save is sent with NewAddFlag False and KeyDate set to the previous date.
        If typRtn.Status = EnumStatus.KOTEI Then
            '正常終了
            mbooEvent_DataGridViewInput_CellValueChanged = False
            '日付(KEY)
            ' 保存した日付が次の変更・削除のキーになる
            DataGridViewInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDateKey).Value = typPrm.InputDate
            ' The event guard is restored right after the key write so that later user edits save
            ' normally.
            mbooEvent_DataGridViewInput_CellValueChanged = True

        ElseIf typRtn.Status = EnumStatus.UPDATE_MIKAKUTEI Then

            'データが重複していた(未確定管理者のみ)時
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W134", "")      'データがすでに存在します。

        Else
            ' For any other status the error is shown, the key is left unchanged, and the row's
            ' ErrorText stays cleared.
            gobjFncMessage("E902", "Control_FormRate_Input", "", "")

        End If


    End Sub

    ''***************************************************************************
    ''機能　:　OKボタン押下
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.00.00
    '''****************************************************************************
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        'プロパティのステータスにOKをセットしOKで閉じることをformClosedに伝える
        gtypCommonFormRate.Status = EnumStatus.KOTEI
        ' FormClosed performs the OK processing after this close.
        Me.Close()

    End Sub

    ''***************************************************************************
    ''機能　:　キャンセルボタン押下
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.00.00
    '''****************************************************************************
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        'プロパティのステータスに中止をセットしFormClosedに伝える
        gtypCommonFormRate.Status = EnumStatus.CHUSHI
        ' Setting CHUSHI makes FormClosed take the cancel path.
        Me.Close()

    End Sub

    ''***************************************************************************
    ''機能　:　初期レート入力ボックスからフォーカスが移った時
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2008/06/02　Ver1.03.00
    '''****************************************************************************
    Private Sub TextBoxFirstRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFirstRate.Leave

        ' The entered initial rate is checked and reformatted for the selected currency. The
        ' resulting text is then stored at the selected index so it is kept when the user switches
        ' currency, and it is sent with the other rates on OK.
        gSubCurrencyCheck(TextBoxFirstRate, True, gintFncSelectComboBoxKey(ComboBoxCurrency, mobjAssistCurrencyKey))

        If ComboBoxCurrency.SelectedIndex < 0 Then
            'リストが無い場合は何もしない
        Else
            ' The text is stored as a string; mSubDataGridViewInputDataSet converts it with CDec
            ' when the currency is shown again.
            mobjFirstRate.Item(ComboBoxCurrency.SelectedIndex) = TextBoxFirstRate.Text
        End If


    End Sub

    ''***************************************************************************
    ''機能　:　右クリックメニュー削除クリック
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2007/12/20　Ver1.00.00
    '''****************************************************************************
    Private Sub ToolStripMenuItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDelete.Click

        ' Storage records are deleted first, then the rows are removed from the grid. This only
        ' happens after the user confirms the Q101 prompt.
        Dim objRow As DataGridViewRow                 'データグリッビューの行情報
        Dim typRtn As TypeC_Common = Nothing

        '何も選択されていない時は処理を抜ける
        If DataGridViewInput.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        '削除を行っていいか問い合わせ
        If gobjFncMessage("Q101", "", "", "") = DialogResult.No Then Exit Sub

        ' Rows with an empty key have not been stored, so they are skipped.
        For i As Integer = 0 To DataGridViewInput.SelectedRows.Count - 1

            '仮入力行が選択されている時削除しない
            If DataGridViewInput.Rows(DataGridViewInput.SelectedRows.Item(i).Index).Cells(mC_ColumnIndex_InputDateKey).Value = "" Then
                Continue For
            End If

            ' The record is found by currency and by the stored date in the hidden key column.
            typRtn = Control_FormRate_ToolStripMenuItemDelete_Click(gintFncSelectComboBoxKey(ComboBoxCurrency, mobjAssistCurrencyKey), CDate(DataGridViewInput.Rows(DataGridViewInput.SelectedRows.Item(i).Index).Cells(mC_ColumnIndex_InputDateKey).Value))

            ' Processing stops at the first failure. Records already deleted in storage stay
            ' deleted, but the second loop is not reached, so no grid rows are removed.
            If typRtn.Status = EnumStatus.KOTEI Then
                '削除成功
            Else
                gobjFncMessage("E902", "Control_FormRate_ToolStripMenuItemDelete_Click", "", "")
                Exit Sub
            End If

        Next

        ' The last grid row is kept, so the bottom row stays available as the input row.
        For Each objRow In DataGridViewInput.SelectedRows

            '仮入力行が選択されている時削除しない
            If objRow.Index = DataGridViewInput.Rows.Count - 1 Then
                Continue For
            End If

            ' 行はデータテーブルから消す（Mono の Rows.Remove はバインドされた行を消さない）
            CType(objRow.DataBoundItem, DataRowView).Delete()

        Next


    End Sub

    ''***************************************************************************
    ''機能　:　ヘルプリンククリック
    ''返り　:　
    ''機能説明　:　
    ''備考　:　
    ''更新履歴　:　2008/06/02　Ver1.03.00
    '''****************************************************************************
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click

        ' The help page is opened with the system's default handler for the link; any exception
        ' from Process.Start is ignored and the form stays open.
        Try

            Dim p As New System.Diagnostics.Process
            p = System.Diagnostics.Process.Start("http://www.helpsite.example/software/lifeplus_onlinehelp_10.htm")

        Catch ex As Exception

        End Try

    End Sub
End Class
