' Handles the main window's view and menu actions: restoring the saved layout, opening setting
' dialogs, exporting grids to CSV, switching the toolbar and splitter layout, and adding default
' rows to the two input grids. The budget, scheduled-input and rate handlers share one flow. Each
' shows a modal dialog, disposes it, reads the status field of a global structure, and on 0 calls
' mSubFromInitialize and then mSubMainStartDataSet. The layout restore and mSubInputOrientation
' both pair horizontal with image indexes 0, 1, 4 and vertical with 2, 3, 5, so changes to either
' must keep these pairings matched. The default-row methods take their date from the selected
' DataGridViewTable column through mobjTableColIndex, or from the last input row.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Applies the layout record stored under BaseForm.Name to the window, the input/detail
    ''' splitter, the orientation icons and the column-width fields. When the load reports a nonzero
    ''' status it returns before touching anything, so the current layout and every width field keep
    ''' their previous values.
    ''' </summary>
    Private Sub mSubFormPositionLoad(ByVal BaseForm As Form)
        Dim typCommonFormPositionDetail As New TypeC_FormMain_FormPosition_Load
        Dim ExceptionErr1 As Exception
        Dim ExceptionErr2 As Exception

        ' Status 0 is the only success value; any other status, including a missing record, skips
        ' the whole restore.
        typCommonFormPositionDetail = Control_FormMain_FormPosition_Load(BaseForm.Name)
        If typCommonFormPositionDetail.Status <> 0 Then
            Exit Sub
        End If

        '画面位置復元
        Select Case typCommonFormPositionDetail.WindowState
            ' The saved bounds are applied only as a complete set. When all four are 0, nothing
            ' was saved. When Left or Top is 0 or negative, they are skipped: Left 0, Top 120
            ' leaves the form where it is, while Left 100, Top 50, Width 800, Height 600 are all
            ' applied.
            Case FormWindowState.Normal
                BaseForm.WindowState = FormWindowState.Normal

                If typCommonFormPositionDetail.Left = 0 _
                    And typCommonFormPositionDetail.Top = 0 _
                    And typCommonFormPositionDetail.Width = 0 _
                    And typCommonFormPositionDetail.Height = 0 Then
                ElseIf typCommonFormPositionDetail.Left <= 0 _
                        Or typCommonFormPositionDetail.Top <= 0 Then
                Else
                    BaseForm.Left = typCommonFormPositionDetail.Left
                    BaseForm.Top = typCommonFormPositionDetail.Top
                    BaseForm.Width = typCommonFormPositionDetail.Width
                    BaseForm.Height = typCommonFormPositionDetail.Height
                End If

            ' Only the maximized state is restored here; the saved Left/Top/Width/Height are not
            ' applied in this branch.
            Case FormWindowState.Maximized
                BaseForm.WindowState = FormWindowState.Maximized

            ' A saved minimized state is deliberately not restored, so the form keeps whatever
            ' state it already has.
            Case FormWindowState.Minimized
        End Select

        ' 画面分割位置復元
        If typCommonFormPositionDetail.SplitterDistance = 0 Then
        Else
            ' A stored distance of 0 means no splitter position was saved. Otherwise this first
            ' assignment is attempted only when the value lies strictly between Panel1MinSize and
            ' Panel2MinSize, and any exception is swallowed.
            If typCommonFormPositionDetail.SplitterDistance > SplitContainerInputDetail.Panel1MinSize _
                And typCommonFormPositionDetail.SplitterDistance < SplitContainerInputDetail.Panel2MinSize Then

                Try
                    SplitContainerInputDetail.SplitterDistance = typCommonFormPositionDetail.SplitterDistance
                Catch ExceptionErr1
                End Try
            End If
            ' The distance is then assigned again whether or not the range check passed; if
            ' SplitContainer rejects the value, the exception is swallowed and the splitter keeps
            ' its current position.
            Try
                SplitContainerInputDetail.SplitterDistance = typCommonFormPositionDetail.SplitterDistance
            Catch ExceptionErr2
            End Try
        End If

        ' 入力画面表示位置復元
        If typCommonFormPositionDetail.InputOrientation = 0 Then
            ' InputOrientation 0 selects horizontal and any other value vertical. The image
            ' indexes set here must stay identical to those set in mSubInputOrientation, or the
            ' icons will not match the layout after a toggle.
            SplitContainerInputDetail.Orientation = Orientation.Horizontal
            ToolStripButtonMaxShowTable.Image = ImageListMain.Images(0)
            ToolStripButtonMaxShowInput.Image = ImageListMain.Images(1)
            ToolStripMenuItemMaxShowTable.Image = ImageListMain.Images(0)
            ToolStripMenuItemMaxShowInput.Image = ImageListMain.Images(1)
            ToolStripButtonInputOrientation.Image = ImageListMain.Images(4)
            ToolStripMenuItemInputOrientation.Image = ImageListMain.Images(4)
        Else
            SplitContainerInputDetail.Orientation = Orientation.Vertical
            ToolStripButtonMaxShowTable.Image = ImageListMain.Images(2)
            ToolStripButtonMaxShowInput.Image = ImageListMain.Images(3)
            ToolStripMenuItemMaxShowTable.Image = ImageListMain.Images(2)
            ToolStripMenuItemMaxShowInput.Image = ImageListMain.Images(3)
            ToolStripButtonInputOrientation.Image = ImageListMain.Images(5)
            ToolStripMenuItemInputOrientation.Image = ImageListMain.Images(5)
        End If


        ' 入力エリアカラム幅復元
        mintColumnWidth_InputDate = typCommonFormPositionDetail.ColumWidthInputCalendar
        ' The saved widths are only copied into the form's width fields here; this method does not
        ' resize any grid column itself.
        mintColumnWidth_InputItem1 = typCommonFormPositionDetail.ColumWidthInputItem1
        mintColumnWidth_InputItem2 = typCommonFormPositionDetail.ColumWidthInputItem2
        mintColumnWidth_InputGoods = typCommonFormPositionDetail.ColumWidthInputGoods
        mintColumnWidth_InputAmount = typCommonFormPositionDetail.ColumWidthInputAmount
        mintColumnWidth_InputShop = typCommonFormPositionDetail.ColumWidthInputShop
        mintColumnWidth_InputAccount = typCommonFormPositionDetail.ColumWidthInputAccount
        mintColumnWidth_InputComment = typCommonFormPositionDetail.ColumWidthInputComment
        mintColumnWidth_InputDebitDate = typCommonFormPositionDetail.ColumWidthInputDebitDate

        ' 移動エリアカラム幅復元
        mintColumnWidth_MoveDate = typCommonFormPositionDetail.ColumWidthMoveCalendar
        mintColumnWidth_MoveAccountFrom = typCommonFormPositionDetail.ColumWidthMoveAccountFrom
        mintColumnWidth_MoveAccountTo = typCommonFormPositionDetail.ColumWidthMoveAccountTo
        mintColumnWidth_MoveAmountFrom = typCommonFormPositionDetail.ColumWidthMoveAmountFrom
        mintColumnWidth_MoveAmountTo = typCommonFormPositionDetail.ColumWidthMoveAmountTo
        mintColumnWidth_MoveComment = typCommonFormPositionDetail.ColumWidthMoveComment

        '表カラム幅復元
        mintColumnWidth_TableWeekItem = typCommonFormPositionDetail.ColumWidthTableWeekItem
        ' The saved week-table day columns D1 to D7 go into array slots 0 to 6, in the same order.
        mintColumnWidth_TableWeekD(0) = typCommonFormPositionDetail.ColumWidthTableWeekD1
        mintColumnWidth_TableWeekD(1) = typCommonFormPositionDetail.ColumWidthTableWeekD2
        mintColumnWidth_TableWeekD(2) = typCommonFormPositionDetail.ColumWidthTableWeekD3
        mintColumnWidth_TableWeekD(3) = typCommonFormPositionDetail.ColumWidthTableWeekD4
        mintColumnWidth_TableWeekD(4) = typCommonFormPositionDetail.ColumWidthTableWeekD5
        mintColumnWidth_TableWeekD(5) = typCommonFormPositionDetail.ColumWidthTableWeekD6
        mintColumnWidth_TableWeekD(6) = typCommonFormPositionDetail.ColumWidthTableWeekD7
        mintColumnWidth_TableWeekWeekSum = typCommonFormPositionDetail.ColumWidthTableWeekWeekSum
        mintColumnWidth_TableWeekMonthSum = typCommonFormPositionDetail.ColumWidthTableWeekMonthSum
        mintColumnWidth_TableWeekBudget = typCommonFormPositionDetail.ColumWidthTableWeekBudget

        mintColumnWidth_TableMonthItem = typCommonFormPositionDetail.ColumWidthTableMonthItem
        ' The saved month columns M1 to M12 go into slots 0 to 11, so slot n holds the width of
        ' month n+1.
        mintColumnWidth_TableMonthM(0) = typCommonFormPositionDetail.ColumWidthTableMonthM1
        mintColumnWidth_TableMonthM(1) = typCommonFormPositionDetail.ColumWidthTableMonthM2
        mintColumnWidth_TableMonthM(2) = typCommonFormPositionDetail.ColumWidthTableMonthM3
        mintColumnWidth_TableMonthM(3) = typCommonFormPositionDetail.ColumWidthTableMonthM4
        mintColumnWidth_TableMonthM(4) = typCommonFormPositionDetail.ColumWidthTableMonthM5
        mintColumnWidth_TableMonthM(5) = typCommonFormPositionDetail.ColumWidthTableMonthM6
        mintColumnWidth_TableMonthM(6) = typCommonFormPositionDetail.ColumWidthTableMonthM7
        mintColumnWidth_TableMonthM(7) = typCommonFormPositionDetail.ColumWidthTableMonthM8
        mintColumnWidth_TableMonthM(8) = typCommonFormPositionDetail.ColumWidthTableMonthM9
        mintColumnWidth_TableMonthM(9) = typCommonFormPositionDetail.ColumWidthTableMonthM10
        mintColumnWidth_TableMonthM(10) = typCommonFormPositionDetail.ColumWidthTableMonthM11
        mintColumnWidth_TableMonthM(11) = typCommonFormPositionDetail.ColumWidthTableMonthM12
        mintColumnWidth_TableMonthYearSum = typCommonFormPositionDetail.ColumWidthTableMonthYearSum
        mintColumnWidth_TableMonthBudget = typCommonFormPositionDetail.ColumWidthTableMonthBudget
    End Sub

    ''' <summary>
    ''' Shows the budget dialog modally and disposes it. The outcome is read from
    ''' gtypCommonFormBudget.Status rather than from the ShowDialog result, and only status 0
    ''' triggers reinitialization and a full data reload.
    ''' </summary>
    Private Sub ToolStripMenuItemBudget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBudget.Click, ToolStripButtonBudget.Click
        ' 予算設定
        Dim obj As New FormBudget

        obj.ShowDialog()
        obj.Dispose()
        ' 終了
        If gtypCommonFormBudget.Status = 0 Then
            mSubFromInitialize()
            ' 再表示処理
            mSubMainStartDataSet()
        End If
    End Sub

    ''' <summary>
    ''' Shows the report dialog modally; nothing on the main form is refreshed afterwards.
    ''' </summary>
    Private Sub ToolStripMenuItemReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemReport.Click
        ' レポート
        Dim obj As New FormReport
        obj.ShowDialog()
        obj.Dispose()
        obj = Nothing
    End Sub

    ''' <summary>
    ''' Passes 1 to store an expanded state for every summary row, then reloads so the table is
    ''' rebuilt from that stored state. The returned status is not checked, so the reload runs even
    ''' if saving failed.
    ''' </summary>
    Private Sub ToolStripMenuItemExpandOpenAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpandOpenAll.Click, ToolStripButtonExpandOpenAll.Click
        Dim typCommonData As TypeC_Common

        ' 表の展開状態保存(サマリー内容ごと)
        typCommonData = Control_FormMain_TableExpand_SaveAll(1)
        ' 再表示処理
        mSubMainStartDataSet()
    End Sub

    ''' <summary>
    ''' Same flow as expand-all but passes 0, storing a collapsed state for every row before the
    ''' reload.
    ''' </summary>
    Private Sub ToolStripMenuItemExpandCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpandCloseAll.Click, ToolStripButtonExpandCloseAll.Click
        Dim typCommonData As TypeC_Common

        ' 表の展開状態保存(サマリー内容ごと)
        typCommonData = Control_FormMain_TableExpand_SaveAll(0)
        ' 再表示処理
        mSubMainStartDataSet()
    End Sub

    ''' <summary>
    ''' Pushes the splitter to the far edge so the table panel takes the whole container, using
    ''' Height for a horizontal split and Width for a vertical one. Any exception the control raises
    ''' for that value is swallowed.
    ''' </summary>
    Private Sub ToolStripMenuItemMaxShowTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMaxShowTable.Click, ToolStripButtonMaxShowTable.Click
        Try
            If SplitContainerInputDetail.Orientation = Orientation.Horizontal Then
                SplitContainerInputDetail.SplitterDistance = SplitContainerInputDetail.Height
            Else
                SplitContainerInputDetail.SplitterDistance = SplitContainerInputDetail.Width
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting the distance to 0 shrinks the first panel as far as the control allows, giving the
    ''' space to the input side; exceptions are ignored.
    ''' </summary>
    Private Sub ToolStripMenuItemMaxShowInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemMaxShowInput.Click, ToolStripButtonMaxShowInput.Click
        Try
            SplitContainerInputDetail.SplitterDistance = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starting a process with a URL passes it to the system's default handler; if that fails, the
    ''' exception is ignored and nothing is shown to the user.
    ''' </summary>
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        Try
            Dim p As New System.Diagnostics.Process
            p = System.Diagnostics.Process.Start("http://www.vendor.example/software/lifeplus_onlinehelp_01.htm#C01")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The flag is stored in the shared global before the default FormStartup instance is shown, so
    ''' the dialog can read it. On status 0 the user gets message I106 and FormMain_Load runs again
    ''' to rebuild the whole main form.
    ''' </summary>
    Private Sub ToolStripMenuItemInitialize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInitialize.Click
        ' 初期設定
        ' 共通構造体(初期フォーム)
        gtypCommonFormStartup.InitializeFlag = True

        FormStartup.ShowDialog()

        If gtypCommonFormStartup.Status = 0 Then
            gobjFncMessage("I106", "", "", "")
            FormMain_Load(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The toolbar visibility follows the checkbox first, then the choice is saved. On failure,
    ''' E902 names the saving function, but the visibility change already made is not reverted.
    ''' </summary>
    Private Sub ToolStripMenuItemToolBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemToolBar.CheckedChanged
        Dim typCommonData As TypeC_Common

        If ToolStripMenuItemToolBar.Checked Then
            ToolStripMain.Visible = True
        Else
            ToolStripMain.Visible = False
        End If

        ' ツールバーの表示・非表示を設定
        typCommonData = Control_FormMain_ToolBar(ToolStripMenuItemToolBar.Checked)
        If typCommonData.Status <> 0 Then
            Call gobjFncMessage("E902", "Control_FormMain_ToolBar", "", "")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Flips Checked by hand; the change raises CheckedChanged above, which shows or hides the
    ''' toolbar and saves the setting.
    ''' </summary>
    Private Sub ToolStripMenuItemToolBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemToolBar.Click
        If ToolStripMenuItemToolBar.Checked Then
            ToolStripMenuItemToolBar.Checked = False
        Else
            ToolStripMenuItemToolBar.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Row order changes after the user sorts, so the row coloring is applied again afterwards.
    ''' </summary>
    Private Sub DataGridViewInputMove_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewInputMove.Sorted
        mSubInputTableColoring()
    End Sub

    ''' <summary>
    ''' Opens the help page through the default handler; launch failures are silently ignored.
    ''' </summary>
    Private Sub ToolStripMenuItemOnlineHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOnlineHelp.Click
        Try
            Dim p As New System.Diagnostics.Process
            'オンラインヘルプを開く
            p = System.Diagnostics.Process.Start("http://www.vendor.example/software/lifeplus_onlinehelp_01.htm")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Exports DataGridViewTable to a user-chosen CSV. The view kind (month or week) and the
    ''' per-row kind, balance and item-id arrays go to the export routine. A nonzero status shows
    ''' E905. On success the user is asked (Q106) whether to open the file, and a failed open
    ''' reports W141 with the path.
    ''' </summary>
    Private Sub ToolStripMenuItemCsvTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCsvTable.Click
        Dim typCommonData As TypeC_Common

        'ダイアログBOXのタイトルを設定する()
        SaveFileDialogMain.Title = "テキスト（ＣＳＶ）ファイル出力"
        '存在するファイル名を指定した時に表示する警告メッセージを設定する(存在する場合は表示する)
        SaveFileDialogMain.OverwritePrompt = True
        '「ファイル名」ボックスに表示するファイル名を指定する(空を指定)
        SaveFileDialogMain.FileName = ""
        'フィルタを設定する(指定イメージ Filter = "すべてのファイル(*.*)|*.*|JPEG(*.JPG)|*.JPG")
        SaveFileDialogMain.Filter = "すべてのファイル(*.*)|*.*|テキスト（ＣＳＶ）ファイル(*.csv)|*.csv"
        'フィルタメニューで既定で選択されているインデックスを指定する
        SaveFileDialogMain.FilterIndex = 2
        '拡張子を指定する
        SaveFileDialogMain.DefaultExt = "csv"

        'ダイアログBOXを表示する()
        SaveFileDialogMain.ShowDialog()

        '選択されたファイル選択された場合
        If SaveFileDialogMain.FileName = "" Then
            ' FileName was cleared before the dialog, so it is still empty when the user cancels;
            ' the ShowDialog result itself is not checked.
            Exit Sub
        End If

        'CSVファイル書き込み処理
        typCommonData = Control_FormMain_CsvTable(DataGridViewTable, RadioButtonMonth.Checked, SaveFileDialogMain.FileName, marrTableDataKbn, marrTableBalanceKbn, marrTableItem1Id, marrTableItem2Id)
        If typCommonData.Status <> 0 Then
            'メッセージ出力("E905=ファイルの出力に失敗しました。ファイルを使用している他のアプリケーションが起動されていないかを調べてください。")
            Call gobjFncMessage("E905", "", "", "")
            Exit Sub
        End If

        '出力する場合は、作成したＣＳＶファイルを開くか聞き、Yesの場合オープンする
        If gobjFncMessage("Q106", "", "", "") = DialogResult.Yes Then
            Try
                Dim p As New System.Diagnostics.Process
                'ＣＳＶファイルを開く
                p = System.Diagnostics.Process.Start(SaveFileDialogMain.FileName)
            Catch ex As Exception
                gobjFncMessage("W141", SaveFileDialogMain.FileName, "", "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends a default row to the move grid, but only while
    ''' mboomSubDefaultInsert_InputMove_Events is True; otherwise it returns at once. The new row
    ''' gets a date, the default from/to accounts, empty comment, amount 0 and goods 0.
    ''' </summary>
    Private Sub mSubDefaultInsert_InputMove()
        Dim intAccountFrom As Integer
        Dim intAccountTo As Integer
        Dim intGoods As Integer
        Dim strComment As String
        Dim dblAmount As Integer
        Dim dtmDate As Date

        If mboomSubDefaultInsert_InputMove_Events = True Then
            ' InsertEvents中
        Else
            ' InsertEvents開始
            Exit Sub
        End If


        dblAmount = 0
        intGoods = 0

        ' In month view, the item column (index 0) and columns from mC_TableMonth_Col_Total onward
        ' are not date columns. In that case the date comes from the last move row, or from
        ' LinkLabelDate when the grid is empty. A date column N uses key N-1 of mobjTableColIndex.
        If RadioButtonMonth.Checked = True Then
            '月表示の場合の処理
            ' 表の列か判断
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex >= mC_TableMonth_Col_Total _
                 Or DataGridViewTable.SelectedCells.Item(0).ColumnIndex <= 0 Then
                ' The move grid keeps its date in cell 0, unlike the input grid, which uses cell
                ' 1.
                If DataGridViewInputMove.RowCount = 0 Then
                    ' 入力行が１行もない場合
                    dtmDate = CDate(LinkLabelDate.Text)
                Else
                    ' 入力行がある場合
                    dtmDate = CDate(DataGridViewInputMove.Rows.Item(DataGridViewInputMove.RowCount - 1).Cells(0).Value)
                End If
            Else
                dtmDate = CDate(mobjTableColIndex.Keys(DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1))
            End If
        Else
            ' 表の列か判断
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex >= 8 _
                 Or DataGridViewTable.SelectedCells.Item(0).ColumnIndex <= 0 Then
                If DataGridViewInputMove.RowCount = 0 Then
                    ' 入力行が１行もない場合
                    dtmDate = CDate(LinkLabelDate.Text)
                Else
                    ' 入力行がある場合
                    dtmDate = CDate(DataGridViewInputMove.Rows.Item(DataGridViewInputMove.RowCount - 1).Cells(0).Value)
                End If
            Else
                dtmDate = CDate(mobjTableColIndex.Keys(DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1))
            End If
        End If

        intAccountFrom = mintDefaultAccountFrom
        intAccountTo = mintDefaultAccountTo
        strComment = ""

        Dim tableInput As DataTable
        With DataGridViewInputMove
            tableInput = .DataSource
            ' Adding to the bound DataTable makes the row appear in the grid. The array order must
            ' match the table's column order: date, from account, to account, two empty fields,
            ' comment, amount, goods.
            tableInput.Rows.Add(New Object() _
                 {gstrFncFormatDate8(dtmDate), intAccountFrom, _
                  intAccountTo, "", "", strComment, dblAmount, intGoods})
        End With

    End Sub

    ''' <summary>
    ''' Appends a default row to the input grid, but only while mboomSubDefaultInsert_Input_Events
    ''' is True. It chooses the date, items and account, then computes a debit date for kind-30
    ''' manual accounts. After adding the row, it fills the dependent assist lists and colors the
    ''' row.
    ''' </summary>
    Private Sub mSubDefaultInsert_Input()
        Dim intAccount As Integer
        Dim dblAmount As Decimal
        Dim dtmDate As Date
        Dim strComment As String
        Dim strAccountName As String
        Dim strGoodsName As String
        Dim intItem1 As Integer
        Dim intItem2 As Integer
        Dim intGoods As Integer
        Dim strShop As String
        Dim typCloseDataOrigin As Type_CommonCloseDay
        Dim typCloseDataTarget As Type_CommonCloseDay


        If mboomSubDefaultInsert_Input_Events = True Then
            ' InsertEvents中
        Else
            ' InsertEvents開始
            Exit Sub
        End If

        intGoods = 0

        If RadioButtonMonth.Checked = True Then
            '月表示の場合の処理
            ' 表の列か判断
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex >= mC_TableMonth_Col_Total _
                 Or DataGridViewTable.SelectedCells.Item(0).ColumnIndex <= 0 Then
                ' 日付部分クリック
                If DataGridViewInput.RowCount = 0 Then
                    ' 入力行が１行もない場合
                    dtmDate = CDate(LinkLabelDate.Text)
                Else
                    ' 入力行がある場合
                    dtmDate = CDate(DataGridViewInput.Rows.Item(DataGridViewInput.RowCount - 1).Cells(1).Value)
                End If
            Else
                '自分の選択した列の決算月から表示した月の決算月を引く
                typCloseDataOrigin = gtypFncCloseDay(CDate(LinkLabelDate.Text))
                ' For a month column, the close-day month of the displayed date is compared with
                ' that of the column's date. If they match, the exact displayed date (for example
                ' day 15) is kept instead of the column's key date. Otherwise the column key date
                ' is used.
                typCloseDataTarget = gtypFncCloseDay(CDate(mobjTableColIndex.Keys(DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1)))

                If typCloseDataOrigin.CloseMonth = typCloseDataTarget.CloseMonth Then
                    dtmDate = CDate(LinkLabelDate.Text)
                Else
                    dtmDate = CDate(mobjTableColIndex.Keys(DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1))
                End If

            End If
        Else
            ' 表の列か判断
            If DataGridViewTable.SelectedCells.Item(0).ColumnIndex >= 8 _
                 Or DataGridViewTable.SelectedCells.Item(0).ColumnIndex <= 0 Then
                ' 日付部分クリック
                If DataGridViewInput.RowCount = 0 Then
                    ' 入力行が１行もないとき
                    dtmDate = CDate(LinkLabelDate.Text)
                Else
                    ' 入力行があるとき
                    dtmDate = CDate(DataGridViewInput.Rows.Item(DataGridViewInput.RowCount - 1).Cells(1).Value)
                End If
            Else
                dtmDate = CDate(mobjTableColIndex.Keys(DataGridViewTable.SelectedCells.Item(0).ColumnIndex - 1))
            End If
        End If

        ' Items come from the defaults when the grid is empty or when SelectDefaultItem is set.
        ' Otherwise the first item is copied from cell 2 of the last row, and the second item
        ' still uses its default.
        If DataGridViewInput.RowCount = 0 Then
            intItem1 = mintDefaultItem1
            intItem2 = mintDefaultItem2
        Else
            If gtypCommonSetting.SelectDefaultItem Then
                intItem1 = mintDefaultItem1
                intItem2 = mintDefaultItem2
            Else
                intItem1 = CInt(DataGridViewInput.Rows.Item(DataGridViewInput.RowCount - 1).Cells(2).Value)
                intItem2 = mintDefaultItem2
            End If
        End If

        strComment = ""
        dblAmount = 0
        strShop = ""
        ' A combo key of 0 means no account is selected, so the configured DefaultAccount is used
        ' instead.
        If gintFncSelectComboBoxKey(ComboBoxAccount, mobjTableAccount) = 0 Then
            intAccount = gtypCommonSetting.DefaultAccount
        Else
            intAccount = gintFncSelectComboBoxKey(ComboBoxAccount, mobjTableAccount)
        End If

        strAccountName = ""
        ' This index addresses all the parallel marrInputAssistAccount_ arrays for the chosen
        ' account.
        Dim intAccountIndex As Integer = gintFncArrayListIndex(mobjInputAssistAccount, intAccount)

        ' 収支区分によって項目決定
        If marrInputAssistAccount_AccountKbn(intAccountIndex) = 30 Then
            ' 自動作成科目でない場合引落日にデフォルト値を設定
            If marrInputAssistAccount_AutoInputKbn(intAccountIndex) = 1 Then
                ' 手入力
                strGoodsName = gstrFncFormatDate8(gdatFncDebitDate( _
                            dtmDate, _
                            CInt(marrInputAssistAccount_CloseDay(intAccountIndex)), _
                            CInt(marrInputAssistAccount_DebitMonth(intAccountIndex)), _
                            CInt(marrInputAssistAccount_DebitDay(intAccountIndex)), _
                            CInt(marrInputAssistAccount_HolidayKbn(intAccountIndex))))
            Else
                ' 自動計算
                strGoodsName = ""
            End If
        Else
            strGoodsName = ""
        End If

        Dim tableInput As DataTable
        With DataGridViewInput

            tableInput = .DataSource
            ' The array order must match the table's columns. strGoodsName lands in the last
            ' column (index 9), which is the cell recolored below.
            tableInput.Rows.Add(New Object() _
            {intGoods, gstrFncFormatDate8(dtmDate), intItem1, intItem2, _
             strComment, "", strShop, intAccount, strAccountName, strGoodsName})

            ' サブ項目設定
            mSubDataGridViewInput_AssistItem2Set(intItem1, .Rows.Count - 1)
            mSubDataGridViewInput_AssistGoodsSet(intItem1, intItem2, .Rows.Count - 1)

            ' データによって色をかえる
            If marrInputAssistAccount_AccountKbn(gintFncArrayListIndex(mobjInputAssistAccount, intAccount)) = 30 Then
                ' クレジット
                .Rows.Item(.Rows.Count - 1).DefaultCellStyle.BackColor = gtypCommonSetting.ColorCreditInput
            Else
                .Rows.Item(.Rows.Count - 1).Cells(9).Style.BackColor = .BackgroundColor
            End If

        End With

    End Sub

    ''' <summary>
    ''' Same save-dialog, E905, Q106 and W141 flow as the table export. Here both input grids and
    ''' TabControlInput.SelectedIndex go to the export routine.
    ''' </summary>
    Private Sub ToolStripMenuItemCsvInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCsvInput.Click
        Dim typCommonData As TypeC_Common

        'ダイアログBOXのタイトルを設定する()
        SaveFileDialogMain.Title = "テキスト（ＣＳＶ）ファイル出力"
        '存在するファイル名を指定した時に表示する警告メッセージを設定する(存在する場合は表示する)
        SaveFileDialogMain.OverwritePrompt = True
        '「ファイル名」ボックスに表示するファイル名を指定する(空を指定)
        SaveFileDialogMain.FileName = ""
        'フィルタを設定する(指定イメージ Filter = "すべてのファイル(*.*)|*.*|JPEG(*.JPG)|*.JPG")
        SaveFileDialogMain.Filter = "すべてのファイル(*.*)|*.*|テキスト（ＣＳＶ）ファイル(*.csv)|*.csv"
        'フィルタメニューで既定で選択されているインデックスを指定する
        SaveFileDialogMain.FilterIndex = 2
        '拡張子を指定する
        SaveFileDialogMain.DefaultExt = "csv"

        'ダイアログBOXを表示する()
        SaveFileDialogMain.ShowDialog()

        '選択されたファイル選択された場合
        If SaveFileDialogMain.FileName = "" Then
            Exit Sub
        End If

        'CSVファイル書き込み処理
        typCommonData = Control_FormMain_CsvInput(DataGridViewInput, DataGridViewInputMove, SaveFileDialogMain.FileName, TabControlInput.SelectedIndex)
        If typCommonData.Status <> 0 Then
            'メッセージ出力("E905=ファイルの出力に失敗しました。ファイルを使用している他のアプリケーションが起動されていないかを調べてください。")
            Call gobjFncMessage("E905", "", "", "")
            Exit Sub
        End If

        '出力する場合は、作成したＣＳＶファイルを開くか聞き、Yesの場合オープンする
        If gobjFncMessage("Q106", "", "", "") = DialogResult.Yes Then
            Try
                Dim p As New System.Diagnostics.Process
                'ＣＳＶファイルを開く
                p = System.Diagnostics.Process.Start(SaveFileDialogMain.FileName)
            Catch ex As Exception
                gobjFncMessage("W141", SaveFileDialogMain.FileName, "", "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same dialog-then-status pattern as the budget handler, driven by
    ''' gtypCommonFormInputAuto.Status.
    ''' </summary>
    Private Sub ToolStripMenuItemInputAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInputAuto.Click, ToolStripButtonAutoInput.Click
        ' 予定入力
        Dim obj As New FormInputAuto

        obj.ShowDialog()
        obj.Dispose()
        ' 終了
        If gtypCommonFormInputAuto.Status = 0 Then
            ' 再表示処理
            mSubFromInitialize()
            ' 再表示処理
            mSubMainStartDataSet()
        End If
    End Sub

    ''' <summary>
    ''' Opens a new chart window non-modally on every click; it is not disposed here and no refresh
    ''' follows.
    ''' </summary>
    Private Sub ToolStripMenuItemChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemChart.Click, ToolStripButtonChart.Click
        Dim obj As New FormChart


        obj.Show()
    End Sub

    ''' <summary>
    ''' Highlights the table column for the current date with ColorSelectColum and gives every other
    ''' date column a fresh empty style, which removes an earlier highlight. Cell column = key index
    ''' + 1, because column 0 is not a date column.
    ''' </summary>
    Private Sub mSubTableSelectColColor()
        Dim stySelectDate As New DataGridViewCellStyle
        Dim styBackBase As New DataGridViewCellStyle

        stySelectDate.BackColor = gtypCommonSetting.ColorSelectColum

        Dim typCloseBuf As Type_CommonCloseDay
        Dim intMonthIndex As Integer
        Dim intRowIndex As Integer
        Dim intWeekIndex As Integer
        Dim intRowIndexWeek As Integer

        If RadioButtonMonth.Checked = True Then
            ' 月表示
            typCloseBuf = gtypFncCloseDay(CDate(LinkLabelDate.Text))

            For intMonthIndex = 0 To 11 Step 1
                If typCloseBuf.MonthFirstDate = CDate(mobjTableColIndex.Keys(intMonthIndex)) Then
                    ' 選択中の列(選択中の日付)の場合
                    For intRowIndex = 0 To DataGridViewTable.RowCount - 1 Step 1
                        DataGridViewTable.Rows.Item(intRowIndex).Cells(intMonthIndex + 1).Style = stySelectDate
                    Next
                Else
                    For intRowIndexWeek = 0 To DataGridViewTable.RowCount - 1 Step 1
                        DataGridViewTable.Rows.Item(intRowIndexWeek).Cells(intMonthIndex + 1).Style = styBackBase
                    Next
                End If
            Next
        Else
            ' 週表示
            For intWeekIndex = 0 To 6 Step 1
                ' Week view compares the displayed date with each of the seven day keys exactly.
                If CDate(LinkLabelDate.Text) = CDate(mobjTableColIndex.Keys(intWeekIndex)) Then
                    ' 選択中の列(選択中の日付)の場合
                    For intRowIndex = 0 To DataGridViewTable.RowCount - 1 Step 1
                        DataGridViewTable.Rows.Item(intRowIndex).Cells(intWeekIndex + 1).Style = stySelectDate
                    Next
                Else
                    For intRowIndexWeek = 0 To DataGridViewTable.RowCount - 1 Step 1
                        DataGridViewTable.Rows.Item(intRowIndexWeek).Cells(intWeekIndex + 1).Style = styBackBase
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Uses the default instance of FormSchedule, so repeated clicks act on the same window.
    ''' </summary>
    Private Sub ToolStripMenuItemSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSchedule.Click
        ' スケジュールカレンダー表示
        FormSchedule.Show()
    End Sub

    ''' <summary>
    ''' The toolbar button reuses the menu handler so both behave identically.
    ''' </summary>
    Private Sub ToolStripButtonSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSchedule.Click
        Call ToolStripMenuItemSchedule_Click(sender, e)
    End Sub

    Private Sub ToolStripMenuItemRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRate.Click
        ' 利率設定
        Dim obj As New FormRate

        obj.ShowDialog()
        obj.Dispose()
        ' 終了
        If gtypCommonFormRate.Status = 0 Then
            ' 再表示処理
            mSubFromInitialize()
            ' 再表示処理
            mSubMainStartDataSet()
        End If
    End Sub

    Private Sub ToolStripButtonInputOrientation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonInputOrientation.Click
        mSubInputOrientation()
    End Sub

    Private Sub ToolStripMenuItemInputOrientation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInputOrientation.Click
        mSubInputOrientation()
    End Sub

    ''' <summary>
    ''' Toggles the split orientation and swaps the maximize and orientation icons to the matching
    ''' set. This must keep the same index pairs as the restore in mSubFormPositionLoad.
    ''' </summary>
    Private Sub mSubInputOrientation()
        If SplitContainerInputDetail.Orientation = Orientation.Horizontal Then
            SplitContainerInputDetail.Orientation = Orientation.Vertical
            ToolStripButtonMaxShowTable.Image = ImageListMain.Images(2)
            ToolStripButtonMaxShowInput.Image = ImageListMain.Images(3)
            ToolStripMenuItemMaxShowTable.Image = ImageListMain.Images(2)
            ToolStripMenuItemMaxShowInput.Image = ImageListMain.Images(3)
            ToolStripButtonInputOrientation.Image = ImageListMain.Images(5)
            ToolStripMenuItemInputOrientation.Image = ImageListMain.Images(5)
        Else
            SplitContainerInputDetail.Orientation = Orientation.Horizontal
            ToolStripButtonMaxShowTable.Image = ImageListMain.Images(0)
            ToolStripButtonMaxShowInput.Image = ImageListMain.Images(1)
            ToolStripMenuItemMaxShowTable.Image = ImageListMain.Images(0)
            ToolStripMenuItemMaxShowInput.Image = ImageListMain.Images(1)
            ToolStripButtonInputOrientation.Image = ImageListMain.Images(4)
            ToolStripMenuItemInputOrientation.Image = ImageListMain.Images(4)
        End If
    End Sub

    ''' <summary>
    ''' The flag is set before Me.Close() so it already holds when the form's closing handlers run.
    ''' gSubEnd then runs, and the database selection window is shown again in normal state.
    ''' </summary>
    Private Sub ToolStripMenuItemDbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDbClose.Click
        mbooDbClose = True

        Me.Close()
        gSubEnd()
        FormDbSelect.Visible = True
        FormDbSelect.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' FormSearch is a single default instance: a visible one is activated, otherwise it is shown
    ''' with this form as owner.
    ''' </summary>
    Private Sub ToolStripMenuItemSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSearch.Click
        If FormSearch.Visible = True Then
            ' すでにオープンしている場合
            ' 最小化されている場合があるので元に戻す
            FormSearch.Activate()
        Else
            ' すでに終了している場合
            FormSearch.Show(Me)
        End If
    End Sub

End Class
