''' <summary>
''' Searches income/expense records and account-to-account transfers for a keyword within a date
''' range, and shows the two result sets in two grids on separate tabs. Load builds the grid columns
''' once and sets the period to the current month. The search button runs both searches with the
''' same keyword and period, binds a freshly built DataTable to each grid, colours rows whose
''' account kind is 30, and caches per-tab count and total strings that the tab-change handler
''' copies into the status bar. Double-clicking a result row writes its date, Id and kind into the
''' shared gtypCommonFormSearch structure, sets Status to 0 and calls the owner FormMain's
''' gSearchSelect. Closing with Cancel sets Status to 9.
''' </summary>
Public Class FormSearch

#Region " *** 定数宣言 ***"

    '------------------------------------------------------------------------------
    '   定数宣言
    '------------------------------------------------------------------------------
    Private Const mC_TabIndex_Input As Integer = 0                  'データグリッドビュー収入・支出のTabIndexNo 
    ''' <summary>
    ''' These values are compared with TabControlResult.SelectedIndex, so they must follow the order
    ''' of the tab pages: the income/expense page at index 0 and the transfer page at index 1.
    ''' </summary>
    Private Const mC_TabIndex_Move As Integer = 1                   'データグリッドビュー口座間移動のTabIndexNo

    ' --- 収入・支出のカラムインデックス定数 ---
    Private Const mC_ColumnIndex_InputId As Integer = 0             'カラムインデックス(Id)
    ''' <summary>
    ''' Each value is both the position at which mSubDataGridViewResultSetting adds the column and
    ''' the slot mSubSearchInput fills in object_Row. Hidden columns (Id 0, currency 12, account
    ''' kind 13) still count. If you reorder the Columns.Add calls without renumbering these, the
    ''' formatting, row colouring and double-click lookups read the wrong cells.
    ''' </summary>
    Private Const mC_ColumnIndex_InputDate As Integer = 1           'カラムインデックス(日付)
    Private Const mC_ColumnIndex_InputItem1 As Integer = 2          'カラムインデックス(費目)
    Private Const mC_ColumnIndex_InputItem2 As Integer = 3          'カラムインデックス(内訳)
    Private Const mC_ColumnIndex_InputGoods As Integer = 4          'カラムインデックス(品名)
    Private Const mC_ColumnIndex_InputAmountIn As Integer = 5       'カラムインデックス(収入金額)
    Private Const mC_ColumnIndex_InputAmountOut As Integer = 6      'カラムインデックス(支出金額)
    Private Const mC_ColumnIndex_InputShop As Integer = 7           'カラムインデックス(お店)
    Private Const mC_ColumnIndex_InputAccount As Integer = 8        'カラムインデックス(口座)
    Private Const mC_ColumnIndex_InputComment As Integer = 9        'カラムインデックス(コメント)
    Private Const mC_ColumnIndex_InputDebitDate As Integer = 10     'カラムインデックス(引落日)
    Private Const mC_ColumnIndex_InputAmountJPY As Integer = 11     'カラムインデックス(日本円)
    Private Const mC_ColumnIndex_InputCurrencyId As Integer = 12    'カラムインデックス(通貨ID)
    Private Const mC_ColumnIndex_InputAccountKbn As Integer = 13    'カラムインデックス(口座区分)

    ' --- 口座間移動カラムインデックス定数 ---
    Private Const mC_ColumnIndex_MoveId As Integer = 0              'カラムインデックス(Id)
    ''' <summary>
    ''' Transfer grid positions, built the same way as the income/expense ones.
    ''' DataGridViewResultMove_CellFormatting and mSubSearchMove_BackColorSet use the literals 4, 5,
    ''' 7, 8, 9 and 10, which equal MoveAmountFrom, MoveAmountTo, MoveCurrencyIdFrom,
    ''' MoveCurrencyIdTo, MoveAccountKbnFrom and MoveAccountKbnTo here, so change those literals
    ''' together with these constants.
    ''' </summary>
    Private Const mC_ColumnIndex_MoveDate As Integer = 1            'カラムインデックス(日付)
    Private Const mC_ColumnIndex_MoveAccountFrom As Integer = 2     'カラムインデックス(元口座)
    Private Const mC_ColumnIndex_MoveAccountTo As Integer = 3       'カラムインデックス(先口座)
    Private Const mC_ColumnIndex_MoveAmountFrom As Integer = 4      'カラムインデックス(元金額)
    Private Const mC_ColumnIndex_MoveAmountTo As Integer = 5        'カラムインデックス(先金額)
    Private Const mC_ColumnIndex_MoveComment As Integer = 6         'カラムインデックス(コメント)
    Private Const mC_ColumnIndex_MoveCurrencyIdFrom As Integer = 7  'カラムインデックス(元通貨ID)
    Private Const mC_ColumnIndex_MoveCurrencyIdTo As Integer = 8    'カラムインデックス(先通貨ID)
    Private Const mC_ColumnIndex_MoveAccountKbnFrom As Integer = 9  'カラムインデックス(元口座区分)
    Private Const mC_ColumnIndex_MoveAccountKbnTo As Integer = 10   'カラムインデックス(先口座区分)

#End Region

#Region " *** メンバー変数 ***"
    '------------------------------------------------------------------------------
    '   メンバー変数 
    '------------------------------------------------------------------------------
    '   ステータスバーが前回表示していたテキスト
    '       タブを切り替えた時から
    Private mToolStripStatusLabelRowCount_Text_Input As String
    ''' <summary>
    ''' Status bar texts cached per tab. Each search fills them at its end, and
    ''' TabControlResult_SelectedIndexChanged copies them into the labels, so switching tabs
    ''' restores each tab's count without searching again. They stay Nothing until the first
    ''' successful search, and a failed search leaves the previous texts in place.
    ''' </summary>
    Private mToolStripStatusLabelRowCount_Text_Move As String
    '           日計ラベルから
    Private mToolStripStatusLabelTotalJPY_Text_Input As String
    ''' <summary>
    ''' Only the income/expense tab has a total. The transfer tab hides the total label and clears
    ''' its text and tooltip.
    ''' </summary>
    Private mToolStripStatusLabelTotalJPY_ToolTipText_Input As String

#End Region

#Region " *** プロシージャー ***"

    '------------------------------------------------------------------------------
    '　機能：データグリッドビュー内容を設定
    '　パラメータ説明：無し
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub mSubDataGridViewResultSetting()

        ' --- 収入・支出データグリッドビュー設定 ---
        Dim tyDataGridViewTextBoxColumn_InputId As New DataGridViewTextBoxColumn
        ' Rebuilds both grids' columns from scratch. It clears rows and columns, then adds text
        ' columns whose DataPropertyName equals the column names of the DataTables built in
        ' mSubSearchInput and mSubSearchMove, so binding fills these columns. Load calls it once,
        ' before either grid has a DataSource.
        Dim tyDataGridViewTextBoxColumn_InputDate As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputItem1 As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputItem2 As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputGoods As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputAmountIn As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputAmountOut As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputShop As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputAccount As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputComment As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputDebitDate As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputAmountJPY As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputCurrencyId As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_InputAccountKbn As New DataGridViewTextBoxColumn

        ' The grid is still unbound at this point, so rows and columns can be cleared directly.
        DataGridViewResultInput.Rows.Clear()
        DataGridViewResultInput.Columns.Clear()
        '行高さ設定
        DataGridViewResultInput.RowTemplate.Height = 21         '行の高さ
        '行ヘッダの幅設定
        DataGridViewResultInput.RowHeadersWidth = 25

        '行ヘッダの幅設定
        DataGridViewResultMove.RowHeadersWidth = 25

        ' --- Id ---
        tyDataGridViewTextBoxColumn_InputId.HeaderText = "ID"
        ' Hidden, but the income/expense double-click reads it through mC_ColumnIndex_InputId and
        ' passes it on as SelectId.
        tyDataGridViewTextBoxColumn_InputId.DataPropertyName = "InputId"
        tyDataGridViewTextBoxColumn_InputId.Visible = False
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputId)

        ' --- 日付 ---
        tyDataGridViewTextBoxColumn_InputDate.HeaderText = "日付"
        tyDataGridViewTextBoxColumn_InputDate.DataPropertyName = "InputDate"
        tyDataGridViewTextBoxColumn_InputDate.Width = 100
        ' Automatic sort lets a header click sort the bound table. The DataTable date column has
        ' no type, so rows sort by the text that gstrFncFormatDate8 produced. Each sort raises
        ' Sorted, and the Sorted handler reapplies the row colours.
        tyDataGridViewTextBoxColumn_InputDate.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputDate)

        ' --- 費目 ---
        tyDataGridViewTextBoxColumn_InputItem1.Name = "費目"
        tyDataGridViewTextBoxColumn_InputItem1.DataPropertyName = "InputItem1"
        tyDataGridViewTextBoxColumn_InputItem1.Width = 150
        tyDataGridViewTextBoxColumn_InputItem1.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputItem1)

        ' --- 内訳 ---
        tyDataGridViewTextBoxColumn_InputItem2.Name = "内訳"
        tyDataGridViewTextBoxColumn_InputItem2.DataPropertyName = "InputItem2"
        tyDataGridViewTextBoxColumn_InputItem2.Width = 150
        tyDataGridViewTextBoxColumn_InputItem2.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputItem2)

        ' --- 品名 ---
        tyDataGridViewTextBoxColumn_InputGoods.Name = "品名"
        tyDataGridViewTextBoxColumn_InputGoods.DataPropertyName = "InputGoods"
        tyDataGridViewTextBoxColumn_InputGoods.Width = 150
        tyDataGridViewTextBoxColumn_InputGoods.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputGoods)

        ' --- 収入 ---
        tyDataGridViewTextBoxColumn_InputAmountIn.Name = "収入"
        tyDataGridViewTextBoxColumn_InputAmountIn.DataPropertyName = "InputAmountIn"
        tyDataGridViewTextBoxColumn_InputAmountIn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' This is only the default format. DataGridViewResultInput_CellFormatting replaces it per
        ' cell, depending on whether the value is zero and on the row's currency.
        tyDataGridViewTextBoxColumn_InputAmountIn.DefaultCellStyle.Format = "#,###.##"
        tyDataGridViewTextBoxColumn_InputAmountIn.Width = 75
        ' Declared Decimal to match the Decimal DataTable column behind it, so values and header
        ' sorting are numeric rather than textual.
        tyDataGridViewTextBoxColumn_InputAmountIn.ValueType = System.Type.GetType("System.Decimal")
        tyDataGridViewTextBoxColumn_InputAmountIn.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputAmountIn)

        ' --- 支出 ---
        tyDataGridViewTextBoxColumn_InputAmountOut.Name = "支出"
        tyDataGridViewTextBoxColumn_InputAmountOut.DataPropertyName = "InputAmountOut"
        tyDataGridViewTextBoxColumn_InputAmountOut.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        tyDataGridViewTextBoxColumn_InputAmountOut.DefaultCellStyle.Format = "#,###.##"
        tyDataGridViewTextBoxColumn_InputAmountOut.Width = 75
        tyDataGridViewTextBoxColumn_InputAmountOut.ValueType = System.Type.GetType("System.Decimal")
        tyDataGridViewTextBoxColumn_InputAmountOut.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputAmountOut)

        ' --- お店 ---
        tyDataGridViewTextBoxColumn_InputShop.Name = "お店"
        tyDataGridViewTextBoxColumn_InputShop.DataPropertyName = "InputShop"
        tyDataGridViewTextBoxColumn_InputShop.Width = 150
        tyDataGridViewTextBoxColumn_InputShop.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputShop)

        ' --- 口座 ---
        tyDataGridViewTextBoxColumn_InputAccount.Name = "口座"
        tyDataGridViewTextBoxColumn_InputAccount.DataPropertyName = "InputAccount"
        tyDataGridViewTextBoxColumn_InputAccount.Width = 150
        tyDataGridViewTextBoxColumn_InputAccount.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputAccount)

        ' --- コメント ---
        tyDataGridViewTextBoxColumn_InputComment.Name = "コメント"
        tyDataGridViewTextBoxColumn_InputComment.DataPropertyName = "InputComment"
        tyDataGridViewTextBoxColumn_InputComment.Width = 250
        tyDataGridViewTextBoxColumn_InputComment.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputComment)

        ' --- 引落日 ---
        tyDataGridViewTextBoxColumn_InputDebitDate.HeaderText = "引落日"
        tyDataGridViewTextBoxColumn_InputDebitDate.DataPropertyName = "InputDebitDate"
        tyDataGridViewTextBoxColumn_InputDebitDate.Width = 100
        tyDataGridViewTextBoxColumn_InputDebitDate.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputDebitDate)

        ' --- 日本円 ---
        tyDataGridViewTextBoxColumn_InputAmountJPY.Name = "日本円"
        tyDataGridViewTextBoxColumn_InputAmountJPY.DataPropertyName = "InputAmountJPY"
        tyDataGridViewTextBoxColumn_InputAmountJPY.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Whole units with no decimals. With the "#,###" pattern a zero renders as empty text,
        ' which is how the "0" stored for yen rows appears blank.
        tyDataGridViewTextBoxColumn_InputAmountJPY.DefaultCellStyle.Format = "#,###"
        tyDataGridViewTextBoxColumn_InputAmountJPY.Width = 75
        tyDataGridViewTextBoxColumn_InputAmountJPY.ValueType = System.Type.GetType("System.Decimal")
        tyDataGridViewTextBoxColumn_InputAmountJPY.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputAmountJPY)

        ' --- 通貨ID ---
        tyDataGridViewTextBoxColumn_InputCurrencyId.HeaderText = "InputCurrencyId"
        tyDataGridViewTextBoxColumn_InputCurrencyId.DataPropertyName = "InputCurrencyId"
        ' Hidden, but the formatting handler reads it to choose between two-decimal and trimmed
        ' decimal display for the income and expense amounts.
        tyDataGridViewTextBoxColumn_InputCurrencyId.Visible = False
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputCurrencyId)

        ' --- 口座区分 ---
        tyDataGridViewTextBoxColumn_InputAccountKbn.HeaderText = "InputAccountKbn"
        tyDataGridViewTextBoxColumn_InputAccountKbn.DataPropertyName = "InputAccountKbn"
        ' Hidden, but mSubSearchInput_BackColorSet compares it with 30 to colour the row.
        tyDataGridViewTextBoxColumn_InputAccountKbn.Visible = False
        DataGridViewResultInput.Columns.Add(tyDataGridViewTextBoxColumn_InputAccountKbn)


        ' --- 口座間移動データグリッドビュー設定 ---
        Dim tyDataGridViewTextBoxColumn_MoveId As New DataGridViewTextBoxColumn
        ' The transfer grid is built with the same pattern. Its columns must be added in the order
        ' given by the mC_ColumnIndex_Move constants.
        Dim tyDataGridViewTextBoxColumn_MoveDate As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveAccountFrom As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveAccountTo As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveAmountFrom As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveAmountTo As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveComment As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveCurrencyIdFrom As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveCurrencyIdTo As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveAccountKbnFrom As New DataGridViewTextBoxColumn
        Dim tyDataGridViewTextBoxColumn_MoveAccountKbnTo As New DataGridViewTextBoxColumn

        ' Around the transfer columns, the transfer tab is selected first and the income/expense
        ' tab afterwards. Each change raises SelectedIndexChanged, so the tab handler runs while
        ' the cached status strings are still Nothing and makes the labels visible. That is why
        ' Load hides both labels only after this method returns.
        DataGridViewResultMove.Rows.Clear()
        DataGridViewResultMove.Columns.Clear()
        '行高さ設定
        DataGridViewResultMove.RowTemplate.Height = 21         '行の高さ

        '口座間移動振分先を表示
        TabControlResult.SelectedIndex = mC_TabIndex_Move

        ' --- Id ---
        tyDataGridViewTextBoxColumn_MoveId.HeaderText = "ID"
        ' Hidden Id that DataGridViewResultMove_CellDoubleClick passes as SelectId with
        ' SelectMoveData set to True.
        tyDataGridViewTextBoxColumn_MoveId.DataPropertyName = "MoveId"
        tyDataGridViewTextBoxColumn_MoveId.Visible = False
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveId)

        ' --- 日付 ---
        tyDataGridViewTextBoxColumn_MoveDate.HeaderText = "日付"
        tyDataGridViewTextBoxColumn_MoveDate.DataPropertyName = "MoveDate"
        tyDataGridViewTextBoxColumn_MoveDate.Width = 100
        tyDataGridViewTextBoxColumn_MoveDate.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveDate)

        ' --- 元口座 ---
        tyDataGridViewTextBoxColumn_MoveAccountFrom.Name = "元口座"
        tyDataGridViewTextBoxColumn_MoveAccountFrom.DataPropertyName = "MoveAccountFrom"
        tyDataGridViewTextBoxColumn_MoveAccountFrom.Width = 150
        tyDataGridViewTextBoxColumn_MoveAccountFrom.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveAccountFrom)

        ' --- 先口座 ---
        tyDataGridViewTextBoxColumn_MoveAccountTo.Name = "先口座"
        tyDataGridViewTextBoxColumn_MoveAccountTo.DataPropertyName = "MoveAccountTo"
        tyDataGridViewTextBoxColumn_MoveAccountTo.Width = 150
        tyDataGridViewTextBoxColumn_MoveAccountTo.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveAccountTo)

        ' --- 元金額 ---
        tyDataGridViewTextBoxColumn_MoveAmountFrom.Name = "元金額"
        tyDataGridViewTextBoxColumn_MoveAmountFrom.DataPropertyName = "MoveAmountFrom"
        tyDataGridViewTextBoxColumn_MoveAmountFrom.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Default pattern, which the transfer CellFormatting handler replaces for non-zero values,
        ' using the source currency in position 7.
        tyDataGridViewTextBoxColumn_MoveAmountFrom.DefaultCellStyle.Format = "#,###.##"
        tyDataGridViewTextBoxColumn_MoveAmountFrom.Width = 75
        tyDataGridViewTextBoxColumn_MoveAmountFrom.ValueType = System.Type.GetType("System.Decimal")
        tyDataGridViewTextBoxColumn_MoveAmountFrom.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveAmountFrom)

        ' --- 先金額 ---
        tyDataGridViewTextBoxColumn_MoveAmountTo.Name = "先金額"
        ' mSubSearchMove stores "0" here when both currencies match. Zero then renders blank, so a
        ' destination amount is visible only for transfers between different currencies.
        tyDataGridViewTextBoxColumn_MoveAmountTo.DataPropertyName = "MoveAmountTo"
        tyDataGridViewTextBoxColumn_MoveAmountTo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        tyDataGridViewTextBoxColumn_MoveAmountTo.DefaultCellStyle.Format = "#,###.##"
        tyDataGridViewTextBoxColumn_MoveAmountTo.Width = 75
        tyDataGridViewTextBoxColumn_MoveAmountTo.ValueType = System.Type.GetType("System.Decimal")
        tyDataGridViewTextBoxColumn_MoveAmountTo.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveAmountTo)

        ' --- コメント ---
        tyDataGridViewTextBoxColumn_MoveComment.Name = "コメント"
        tyDataGridViewTextBoxColumn_MoveComment.DataPropertyName = "MoveComment"
        tyDataGridViewTextBoxColumn_MoveComment.Width = 250
        tyDataGridViewTextBoxColumn_MoveComment.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveComment)

        ' --- 元通貨ID ---
        tyDataGridViewTextBoxColumn_MoveCurrencyIdFrom.HeaderText = "MoveCurrencyIdFrom"
        tyDataGridViewTextBoxColumn_MoveCurrencyIdFrom.DataPropertyName = "MoveCurrencyIdFrom"
        ' The hidden currency ids at positions 7 and 8 decide how many decimals the source and
        ' destination amounts show.
        tyDataGridViewTextBoxColumn_MoveCurrencyIdFrom.Visible = False
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveCurrencyIdFrom)

        ' --- 先通貨ID ---
        tyDataGridViewTextBoxColumn_MoveCurrencyIdTo.HeaderText = "MoveCurrencyIdTo"
        tyDataGridViewTextBoxColumn_MoveCurrencyIdTo.DataPropertyName = "MoveCurrencyIdTo"
        tyDataGridViewTextBoxColumn_MoveCurrencyIdTo.Visible = False
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveCurrencyIdTo)

        ' --- 元口座区分 ---
        tyDataGridViewTextBoxColumn_MoveAccountKbnFrom.HeaderText = "MoveAccountKbnFrom"
        tyDataGridViewTextBoxColumn_MoveAccountKbnFrom.DataPropertyName = "MoveAccountKbnFrom"
        ' The hidden account kinds at positions 9 and 10 are checked by
        ' mSubSearchMove_BackColorSet. A value of 30 on either side colours the row.
        tyDataGridViewTextBoxColumn_MoveAccountKbnFrom.Visible = False
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveAccountKbnFrom)

        ' --- 先口座区分 ---
        tyDataGridViewTextBoxColumn_MoveAccountKbnTo.HeaderText = "MoveAccountKbnTo"
        tyDataGridViewTextBoxColumn_MoveAccountKbnTo.DataPropertyName = "MoveAccountKbnTo"
        tyDataGridViewTextBoxColumn_MoveAccountKbnTo.Visible = False
        DataGridViewResultMove.Columns.Add(tyDataGridViewTextBoxColumn_MoveAccountKbnTo)

        '収入・支出を表示
        TabControlResult.SelectedIndex = mC_TabIndex_Input

    End Sub

    '------------------------------------------------------------------------------
    '　機能：収入・支出検索処理
    '　パラメータ説明：無し（キーワード・期間は画面から取得）
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub mSubSearchInput()

        ' Runs the income/expense search with the keyword and both period pickers from the screen,
        ' then copies the result into a new DataTable and binds it. The result type exposes
        ' parallel lists that the loop indexes with the same intCount, so they must all have as
        ' many entries as InputId. After binding, it colours the rows and caches the count, total
        ' and tooltip strings for the status bar.
        Dim tyTypeC_FormSearch_InputSearch As New TypeC_FormSearch_InputSearch  '収入・支出検索型

        ' A new table is built for every search. Columns added without a type hold strings, and
        ' only the three amount columns are Decimal. The names must match the DataPropertyName
        ' values set in mSubDataGridViewResultSetting.
        Dim tyDataTableResult As New DataTable("DataTable")
        Dim decResultAmountIn As Decimal
        Dim decResultAmountOut As Decimal

        '初期化
        tyDataTableResult.Clear()
        tyDataTableResult.Columns.Add("InputId")                                    ' Id
        tyDataTableResult.Columns.Add("InputDate")                                  ' 発生日
        tyDataTableResult.Columns.Add("InputItem1")                                 ' 費目名
        tyDataTableResult.Columns.Add("InputItem2")                                 ' 内訳名  
        tyDataTableResult.Columns.Add("InputGoods")                                 ' 品名
        ' Typed Decimal so that the "0" strings placed in these slots are converted to Decimal 0
        ' when the row is added, and so that sorting is numeric.
        tyDataTableResult.Columns.Add("InputAmountIn", System.Type.GetType("System.Decimal"))    ' 収入額
        tyDataTableResult.Columns.Add("InputAmountOut", System.Type.GetType("System.Decimal"))   ' 支出額
        tyDataTableResult.Columns.Add("InputShop")                                  ' お店
        tyDataTableResult.Columns.Add("InputAccount")                               ' 口座
        tyDataTableResult.Columns.Add("InputComment")                               ' コメント
        tyDataTableResult.Columns.Add("InputDebitDate")                             ' 引落日
        tyDataTableResult.Columns.Add("InputAmountJPY", System.Type.GetType("System.Decimal"))  ' 日本円
        tyDataTableResult.Columns.Add("InputCurrencyId")                            ' 通貨ID
        tyDataTableResult.Columns.Add("InputAccountKbn")                            ' 口座区分

        '収入・支出検索処理
        tyTypeC_FormSearch_InputSearch = Control_FormSearch_InputSearch(TextBoxInputKeyword.Text, _
                                                                        DateTimePickerInputFrom.Value, _
                                                                        DateTimePickerInputTo.Value)

        ' On any non-zero status the method returns before binding. The grid keeps showing the
        ' previous table and the cached status texts keep their previous values.
        If tyTypeC_FormSearch_InputSearch.Status = 0 Then       ' 正常
        Else
            Exit Sub
        End If

        ' Totals restart at zero for every search. With an empty result the loop does not run, the
        ' totals stay 0 and the count reads "0件".
        decResultAmountIn = 0
        decResultAmountOut = 0

        ' Builds one grid row per search hit, in the order the search returned them.
        For intCount As Integer = 0 To tyTypeC_FormSearch_InputSearch.InputId.Count - 1

            ' The upper bound 13 gives 14 slots, indices 0 to 13, one per DataTable column.
            ' Rows.Add maps them by position, so the slot constants must follow the column order.
            Dim object_Row(13) As Object

            object_Row(mC_ColumnIndex_InputId) = tyTypeC_FormSearch_InputSearch.InputId(intCount)                                                 ' Id
            ' The date becomes display text here. The double-click handler turns it back into a
            ' date with CDate, so the output of gstrFncFormatDate8 must stay parseable by CDate.
            object_Row(mC_ColumnIndex_InputDate) = gstrFncFormatDate8(CDate(tyTypeC_FormSearch_InputSearch.InputDate(intCount)))                 ' 発生日
            object_Row(mC_ColumnIndex_InputItem1) = tyTypeC_FormSearch_InputSearch.InputItem1Name(intCount)                                       ' 費目名
            object_Row(mC_ColumnIndex_InputItem2) = tyTypeC_FormSearch_InputSearch.InputItem2Name(intCount)                                       ' 内訳名  
            object_Row(mC_ColumnIndex_InputGoods) = tyTypeC_FormSearch_InputSearch.InputGoodsName(intCount)                                       ' 品名
            ' A balance kind of 10 is treated as income, and every other value as expense. The
            ' totals add InputAmountJPY rather than the displayed amount. For example, an income
            ' row with JPY 1,000 and an expense row with JPY 300 give in = 1000 and out = 300, so
            ' the total text is built from 700.
            If tyTypeC_FormSearch_InputSearch.InputBalanceKbn(intCount) = 10 Then                                                                 ' 収入の場合
                object_Row(mC_ColumnIndex_InputAmountIn) = tyTypeC_FormSearch_InputSearch.InputAmountIn(intCount)                                 ' 収入額
                ' The unused side gets "0", which the formatting handler shows as empty text
                ' because zero is formatted with "#,###".
                object_Row(mC_ColumnIndex_InputAmountOut) = "0"                                                                                   ' 支出額
                decResultAmountIn = decResultAmountIn + tyTypeC_FormSearch_InputSearch.InputAmountJPY(intCount)                                   ' 収入額
            Else
                object_Row(mC_ColumnIndex_InputAmountIn) = "0"                                                                                    ' 収入額
                object_Row(mC_ColumnIndex_InputAmountOut) = tyTypeC_FormSearch_InputSearch.InputAmountOut(intCount)                               ' 支出額
                decResultAmountOut = decResultAmountOut + tyTypeC_FormSearch_InputSearch.InputAmountJPY(intCount)                                 ' 支出額
            End If
            object_Row(mC_ColumnIndex_InputShop) = tyTypeC_FormSearch_InputSearch.InputShopName(intCount)                                         ' お店
            object_Row(mC_ColumnIndex_InputAccount) = tyTypeC_FormSearch_InputSearch.InputAccountName(intCount)                                   ' 口座
            object_Row(mC_ColumnIndex_InputComment) = tyTypeC_FormSearch_InputSearch.InputComment(intCount)                                       ' コメント
            ' The raw values from the search result are compared before formatting. When the debit
            ' date equals the occurrence date, the debit column gets an empty string, so only
            ' deferred debits show a date.
            If tyTypeC_FormSearch_InputSearch.InputDate(intCount) = tyTypeC_FormSearch_InputSearch.InputDebitDate(intCount) Then
                object_Row(mC_ColumnIndex_InputDebitDate) = ""                                                                                    ' 発生日 ＝ 引落日の場合、ブランクにする。
            Else
                object_Row(mC_ColumnIndex_InputDebitDate) = gstrFncFormatDate8(CDate(tyTypeC_FormSearch_InputSearch.InputDebitDate(intCount)))   ' 引落日
            End If
            ' A currency id of 0 is the yen case per the existing comment. Its yen column gets "0"
            ' and therefore shows blank, while rows in other currencies show their converted yen
            ' amount.
            If tyTypeC_FormSearch_InputSearch.InputCurrencyId(intCount) = 0 Then                                                                  ' 日本円の場合
                object_Row(mC_ColumnIndex_InputAmountJPY) = "0"                                                                                   ' 日本円(ブランクにする)
            Else
                object_Row(mC_ColumnIndex_InputAmountJPY) = tyTypeC_FormSearch_InputSearch.InputAmountJPY(intCount)                               ' 日本円
            End If
            object_Row(mC_ColumnIndex_InputCurrencyId) = tyTypeC_FormSearch_InputSearch.InputCurrencyId(intCount)                                 ' 通貨ID
            object_Row(mC_ColumnIndex_InputAccountKbn) = tyTypeC_FormSearch_InputSearch.InputAccountKbn(intCount)                                 ' 口座区分

            ' Rows.Add converts each slot to its column's type, so strings in the Decimal columns
            ' become Decimal values here.
            tyDataTableResult.Rows.Add(object_Row)

        Next

        ' Replacing the DataSource discards the previous search's table. The predefined columns
        ' pick up the new data by DataPropertyName.
        DataGridViewResultInput.DataSource = tyDataTableResult

        ' Colouring must come after binding because it walks the grid rows created by the binding.
        mSubSearchInput_BackColorSet()

        '集計
        mToolStripStatusLabelTotalJPY_Text_Input = String.Format("\{0}", gstrFncFormatCurrencyZero(decResultAmountIn - decResultAmountOut, 0))
        ' The tooltip shows the two gross totals on separate lines, so the net figure on the label
        ' can be checked against them.
        mToolStripStatusLabelTotalJPY_ToolTipText_Input = String.Format("収入 \{0}" & vbCrLf & "支出 \{1}", _
                                            gstrFncFormatCurrencyZero(decResultAmountIn, 0), gstrFncFormatCurrencyZero(decResultAmountOut, 0))

        ' The count uses "#,##0", so 1234 hits read "1,234件" and an empty result reads "0件".
        mToolStripStatusLabelRowCount_Text_Input = String.Format("{0}件", Format(tyTypeC_FormSearch_InputSearch.InputId.Count, "#,##0"))

    End Sub

    '------------------------------------------------------------------------------
    '   収入・支出検索 データグリッドビュー 色分け
    '------------------------------------------------------------------------------
    Private Sub mSubSearchInput_BackColorSet()

        ' Walks every grid row and colours those whose hidden account-kind cell (position 13)
        ' equals 30 with gtypCommonSetting.ColorCreditInput. The cell holds a string from an
        ' untyped DataTable column, and the comparison with 30 relies on Visual Basic's late-bound
        ' conversion. Rows with other kinds are not touched here.
        For intCount As Integer = 0 To DataGridViewResultInput.RowCount - 1 Step 1

            '引落は背景色を変える
            If DataGridViewResultInput.Rows(intCount).Cells(mC_ColumnIndex_InputAccountKbn).Value = 30 Then
                ' Setting the row's DefaultCellStyle colours every cell in the row, including
                ' cells of columns that are not visible.
                DataGridViewResultInput.Rows(intCount).DefaultCellStyle.BackColor = gtypCommonSetting.ColorCreditInput
            End If
        Next

    End Sub

    '------------------------------------------------------------------------------
    '　機能：口座間移動検索処理
    '　パラメータ説明：無し（キーワード・期間は画面から取得）
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub mSubSearchMove()

        ' Runs the transfer search with the same keyword and period as the income/expense search
        ' and binds the result to the transfer grid. Unlike the income/expense search, the table's
        ' columns are added only after the status check. Only a row count is cached for the status
        ' bar, with no total.
        Dim tyTypeC_FormSearch_MoveSearch As New TypeC_FormSearch_MoveSearch 'データセット検索型

        Dim tyDataTableResult As New DataTable("DataTable")
        Dim decResultAmountIn As Decimal
        Dim decResultAmountOut As Decimal

        ' 口座間移動検索処理
        tyTypeC_FormSearch_MoveSearch = Control_FormSearch_MoveSearch(TextBoxInputKeyword.Text, _
                                                                      DateTimePickerInputFrom.Value, _
                                                                      DateTimePickerInputTo.Value)
        ' A non-zero status returns early, so the transfer grid and its cached count keep the
        ' previous search's values.
        If tyTypeC_FormSearch_MoveSearch.Status = 0 Then        ' 正常
        Else
            Exit Sub
        End If

        tyDataTableResult.Clear()
        ' Column names must match the DataPropertyName values of the transfer grid. The two amount
        ' columns are Decimal, and the rest hold strings.
        tyDataTableResult.Columns.Add("MoveId")                                     ' Id
        tyDataTableResult.Columns.Add("MoveDate")                                   ' 発生日
        tyDataTableResult.Columns.Add("MoveAccountFrom")                            ' 元口座
        tyDataTableResult.Columns.Add("MoveAccountTo")                              ' 先口座
        tyDataTableResult.Columns.Add("MoveAmountFrom", System.Type.GetType("System.Decimal"))  ' 元金額
        tyDataTableResult.Columns.Add("MoveAmountTo", System.Type.GetType("System.Decimal"))    ' 先金額
        tyDataTableResult.Columns.Add("MoveComment")                                ' コメント
        tyDataTableResult.Columns.Add("MoveCurrencyIdFrom")                         ' 元通貨ID
        tyDataTableResult.Columns.Add("MoveCurrencyIdTo")                           ' 先通貨ID
        tyDataTableResult.Columns.Add("MoveAccountKbnFrom")                         ' 元口座区分
        tyDataTableResult.Columns.Add("MoveAccountKbnTo")                           ' 先口座区分

        decResultAmountIn = 0
        decResultAmountOut = 0

        ' One grid row per transfer found, indexing all the parallel lists of the result with the
        ' same intCount.
        For intCount As Integer = 0 To tyTypeC_FormSearch_MoveSearch.MoveId.Count - 1

            ' The upper bound 10 gives 11 slots, indices 0 to 10, matching the 11 DataTable
            ' columns by position.
            Dim object_Row(10) As Object

            object_Row(mC_ColumnIndex_MoveId) = tyTypeC_FormSearch_MoveSearch.MoveId(intCount)       ' Id
            object_Row(mC_ColumnIndex_MoveDate) = gstrFncFormatDate8(CDate(tyTypeC_FormSearch_MoveSearch.MoveDate(intCount)))    ' 発生日
            object_Row(mC_ColumnIndex_MoveAccountFrom) = tyTypeC_FormSearch_MoveSearch.MoveAccountNameFrom(intCount)            ' 元口座
            object_Row(mC_ColumnIndex_MoveAccountTo) = tyTypeC_FormSearch_MoveSearch.MoveAccountNameTo(intCount)                ' 先口座
            ' When the source and destination currencies match, the destination amount is stored
            ' as "0" and renders blank. For example, a yen-to-yen move of 5,000 shows 5,000 only
            ' in the source column, while a move between two currencies shows both amounts.
            If tyTypeC_FormSearch_MoveSearch.MoveCurrencyIdFrom(intCount) = tyTypeC_FormSearch_MoveSearch.MoveCurrencyIdTo(intCount) Then
                object_Row(mC_ColumnIndex_MoveAmountFrom) = tyTypeC_FormSearch_MoveSearch.MoveAmountFrom(intCount)               ' 元金額
                object_Row(mC_ColumnIndex_MoveAmountTo) = "0"                                                                    ' 先金額
            Else
                object_Row(mC_ColumnIndex_MoveAmountFrom) = tyTypeC_FormSearch_MoveSearch.MoveAmountFrom(intCount)               ' 元金額
                object_Row(mC_ColumnIndex_MoveAmountTo) = tyTypeC_FormSearch_MoveSearch.MoveAmountTo(intCount)                   ' 先金額
            End If
            object_Row(mC_ColumnIndex_MoveComment) = tyTypeC_FormSearch_MoveSearch.MoveComment(intCount)                         ' コメント
            object_Row(mC_ColumnIndex_MoveCurrencyIdFrom) = tyTypeC_FormSearch_MoveSearch.MoveCurrencyIdFrom(intCount)           ' 元通貨ID
            object_Row(mC_ColumnIndex_MoveCurrencyIdTo) = tyTypeC_FormSearch_MoveSearch.MoveCurrencyIdTo(intCount)               ' 先通貨ID
            object_Row(mC_ColumnIndex_MoveAccountKbnFrom) = tyTypeC_FormSearch_MoveSearch.MoveAccountKbnFrom(intCount)           ' 元口座区分
            object_Row(mC_ColumnIndex_MoveAccountKbnTo) = tyTypeC_FormSearch_MoveSearch.MoveAccountKbnTo(intCount)               ' 先口座区分

            tyDataTableResult.Rows.Add(object_Row)

        Next

        ' Binding replaces any previous transfer table. Colouring has to follow it because it
        ' reads the grid rows.
        DataGridViewResultMove.DataSource = tyDataTableResult

        mSubSearchMove_BackColorSet()

        ' Same count format as the income/expense tab. For example, 12 transfers read "12件".
        mToolStripStatusLabelRowCount_Text_Move = String.Format("{0}件", Format(tyTypeC_FormSearch_MoveSearch.MoveId.Count, "#,##0"))

    End Sub

    '------------------------------------------------------------------------------
    '   口座間移動検索 データグリッドビュー 色分け
    '------------------------------------------------------------------------------
    Private Sub mSubSearchMove_BackColorSet()


        ' Colours a transfer row when either its source (position 9) or destination (position 10)
        ' account kind equals 30. Both checks set the same colour, so a row matching on both sides
        ' looks the same as one matching on a single side.
        For intCount As Integer = 0 To DataGridViewResultMove.RowCount - 1 Step 1

            '引落は背景色を変える（口座区分）
            If DataGridViewResultMove.Rows(intCount).Cells(9).Value = 30 Then
                DataGridViewResultMove.Rows(intCount).DefaultCellStyle.BackColor = gtypCommonSetting.ColorCreditInput
            End If
            If DataGridViewResultMove.Rows(intCount).Cells(10).Value = 30 Then
                DataGridViewResultMove.Rows(intCount).DefaultCellStyle.BackColor = gtypCommonSetting.ColorCreditInput
            End If
        Next

    End Sub

#End Region

#Region " *** コントロールイベントプロシージャー ***"

    '------------------------------------------------------------------------------
    '　機能：リンクレベルをクリック
    '　　　　コンテキストメニューを開く
    '　パラメータ説明：
    ' 　　 [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub LinkLabelInputDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelInputDate.Click

        ' Opens the period menu at an offset of 15 and 20 from the label's Location, measured in
        ' the form's coordinates. The menu items then fill both date pickers.
        ContextMenuStripInputDate.Show(Me, LinkLabelInputDate.Location.X + 15, LinkLabelInputDate.Location.Y + 20)

    End Sub

    '------------------------------------------------------------------------------
    '　機能：フォームロード
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '     [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub FormSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Status is set to 9 first, so that closing the form without choosing a row leaves that
        ' value. The grids are built next, and then the default button and the current-month
        ' period are set. The status labels are hidden last because building the grids switches
        ' tabs and makes them visible.
        Dim tyCommonCloseDay As New Type_CommonCloseDay

        '初期化
        gtypCommonFormSearch.Status = 9

        ' 検索結果データグリッドビュー初期設定
        mSubDataGridViewResultSetting()

        '検索ボタンがデフォルトボタン
        Me.AcceptButton = ButtonInputSearch

        '当月度の初日を取得
        tyCommonCloseDay = gtypFncCloseDay(Today)
        '期間の初期項目（当月度）
        DateTimePickerInputFrom.Value = tyCommonCloseDay.MonthFirstDate
        ' gtypFncCloseDay returns the period containing today as MonthFirstDate and MonthLastDate.
        ' The same call backs the "current month" menu item, so both start with the same range.
        DateTimePickerInputTo.Value = tyCommonCloseDay.MonthLastDate

        ' Nothing has been searched yet, so the count and total labels stay hidden until the
        ' search button or a tab change shows them.
        ToolStripStatusLabelTotalJPY.Visible = False
        ToolStripStatusLabelRowCount.Visible = False

        ' Focus has no effect while the form is not yet shown, so ActiveControl is set as well to
        ' make the keyword box active once the form appears.
        TextBoxInputKeyword.Focus()                            ' キーワードにフォーカス
        Me.ActiveControl = TextBoxInputKeyword                 ' キーワードをアクティブに

    End Sub

    '------------------------------------------------------------------------------
    '　機能：検索結果の収入・支出データグリッドをダブルクリック
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '       [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub DataGridViewResultInput_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewResultInput.CellDoubleClick

        ' RowIndex is -1 for a header double-click, which is ignored so that clicking headers to
        ' sort does not select anything.
        If e.RowIndex < 0 Then
            ' 見出しをダブルクリック
        Else
            '選択された日付を取得
            gtypCommonFormSearch.SelectDate = CDate(DataGridViewResultInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputDate).Value)
            ' The date comes back from the formatted text cell through CDate, and the Id from the
            ' hidden string cell through CInt. Both conversions throw if the cell text cannot be
            ' converted.
            gtypCommonFormSearch.SelectId = CInt(DataGridViewResultInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputId).Value)
            ' 口座間移動データではない
            gtypCommonFormSearch.SelectMoveData = False
            ' 検索結果項目が選択されました
            gtypCommonFormSearch.Status = 0

            ' gSearchSelect takes no arguments, so the selection reaches the owner only through
            ' the gtypCommonFormSearch fields set above. The form stays open afterwards, so
            ' further rows can be picked.
            Me.Cursor = Cursors.WaitCursor

            ' The form has to be shown with a FormMain as its owner. Otherwise CType fails, or the
            ' call is made on Nothing.
            CType(MyBase.Owner, FormMain).gSearchSelect()          ' 検索結果選択ファンクション

            Me.Cursor = Cursors.Default

        End If

    End Sub

    '------------------------------------------------------------------------------
    '　機能：検索結果の口座間移動データグリッドをダブルクリック
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '       [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub DataGridViewResultMove_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewResultMove.CellDoubleClick

        ' Same flow as the income/expense double-click, except that SelectMoveData is True so the
        ' selection can be told apart as a transfer.
        If e.RowIndex < 0 Then
            ' 見出しをダブルクリック
        Else
            '選択された日付を取得
            gtypCommonFormSearch.SelectDate = CDate(DataGridViewResultMove.Rows(e.RowIndex).Cells(mC_ColumnIndex_MoveDate).Value)
            ' The Id and date come from positions 0 and 1 of the transfer grid, through the same
            ' CDate and CInt conversions as on the income/expense tab.
            gtypCommonFormSearch.SelectId = CInt(DataGridViewResultMove.Rows(e.RowIndex).Cells(mC_ColumnIndex_MoveId).Value)
            ' 口座間移動データか？
            gtypCommonFormSearch.SelectMoveData = True
            ' 検索結果項目が選択されました
            gtypCommonFormSearch.Status = 0

            Me.Cursor = Cursors.WaitCursor

            CType(MyBase.Owner, FormMain).gSearchSelect()          ' 検索結果選択ファンクション

            Me.Cursor = Cursors.Default

        End If

    End Sub

    '------------------------------------------------------------------------------
    '　機能：表示データ書式用イベント
    '　パラメータ説明：[ｲﾝ]   　sender       : CDataGridViewオブジェクト
    ' 　　　　　　　　　[ｲﾝ/ｱｳﾄ] e            : セル書式情報
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub DataGridViewResultInput_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewResultInput.CellFormatting

        ' セルの内容が存在しない
        If e.Value Is Nothing Then
            ' Nothing means there is no value to format, so the grid's default handling stays in
            ' place.
            Exit Sub
        End If

        ' --- 列番号指定書式（収入・支出）---
        If e.ColumnIndex = mC_ColumnIndex_InputAmountIn Or e.ColumnIndex = mC_ColumnIndex_InputAmountOut Or e.ColumnIndex = mC_ColumnIndex_InputAmountJPY Then
            ' 金額列 -> 書式設定
            If IsNumeric(e.Value) Then

                ' Reached only for the income, expense and yen amount columns (positions 5, 6 and
                ' 11) and only when the value is numeric. Other cells keep the column's
                ' DefaultCellStyle.Format.
                Try
                    If e.Value.Equals("") Then
                        '無し
                    Else

                        ' The value is converted to Decimal before the comparison. Both branches
                        ' set a colour, so every formatted amount cell gets either
                        ' gtypCommonSetting.ColorMinus for negatives or the normal window text
                        ' colour.
                        e.Value = CDec(e.Value)
                        If e.Value < 0 Then                     ' 金額がマイナスの場合
                            e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus                                    ' 赤色
                        Else
                            e.CellStyle.ForeColor = System.Drawing.Color.FromKnownColor(KnownColor.WindowText)      ' 通常色
                        End If

                        ''収入・支出の場合
                        Select Case e.ColumnIndex
                            Case mC_ColumnIndex_InputAmountIn, mC_ColumnIndex_InputAmountOut
                                ' Zero uses "#,###", which renders as empty text, so the unused
                                ' income or expense side of a row shows nothing. A non-zero amount
                                ' of 1234.5 shows as "1,234.5" in yen and as "1,234.50" in another
                                ' currency.
                                If e.Value = 0 Then
                                    e.CellStyle.Format = "#,###"
                                Else
                                    '外貨の場合、小数点第２位まで表示
                                    If DataGridViewResultInput.Rows(e.RowIndex).Cells(mC_ColumnIndex_InputCurrencyId).Value = 0 Then       ' 日本円の場合
                                        e.CellStyle.Format = "#,##0.##"
                                    Else
                                        e.CellStyle.Format = "#,##0.00"
                                    End If
                                End If
                                '日本円の場合
                            Case mC_ColumnIndex_InputAmountJPY
                                ' The yen column shows whole units. For example, 1234.6 renders as
                                ' "1,235", and zero renders blank.
                                e.CellStyle.Format = "#,###"
                            Case Else
                                e.CellStyle.Format = "#,###"
                        End Select

                    End If

                Catch exExeption As Exception
                    ' If conversion or formatting throws, the cell value is replaced by decimal
                    ' zero, so the cell falls back to the style's format applied to 0.
                    e.Value = 0D

                End Try
            End If

        End If

    End Sub

    '------------------------------------------------------------------------------
    '　機能：表示データ書式用イベント
    '　パラメータ説明：[ｲﾝ]   　sender       : CDataGridViewオブジェクト
    ' 　　　　　　　　　[ｲﾝ/ｱｳﾄ] e            : セル書式情報
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub DataGridViewResultMove_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewResultMove.CellFormatting

        ' セルの内容が存在しない
        If e.Value Is Nothing Then
            Exit Sub
        End If

        ' --- 列番号指定書式（口座間移動）---
        If e.ColumnIndex = 4 Or e.ColumnIndex = 5 Then
            ' 金額列 -> 書式設定
            If IsNumeric(e.Value) Then

                ' Positions 4 and 5 are the source and destination amounts. Only numeric values
                ' reach this block.
                Try
                    If e.Value.Equals("") Then
                        '無し
                    Else

                        ' Negative amounts get gtypCommonSetting.ColorMinus and all others get the
                        ' normal window text colour, just as in the income/expense grid.
                        e.Value = CDec(e.Value)
                        If e.Value < 0 Then                     ' 金額がマイナスの場合
                            e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus                                    ' 赤色
                        Else
                            e.CellStyle.ForeColor = System.Drawing.Color.FromKnownColor(KnownColor.WindowText)      ' 通常色
                        End If

                        Select Case e.ColumnIndex
                            Case 4
                                ' Zero renders blank, which hides the "0" that mSubSearchMove
                                ' stores for a same-currency transfer.
                                If e.Value = 0 Then
                                    e.CellStyle.Format = "#,###"
                                Else
                                    '外貨の場合、小数点第２位まで表示
                                    If DataGridViewResultMove.Rows(e.RowIndex).Cells(7).Value = 0 Then       ' 元通貨ID
                                        e.CellStyle.Format = "#,##0.##"
                                    Else
                                        e.CellStyle.Format = "#,##0.00"
                                    End If
                                End If
                            Case 5
                                ' The destination amount follows the same rule as the source
                                ' amount.
                                If e.Value = 0 Then
                                    e.CellStyle.Format = "#,###"
                                Else
                                    '外貨の場合、小数点第２位まで表示
                                    If DataGridViewResultMove.Rows(e.RowIndex).Cells(8).Value = 0 Then       ' 先通貨ID
                                        e.CellStyle.Format = "#,##0.##"
                                    Else
                                        e.CellStyle.Format = "#,##0.00"
                                    End If
                                End If

                            Case Else
                                e.CellStyle.Format = "#,###"
                        End Select

                    End If

                Catch exExeption As Exception
                    e.Value = 0D

                End Try
            End If
        End If

    End Sub

    '------------------------------------------------------------------------------
    '　機能：　データグリッドビューの背景色を変える
    '　パラメータ説明：[ｲﾝ]   sender :           オブジェクト
    '        [ｲﾝ]   e :センダーがあれば表示する
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub DataGridViewResultInput_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewResultInput.CellPainting, DataGridViewResultMove.CellPainting
        ' 行ヘッダおよび列ヘッダーの背景を描画する
        If e.ColumnIndex = -1 Or (e.RowIndex = -1 AndAlso _
            (e.PaintParts And DataGridViewPaintParts.Background) = _
            DataGridViewPaintParts.Background) Then
            ' Serves both grids. It takes over painting of row header cells (column -1) and of
            ' column header cells (row -1) whose background is being drawn, filling them with a
            ' diagonal gradient. It then lets the grid draw everything except the background.
            Dim brushBack As System.Drawing.Drawing2D.LinearGradientBrush

            ' セルの背景をすべて描画

            Dim colorStart As Color
            Dim colorEnd As Color

            ' A selected header whose selection background is requested fades from the selection
            ' colour to black. Any other header fades from Gainsboro to WhiteSmoke.
            If (e.PaintParts And DataGridViewPaintParts.SelectionBackground) = DataGridViewPaintParts.SelectionBackground AndAlso _
                (e.State And DataGridViewElementStates.Selected) = _
                DataGridViewElementStates.Selected Then
                colorStart = e.CellStyle.SelectionBackColor
                colorEnd = Color.Black
            Else
                ' Unselected headers get a light grey gradient.
                colorStart = Color.Gainsboro
                colorEnd = Color.WhiteSmoke
            End If

            ' 選択されている場合、濃い色でかすれるように背景を描画
            brushBack = New System.Drawing.Drawing2D.LinearGradientBrush( _
                e.CellBounds, _
                colorStart, _
                colorEnd, _
                System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)

            Try
                ' The brush spans exactly the cell bounds, so the gradient runs corner to corner
                ' within each header cell.
                e.Graphics.FillRectangle(brushBack, e.CellBounds)
            Finally
                ' Disposing in Finally releases the brush even if FillRectangle throws.
                brushBack.Dispose()
            End Try

            ' 残りの表示部分を描画、背景はスキップ
            Dim paintparts As DataGridViewPaintParts = _
                e.PaintParts And Not DataGridViewPaintParts.Background

            ' フォーカスインジケータは表示されないので、このコードは必要ない場合あり
            e.Paint(e.ClipBounds, paintparts)

            ' Handled stops the grid from painting the default background over the gradient. The
            ' text, borders and other parts were already drawn by e.Paint with the background flag
            ' removed.
            e.Handled = True

        End If
    End Sub

    '------------------------------------------------------------------------------
    '　機能：「全て」期間期間を指定する
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub ToolStripMenuItemAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAll.Click

        ' Sets the widest range the pickers allow, their MinDate and MaxDate, so the search is
        ' limited by the keyword alone.
        DateTimePickerInputFrom.Value = DateTimePickerInputFrom.MinDate
        DateTimePickerInputTo.Value = DateTimePickerInputTo.MaxDate

    End Sub

    '------------------------------------------------------------------------------
    '　機能：「当月度」期間を指定する
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub ToolStripMenuItemMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMonth.Click

        ' Uses the same closing-day month as Load.
        Dim tyCommonCloseDay As New Type_CommonCloseDay

        '当月度の初日を取得
        tyCommonCloseDay = gtypFncCloseDay(Today)
        '期間の初期項目（当月度）
        DateTimePickerInputFrom.Value = tyCommonCloseDay.MonthFirstDate
        DateTimePickerInputTo.Value = tyCommonCloseDay.MonthLastDate


    End Sub

    '------------------------------------------------------------------------------
    '　機能：「前月度」期間を指定する
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub ToolStripMenuItemLastMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLastMonth.Click

        ' Passes a day one month before today to gtypFncCloseDay, so the range is the closing-day
        ' month containing that earlier day. DateAdd moves a day past the end of the shorter month
        ' back to that month's last day.
        Dim tyCommonCloseDay As New Type_CommonCloseDay

        '前月度の初日を取得
        tyCommonCloseDay = gtypFncCloseDay(DateAdd(DateInterval.Month, -1, Today))
        '期間の初期項目（前月度）
        DateTimePickerInputFrom.Value = tyCommonCloseDay.MonthFirstDate
        DateTimePickerInputTo.Value = tyCommonCloseDay.MonthLastDate

    End Sub

    '------------------------------------------------------------------------------
    '　機能：「当年度」期間を指定する
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub ToolStripMenuItemYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemYear.Click

        ' The year bounds come from the same gtypFncCloseDay result as the monthly ones, through
        ' YearFirstDate and YearLastDate.
        Dim tyCommonCloseDay As New Type_CommonCloseDay

        '当年度の初日を取得
        tyCommonCloseDay = gtypFncCloseDay(Today)
        '期間の初期項目（当年度）
        DateTimePickerInputFrom.Value = tyCommonCloseDay.YearFirstDate
        DateTimePickerInputTo.Value = tyCommonCloseDay.YearLastDate

    End Sub

    '------------------------------------------------------------------------------
    '　機能：「前年度」期間を指定する
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub ToolStripMenuItemLastYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLastYear.Click

        ' Passes a day one year before today and takes the year bounds of the result.
        Dim tyCommonCloseDay As New Type_CommonCloseDay

        '前年度の初日を取得
        tyCommonCloseDay = gtypFncCloseDay(DateAdd(DateInterval.Year, -1, Today))
        '期間の初期項目（前年度）
        DateTimePickerInputFrom.Value = tyCommonCloseDay.YearFirstDate
        DateTimePickerInputTo.Value = tyCommonCloseDay.YearLastDate

    End Sub

    '------------------------------------------------------------------------------
    '　機能：検索クリック
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub ButtonInputSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInputSearch.Click

        ' Both searches run in sequence with the same inputs, income/expense first and then
        ' transfers. The tab handler is then called directly, so the status bar shows the new
        ' cached counts even though the tab did not change.
        Me.Cursor = Cursors.WaitCursor                                      ' マウスが回る棒に変わる

        '収入・支出データグリッドビューに読込
        mSubSearchInput()
        '口座間移動データグリッドビューに読込
        mSubSearchMove()
        '現在の選択されているタブ名をラベル表示
        TabControlResult_SelectedIndexChanged(sender, e)

        Me.Cursor = Cursors.Default                                         ' マウスが回る棒から元に戻る

        ' Focus returns to the keyword box so the next keyword can be typed straight away. The
        ' search button is the AcceptButton, so Enter runs the next search.
        TextBoxInputKeyword.Focus()                                         ' キーワードにフォーカス

        ' The message is shown only when both grids are empty. If either search failed, its grid
        ' keeps its previous rows and counts toward this check.
        If DataGridViewResultInput.RowCount = 0 And DataGridViewResultMove.RowCount = 0 Then
            ' Message "I112" is shown with the keyword as its first argument.
            gobjFncMessage("I112", TextBoxInputKeyword.Text, "", "")
        End If

    End Sub

    '------------------------------------------------------------------------------
    '　機能：ヘルプへのリンクラベルをクリック
    '　パラメータ説明：
    ' 　　  [ｲﾝ]   sender :       オブジェクトイベント
    '    [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    '　戻り値：無し
    '------------------------------------------------------------------------------
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click

        'オンラインヘルプ
        Try
            ' Process.Start opens the address with the system's default handler. Any exception is
            ' caught and ignored, so a failed launch does nothing visible.
            Dim myProcess As New System.Diagnostics.Process
            myProcess = System.Diagnostics.Process.Start("http://www.lifeplus-help.example/software/lifeplus_onlinehelp_12.htm")
        Catch ex As Exception
        End Try

    End Sub

    ' ---------------------------------------------
    '   ユーザーがタブを切り替えたかを判定するイベント
    '           SelectIndex(TabName)が現在表示してるもの
    ' 　　　　　  [ｲﾝ]   sender :       オブジェクトイベント
    '       [ｲﾝ]   e :            イベントデータを格納するEventArgsのインスタンス
    ' ---------------------------------------------
    Private Sub TabControlResult_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlResult.SelectedIndexChanged

        '現在の選択されているタブの件数と集計をステータスバーに表示
        Select Case TabControlResult.SelectedIndex
            ' The income/expense tab shows both labels and copies the cached count, net total and
            ' tooltip into them.
            Case mC_TabIndex_Input
                ToolStripStatusLabelRowCount.Visible = True                         ' 件数
                ToolStripStatusLabelTotalJPY.Visible = True                         ' 日計
                ToolStripStatusLabelRowCount.Text = mToolStripStatusLabelRowCount_Text_Input            ' 件数
                ToolStripStatusLabelTotalJPY.Text = mToolStripStatusLabelTotalJPY_Text_Input            ' 集計
                ToolStripStatusLabelTotalJPY.ToolTipText = mToolStripStatusLabelTotalJPY_ToolTipText_Input  ' 集計（内容表示）

            ' The transfer tab shows only the count, and clears the total's text and tooltip,
            ' since transfers have no total.
            Case mC_TabIndex_Move
                ToolStripStatusLabelRowCount.Visible = True                             ' 件数
                ToolStripStatusLabelTotalJPY.Visible = False                            ' 日計
                ToolStripStatusLabelRowCount.Text = mToolStripStatusLabelRowCount_Text_Move
                ToolStripStatusLabelTotalJPY.Text = ""
                ToolStripStatusLabelTotalJPY.ToolTipText = ""

            ' Any other index hides both labels.
            Case Else
                ToolStripStatusLabelRowCount.Visible = False                            ' 件数
                ToolStripStatusLabelTotalJPY.Visible = False                            ' 日計

        End Select

    End Sub

    '-------------------------------------------------
    '   グリッドを並べ替えた後に背景色を再設定
    '-------------------------------------------------

    '---  収入・支出 ---
    Private Sub DataGridViewResultInput_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewResultInput.Sorted

        ' Sorting reorders the bound rows, so the colours are applied again so that each row's
        ' colour matches its own account-kind cell.
        mSubSearchInput_BackColorSet()

    End Sub

    '--- 口座間移動 ---
    Private Sub DataGridViewResultMove_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewResultMove.Sorted

        ' Same recolouring for the transfer grid after a sort.
        mSubSearchMove_BackColorSet()

    End Sub

    ''' <summary>
    ''' Marks the search as left without a selection and closes the form.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' 9 is the same value Load sets and a double-click replaces with 0. Cancel puts it back
        ' even after rows were chosen earlier.
        gtypCommonFormSearch.Status = 9
        ' Close runs after the status is set, so the value is already 9 by the time the form
        ' closes.
        Close()
    End Sub

#End Region

End Class
