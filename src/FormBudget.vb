' Shows and edits budgets per item in two grids. The month grid has the previous month's and the
' displayed month's budget, actual and balance. The year grid has twelve monthly budget columns
' and a year total. The month fill builds the row lists mobjTableRowItem1 and
' mobjTableRowBalanceKbn, which the year grid also indexes, so every refresh builds month columns
' and data before year columns and data. An edited budget cell is checked in CellValidating and
' saved through a Control_FormBudget_*Input call. mSubTableCalculate then updates balances, the
' income, expense and profit rows and the year totals in both grids while the two CellValueChanged
' flags are off. Date links, the calendar and the copy link change mdatSelectDate or the data and
' rebuild both grids, and gtypCommonFormBudget.Status decides in FormClosed whether edits are
' committed or cancelled.
Option Explicit On


Public Class FormBudget
    'メンバー変数定義==================================================================
    Private mdatSelectDate As Date                          '表示日付
    ''' <summary>
    ''' Item code for each month-grid row, added right after each Rows.Add so a list index is a row
    ''' index; the income total, expense total and profit rows hold 0. The year grid has no list of
    ''' its own and uses this one, so its rows must sit in the same order.
    ''' </summary>
    Private mobjTableRowItem1 As New ArrayList              '行費目１コード
    ''' <summary>
    ''' Balance class for each month-grid row. Item rows keep the class from the data source, the
    ''' income total row gets 49, the expense total row 89 and the profit row 95. mSubTableCalculate
    ''' finds the summary rows by searching for these numbers, and editing is allowed only on rows
    ''' holding 10 or 50.
    ''' </summary>
    Private mobjTableRowBalanceKbn As New ArrayList         '行残高区分
    ''' <summary>
    ''' Closing month shown in each year-grid column, index for index, with 0 at the item column and
    ''' at the total column; mSubTableCalculate looks a month number up here to find its column.
    ''' </summary>
    Private mobjTableColMonth As New ArrayList              '列月度
    ''' <summary>
    ''' First date of the closing month for each year-grid column, with 0 placeholders at columns 0
    ''' and 13; the year edit handler takes the year and month to save from here.
    ''' </summary>
    Private mobjTableColMonthFirstDate As New ArrayList     '列月度初日

    ''' <summary>
    ''' While false, DataGridViewMonth_CellValueChanged returns at once. It is cleared during row
    ''' fills and during mSubTableCalculate so that values the code writes are not saved again as
    ''' user input; the year flag below works the same way for the year grid.
    ''' </summary>
    Private mbooDataGridViewMonth_CellValueChanged_Event As Boolean = True   'DataGridViewMonth値変更有効無効フラグ
    Private mbooDataGridViewYear_CellValueChanged_Event As Boolean = True    'DataGridViewYear値変更有効無効フラグ

    ''' <summary>
    ''' Month grid: columns 1 to 3 are the previous month's budget, actual and balance, and columns
    ''' 4 to 6 the displayed month's. mSubTableCalculate also writes columns 4 and 6 by bare number.
    ''' </summary>
    Private Const mC_ColumnIndex_MonthZenBudgetAmount As Integer = 1     '月間_前月予算列
    Private Const mC_ColumnIndex_MonthZenAmount As Integer = 2           '月間_前月実績列
    Private Const mC_ColumnIndex_MonthZenZanAmoun As Integer = 3         '月間_前月残高列
    Private Const mC_ColumnIndex_MonthBudgetAmount As Integer = 4        '月間_予算列
    Private Const mC_ColumnIndex_MonthAmount As Integer = 5              '月間_実績列
    Private Const mC_ColumnIndex_MonthZanAmoun As Integer = 6            '月間_残高列

    ''' <summary>
    ''' Year grid: column 0 is the item name, columns 1 to 12 are the monthly budgets from
    ''' mSubDataGridViewYearColumSet, and column 13 is the year total, which is why the twelve month
    ''' columns end just before it.
    ''' </summary>
    Private Const mC_ColumnIndex_YearItem As Integer = 0                 '年間_費目列
    Private Const mC_ColumnIndex_YearTotalAmoun As Integer = 13           '年間_年合計列
    ''' <summary>
    ''' Passed to mSubTableCalculate to say which grid an edit came from, which decides the grid it
    ''' recalculates first.
    ''' </summary>
    Private Const mC_InputTab_Month As Integer = 0                       '月間タブカウント
    Private Const mC_InputTab_Year As Integer = 1                        '年間タブカウント

    '----------------------------------------------------------------------------------
    ' ClassName : FormBudget
    ' Date      : 2008.11.06
    '----------------------------------------------------------------------------------
    Private Sub FormBudget_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, whatever closed the form. Only ButtonOK sets Status to 0, so the
        ' window close box, Cancel and a failed load all take the cancel branch.
        Dim Control_FormBudget As New TypeC_Common

        If gtypCommonFormBudget.Status = 0 Then
            ' Commits the edits; when that fails, Status is left at 9 instead of 0.
            Control_FormBudget = Control_FormBudget_OK()
            If Control_FormBudget.Status = 0 Then
                gtypCommonFormBudget.Status = 0
            Else
                gtypCommonFormBudget.Status = 9
            End If

        Else
            ' Reached with Status 1 from Cancel or any other close, or 9 from a failed load.
            Control_FormBudget = Control_FormBudget_Cancel()
        End If

        ' The window position is saved on both branches, also after a failed commit.
        mSubFormPositionSave(Me)
    End Sub
    ''' <summary>
    ''' Restores the window position, calls Control_FormBudget_Load, picks the closing month that
    ''' contains today and builds both grids in that order.
    ''' </summary>
    Private Sub FormBudget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Type_CommonCloseDay As Type_CommonCloseDay
        Dim Control_FormBudget As New TypeC_Common

        'フォームの表示位置を復元
        mSubFormPositionLoad(Me)

        '画面データロード(キャンセル追加)
        gtypCommonFormBudget.Status = 1
        ' Status was set to 1 just before, so from here on any close other than OK runs the cancel
        ' branch in FormClosed. On failure, Status 9 and Close end in that same branch and nothing
        ' else is built.
        Control_FormBudget = Control_FormBudget_Load()
        If Control_FormBudget.Status = 0 Then
        Else
            gtypCommonFormBudget.Status = 9
            Me.Close()
            Exit Sub
        End If

        '表示月度の初期値設定
        Type_CommonCloseDay = gtypFncCloseDay(Today)
        ' gtypFncCloseDay maps a date to its closing period; the month grid and the date label
        ' start from that period's first date.
        mdatSelectDate = Type_CommonCloseDay.MonthFirstDate
        '画面表示
        Me.LinkLabelDate.Text = gstrFncFormatDateCloseMonth(mdatSelectDate)

        '月間テーブル列作成
        mSubDataGridViewMonthColumSet()
        '月間データグリッドビュー出力
        Call mSubDataGridViewMonthDataSet()

        '年間テーブル列作成
        mSubDataGridViewYearColumSet()
        '年間データグリッドビュー出力
        Call mSubDataGridViewYearDataSet()

    End Sub
    ''' <summary>
    ''' Fills the month grid from Control_FormBudget_MonthList and rebuilds both row lists beside
    ''' it. When Status is not 0 it returns and leaves the grid and the lists as they were. The rows
    ''' come in this order: income total, income items, expense total, expense items, then profit.
    ''' </summary>
    Private Sub mSubDataGridViewMonthDataSet()
        Dim Type_FormBudget_MonthList As New TypeC_FormBudget_MonthList
        ' Set once the expense total row is placed, so that row goes in only once, before the
        ' first item whose class is 50 or more.
        Dim ZanSyunyuFrag As Boolean

        Type_FormBudget_MonthList = Control_FormBudget_MonthList(mdatSelectDate)
        If Type_FormBudget_MonthList.Status = 0 Then
        Else
            Exit Sub
        End If

        ' Mono の Rows.Add はセル値の設定で CellValueChanged を起こすので、行を作る間は処理しない
        mbooDataGridViewMonth_CellValueChanged_Event = False
        With Type_FormBudget_MonthList
            DataGridViewMonth.Rows.Clear()
            mobjTableRowItem1.Clear()
            mobjTableRowBalanceKbn.Clear()
            Dim intI As Integer
            ' With an empty list the loop does not run, so neither total row is added and the grid
            ' and both lists hold only the profit row. Items are expected in class order, income
            ' below 50 first, because the expense total goes in at the first class of 50 or more.
            For intI = 0 To Type_FormBudget_MonthList.TableItemId.Count - 1
                '先頭行に収入計を追加
                If intI = 0 Then
                    DataGridViewMonth.Rows.Add("収入計", _
                                               Type_FormBudget_MonthList.SumBudgetSyunyuM1, Type_FormBudget_MonthList.SumAmountSyunyuM1, Type_FormBudget_MonthList.SumZanSyunyuM1, _
                                               Type_FormBudget_MonthList.SumBudgetSyunyuM2, _
                                               Type_FormBudget_MonthList.SumAmountSyunyuM2, _
                                               Type_FormBudget_MonthList.SumZanSyunyuM2)
                    ' Class 49 marks the income total row; the edit checks reject it and
                    ' mSubTableCalculate finds it by this value.
                    mobjTableRowBalanceKbn.Add(49)
                    mobjTableRowItem1.Add(0)
                End If

                '収入と支出の境目に支出計を追加
                If Type_FormBudget_MonthList.TableBalanceKbn.Item(intI) >= 50 And ZanSyunyuFrag = False Then
                    DataGridViewMonth.Rows.Add("支出計", Type_FormBudget_MonthList.SumBudgetSisyutuM1, Type_FormBudget_MonthList.SumAmountSisyutuM1, Type_FormBudget_MonthList.SumZanSisyutuM1, _
                                               Type_FormBudget_MonthList.SumBudgetSisyutuM2, _
                                               Type_FormBudget_MonthList.SumAmountSisyutuM2, _
                                               Type_FormBudget_MonthList.SumZanSisyutuM2)
                    ' Class 89 marks the expense total row in the same way.
                    mobjTableRowBalanceKbn.Add(89)
                    mobjTableRowItem1.Add(0)
                    ZanSyunyuFrag = True
                End If

                '各項目行を追加
                DataGridViewMonth.Rows.Add("　" & Type_FormBudget_MonthList.TableItemName.Item(intI), _
                                           Type_FormBudget_MonthList.TableBudgetM1.Item(intI), Type_FormBudget_MonthList.TableAmountM1.Item(intI), Type_FormBudget_MonthList.TableZanM1.Item(intI), _
                                           Type_FormBudget_MonthList.TableBudgetM2.Item(intI), _
                                           Type_FormBudget_MonthList.TableAmountM2.Item(intI), _
                                           Type_FormBudget_MonthList.TableZanM2.Item(intI))
                ' Each item row pushes its class and code right after its Rows.Add, which keeps
                ' list index equal to row index. The full-width space in front of the name indents
                ' items below the total rows.
                mobjTableRowBalanceKbn.Add(Type_FormBudget_MonthList.TableBalanceKbn.Item(intI))
                mobjTableRowItem1.Add(Type_FormBudget_MonthList.TableItemId.Item(intI))

            Next

            '末尾に損益行を追加
            DataGridViewMonth.Rows.Add("損益", Type_FormBudget_MonthList.ProBudgetM1, Type_FormBudget_MonthList.ProAmountM1, Type_FormBudget_MonthList.ProZanM1, _
                           Type_FormBudget_MonthList.ProBudgetM2, Type_FormBudget_MonthList.ProAmountM2, _
                           Type_FormBudget_MonthList.ProZanM2)

            ' Class 95 marks the profit row, which mSubTableCalculate recomputes after every edit.
            mobjTableRowBalanceKbn.Add(95)
            mobjTableRowItem1.Add(0)

            '残高区分により行の色付け
            Call gSubBalanceTableColoring(DataGridViewMonth, mobjTableRowBalanceKbn, Nothing)

        End With
        ' Turned back on only after the whole fill. The early Exit Sub above returns before the
        ' flag was cleared, so it stays true there.
        mbooDataGridViewMonth_CellValueChanged_Event = True

    End Sub
    ''' <summary>
    ''' Fills the year grid in the same row order as the month grid but records nothing in the row
    ''' lists. Edits, colouring and recalculation on this grid index the lists built by
    ''' mSubDataGridViewMonthDataSet, so that fill must run first for the same date.
    ''' </summary>
    Private Sub mSubDataGridViewYearDataSet()
        Dim Type_FormBudget_YearList As New TypeC_FormBudget_YearList
        Dim ZanSyunyuFrag As Boolean

        Type_FormBudget_YearList = Control_FormBudget_YearList(mdatSelectDate)
        If Type_FormBudget_YearList.Status = 0 Then
        Else

            Exit Sub
        End If

        mbooDataGridViewYear_CellValueChanged_Event = False
        With Type_FormBudget_YearList
            DataGridViewYear.Rows.Clear()
            Dim intI As Integer
            ' Same layout rules as the month fill: no total rows when the list is empty, and the
            ' expense total goes before the first class of 50 or more.
            For intI = 0 To Type_FormBudget_YearList.TableItemId.Count - 1
                '先頭行に収入計を追加
                If intI = 0 Then
                    DataGridViewYear.Rows.Add("収入計", _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM1, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM2, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM3, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM4, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM5, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM6, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM7, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM8, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM9, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM10, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM11, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuM12, _
                                               Type_FormBudget_YearList.SumBudgetSyunyuTotal)
                End If

                '収入と支出の境目に支出計を追加
                If Type_FormBudget_YearList.TableBalanceKbn.Item(intI) >= 50 And ZanSyunyuFrag = False Then
                    DataGridViewYear.Rows.Add("支出計", _
                                              Type_FormBudget_YearList.SumBudgetSisyutuM1, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM2, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM3, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM4, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM5, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM6, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM7, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM8, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM9, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM10, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM11, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuM12, _
                                               Type_FormBudget_YearList.SumBudgetSisyutuTotal)
                    ZanSyunyuFrag = True
                End If

                '各項目行を追加
                DataGridViewYear.Rows.Add("　" & Type_FormBudget_YearList.TableItemName.Item(intI), _
                                          Type_FormBudget_YearList.TableBudgetM1.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM2.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM3.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM4.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM5.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM6.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM7.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM8.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM9.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM10.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM11.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetM12.Item(intI), _
                                           Type_FormBudget_YearList.TableBudgetTotal.Item(intI))
            Next

            '末尾に損益行を追加
            DataGridViewYear.Rows.Add("損益", Type_FormBudget_YearList.ProBudgetM1, _
                           Type_FormBudget_YearList.ProBudgetM2, Type_FormBudget_YearList.ProBudgetM3, _
                           Type_FormBudget_YearList.ProBudgetM4, Type_FormBudget_YearList.ProBudgetM5, _
                           Type_FormBudget_YearList.ProBudgetM6, Type_FormBudget_YearList.ProBudgetM7, _
                           Type_FormBudget_YearList.ProBudgetM8, Type_FormBudget_YearList.ProBudgetM9, _
                           Type_FormBudget_YearList.ProBudgetM10, Type_FormBudget_YearList.ProBudgetM11, _
                           Type_FormBudget_YearList.ProBudgetM12, Type_FormBudget_YearList.ProBudgetTotal)

            ' Colours by the month grid's class list, which works because both grids put their
            ' rows in the same positions.
            Call gSubBalanceTableColoring(DataGridViewYear, mobjTableRowBalanceKbn, Nothing)

        End With
        mbooDataGridViewYear_CellValueChanged_Event = True

    End Sub
#Region "カラム設定"
    ''' <summary>
    ''' Rebuilds the seven month columns. The headers of columns 4 to 6 use the calendar month of
    ''' mdatSelectDate, so the date must be set before this runs.
    ''' </summary>
    Private Sub mSubDataGridViewMonthColumSet()
        Dim objTextBoxColumn As DataGridViewTextBoxColumn
        Me.DataGridViewMonth.Columns.Clear()
        Me.DataGridViewMonth.RowTemplate.Height = 18


        '費目
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = "費目"
        objTextBoxColumn.DataPropertyName = "Item"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.Width = 100
        ' Frozen keeps the item name visible while the numeric columns scroll.
        objTextBoxColumn.Frozen = True
        Me.DataGridViewMonth.Columns.Add(objTextBoxColumn)

        '前月予算
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = "前月予算"
        objTextBoxColumn.DataPropertyName = "PreviousBudget"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        objTextBoxColumn.DefaultCellStyle.Format = "#,###"
        objTextBoxColumn.Width = 75
        Me.DataGridViewMonth.Columns.Add(objTextBoxColumn)

        '前月実績
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = "前月実績"
        objTextBoxColumn.DataPropertyName = "PreviousResults"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        objTextBoxColumn.DefaultCellStyle.Format = "#,###"
        objTextBoxColumn.Width = 75
        Me.DataGridViewMonth.Columns.Add(objTextBoxColumn)

        '前月残
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = "前月残"
        objTextBoxColumn.DataPropertyName = "PreviousBalance"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The "#,###" format prints zero as an empty cell, while the balance columns use "#,##0"
        ' so a zero balance still shows 0.
        objTextBoxColumn.DefaultCellStyle.Format = "#,##0"
        objTextBoxColumn.Width = 75
        Me.DataGridViewMonth.Columns.Add(objTextBoxColumn)

        '[月]予算
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = Month(mdatSelectDate) & "月予算"
        ' Only the editable budget column gets DataGridViewBudgetCell, so only its typed text is
        ' parsed the way that class describes.
        objTextBoxColumn.CellTemplate = New DataGridViewBudgetCell
        objTextBoxColumn.DataPropertyName = "Budget"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        objTextBoxColumn.DefaultCellStyle.Format = "#,###"
        ' Bold header marks the one column the user can edit.
        objTextBoxColumn.HeaderCell.Style.Font = New Font(Font, FontStyle.Bold)
        objTextBoxColumn.Width = 75
        Me.DataGridViewMonth.Columns.Add(objTextBoxColumn)

        '[月]実績
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = Month(mdatSelectDate) & "月実績"
        objTextBoxColumn.DataPropertyName = "Results"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        objTextBoxColumn.DefaultCellStyle.Format = "#,###"
        objTextBoxColumn.Width = 75
        Me.DataGridViewMonth.Columns.Add(objTextBoxColumn)

        '[月]残高
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = Month(mdatSelectDate) & "月残"
        objTextBoxColumn.DataPropertyName = "Balance"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        objTextBoxColumn.DefaultCellStyle.Format = "#,##0"
        objTextBoxColumn.Width = 75
        Me.DataGridViewMonth.Columns.Add(objTextBoxColumn)


    End Sub

    ''' <summary>
    ''' Rebuilds the fourteen year columns and both column lists in step with them, starting from
    ''' the first date of the closing year that contains mdatSelectDate.
    ''' </summary>
    Private Sub mSubDataGridViewYearColumSet()
        Dim objTextBoxColumn As DataGridViewTextBoxColumn
        Dim Type_CommonCloseDay As New Type_CommonCloseDay
        Dim ROI_FirstDate As Date               'ローカル変数：対象月度初日
        Dim intROI_Close As Integer             'ローカル変数：決算年

        Me.DataGridViewYear.Columns.Clear()
        Me.DataGridViewYear.RowTemplate.Height = 18

        mobjTableColMonth.Clear()
        mobjTableColMonthFirstDate.Clear()

        Type_CommonCloseDay = gtypFncCloseDay(mdatSelectDate)
        ROI_FirstDate = Type_CommonCloseDay.YearFirstDate
        ' CloseYear gives the label of the total column.
        intROI_Close = Type_CommonCloseDay.CloseYear

        '費目
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = "費目"
        objTextBoxColumn.DataPropertyName = "Item"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.Width = 100
        objTextBoxColumn.Frozen = True
        Me.DataGridViewYear.Columns.Add(objTextBoxColumn)
        ' Placeholder so that list index equals column index for the item column.
        mobjTableColMonth.Add(0)
        mobjTableColMonthFirstDate.Add(0)

        ' Each pass reads the closing month of ROI_FirstDate, then moves that date on by one
        ' calendar month. If the first column's closing month is 4 and each step lands in the next
        ' one, mobjTableColMonth reads 0, 4, 5, … 12, 1, 2, 3, 0.
        For RoopCount As Integer = 1 To 12
            Type_CommonCloseDay = gtypFncCloseDay(ROI_FirstDate)
            objTextBoxColumn = New DataGridViewTextBoxColumn()
            objTextBoxColumn.HeaderText = Type_CommonCloseDay.CloseMonth & "月予算"
            objTextBoxColumn.CellTemplate = New DataGridViewBudgetCell
            ' The property names M1Budget to M12Budget follow the column position, not the month
            ' number.
            objTextBoxColumn.DataPropertyName = "M" & RoopCount & "Budget"
            objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objTextBoxColumn.Width = 75
            Me.DataGridViewYear.Columns.Add(objTextBoxColumn)
            mobjTableColMonth.Add(Type_CommonCloseDay.CloseMonth)
            mobjTableColMonthFirstDate.Add(Type_CommonCloseDay.MonthFirstDate)
            ROI_FirstDate = DateAdd(DateInterval.Month, 1, ROI_FirstDate)
        Next

        '年間合計
        objTextBoxColumn = New DataGridViewTextBoxColumn()
        objTextBoxColumn.HeaderText = intROI_Close & "年合計"
        objTextBoxColumn.DataPropertyName = "TotalBudget"
        objTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        objTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        objTextBoxColumn.DefaultCellStyle.Format = "#,###"
        objTextBoxColumn.Width = 75
        Me.DataGridViewYear.Columns.Add(objTextBoxColumn)
        ' Placeholders for the total column keep both lists as long as the column count.
        mobjTableColMonth.Add(0)
        mobjTableColMonthFirstDate.Add(0)

    End Sub

    ''' <summary>
    ''' 予算を入力するセル。Mono の DataGridView は CellValidating の前に入力をセルの今の値の型（Integer
    ''' など）で解析し、数値でない入力は DataError で止まって CellValidating まで届かないため、Windows と
    ''' 同じく列の ValueType（Object）で解析させる。
    ''' </summary>
    Private Class DataGridViewBudgetCell
        Inherits DataGridViewTextBoxCell

        ''' <summary>
        ''' Only the last argument is replaced. The base parse gets a converter for this cell's
        ''' ValueType instead of the one passed in, so conversion follows ValueType and not the type
        ''' of the value already in the cell.
        ''' </summary>
        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, System.ComponentModel.TypeDescriptor.GetConverter(ValueType))
        End Function
    End Class
#End Region

#Region "月間DataGridView"
    ''' <summary>
    ''' Cancels editing with a message unless the cell is in the displayed month's budget column
    ''' (I105) and on a row of class 10 or 50 (I104). Summary rows and rows of any other class stay
    ''' read only.
    ''' </summary>
    Private Sub DataGridViewMonth_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridViewMonth.CellBeginEdit
        '予算列以外は入力不可。
        If e.ColumnIndex = mC_ColumnIndex_MonthBudgetAmount Then
        Else
            Call gobjFncMessage("I105", "", "", "")
            e.Cancel = True
            Exit Sub
        End If

        ' 収入計項目と支出計項目は金額変更不可　BalanceKbn=10or50以外は変更不可。
        If mobjTableRowBalanceKbn(e.RowIndex) = 50 Or mobjTableRowBalanceKbn(e.RowIndex) = 10 Then
        Else
            Call gobjFncMessage("I104", "", "", "")
            e.Cancel = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Turns the IME off on entering the budget column so that digits go straight into the cell.
    ''' </summary>
    Private Sub DataGridViewMonth_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewMonth.CellEnter
        '入力セルのIME制御
        If e.ColumnIndex = mC_ColumnIndex_MonthBudgetAmount Then
            DataGridViewMonth.ImeMode = ImeMode.Off
        End If
    End Sub

    ''' <summary>
    ''' Converts numeric cell values to Decimal so the column's number format applies even when a
    ''' cell holds a string, and colours negative values with ColorMinus. Empty cells and the name
    ''' column are left as they are.
    ''' </summary>
    Private Sub DataGridViewMonth_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewMonth.CellFormatting

        Dim objExceptionData As Exception

        'セル値がnull場合の処理
        If e.Value Is Nothing Then
            Exit Sub
        End If

        '1列目は文字列型
        If e.ColumnIndex = 0 Then
            Exit Sub
        End If

        If IsNumeric(e.Value) = True Then
            '数値列
            Try

                ' IsNumeric accepts text such as "1E30" that a Decimal cannot hold; CDec then
                ' throws, and the Catch shows 0 instead.
                e.Value = CDec(e.Value)

                If e.Value < 0 Then
                    ' 値を表示するフォーマットを決定
                    e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus
                Else
                    e.CellStyle.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
                End If
            Catch exceptionData As Exception
                objExceptionData = exceptionData
                e.Value = CDec(0)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Paints header cells with a diagonal gradient, then lets the grid draw everything but the
    ''' background on top. In the test below, AndAlso binds before Or. Row-header cells (ColumnIndex
    ''' -1) are taken whatever PaintParts holds, while column-header cells also need the Background
    ''' part.
    ''' </summary>
    Private Sub DataGridViewMonth_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewMonth.CellPainting
        '今回はヘッダーのセルのみを描画します

        If e.ColumnIndex = -1 Or e.RowIndex = -1 AndAlso _
          (e.PaintParts And DataGridViewPaintParts.Background) = _
          DataGridViewPaintParts.Background _
            Then

            '選択されているか調べ、色を決定
            Dim selected As Boolean
            selected = ((e.PaintParts _
                   And DataGridViewPaintParts.SelectionBackground) = _
              DataGridViewPaintParts.SelectionBackground _
                          AndAlso (e.State And _
                             DataGridViewElementStates.Selected) = _
                             DataGridViewElementStates.Selected)

            ' A selected header fades from the selection colour to black, any other from Gainsboro
            ' to WhiteSmoke.
            Dim c1, c2 As Color
            If selected Then
                c1 = e.CellStyle.SelectionBackColor
                c2 = Color.Black
            Else
                c1 = Color.Gainsboro
                c2 = Color.WhiteSmoke
            End If

            '描画する範囲を決定
            Dim r As Rectangle = e.CellBounds

            'ブラシの作成
            Dim b As New System.Drawing.Drawing2D.LinearGradientBrush( _
                r, c1, c2, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
            ' The brush is disposed in Finally so a failed fill does not keep the GDI+ object
            ' alive.
            Try
                'セルを塗りつぶす
                e.Graphics.FillRectangle(b, e.CellBounds)
            Finally
                b.Dispose()
            End Try

            'DataGridViewにデフォルトのセル背景描画処理をさせる
            Dim paintParts As DataGridViewPaintParts
            ' Clearing the Background bit stops e.Paint from painting over the gradient while text
            ' and borders still draw. Handled then stops the grid's own painting of this cell.
            paintParts = e.PaintParts And Not DataGridViewPaintParts.Background
            e.Paint(e.ClipBounds, paintParts)
            'イベントの処理が完了したことを知らせる
            e.Handled = True
        End If
    End Sub

#End Region

#Region "年間DataGridView"

    ''' <summary>
    ''' Columns 0 and 13 cannot be edited, which leaves all twelve month columns open. The row test
    ''' uses the month grid's class list at the year row's index.
    ''' </summary>
    Private Sub DataGridViewYear_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridViewYear.CellBeginEdit
        '予算以外は入力不可。
        If e.ColumnIndex = 0 Or e.ColumnIndex = mC_ColumnIndex_YearTotalAmoun Then
            Call gobjFncMessage("I105", "", "", "")
            e.Cancel = True
            Exit Sub
        End If

        ' 収入計項目と支出計項目は金額変更不可　BalanceKbn=10or50以外は変更不可。
        If mobjTableRowBalanceKbn(e.RowIndex) = 50 Or mobjTableRowBalanceKbn(e.RowIndex) = 10 Then
        Else
            Call gobjFncMessage("I104", "", "", "")
            e.Cancel = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Turns the IME off only in the twelve month columns, 1 to 12.
    ''' </summary>
    Private Sub DataGridViewYear_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewYear.CellEnter
        '入力セルのIME制御
        If 0 < e.ColumnIndex And e.ColumnIndex < mC_ColumnIndex_YearTotalAmoun Then
            DataGridViewYear.ImeMode = ImeMode.Off
        End If
    End Sub

    ''' <summary>
    ''' Same Decimal conversion and minus colour as the month grid's handler, with the same Catch
    ''' for values a Decimal cannot hold.
    ''' </summary>
    Private Sub DataGridViewYear_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewYear.CellFormatting
        Dim objExceptionData As Exception
        'セル値がnullの場合の処理
        If e.Value Is Nothing Then
            Exit Sub
        End If

        '1列目は文字列型
        If e.ColumnIndex = 0 Then
            Exit Sub
        End If

        If IsNumeric(e.Value) = True Then
            '数値列
            Try

                e.Value = CDec(e.Value)

                If e.Value < 0 Then
                    ' 値を表示するフォーマットを決定
                    e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus
                Else
                    e.CellStyle.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
                End If
            Catch exceptionData As Exception
                objExceptionData = exceptionData
                e.Value = CDec(0)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Same gradient header painting as the month grid, including AndAlso binding before Or in the
    ''' test.
    ''' </summary>
    Private Sub DataGridViewYear_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewYear.CellPainting
        '今回はヘッダーのセルのみを描画します

        If e.ColumnIndex = -1 Or e.RowIndex = -1 AndAlso _
          (e.PaintParts And DataGridViewPaintParts.Background) = _
          DataGridViewPaintParts.Background _
            Then

            '選択されているか調べ、色を決定
            Dim selected As Boolean
            selected = ((e.PaintParts _
                   And DataGridViewPaintParts.SelectionBackground) = _
              DataGridViewPaintParts.SelectionBackground _
                        AndAlso (e.State And _
                             DataGridViewElementStates.Selected) = _
                             DataGridViewElementStates.Selected)

            Dim c1, c2 As Color
            If selected Then
                c1 = e.CellStyle.SelectionBackColor
                c2 = Color.Black
            Else
                c1 = Color.Gainsboro
                c2 = Color.WhiteSmoke
            End If

            '描画する範囲を決定
            Dim r As Rectangle = e.CellBounds

            'ブラシの作成
            Dim b As New System.Drawing.Drawing2D.LinearGradientBrush( _
                r, c1, c2, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
            Try
                'セルを塗りつぶす
                e.Graphics.FillRectangle(b, e.CellBounds)
            Finally
                b.Dispose()
            End Try

            'DataGridViewにデフォルトのセル背景描画処理をさせる
            Dim paintParts As DataGridViewPaintParts
            paintParts = e.PaintParts And Not DataGridViewPaintParts.Background
            e.Paint(e.ClipBounds, paintParts)
            'イベントの処理が完了したことを知らせる
            e.Handled = True
        End If
    End Sub
#End Region

#Region "値チェックとチェック時以外のデータ補正"
    ''' <summary>
    ''' Checks only the budget column. A value that gbooFncCurrencyCheck rejects shows W103, and
    ''' Cancel keeps the cell in edit mode so the value is not committed.
    ''' </summary>
    Private Sub DataGridViewMonth_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridViewMonth.CellValidating
        '入力制限列以外は処理なし
        If e.ColumnIndex = mC_ColumnIndex_MonthBudgetAmount Then
        Else
            Exit Sub
        End If
        If gbooFncCurrencyCheck(e.FormattedValue) = True Then
        Else
            Call gobjFncMessage("W103", "", "", "")
            e.Cancel = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Saves an edited month budget and updates the grids. It always reads the budget column of the
    ''' edited row, the only cell CellBeginEdit lets the user edit.
    ''' </summary>
    Private Sub DataGridViewMonth_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewMonth.CellValueChanged
        Dim decAmount As Decimal

        Dim Type_FormBudget_MonthInput As New TypeC_FormBudget_MonthInput

        '初回と年間タブからの入力で処理しない
        If mbooDataGridViewMonth_CellValueChanged_Event = False Then
            Exit Sub
        End If

        ' A cleared cell holds DBNull and is saved as 0.
        If IsDBNull(DataGridViewMonth.Rows(e.RowIndex).Cells(mC_ColumnIndex_MonthBudgetAmount).Value) = True Then
            decAmount = 0
        Else
            decAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(e.RowIndex).Cells(mC_ColumnIndex_MonthBudgetAmount).Value))
        End If

        ' The calendar year and month of mdatSelectDate identify the month saved.
        Type_FormBudget_MonthInput = Control_FormBudget_MonthInput(Year(mdatSelectDate), Month(mdatSelectDate), CInt(mobjTableRowItem1(e.RowIndex)), decAmount)
        ' The returned FromAmount is taken back out with a negated call and ToAmount is then
        ' added, so totals move by the difference. With FromAmount 3000 and ToAmount 5000, an
        ' expense total of 80000 becomes 77000 and then 82000. When FromAmount is 0 the first call
        ' is skipped.
        If Type_FormBudget_MonthInput.FromAmount = 0 Then
        Else
            Call mSubTableCalculate(Year(mdatSelectDate), Month(mdatSelectDate), CInt(mobjTableRowItem1(e.RowIndex)), Type_FormBudget_MonthInput.FromAmount * -1, mC_InputTab_Month)
        End If
        Call mSubTableCalculate(Year(mdatSelectDate), Month(mdatSelectDate), CInt(mobjTableRowItem1(e.RowIndex)), Type_FormBudget_MonthInput.ToAmount, mC_InputTab_Month)

    End Sub

    ' mSubTableCalculate
    ' 処理概要 : 金額を指定された場所に追加し、残高計算をする関数
    ' 引数     : argYear -- 対象年
    ' 引数     : argMonth -- 対象月
    ' 引数     : Item1Id -- 費目
    ' 引数     : Amount -- 金額
    ' 引数     : InputTab -- 入力タブ　0:月間　1:年間　
    Private Sub mSubTableCalculate(ByVal argYear As Integer, ByVal argMonth As Integer, ByVal Item1Id As Integer, ByVal Amount As Decimal, ByVal InputTab As Integer)
        ' Applies Amount as a change to the stored sums. Callers pass the negated FromAmount first
        ' and ToAmount second, so sums move by the difference while item cells end with ToAmount.
        ' Both CellValueChanged flags stay off for the run so its own writes are not saved as
        ' edits.
        Dim decAmount As Decimal        '対象行列の金額
        Dim decZanAmount As Decimal     '対象行列の残高金額
        Dim lintDelIndex As Integer     '更新行の添え字
        Dim lintMonth As Integer        '更新列の添え字
        Dim decColumnAmount As Decimal  '対象行列の収入計合計
        Dim decColumnAmount2 As Decimal '対象行列の支出計合計

        mbooDataGridViewMonth_CellValueChanged_Event = False
        mbooDataGridViewYear_CellValueChanged_Event = False

        ' 入力タブに応じて処理
        Select Case InputTab
            ' Month input: the item's budget cell already holds the typed value, so only its
            ' balance, its summary row, the profit row and then the year grid are updated.
            Case mC_InputTab_Month
                '該当行のindex取得
                lintDelIndex = gintFncArrayListIndex(mobjTableRowItem1, Item1Id)
                '対象金額取得
                If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value) = True Then
                    decAmount = 0
                Else
                    decAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value))
                End If
                '対象行：残高算出。
                If mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id)) = 10 Then
                    ' Class 10 (income) gives actual minus budget, any other class budget minus
                    ' actual, so a positive balance means income above budget or spending under
                    ' it. An expense item with budget 5000 and actual 4000 gets 1000.
                    decZanAmount = decAmount - Amount
                Else
                    decZanAmount = Amount - decAmount
                End If
                '更新
                DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZanAmoun).Value = decZanAmount

                'Climateの場合、Indexはクリメートの存在する行になる。
                Select Case mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id))
                    ' The summary row follows the item's class: 10 goes to the income total (49)
                    ' and 50 to the expense total (89). Any other class ends the run here with no
                    ' summary or year-grid update.
                    Case 10
                        lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)
                    Case 50
                        lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)
                    Case Else
                        Exit Sub
                End Select

                ' Column 4 is the displayed month's budget and column 6 its balance, the same
                ' columns as the named constants.
                If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(4).Value) = True Then
                    decColumnAmount = 0
                Else
                    decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(4).Value))
                End If

                ' Adding the change keeps the total right without summing the items again.
                decColumnAmount = decColumnAmount + Amount
                DataGridViewMonth.Rows(lintDelIndex).Cells(4).Value = decColumnAmount

                '対象行：残高算出。
                If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value) = True Then
                    decAmount = 0
                Else
                    decAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value))
                End If
                ' The summary row uses the same sign rule as the edited item, since income items
                ' sit under the income total and expense items under the expense total.
                If mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id)) = 10 Then
                    decZanAmount = decAmount - decColumnAmount
                Else
                    decZanAmount = decColumnAmount - decAmount
                End If
                DataGridViewMonth.Rows(lintDelIndex).Cells(6).Value = decZanAmount

                ' Profit row: its budget is income total minus expense total, and its balance is
                ' the sum of both balances because they already carry opposite signs. With income
                ' budget 300000 and actual 320000, and expense budget 250000 and actual 240000,
                ' the balances are 20000 and 10000. The profit budget is then 50000 and the profit
                ' balance 30000.
                lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 95)
                '収入列の計算
                If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(4).Value) = True Then
                    decColumnAmount = 0
                Else
                    decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(4).Value))
                End If
                If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(4).Value) = True Then
                    decColumnAmount2 = 0
                Else
                    decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(4).Value))
                End If
                decColumnAmount = decColumnAmount - decColumnAmount2
                DataGridViewMonth.Rows(lintDelIndex).Cells(4).Value = decColumnAmount

                If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(6).Value) = True Then
                    decColumnAmount = 0
                Else
                    decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(6).Value))
                End If
                If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(6).Value) = True Then
                    decColumnAmount2 = 0
                Else
                    decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(6).Value))
                End If
                decColumnAmount = decColumnAmount + decColumnAmount2
                DataGridViewMonth.Rows(lintDelIndex).Cells(6).Value = decColumnAmount
            ' Year tab: the typed value lives in the year grid, so the month grid changes only
            ' when the edited month is the displayed month or the one before it. Both callers pass
            ' Year(mdatSelectDate) as argYear, so the year test always passes and the months
            ' decide.
            Case mC_InputTab_Year
                '年間より直接金額が入力された場合
                If argYear = Year(mdatSelectDate) Then
                    '表示月度が入力月の場合
                    If argMonth = Month(mdatSelectDate) Then
                        lintDelIndex = gintFncArrayListIndex(mobjTableRowItem1, Item1Id)
                        ' A year-grid edit of the displayed month also writes the month grid's
                        ' budget cell; over the two calls it holds minus FromAmount first and
                        ' ToAmount at the end.
                        DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthBudgetAmount).Value = Amount

                        '該当行のindex取得
                        '対象金額取得
                        If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value) = True Then
                            decAmount = 0
                        Else
                            decAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value))
                        End If
                        '対象行：残高算出。
                        If mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id)) = 10 Then
                            decZanAmount = decAmount - Amount
                        Else
                            decZanAmount = Amount - decAmount
                        End If
                        '更新
                        DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZanAmoun).Value = decZanAmount

                        'Climateの場合、Indexはクリメートの存在する行になる。
                        Select Case mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id))
                            Case 10
                                lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)
                            Case 50
                                lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)
                            Case Else
                                Exit Sub
                        End Select

                        ' From here the steps match the month case, with the named constants for
                        ' columns 4 to 6.
                        If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthBudgetAmount).Value) = True Then
                            decColumnAmount = 0
                        Else
                            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthBudgetAmount).Value))
                        End If

                        decColumnAmount = decColumnAmount + Amount
                        DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthBudgetAmount).Value = decColumnAmount

                        '対象行：残高算出。
                        If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value) = True Then
                            decAmount = 0
                        Else
                            decAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthAmount).Value))
                        End If
                        If mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id)) = 10 Then
                            decZanAmount = decAmount - decColumnAmount
                        Else
                            decZanAmount = decColumnAmount - decAmount
                        End If
                        DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZanAmoun).Value = decZanAmount

                        lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 95)
                        '収入列の計算
                        If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthBudgetAmount).Value) = True Then
                            decColumnAmount = 0
                        Else
                            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthBudgetAmount).Value))
                        End If
                        If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthBudgetAmount).Value) = True Then
                            decColumnAmount2 = 0
                        Else
                            decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthBudgetAmount).Value))
                        End If
                        decColumnAmount = decColumnAmount - decColumnAmount2
                        DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthBudgetAmount).Value = decColumnAmount

                        If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthZanAmoun).Value) = True Then
                            decColumnAmount = 0
                        Else
                            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthZanAmoun).Value))
                        End If
                        If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthZanAmoun).Value) = True Then
                            decColumnAmount2 = 0
                        Else
                            decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthZanAmoun).Value))
                        End If
                        decColumnAmount = decColumnAmount + decColumnAmount2
                        DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZanAmoun).Value = decColumnAmount
                    Else
                        '表示月度の前月が入力月の場合
                        If argMonth = Month(DateAdd(DateInterval.Month, -1, mdatSelectDate)) AndAlso _
                            CDate(mobjTableColMonthFirstDate(gintFncArrayListIndex(mobjTableColMonth, argMonth))) < gtypFncCloseDay(mdatSelectDate).MonthFirstDate Then
                            ' Compared with Month() of the date one calendar month back. For
                            ' example, a displayed March 31 gives February (2), and January gives
                            ' 12. The column must also start before the displayed month, so the
                            ' year's last month is not taken for the one before its first. A match
                            ' updates previous-month columns 1 to 3 with the same steps.
                            lintDelIndex = gintFncArrayListIndex(mobjTableRowItem1, Item1Id)
                            DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value = Amount

                            '該当行のindex取得
                            '対象金額取得
                            If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenAmount).Value) = True Then
                                decAmount = 0
                            Else
                                decAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenAmount).Value))
                            End If
                            '対象行：残高算出。
                            If mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id)) = 10 Then
                                decZanAmount = decAmount - Amount
                            Else
                                decZanAmount = Amount - decAmount
                            End If
                            '更新
                            DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenZanAmoun).Value = decZanAmount

                            'Climateの場合、Indexはクリメートの存在する行になる。
                            Select Case mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id))
                                Case 10
                                    lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)
                                Case 50
                                    lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)
                                Case Else
                                    Exit Sub
                            End Select

                            ' Previous-month summary and profit cells use columns 1 to 3 with the
                            ' same change and sign rules.
                            If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value) = True Then
                                decColumnAmount = 0
                            Else
                                decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value))
                            End If

                            decColumnAmount = decColumnAmount + Amount
                            DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value = decColumnAmount

                            '対象行：残高算出。
                            If IsDBNull(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenAmount).Value) = True Then
                                decAmount = 0
                            Else
                                decAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenAmount).Value))
                            End If
                            If mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id)) = 10 Then
                                decZanAmount = decAmount - decColumnAmount
                            Else
                                decZanAmount = decColumnAmount - decAmount
                            End If
                            DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenZanAmoun).Value = decZanAmount

                            lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 95)
                            '収入列の計算
                            If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value) = True Then
                                decColumnAmount = 0
                            Else
                                decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value))
                            End If
                            If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value) = True Then
                                decColumnAmount2 = 0
                            Else
                                decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value))
                            End If
                            decColumnAmount = decColumnAmount - decColumnAmount2
                            DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenBudgetAmount).Value = decColumnAmount

                            If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthZenZanAmoun).Value) = True Then
                                decColumnAmount = 0
                            Else
                                decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_MonthZenZanAmoun).Value))
                            End If
                            If IsDBNull(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthZenZanAmoun).Value) = True Then
                                decColumnAmount2 = 0
                            Else
                                decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewMonth.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_MonthZenZanAmoun).Value))
                            End If
                            decColumnAmount = decColumnAmount + decColumnAmount2
                            DataGridViewMonth.Rows(lintDelIndex).Cells(mC_ColumnIndex_MonthZenZanAmoun).Value = decColumnAmount
                        End If
                    End If
                End If
        End Select

        '対象月度の列index取得
        lintMonth = gintFncArrayListIndex(mobjTableColMonth, argMonth)
        '該当行のindex取得
        lintDelIndex = gintFncArrayListIndex(mobjTableRowItem1, Item1Id)

        ' 月間から入力された場合、年間にも同じ金額を設定
        If InputTab = mC_InputTab_Month Then
            ' lintMonth is the year column whose closing month equals argMonth, and lintDelIndex
            ' is the item's row. A month edit writes the year cell directly, while a year edit
            ' already holds the typed value there.
            DataGridViewYear.Rows(lintDelIndex).Cells(lintMonth).Value = Amount
        End If

        '対象列：対象列の金額
        '年間合計
        If IsDBNull(DataGridViewYear.Rows(lintDelIndex).Cells(mC_ColumnIndex_YearTotalAmoun).Value) = True Then
            decColumnAmount = 0
        Else
            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(lintDelIndex).Cells(mC_ColumnIndex_YearTotalAmoun).Value))
        End If
        ' The item's year total takes the same change as its month cell.
        decColumnAmount = decColumnAmount + Amount
        DataGridViewYear.Rows(lintDelIndex).Cells(mC_ColumnIndex_YearTotalAmoun).Value = decColumnAmount

        'Climateの場合、Indexはクリメートの存在する行になる。
        Select Case mobjTableRowBalanceKbn.Item(gintFncArrayListIndex(mobjTableRowItem1, Item1Id))
            Case 10
                lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)
            Case 50
                lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)
            Case Else
                Exit Sub
        End Select

        '対象列：対象列の金額
        If IsDBNull(DataGridViewYear.Rows(lintDelIndex).Cells(lintMonth).Value) = True Then
            decColumnAmount = 0
        Else
            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(lintDelIndex).Cells(lintMonth).Value))
        End If
        ' The summary row's month cell and its year total both take the change.
        decColumnAmount = decColumnAmount + Amount
        DataGridViewYear.Rows(lintDelIndex).Cells(lintMonth).Value = decColumnAmount

        '対象列：対象列の金額
        '年間合計
        If IsDBNull(DataGridViewYear.Rows(lintDelIndex).Cells(mC_ColumnIndex_YearTotalAmoun).Value) = True Then
            decColumnAmount = 0
        Else
            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(lintDelIndex).Cells(mC_ColumnIndex_YearTotalAmoun).Value))
        End If
        decColumnAmount = decColumnAmount + Amount
        DataGridViewYear.Rows(lintDelIndex).Cells(mC_ColumnIndex_YearTotalAmoun).Value = decColumnAmount

        '損益行の再計算
        lintDelIndex = gintFncArrayListIndex(mobjTableRowBalanceKbn, 95)
        '収入列の計算
        If IsDBNull(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(lintMonth).Value) = True Then
            decColumnAmount = 0
        Else
            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(lintMonth).Value))
        End If
        If IsDBNull(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(lintMonth).Value) = True Then
            decColumnAmount2 = 0
        Else
            decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(lintMonth).Value))
        End If
        ' The profit row is recomputed as income total minus expense total, for the month column
        ' and again for the year total; this grid has no balance columns.
        DataGridViewYear.Rows(lintDelIndex).Cells(lintMonth).Value = decColumnAmount - decColumnAmount2

        If IsDBNull(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_YearTotalAmoun).Value) = True Then
            decColumnAmount = 0
        Else
            decColumnAmount = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 49)).Cells(mC_ColumnIndex_YearTotalAmoun).Value))
        End If
        If IsDBNull(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_YearTotalAmoun).Value) = True Then
            decColumnAmount2 = 0
        Else
            decColumnAmount2 = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(gintFncArrayListIndex(mobjTableRowBalanceKbn, 89)).Cells(mC_ColumnIndex_YearTotalAmoun).Value))
        End If
        DataGridViewYear.Rows(lintDelIndex).Cells(mC_ColumnIndex_YearTotalAmoun).Value = decColumnAmount - decColumnAmount2

        ' The flags come back on only when the run reaches its end.
        mbooDataGridViewMonth_CellValueChanged_Event = True
        mbooDataGridViewYear_CellValueChanged_Event = True

    End Sub

    ''' <summary>
    ''' Checks every month column of the year grid; when a value is rejected, Cancel keeps the cell
    ''' in edit mode.
    ''' </summary>
    Private Sub DataGridViewYear_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridViewYear.CellValidating
        '入力制限列以外は処理なし
        If e.ColumnIndex = mC_ColumnIndex_YearItem Or e.ColumnIndex = mC_ColumnIndex_YearTotalAmoun Then
            Exit Sub
        End If

        If gbooFncCurrencyCheck(e.FormattedValue) = True Then

        Else
            Call gobjFncMessage("W103", "", "", "")
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Saves a year-grid budget edit. The column's first date gives the year and month to save,
    ''' while mSubTableCalculate gets the closing month from mobjTableColMonth to find the same
    ''' column in both grids.
    ''' </summary>
    Private Sub DataGridViewYear_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewYear.CellValueChanged
        Dim decAmount As Decimal

        Dim Type_FormBudget_YearInput As New TypeC_FormBudget_YearInput

        '行見直し中で処理しない
        If mbooDataGridViewYear_CellValueChanged_Event = False Then
            Exit Sub
        End If

        ' Reads the edited cell itself; DBNull counts as 0.
        If IsDBNull(DataGridViewYear.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = True Then
            decAmount = 0
        Else
            decAmount = gdecFncSpaceCDec(CStr(DataGridViewYear.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
        End If

        Type_FormBudget_YearInput = Control_FormBudget_YearInput(Year(CDate(mobjTableColMonthFirstDate(e.ColumnIndex))), Month(CDate(mobjTableColMonthFirstDate(e.ColumnIndex))), CInt(mobjTableRowItem1(e.RowIndex)), decAmount)
        ' A failed save stops before any recalculation.
        If Type_FormBudget_YearInput.Status = 0 Then
        Else
            Exit Sub
        End If
        If Type_FormBudget_YearInput.FromAmount = 0 Then
        Else
            ' Passes Year(mdatSelectDate) as the year, which the Year case in mSubTableCalculate
            ' compares with the same value.
            Call mSubTableCalculate(Year(mdatSelectDate), CInt(mobjTableColMonth(e.ColumnIndex)), CInt(mobjTableRowItem1(e.RowIndex)), Type_FormBudget_YearInput.FromAmount * -1, mC_InputTab_Year)
        End If
        Call mSubTableCalculate(Year(mdatSelectDate), CInt(mobjTableColMonth(e.ColumnIndex)), CInt(mobjTableRowItem1(e.RowIndex)), Type_FormBudget_YearInput.ToAmount, mC_InputTab_Year)

    End Sub

#End Region


#Region "タブ表示制御"
    '----------------------------------------------------------------------------------
    ' Function	Name:TabControlMain_Selecting
    ' Overview	:タブの選択結果に応じて日付表示と前月コピーの表示を切り替える.
    ' Argument	:sender 呼び出し元のインスタンス
    'e  イベント情報
    ' Return    :なし（Sub）
    ' Create	:2008.11.8
    '----------------------------------------------------------------------------------
    Private Sub TabControlMain_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControlMain.Selecting

        ' Refreshes the date label in the format of the selected tab; the copy link is shown only
        ' with tab 0, the month tab.
        Call mSubDateRefresh()

        'タブの選択状況に応じて前月ボタン表示切り替え
        If TabControlMain.SelectedIndex = 0 Then
            LinkLabelCopy.Visible = True
        Else
            LinkLabelCopy.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Sets the date label from the first date of the closing month that contains mdatSelectDate.
    ''' Tab 0 shows it as a month, any other tab as a closing year.
    ''' </summary>
    Private Sub mSubDateRefresh()
        Dim Type_CommonCloseDay As New Type_CommonCloseDay

        Type_CommonCloseDay = gtypFncCloseDay(mdatSelectDate)
        'タブの選択状況に応じて日付ボタン表示切り替え
        If TabControlMain.SelectedIndex = 0 Then
            LinkLabelDate.Text = gstrFncFormatDateCloseMonth(Type_CommonCloseDay.MonthFirstDate)
        Else
            LinkLabelDate.Text = gstrFncFormatDateCloseYear(Type_CommonCloseDay.MonthFirstDate)
        End If
    End Sub

#End Region

#Region "月移動"
    ''' <summary>
    ''' One step is a month on tab 0 and a year on the year tab; DateAdd clamps the day, so 31
    ''' January plus one month gives the last day of February. Both grids are then rebuilt, month
    ''' first, because the year grid reads the month grid's row lists.
    ''' </summary>
    Private Sub LinkLabelNextDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelNextDate1.Click
        'タブの選択状況に応じて月間「次月」、年間「次年」
        If TabControlMain.SelectedIndex = 0 Then
            mdatSelectDate = DateAdd(DateInterval.Month, 1, mdatSelectDate)
        Else
            mdatSelectDate = DateAdd(DateInterval.Year, 1, mdatSelectDate)
        End If
        Call mSubDateRefresh()

        '月間テーブル列作成
        mSubDataGridViewMonthColumSet()
        '月間データグリッドビュー出力
        Call mSubDataGridViewMonthDataSet()

        '年間テーブル列作成
        mSubDataGridViewYearColumSet()
        '年間データグリッドビュー出力
        Call mSubDataGridViewYearDataSet()
    End Sub

    ''' <summary>
    ''' The larger step: one year on tab 0, two years on the year tab.
    ''' </summary>
    Private Sub LinkLabelNextDate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelNextDate2.Click
        'タブの選択状況に応じて月間「次年」、年間「次々年」
        If TabControlMain.SelectedIndex = 0 Then
            mdatSelectDate = DateAdd(DateInterval.Year, 1, mdatSelectDate)
        Else
            mdatSelectDate = DateAdd(DateInterval.Year, 2, mdatSelectDate)
        End If
        Call mSubDateRefresh()

        '月間テーブル列作成
        mSubDataGridViewMonthColumSet()
        '月間データグリッドビュー出力
        Call mSubDataGridViewMonthDataSet()

        '年間テーブル列作成
        mSubDataGridViewYearColumSet()
        '年間データグリッドビュー出力
        Call mSubDataGridViewYearDataSet()
    End Sub

    ''' <summary>
    ''' Goes back instead: one month on tab 0, one year on the year tab.
    ''' </summary>
    Private Sub LinkLabelPreviousDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelPreviousDate1.Click
        'タブの選択状況に応じて月間「前月」、年間「前年」

        If TabControlMain.SelectedIndex = 0 Then
            mdatSelectDate = DateAdd(DateInterval.Month, -1, mdatSelectDate)
        Else
            mdatSelectDate = DateAdd(DateInterval.Year, -1, mdatSelectDate)
        End If
        Call mSubDateRefresh()

        '月間テーブル列作成
        mSubDataGridViewMonthColumSet()
        '月間データグリッドビュー出力
        Call mSubDataGridViewMonthDataSet()

        '年間テーブル列作成
        mSubDataGridViewYearColumSet()
        '年間データグリッドビュー出力
        Call mSubDataGridViewYearDataSet()
    End Sub

    ''' <summary>
    ''' Goes back one year on tab 0, two years on the year tab.
    ''' </summary>
    Private Sub LinkLabelPreviousDate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelPreviousDate2.Click
        'タブの選択状況に応じて月間「前年」、年間「前々年」

        If TabControlMain.SelectedIndex = 0 Then
            mdatSelectDate = DateAdd(DateInterval.Year, -1, mdatSelectDate)
        Else
            mdatSelectDate = DateAdd(DateInterval.Year, -2, mdatSelectDate)
        End If
        Call mSubDateRefresh()

        '月間テーブル列作成
        mSubDataGridViewMonthColumSet()
        '月間データグリッドビュー出力
        Call mSubDataGridViewMonthDataSet()

        '年間テーブル列作成
        mSubDataGridViewYearColumSet()
        '年間データグリッドビュー出力
        Call mSubDataGridViewYearDataSet()
    End Sub
#End Region


#Region "ボタン関連"
    ''' <summary>
    ''' Status 0 tells FormClosed to commit; it must be set before Close because FormClosed reads
    ''' it.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        gtypCommonFormBudget.Status = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Status 1 makes FormClosed run the cancel call.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        gtypCommonFormBudget.Status = 1
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs Control_FormBudget_Copy for the displayed date and, on success, rebuilds both grids so
    ''' the copied budgets appear. On failure it shows E903 with the function name and leaves the
    ''' grids as they were.
    ''' </summary>
    Private Sub LinkLabelCopy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCopy.LinkClicked
        Dim Control_FormBudget_ZenGetu As New TypeC_FormBudget_Copy

        Control_FormBudget_ZenGetu = Control_FormBudget_Copy(mdatSelectDate)
        If Control_FormBudget_ZenGetu.Status = 0 Then
        Else
            Call modulemessage.gobjFncMessage("E903", "Control_FormBudget_Copy", "", "")
            Exit Sub
        End If

        Call mSubDateRefresh()
        '月間テーブル列作成
        mSubDataGridViewMonthColumSet()
        '月間データグリッドビュー出力
        Call mSubDataGridViewMonthDataSet()

        '年間テーブル列作成
        mSubDataGridViewYearColumSet()
        '年間データグリッドビュー出力
        Call mSubDataGridViewYearDataSet()

    End Sub

    ''' <summary>
    ''' Stores the form's name, window state and bounds under that name.
    ''' </summary>
    Public Sub mSubFormPositionSave(ByVal BaseForm As Form)
        Dim Control_FormBudget As New TypeC_Common

        Dim Type_ControlFormBudget_FormPosition_Save As New TypeC_FormBudget_FormPosition_Save
        Type_ControlFormBudget_FormPosition_Save.FormName = BaseForm.Name
        Type_ControlFormBudget_FormPosition_Save.WindowState = BaseForm.WindowState
        Type_ControlFormBudget_FormPosition_Save.Left = BaseForm.Left
        Type_ControlFormBudget_FormPosition_Save.Top = BaseForm.Top
        Type_ControlFormBudget_FormPosition_Save.Width = BaseForm.Width
        Type_ControlFormBudget_FormPosition_Save.Height = BaseForm.Height
        Control_FormBudget = Control_FormBudget_FormPosition_Save(Type_ControlFormBudget_FormPosition_Save)
    End Sub

    ''' <summary>
    ''' Restores what mSubFormPositionSave stored under the form's name; when Status is not 0 the
    ''' designer position stays.
    ''' </summary>
    Public Sub mSubFormPositionLoad(ByVal BaseForm As Form)
        Dim Type_ControlFormBudget_FormPosition_Load As New TypeC_FormBudget_FormPosition_Load

        Type_ControlFormBudget_FormPosition_Load = Control_FormBudget_FormPosition_Load(BaseForm.Name)
        If Type_ControlFormBudget_FormPosition_Load.Status = 0 Then
        Else
            Exit Sub
        End If

        ' The stored state is the FormWindowState number: 0 Normal, 1 Minimized, 2 Maximized.
        ' Normal restores the bounds unless all four are 0, Maximized only sets the state, and
        ' Minimized is ignored, so the form does not reopen minimized.
        Select Case Type_ControlFormBudget_FormPosition_Load.WindowState
            Case 0
                BaseForm.WindowState = Windows.Forms.FormWindowState.Normal
                If Type_ControlFormBudget_FormPosition_Load.Left = 0 And _
                    Type_ControlFormBudget_FormPosition_Load.Top = 0 And _
                    Type_ControlFormBudget_FormPosition_Load.Width = 0 And _
                    Type_ControlFormBudget_FormPosition_Load.Height = 0 Then
                Else
                    BaseForm.Left = Type_ControlFormBudget_FormPosition_Load.Left
                    BaseForm.Top = Type_ControlFormBudget_FormPosition_Load.Top
                    BaseForm.Width = Type_ControlFormBudget_FormPosition_Load.Width
                    BaseForm.Height = Type_ControlFormBudget_FormPosition_Load.Height
                End If

            Case 2
                BaseForm.WindowState = Windows.Forms.FormWindowState.Maximized
            Case 1

        End Select
    End Sub

    ''' <summary>
    ''' Opens the calendar with the current date preset through gtypCommonFormCalendar. Only a
    ''' Status of 0 from it changes mdatSelectDate and rebuilds both grids.
    ''' </summary>
    Private Sub LinkLabelDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelDate.Click
        Dim objForm As FormCalendar
        objForm = New FormCalendar

        gtypCommonFormCalendar.SelectDate = mdatSelectDate
        objForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        objForm.Dispose()
        objForm = Nothing

        If gtypCommonFormCalendar.Status = 0 Then
            mdatSelectDate = gtypCommonFormCalendar.SelectDate
        Else
            Exit Sub
        End If

        Call mSubDateRefresh()
        '月間テーブル列作成
        mSubDataGridViewMonthColumSet()
        '月間データグリッドビュー出力
        Call mSubDataGridViewMonthDataSet()

        '年間テーブル列作成
        mSubDataGridViewYearColumSet()
        '年間データグリッドビュー出力
        Call mSubDataGridViewYearDataSet()
    End Sub

    ''' <summary>
    ''' Opens the online help page through Process.Start.
    ''' </summary>
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        Dim cmdHelp As Process = New Process()
        cmdHelp = Process.Start("http://www.vendor.example/software/lifeplus_onlinehelp_03.htm")
    End Sub
#End Region

End Class
