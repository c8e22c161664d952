Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    '----- DataGridViewのコンボボックスコントロールプロパティ -----

    '----- 入力補助機能 -----
    '入力補助データテーブル作製フラグ

    '入力補助中のコンボボックス項目設定フラグ

    '----- テーブルのカラム幅（入力） -----

    '----- テーブルのカラム幅（移動） -----

    '----- テーブル・詳細行表示 -----

    '----- 入力補助データ -----

    ''' <summary>
    ''' テーブル明細項目チェック（明細有り：+、無し：-の設定）（FncTableItemName）
    ''' </summary>
    ''' <param name="DataKbn">データ区分</param>
    ''' <param name="Item1Id">項目1ID</param>
    ''' <param name="Item2Id">項目2ID</param>
    ''' <param name="Item1Name">項目1名称</param>
    ''' <param name="Item2Name">項目2名称</param>
    ''' <param name="Expand">展開フラグ</param>
    ''' <returns>名称</returns>
    Private Function mstrFncTableItemName(ByVal DataKbn As Integer, _
                                          ByVal Item1Id As Integer, _
                                          ByVal Item2Id As Integer, _
                                          ByVal Item1Name As String, _
                                          ByVal Item2Name As String, _
                                          ByVal Expand As Integer) As String

        ' Kind 1 is a summary row, where Expand 0 gives the collapsed "+" marker. Any other kind
        ' is an indented detail row.
        If DataKbn = 1 Then
            ' Kind 1 rows get an open or closed marker placed directly before Item1Name.
            ' mSubTableItemDetailsOpenItemNameSet later swaps that marker by keeping the text from
            ' character 4 onward. The marker constants must therefore be three characters wide, or
            ' a toggle will not leave the name intact. For example, a collapsed row built from
            ' "Food" becomes the open marker plus "Food" after a toggle.
            If Expand = 0 Then
                Return mC_TableItemDetails_Close & Item1Name
            Else
                Return mC_TableItemDetails_Open & Item1Name
            End If
        Else
            ' An item2 ID of 0 has no breakdown and shows "(その他)", ignoring Item2Name.
            If Item2Id = 0 Then
                ' Detail rows start with a four-character indent, one full-width space and three
                ' ASCII spaces, and carry no open or close marker. This sets them apart from kind
                ' 1 rows.
                Return "　   " & "(その他)"
            Else
                ' For example, DataKbn 2, Item2Id 5 and Item2Name "Fuel" give the indent followed
                ' by "Fuel". The same row with Item2Id 0 shows "(その他)", whatever Item2Name holds.
                Return "　   " & Item2Name
            End If
        End If
    End Function

    ''' <summary>
    ''' テーブル明細項目チェック（明細有り：+、無し：-の設定）
    ''' </summary>
    ''' <param name="RowIndex">行インデックス</param>
    ''' <param name="OpenFlag">開閉フラグ</param>
    Private Sub mSubTableItemDetailsOpenItemNameSet(ByVal RowIndex As Integer, _
                                                    ByVal OpenFlag As Boolean)
        ' Rewrites only column 0 of the given row of DataGridViewTable. Mid(text, 4, 255) drops
        ' the first three characters, which are the old marker, and keeps up to 255 characters of
        ' the name. Text built by mstrFncTableItemName can therefore be flipped back and forth
        ' repeatedly. For example, the closed marker plus "Food" with OpenFlag True becomes the
        ' open marker plus "Food". RowIndex must be a valid row, or Rows(RowIndex) throws.
        With DataGridViewTable
            If RadioButtonMonth.Checked = True Then
                If OpenFlag = True Then
                    .Rows(RowIndex).Cells(0).Value = mC_TableItemDetails_Open & Mid(.Rows(RowIndex).Cells(0).Value, 4, 255)
                Else
                    .Rows(RowIndex).Cells(0).Value = mC_TableItemDetails_Close & Mid(.Rows(RowIndex).Cells(0).Value, 4, 255)
                End If
            Else
                If OpenFlag = True Then
                    .Rows(RowIndex).Cells(0).Value = mC_TableItemDetails_Open & Mid(.Rows(RowIndex).Cells(0).Value, 4, 255)
                Else
                    .Rows(RowIndex).Cells(0).Value = mC_TableItemDetails_Close & Mid(.Rows(RowIndex).Cells(0).Value, 4, 255)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' インプットデータグリッドビュー設定（mSubDataGridViewInputSet）
    ''' </summary>
    ''' <param name="AssistItem1">入力補助データ:費目</param>
    ''' <param name="AssistGoods">入力補助データ:品名</param>
    ''' <param name="AssistShop">入力補助データ:お店</param>
    ''' <param name="AssistAccount">入力補助データ:口座</param>
    Private Sub mSubDataGridViewInputSet(ByVal AssistItem1 As Specialized.NameValueCollection, _
                                         ByVal AssistGoods As Specialized.NameValueCollection, _
                                         ByVal AssistShop As Specialized.NameValueCollection, _
                                         ByVal AssistAccount As Specialized.NameValueCollection)

        ' Every column object is created new on each call. Both grids have their old columns
        ' cleared before these are added, so the method can run again to rebuild both grids with
        ' fresh assist lists.
        Dim colInputId As New DataGridViewTextBoxColumn
        Dim colInputDate As New CalendarColumn
        Dim colInputItem1 As New DataGridViewComboBoxColumn
        Dim colInputItem2 As New DataGridViewComboBoxColumn
        Dim colInputGoods As New DataGridViewComboBoxColumn
        Dim colInputAmount As New DataGridViewTextBoxColumn
        Dim colInputShop As New DataGridViewComboBoxColumn
        Dim colInputAccount As New DataGridViewComboBoxColumn
        Dim colInputComment As New DataGridViewTextBoxColumn
        Dim colInputDebitDate As New CalendarColumn

        ' tblInput and tblMove become the two grids' data sources, and the assist tables feed the
        ' combo columns. All of them are local, so a rebuild binds new tables instead of adding
        ' rows to the previous ones.
        Dim tblInput As New DataTable("DataTable")
        Dim tblAssistItem1 As New DataTable("AssistItem1")
        Dim tblAssistItem2 As New DataTable("AssistItem2")
        Dim tblAssistGoods As New DataTable("AssistGoods")
        Dim tblAssistShop As New DataTable("AssistShop")
        Dim tblAssistAccount As New DataTable("AssistAccount")

        Dim colMoveDate As New CalendarColumn
        Dim colMoveAccountFrom As New DataGridViewComboBoxColumn
        Dim colMoveAccountTo As New DataGridViewComboBoxColumn
        Dim colMoveAmountFrom As New DataGridViewTextBoxColumn
        Dim colMoveAmountTo As New DataGridViewTextBoxColumn
        Dim colMoveComment As New DataGridViewTextBoxColumn
        Dim colMoveId As New DataGridViewTextBoxColumn
        Dim colMoveAutoInput As New DataGridViewTextBoxColumn
        Dim tblMove As New DataTable("MoveDataTable")

        '----- インプットデータグリッドビュー設定 -----
        '入力補助データ取り込み（費目）
        tblAssistItem1.Columns.Add("Id", System.Type.GetType("System.String"))
        tblAssistItem1.Columns.Add("Name", System.Type.GetType("System.String"))
        ' NameValueCollection.Keys returns each distinct key once, in the order it was first
        ' added, so the item1 drop-down follows the caller's order. A key added with several
        ' values yields them as one comma-joined Name.
        For Each Id As String In AssistItem1.Keys
            ' Keys must be integer text, or CInt throws. The Id column is typed String, so the
            ' number is stored back as text.
            tblAssistItem1.Rows.Add(CInt(Id), AssistItem1.Item(Id))
        Next

        '入力補助データ取り込み（内訳）
        tblAssistItem2.Columns.Add("Id", System.Type.GetType("System.String"))
        tblAssistItem2.Columns.Add("Name", System.Type.GetType("System.String"))
        ' Only the blank entry with ID 0 is loaded here, so an item2 value of 0 shows as empty.
        tblAssistItem2.Rows.Add(0, "")

        '入力補助データ取り込み（口座）
        tblAssistAccount.Columns.Add("Id", System.Type.GetType("System.String"))
        tblAssistAccount.Columns.Add("Name", System.Type.GetType("System.String"))
        For Each Id As String In AssistAccount.Keys
            ' Account keys go in as their stored text without CInt, so this loop does not throw on
            ' non-numeric keys. The CInt calls on the account cell in CellBeginEdit still need
            ' numeric values.
            tblAssistAccount.Rows.Add(Id, AssistAccount.Item(Id))
        Next

        'カラム幅設定取込
        If DataGridViewInput.Columns.Count = 0 Then
        Else
            ' Widths are copied from the current columns before Columns.Clear below, so a rebuild
            ' keeps any widths the user has dragged. On the first call the grid has no columns,
            ' and the width fields keep whatever values they already hold. Index 0 is the hidden
            ' ID column and has no stored width.
            mintColumnWidth_InputDate = DataGridViewInput.Columns(1).Width
            mintColumnWidth_InputItem1 = DataGridViewInput.Columns(2).Width
            mintColumnWidth_InputItem2 = DataGridViewInput.Columns(3).Width
            mintColumnWidth_InputGoods = DataGridViewInput.Columns(4).Width
            mintColumnWidth_InputAmount = DataGridViewInput.Columns(5).Width
            mintColumnWidth_InputShop = DataGridViewInput.Columns(6).Width
            mintColumnWidth_InputAccount = DataGridViewInput.Columns(7).Width
            mintColumnWidth_InputComment = DataGridViewInput.Columns(8).Width
            mintColumnWidth_InputDebitDate = DataGridViewInput.Columns(9).Width
        End If

        '　データグリッドビュー項目設定
        DataGridViewInput.DataSource = Nothing
        ' The grid is unbound first because clearing the rows of a data-bound DataGridView throws
        ' InvalidOperationException. Once DataSource is Nothing, Rows.Clear and Columns.Clear can
        ' run.
        DataGridViewInput.Rows.Clear()
        DataGridViewInput.Columns.Clear()

        ' The 21-pixel row template is set before any rows exist, so every row created after
        ' binding takes this height.
        DataGridViewInput.RowTemplate.Height = 21

        '<<入力ID>>
        colInputId.HeaderText = "ID"
        colInputId.DataPropertyName = "InputId"
        colInputId.Visible = False
        ' The order of Columns.Add fixes the indices that the event handlers use: 2 item1, 3
        ' item2, 4 goods, 5 amount, 6 shop, 7 account, 9 debit date. Reordering these calls breaks
        ' those handlers.
        DataGridViewInput.Columns.Add(colInputId)

        '<<入力日付>>
        colInputDate.HeaderText = "日付"
        colInputDate.DataPropertyName = "InputDate"

        colInputDate.Width = mintColumnWidth_InputDate
        colInputDate.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputDate)

        '<<費目>>
        colInputItem1.Name = "費目"
        colInputItem1.CellTemplate = New DataGridViewValueComboBoxCell
        colInputItem1.DataPropertyName = "InputItem1"
        colInputItem1.ValueMember = "Id"
        colInputItem1.DisplayMember = "Name"
        ' The cell stores the Id text in InputItem1 and shows the matching Name. Both the Id
        ' column and InputItem1 are strings, so a stored value must equal an Id exactly. Otherwise
        ' the grid has no list entry for it and raises its DataError event.
        colInputItem1.DataSource = tblAssistItem1
        colInputItem1.Width = mintColumnWidth_InputItem1
        colInputItem1.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputItem1)

        '<<内訳>>
        colInputItem2.Name = "内訳"
        colInputItem2.CellTemplate = New DataGridViewValueComboBoxCell
        colInputItem2.DataPropertyName = "InputItem2"
        colInputItem2.ValueMember = "Id"
        colInputItem2.DisplayMember = "Name"
        ' This column-level table holds only the blank ID 0 entry.
        ' mSubDataGridViewInput_AssistItem2Set replaces a single cell's DataSource with a table
        ' for that row's item1, so the full list lives on each cell, not on the column.
        colInputItem2.DataSource = tblAssistItem2
        colInputItem2.Width = mintColumnWidth_InputItem2
        colInputItem2.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputItem2)

        '<<品名>>
        colInputGoods.Name = "品名"
        ' No items are set on the goods column here. Each cell's list is built by
        ' mSubDataGridViewInput_AssistGoodsSet when editing starts in column 4, and CellEndEdit
        ' can add a typed name to that cell's list.
        colInputGoods.DataPropertyName = "InputGoods"

        colInputGoods.Width = mintColumnWidth_InputGoods
        colInputGoods.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputGoods)

        '<<金額>>
        colInputAmount.Name = "金額"
        colInputAmount.DataPropertyName = "InputAmount"

        colInputAmount.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' This format is replaced per currency in CellFormatting.
        colInputAmount.DefaultCellStyle.Format = "#,##0.##"
        colInputAmount.Width = mintColumnWidth_InputAmount
        colInputAmount.ValueType = System.Type.GetType("System.Decimal")
        colInputAmount.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputAmount)

        '<<店舗>>
        colInputShop.Name = "お店"
        colInputShop.DataPropertyName = "InputShop"

        ' The leading blank item makes an empty shop a valid value in the list.
        colInputShop.Items.Add("")
        ' The integer indexer of NameValueCollection returns values, not keys, so the list shows
        ' the shop values in insertion order after the blank entry. These items are shared by
        ' every row, and CellEndEdit appends new shop names to the same Items.
        For i = 0 To AssistShop.Count - 1
            colInputShop.Items.Add(AssistShop(i))
        Next

        colInputShop.Width = mintColumnWidth_InputShop
        colInputShop.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputShop)

        '<<口座区分>>
        colInputAccount.Name = "口座"
        colInputAccount.CellTemplate = New DataGridViewValueComboBoxCell
        colInputAccount.DataPropertyName = "InputAccount"
        colInputAccount.ValueMember = "Id"
        colInputAccount.DisplayMember = "Name"
        colInputAccount.Width = mintColumnWidth_InputAccount
        ' The same account table feeds this column and both transfer account columns.
        colInputAccount.DataSource = tblAssistAccount
        colInputAccount.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputAccount)

        '<<コメント>>
        colInputComment.Name = "コメント"
        colInputComment.DataPropertyName = "InputComment"

        colInputComment.Width = mintColumnWidth_InputComment
        colInputComment.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInput.Columns.Add(colInputComment)

        '<<引落日>>
        colInputDebitDate.HeaderText = "引落日"
        colInputDebitDate.DataPropertyName = "InputDebitDate"

        colInputDebitDate.Width = mintColumnWidth_InputDebitDate
        colInputDebitDate.SortMode = DataGridViewColumnSortMode.NotSortable

        ' This column is added tenth, so the debit date sits at index 9, the column that
        ' CellBeginEdit locks by account kind.
        DataGridViewInput.Columns.Add(colInputDebitDate)

        'データ定義設定
        tblInput.Columns.Add("InputId")
        ' Columns added by name only are String typed. Amounts therefore arrive as text and are
        ' converted in CellFormatting.
        tblInput.Columns.Add("InputDate")
        tblInput.Columns.Add("InputItem1")
        tblInput.Columns.Add("InputItem2")
        tblInput.Columns.Add("InputGoods")
        tblInput.Columns.Add("InputAmount")
        tblInput.Columns.Add("InputShop")
        tblInput.Columns.Add("InputAccount")
        tblInput.Columns.Add("InputComment")
        tblInput.Columns.Add("InputDebitDate")

        ' Every table column name matches a DataPropertyName above, so binding fills the existing
        ' columns in place.
        DataGridViewInput.DataSource = tblInput

        '----- インプットデータグリッドビュー設定（移動） -----
        'カラム幅設定取込
        If DataGridViewInputMove.Columns.Count = 0 Then
        Else
            ' Here the visible columns start at index 0. The hidden ID and auto-input columns are
            ' added last, at 6 and 7.
            mintColumnWidth_MoveDate = DataGridViewInputMove.Columns(0).Width
            mintColumnWidth_MoveAccountFrom = DataGridViewInputMove.Columns(1).Width
            mintColumnWidth_MoveAccountTo = DataGridViewInputMove.Columns(2).Width
            mintColumnWidth_MoveAmountFrom = DataGridViewInputMove.Columns(3).Width
            mintColumnWidth_MoveAmountTo = DataGridViewInputMove.Columns(4).Width
            mintColumnWidth_MoveComment = DataGridViewInputMove.Columns(5).Width
        End If

        '　データグリッドビュー項目設定
        DataGridViewInputMove.DataSource = Nothing
        ' The grid is unbound before its columns are cleared, and tblMove is attached only after
        ' all eight columns exist. Binding then matches each tblMove column to an existing
        ' DataPropertyName instead of generating new columns.
        DataGridViewInputMove.Columns.Clear()

        DataGridViewInputMove.RowTemplate.Height = 21

        '<<日付>>
        colMoveDate.HeaderText = "日付"
        colMoveDate.DataPropertyName = "MoveDate"

        colMoveDate.Width = mintColumnWidth_MoveDate
        colMoveDate.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInputMove.Columns.Add(colMoveDate)

        '<<元口座>>
        colMoveAccountFrom.Name = "元口座"
        colMoveAccountFrom.CellTemplate = New DataGridViewValueComboBoxCell
        colMoveAccountFrom.DataPropertyName = "MoveAccountFrom"
        colMoveAccountFrom.ValueMember = "Id"
        colMoveAccountFrom.DisplayMember = "Name"
        colMoveAccountFrom.Width = mintColumnWidth_MoveAccountFrom
        colMoveAccountFrom.DataSource = tblAssistAccount
        colMoveAccountFrom.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInputMove.Columns.Add(colMoveAccountFrom)

        '<<先口座>>
        colMoveAccountTo.Name = "先口座"
        colMoveAccountTo.CellTemplate = New DataGridViewValueComboBoxCell
        colMoveAccountTo.DataPropertyName = "MoveAccountTo"
        colMoveAccountTo.ValueMember = "Id"
        colMoveAccountTo.DisplayMember = "Name"
        colMoveAccountTo.Width = mintColumnWidth_MoveAccountTo
        colMoveAccountTo.DataSource = tblAssistAccount
        colMoveAccountTo.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInputMove.Columns.Add(colMoveAccountTo)

        '<<元金額>>
        colMoveAmountFrom.Name = "元金額"
        colMoveAmountFrom.DataPropertyName = "MoveAmountFrom"

        colMoveAmountFrom.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' These amount columns set no ValueType, unlike the input amount column, and tblMove's
        ' columns are String typed. The amounts that mSubForeingCurrency writes with CStr are
        ' therefore held as text.
        colMoveAmountFrom.DefaultCellStyle.Format = "#,##0.##"
        colMoveAmountFrom.Width = mintColumnWidth_MoveAmountFrom
        colMoveAmountFrom.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInputMove.Columns.Add(colMoveAmountFrom)

        '<<先金額>>
        colMoveAmountTo.Name = "先金額"
        colMoveAmountTo.DataPropertyName = "MoveAmountTo"

        colMoveAmountTo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colMoveAmountTo.DefaultCellStyle.Format = "#,##0.##"
        colMoveAmountTo.Width = mintColumnWidth_MoveAmountTo
        colMoveAmountTo.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInputMove.Columns.Add(colMoveAmountTo)

        '<<コメント>>
        colMoveComment.Name = "コメント"
        colMoveComment.DataPropertyName = "MoveComment"

        colMoveComment.Width = mintColumnWidth_MoveComment
        colMoveComment.SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridViewInputMove.Columns.Add(colMoveComment)


        '<<MoveId>>
        colMoveId.HeaderText = "ID"
        colMoveId.DataPropertyName = "MoveId"

        colMoveId.Visible = False

        DataGridViewInputMove.Columns.Add(colMoveId)


        '<<MoveAutoInput>>
        colMoveAutoInput.HeaderText = "AutoInput"
        colMoveAutoInput.DataPropertyName = "MoveAutoInput"

        colMoveAutoInput.Visible = False

        ' The handlers read index 7 as the auto-input flag, where 1 locks the row.
        DataGridViewInputMove.Columns.Add(colMoveAutoInput)

        'データ定義設定
        tblMove.Columns.Add("MoveDate")
        tblMove.Columns.Add("MoveAccountFrom")
        tblMove.Columns.Add("MoveAccountTo")
        tblMove.Columns.Add("MoveAmountFrom")
        tblMove.Columns.Add("MoveAmountTo")
        tblMove.Columns.Add("MoveComment")
        tblMove.Columns.Add("MoveId")
        tblMove.Columns.Add("MoveAutoInput")

        DataGridViewInputMove.DataSource = tblMove

    End Sub 'mSubDataGridViewInputSet

    ''' <summary>
    ''' Runs before each edit starts, in this order: the range guard, the error-text guard, the
    ''' placeholder-row exit, default insertion on the last data row, loading the goods list for
    ''' column 4, and the debit-date lock for column 9. Setting e.Cancel keeps the cell out of edit
    ''' mode.
    ''' </summary>
    Private Sub DataGridViewInput_CellBeginEdit(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) _
                                                Handles DataGridViewInput.CellBeginEdit

        ' This skips header and out-of-range row indices before any cell is read.
        If e.RowIndex < 0 Or DataGridViewInput.RowCount - 1 < e.RowIndex Then
            'リターン
        Else
            ' A row that carries error text skips all the checks below, including the debit date
            ' lock.
            If DataGridViewInput.CurrentRow.ErrorText = "" Then
                'OK
            Else
                Exit Sub
            End If


            '<<最終行の次の行に遷移した場合の処理>>
            If DataGridViewInput.CurrentRow.IsNewRow = True Then
                ' The placeholder new row exits here, so neither default insertion nor the goods
                ' and debit-date steps run on it.
                Exit Sub
            ElseIf e.RowIndex = DataGridViewInput.RowCount - 1 Then  '引数は0始まりの行インデックスであるのに対し、RowCountは1始まりの行数を返すので1引く
                If mbooSubDefaultInsert_DoubleInsertFlag = True Then  'データを他の列にコピーした時に下方にコピーした場合、ここでのデータ入力処理は不要（データタイミングがずれる為）
                    mSubDefaultInsert_Input()
                End If
            End If

            '品名の場合、入力履歴を参照する
            If e.ColumnIndex = 4 Then
                ' CInt throws on DBNull or empty text, so item1 and item2 must hold numbers before
                ' the goods cell is edited.
                Call mSubDataGridViewInput_AssistGoodsSet(CInt(DataGridViewInput.Rows(e.RowIndex).Cells(2).Value), CInt(DataGridViewInput.Rows(e.RowIndex).Cells(3).Value), e.RowIndex)
            End If

            '引落日の場合、口座区分（手動と自動）、自動入力区分（クレジットカード）を参照する
            If e.ColumnIndex = 9 Then
                ' The debit date is editable only when the account in Cells(7) has account kind 30
                ' and auto-input kind 1; any other account shows I109 and cancels the edit. The
                ' two lists are looked up by the same index, so they must stay parallel to
                ' mobjInputAssistAccount.
                If marrInputAssistAccount_AccountKbn(gintFncArrayListIndex(mobjInputAssistAccount, CInt(DataGridViewInput.Rows(e.RowIndex).Cells(7).Value))) = 30 Then
                    If marrInputAssistAccount_AutoInputKbn(gintFncArrayListIndex(mobjInputAssistAccount, CInt(DataGridViewInput.Rows(e.RowIndex).Cells(7).Value))) = 1 Then
                    Else
                        'E109:手動入力のみ有効です。
                        gobjFncMessage("I109", "", "", "")

                        e.Cancel = True
                    End If
                Else
                    'E109:手動入力のみ有効です。
                    gobjFncMessage("I109", "", "", "")

                    e.Cancel = True
                End If
            Else
            End If
        End If

    End Sub 'DataGridViewInput_CellBeginEdit

    ''' <summary>
    ''' New goods and shop values are taken from mstrGoodsItem and mstrShopItem, not from the cell's
    ''' edited value. Those fields must already hold the text of this edit when the handler runs.
    ''' The add flags decide only whether that text also joins a drop-down list.
    ''' </summary>
    Private Sub DataGridViewInput_CellEndEdit(ByVal sender As Object, _
                                           ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                           Handles DataGridViewInput.CellEndEdit

        Dim cmb As DataGridView

        Dim cmbCell As DataGridViewComboBoxCell
        Dim cmbColumn As DataGridViewComboBoxColumn

        ' sender is only used to check the column type; the cells themselves are read through
        ' DataGridViewInput.
        cmb = CType(sender, DataGridView)

        ' Excute Only Combo Box
        If e.ColumnIndex = 4 AndAlso TypeOf cmb.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then

            ' A new goods name is added only to this cell's own item list, while a new shop name
            ' goes into the column's items and can be picked in every row. In both branches the
            ' value is replaced by the trimmed text.
            cmbCell = CType(DataGridViewInput.Item(4, e.RowIndex), DataGridViewComboBoxCell)

            ' Set Dropdown List
            If mbooGoodsAddFlag = True Then
                cmbCell.Items.Add(Trim(mstrGoodsItem))
                cmbCell.Value = Trim(mstrGoodsItem)
                ' Clearing the flag means a later goods edit adds to the list only if the flag is
                ' set again.
                mbooGoodsAddFlag = False
            Else
                cmbCell.Value = Trim(mstrGoodsItem)
            End If
        End If

        ' Excute Only Combo Box
        If e.ColumnIndex = 6 AndAlso TypeOf cmb.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then

            cmbColumn = CType(cmb.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)

            ' Set Dropdown List
            If mbooShopAddFlag = True Then
                cmbColumn.Items.Add(Trim(mstrShopItem))
                DataGridViewInput.CurrentCell.Value = Trim(mstrShopItem)
            Else
                DataGridViewInput.CurrentCell.Value = Trim(mstrShopItem)
            End If
        End If


        ' The grid reuses one editing control for many cells. The SelectedIndexChanged handler
        ' attached for the item1, item2 or account column is removed here so it does not fire when
        ' the control is next used in another column.
        If dataGridViewComboBox IsNot Nothing Then
            '項目1、項目2、口座は入力補助の為削除
            If e.ColumnIndex = 2 Then
                RemoveHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf DataGridViewComboBoxInputItem1_SelectedIndexChanged
                ' Setting the reference to Nothing also makes the outer check skip later calls
                ' until another editing control is stored in dataGridViewComboBox.
                dataGridViewComboBox = Nothing
            End If

            If e.ColumnIndex = 3 Then
                RemoveHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf DataGridViewComboBoxInputItem2_SelectedIndexChanged
                dataGridViewComboBox = Nothing
            End If

            If e.ColumnIndex = 7 Then
                RemoveHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf DataGridViewComboBoxAccount_SelectedIndexChanged
                dataGridViewComboBox = Nothing
            End If


        End If
    End Sub

    ''' <summary>
    ''' セル遷移
    ''' </summary>
    Private Sub DataGridViewInput_CellEnter(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewInput.CellEnter

        ' The IME is on for the free-text columns (goods, shop, comment) and off for the date and
        ' amount. Any column not listed keeps the previous mode.
        Select Case e.ColumnIndex

            Case 1
                DataGridViewInput.ImeMode = Windows.Forms.ImeMode.Off
            Case 4
                DataGridViewInput.ImeMode = Windows.Forms.ImeMode.On

            Case 5
                DataGridViewInput.ImeMode = Windows.Forms.ImeMode.Off
            Case 8
                DataGridViewInput.ImeMode = Windows.Forms.ImeMode.On

            Case 6
                DataGridViewInput.ImeMode = Windows.Forms.ImeMode.On

        End Select
    End Sub

    ''' <summary>
    ''' Runs default insertion on the last row first. Then, for every column except the date, it
    ''' applies the auto-input lock and the currency check. Both steps read this row's cells
    ''' directly.
    ''' </summary>
    Private Sub DataGridViewInputMove_CellBeginEdit(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) _
                                                Handles DataGridViewInputMove.CellBeginEdit

        '<<最終行の次の行に遷移した場合の処理>>
        If e.RowIndex = DataGridViewInputMove.RowCount - 1 Then  '引数は0始まりの行インデックスであるのに対し、RowCountは1始まりの行数を返すので1引く
            If mbooSubDefaultInsert_DoubleInsertFlag = True Then  'データを他の列にコピーした時に下方にコピーした場合、ここでのデータ入力処理は不要（データタイミングがずれる為）
                mSubDefaultInsert_InputMove()
            End If
        End If

        ' The date column is exempt from both the auto-input lock and the currency lock.
        If e.ColumnIndex = 0 Then
            'リターン
        Else
            '値振替チェック
            '自動入力は編集不可
            If IsDBNull(DataGridViewInputMove.Rows(e.RowIndex).Cells(7).Value) Then
            ElseIf DataGridViewInputMove.Rows(e.RowIndex).Cells(7).Value = 1 Then
                'E104:自動入力は編集不可です。
                gobjFncMessage("W104", "", "", "")

                'キャンセル
                e.Cancel = True
            End If

            '通貨が異なる場合、先金額の背景色をグレーにしフォーカス不可とする
            If mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value)(0) = mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value)(0) Then
            Else
                ' Reached when the currencies differ for the source account (column 1) and the
                ' target account (column 2), as looked up in mobjInputAssistCurrencyId. Both
                ' account cells need ids present there, because GetValues returns Nothing for an
                ' unknown key and indexing Nothing throws. The grey back colour marks the target
                ' amount as one entered through the currency dialog.
                DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Style.BackColor = Color.Gray
                If e.ColumnIndex = 4 Then
                    ' 元金額・先金額は外貨の入力画面で入力する（自動入力行は上で取消済み）
                    If e.Cancel = False Then
                        ' BeginInvoke queues the call on the form's message loop. The dialog
                        ' therefore opens after this handler returns and the edit has been
                        ' cancelled, instead of being shown modally from inside the grid's edit
                        ' start.
                        Me.BeginInvoke(New Action(Of Integer)(AddressOf mSubForeingCurrency), e.RowIndex)
                    End If

                    'キャンセル
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 通貨の異なる口座間移動の元金額・先金額を FormForeingCurrency で入力し、行に書き戻して保存する
    ''' </summary>
    ''' <param name="RowIndex">行インデックス</param>
    Private Sub mSubForeingCurrency(ByVal RowIndex As Integer)
        ' Data passes to and from FormForeingCurrency through the shared
        ' gtypCommonFormForeingCurrency structure. Both accounts, both current amounts and a
        ' screen position are written in, the modal dialog runs, and then Status and the two
        ' amounts are read back. RowIndex must be a valid row of DataGridViewInputMove.
        Dim objForm As New FormForeingCurrency
        ' The dialog is placed at the bottom-left corner of the source amount cell. For a cell at
        ' client (200, 40) with height 21, the point (200, 61) is converted to screen coordinates.
        ' If the cell is not displayed, the rectangle is empty and the point falls on the grid's
        ' own top-left corner.
        Dim rctCell As Rectangle = DataGridViewInputMove.GetCellDisplayRectangle(3, RowIndex, False)
        Dim pntCell As Point = DataGridViewInputMove.PointToScreen(New Point(rctCell.Left, rctCell.Bottom))

        With DataGridViewInputMove.Rows(RowIndex)
            gtypCommonFormForeingCurrency.AccountFrom = CInt(.Cells(1).Value)
            gtypCommonFormForeingCurrency.AccountTo = CInt(.Cells(2).Value)
            ' Both amount cells are read through ToString before conversion, so each must hold a
            ' value rather than Nothing. A DBNull cell becomes an empty string.
            gtypCommonFormForeingCurrency.AmountFrom = gdecFncSpaceCDec(.Cells(3).Value.ToString)
            gtypCommonFormForeingCurrency.AmountTo = gdecFncSpaceCDec(.Cells(4).Value.ToString)
            gtypCommonFormForeingCurrency.Top = pntCell.Y
            gtypCommonFormForeingCurrency.Left = pntCell.X
            gtypCommonFormForeingCurrency.FocusAmountTo = True

            ' ShowDialog blocks until the form closes, and the form is disposed straight after.
            ' Only the shared structure carries the result out.
            objForm.ShowDialog()
            objForm.Dispose()
            ' A nonzero Status leaves both cells and the bound data unchanged.
            If gtypCommonFormForeingCurrency.Status <> 0 Then
                Exit Sub
            End If

            ' 両方の金額を書いてから一度だけ保存する
            mbooDataGridViewInputMove_CellValueChanged_Event = False
            ' CStr writes the amounts as text, matching the String columns of tblMove.
            .Cells(3).Value = CStr(gtypCommonFormForeingCurrency.AmountFrom)
            .Cells(4).Value = CStr(gtypCommonFormForeingCurrency.AmountTo)
            mbooDataGridViewInputMove_CellValueChanged_Event = True
        End With
        ' The handler is called directly with column 4 and this row as the changed cell, after the
        ' flag has been set back to True.
        DataGridViewInputMove_CellValueChanged(DataGridViewInputMove, New DataGridViewCellEventArgs(4, RowIndex))
    End Sub

    ''' <summary>
    ''' The IME is off for the date and both amounts and on for the comment. The two account
    ''' columns, 1 and 2, are not listed and keep whatever mode was last set.
    ''' </summary>
    Private Sub DataGridViewInputMove_CellEnter(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewInputMove.CellEnter

        Select Case e.ColumnIndex

            Case 0
                DataGridViewInputMove.ImeMode = Windows.Forms.ImeMode.Off
            Case 3
                DataGridViewInputMove.ImeMode = Windows.Forms.ImeMode.Off
            Case 4
                DataGridViewInputMove.ImeMode = Windows.Forms.ImeMode.Off
            Case 5
                DataGridViewInputMove.ImeMode = Windows.Forms.ImeMode.On

        End Select
    End Sub


    ''' <summary>
    ''' セル書式設定
    ''' </summary>
    Private Sub DataGridViewInput_CellFormatting(ByVal sender As Object, _
                                                 ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs _
                                                ) Handles DataGridViewInput.CellFormatting

        '<<初期値の場合、処理終了>>
        If e.Value Is Nothing Then
            ' Only Nothing ends early. A DBNull amount continues but fails IsNumeric, so it is
            ' drawn unchanged.
            Return
        End If

        '金額の場合
        If e.ColumnIndex = 5 Then
            If IsNumeric(e.Value) Then
                Try
                    ' Converting the text to Decimal is what lets the numeric Format apply,
                    ' because InputAmount comes from a String column and format strings only
                    ' affect formattable values. IsNumeric can still accept text that CDec cannot
                    ' hold, such as "1e40". That value overflows and falls to the outer Catch.
                    e.Value = CDec(e.Value)
                    '通貨小数点設定によって値設定
                    '通貨に関わらず値がマイナスの時は赤色
                    If e.Value < 0 Then
                        e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus
                    Else
                        e.CellStyle.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                    End If
                    'Decimalの桁数設定
                    Try
                        ' The first currency value stored for the account in column 7 picks the
                        ' format. ID 0 allows up to two optional decimals, and any other ID always
                        ' shows two. For 1234.5, ID 0 displays 1,234.5 and other IDs display
                        ' 1,234.50. A whole 1234 displays as 1,234 or 1,234.00.
                        If mobjInputAssistCurrencyId.GetValues(DataGridViewInput.Rows(e.RowIndex).Cells(7).Value)(0) = 0 Then
                            e.CellStyle.Format = "#,##0.##"
                        Else
                            e.CellStyle.Format = "#,##0.00"
                        End If
                    Catch
                        '通貨が取得できない場合は既定の書式で表示する
                        e.CellStyle.Format = "#,##0.##"
                    End Try
                Catch ex As Exception
                    'キャスト失敗時は0に置き換える
                    e.Value = 0D
                End Try
            End If

        End If

    End Sub 'DataGridViewInput_CellFormatting

    ''' <summary>
    ''' Draws the column headers and the row headers, including the top-left corner, with a diagonal
    ''' gradient. Row-header cells (column -1) qualify on every paint pass, while column-header
    ''' cells qualify only when the background part is requested. Data cells fall through and paint
    ''' normally.
    ''' </summary>
    Private Sub DataGridViewInput_CellPainting(ByVal sender As Object, _
                                               ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewInput.CellPainting


        ' ヘッダのみ処理する
        If e.ColumnIndex = -1 Or (e.RowIndex = -1 AndAlso _
            (e.PaintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background) Then

            ' セルの選択・非選択状態に合わせて、描画用のブラシを設定する
            Dim booIsSelected As Boolean = 0 <> (e.PaintParts And DataGridViewPaintParts.SelectionBackground) AndAlso _
                (e.State And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected

            Dim backColor1 As Color
            Dim backColor2 As Color
            ' ForwardDiagonal runs the gradient from the first colour at the top-left of the cell
            ' bounds to the second at the bottom-right.
            If booIsSelected Then
                backColor1 = e.CellStyle.SelectionBackColor()
                ' A selected header fades from the selection colour to black, and an unselected
                ' one from Gainsboro to WhiteSmoke.
                backColor2 = Color.Black
            Else
                backColor1 = Color.Gainsboro
                backColor2 = Color.WhiteSmoke
            End If

            ' グラデーションのブラシを作成
            Dim backgroundBrush As New Drawing2D.LinearGradientBrush(e.CellBounds, backColor1, backColor2, Drawing2D.LinearGradientMode.ForwardDiagonal)

            Try
                ' The background is filled first, then e.Paint draws the remaining parts, such as
                ' borders and text, over it. e.Handled stops the grid's own painting, which would
                ' otherwise cover the gradient. The Finally disposes the brush even if
                ' FillRectangle throws.
                e.Graphics.FillRectangle(backgroundBrush, e.CellBounds)
            Finally
                ' ブラシの破棄
                backgroundBrush.Dispose()
            End Try


            ' セルのその他の部分を描画する
            Dim otherParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Background

            ' セルのその他の部分を描画する
            e.Paint(e.ClipBounds, otherParts)

            ' セルペイントイベントが処理されたことを知らせる
            e.Handled = True
        End If

    End Sub

End Class
