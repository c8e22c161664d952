' Rebuilds the main summary grid, DataGridViewTable, as either a twelve-month layout or a
' seven-day layout, using figures that ModuleControl returns for one account and date. The single
' routine runs in a fixed order: it saves the current column widths, clears the form-level row
' lists and the grid, builds the columns, then adds fixed summary rows around one row per fetched
' item. For each grid row it appends one entry to each of several parallel ArrayLists. It also
' records keys in mobjTableRowIndex and mobjTableColIndex, so other members can map balance codes,
' item IDs and dates back to row and column positions. It finishes by passing those lists to the
' shared coloring routine, recoloring the focused column and hiding collapsed data-kind 2 rows.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "　テーブル作成"

    ''' <summary>
    ''' MonthFlag True builds 15 columns: item, M1 to M12, year total and budget remaining. False
    ''' builds 11 columns: item, D1 to D7, week, month and budget remaining. Every grid row must get
    ''' exactly one entry in each of the six row lists, in row order, because the coloring call and
    ''' the hiding loop at the end index those lists by row number.
    ''' </summary>
    Private Sub mSubDataGridViewTableSet(ByVal Account As Integer, ByVal SelectDate As Date, ByVal MonthFlag As Boolean)
        Dim typFncCloseDay As ModuleCloseDay.Type_CommonCloseDay  'データグリッドビュー用クローズ日
        Dim typCtlTableMonth As ModuleControl.TypeC_FormMainTableMonthList  'データグリッドビューテーブル月次用
        Dim typCtlTableWeek As ModuleControl.TypeC_FormMainTableWeekList    'データグリッドビューテーブル週次用
        Dim objDataGridViewTextBoxColumn As DataGridViewTextBoxColumn   'グリッドビューのカラム

        Dim i As Integer
        Dim y As Integer
        ' Holds each row's TableExpand value, kept parallel to the grid rows. Only the hiding loop
        ' at the end reads it; there, a value of 0 hides a data-kind 2 row.
        Dim arrRepAccId As New ArrayList
        ' Set to True once the 支出計 row has been inserted, so that row appears only once, ahead of
        ' the first item whose balance code is 50 or more.
        Dim flgSyuSis As Boolean = False

        typCtlTableWeek = Nothing
        typCtlTableMonth = Nothing

        'ダンプ前に列幅記憶
        If DataGridViewTable.Columns.Count = 0 Then
        ElseIf DataGridViewTable.Columns.Count > 11 Then
            ' More than 11 columns means the monthly layout (15 columns) is on screen, because the
            ' weekly layout has exactly 11. Widths must be read here, since Columns.Clear below
            ' discards them. With no columns, as on the first build, nothing is captured and the
            ' width fields keep their existing values.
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
            mintColumnWidth_TableMonthM(9) = DataGridViewTable.Columns(mC_TableWeek_Col_Budget).Width
            mintColumnWidth_TableMonthM(mC_TableWeek_Col_Budget) = DataGridViewTable.Columns(11).Width
            mintColumnWidth_TableMonthM(11) = DataGridViewTable.Columns(12).Width
            mintColumnWidth_TableMonthYearSum = DataGridViewTable.Columns(mC_TableMonth_Col_Total).Width
            mintColumnWidth_TableMonthBudget = DataGridViewTable.Columns(mC_TableMonth_Col_Budget).Width
        Else
            ' Weekly layout: column 0 holds item names, columns 1 to 7 the days (width slots 0 to
            ' 6), then the week total, month total and budget remaining.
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

        'コレクション初期化
        mobjTableRowIndex.Clear()
        ' These lists grow in lockstep, one entry per grid row. They are emptied together so that
        ' index y refers to the same row in every list and in the grid.
        marrTableBalanceKbn.Clear()
        marrTableDataKbn.Clear()
        marrTableItem1Id.Clear()
        marrTableItem2Id.Clear()
        marrTableAccountId.Clear()
        arrRepAccId.Clear()

        ' Removing every column of a DataGridView also removes its rows. The first row added below
        ' therefore lands at index 0, which the fixed row positions given to 前残 and 収入計 rely on.
        DataGridViewTable.Columns.Clear()

        ' Set before any rows are added, because the template affects only rows created
        ' afterwards.
        DataGridViewTable.RowTemplate.Height = 18

        If MonthFlag = True Then
            'クローズ日取得
            typFncCloseDay = ModuleCloseDay.gtypFncCloseDay(SelectDate)

            ' Fetches the twelve month dates, the per-item amounts and every summary figure in one
            ' structure; everything the monthly branch shows comes from it.
            typCtlTableMonth = ModuleControl.Control_FormMainTableMonthList(Account, SelectDate)

            'カラム設定
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn  'カラム生成
            objDataGridViewTextBoxColumn.HeaderText = "費目"    'ヘッダーテキスト名
            objDataGridViewTextBoxColumn.DataPropertyName = "Item"  'データバインド名
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable   'ソート無効
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableMonthItem
            ' The frozen first column stays in view while the month columns scroll horizontally.
            objDataGridViewTextBoxColumn.Frozen = True
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            i = 0
            ' Runs for i = 0 to 11, which gives twelve columns. The binding name is "M" & (i + 1),
            ' because + binds tighter than & in Visual Basic: i = 0 gives M1 and i = 11 gives M12.
            Do
                objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
                ' TableDate must hold at least twelve entries, since i reaches 11 here and in the
                ' two loops below.
                objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDate6(typCtlTableMonth.TableDate(i))
                objDataGridViewTextBoxColumn.DataPropertyName = "M" & i + 1
                objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' With only # placeholders, a value of 0 formats as an empty string, so zero
                ' amounts show as blank cells. For example, 1234567 shows as 1,234,567.
                objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
                ' Width slot i restores the width captured from column i + 1 before the rebuild.
                objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableMonthM(i)
                DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
                i = i + 1
            Loop Until i > 11
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = "年計"
            objDataGridViewTextBoxColumn.DataPropertyName = "Year"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableMonthYearSum
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            ' Remaining-budget column. Only 収入計, 支出計, 損益 and data-kind 1 item rows put a figure
            ' here; the other rows pass an empty string.
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = "予算残"
            objDataGridViewTextBoxColumn.DataPropertyName = "YearBudget"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableMonthBudget
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加

            '今月に文字太字
            i = 0
            ' Only the month number is compared, not the year. The header bolded is the one whose
            ' date falls in the same calendar month as the date label, at column i + 1 because
            ' column 0 holds item names.
            Do
                If Month(CDate(Me.LinkLabelDate.Text)) = Month(typCtlTableMonth.TableDate(i)) Then
                    DataGridViewTable.Columns(i + 1).HeaderCell.Style.Font = New Font(MyBase.Font, FontStyle.Bold)
                End If
                i = i + 1
            Loop Until i > 11

            'カラム名インデックスコレクション追加
            mobjTableColIndex.Clear()

            ' Pairs each month's Date value with its column position, 1 to 12. The weekly branch
            ' uses formatted date strings instead, so a lookup must use the key form of the layout
            ' currently shown.
            i = 0
            Do
                mobjTableColIndex.Add(typCtlTableMonth.TableDate(i), i + 1)
                i = i + 1
            Loop Until i > 11

            y = 0
            ' Walks the fetched items in order. If TableItem1Id is empty, the body never runs and
            ' the grid holds only the 損益 and 残高 rows, with no 前残, 収入計 or 支出計 row.
            Do Until y > typCtlTableMonth.TableItem1Id.Count - 1

                ' The opening rows are added inside the loop on its first pass, so they exist only
                ' when there is at least one item.
                If y = 0 Then
                    ' The carried-forward balance has no year total or budget, so its last two
                    ' cells are empty strings. Decimal.Round with 0 places rounds a midpoint to
                    ' the even neighbour: 2.5 becomes 2 and 3.5 becomes 4.
                    DataGridViewTable.Rows.Add("前残", _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM1, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM2, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM3, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM4, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM5, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM6, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM7, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM8, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM9, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM10, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM11, 0), _
                                               Decimal.Round(typCtlTableMonth.ZanAmountM12, 0), _
                                               "", _
                                               "")
                    ' 収入計 fills all fifteen columns: twelve monthly sums, the year sum and the
                    ' remaining income budget.
                    DataGridViewTable.Rows.Add("収入計", _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM1, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM2, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM3, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM4, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM5, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM6, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM7, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM8, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM9, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM10, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM11, 0), _
                               Decimal.Round(typCtlTableMonth.SumSyunyuM12, 0), _
                               Decimal.Round(typCtlTableMonth.SumMonthSyunyu, 0), _
                               Decimal.Round(typCtlTableMonth.SumMonthSyunyuBudget, 0))
                    ' Rows 0 and 1 are fixed here because the grid was emptied above. Balance
                    ' codes 5 and 49 tag the 前残 and 収入計 rows, and zeros for data kind and IDs mark
                    ' them as summary rows rather than items.
                    mobjTableRowIndex.Add(5, 0)
                    mobjTableRowIndex.Add(49, 1)
                    marrTableBalanceKbn.Add(5)
                    marrTableBalanceKbn.Add(49)
                    marrTableDataKbn.Add(0)
                    marrTableDataKbn.Add(0)
                    marrTableItem1Id.Add(0)
                    marrTableItem1Id.Add(0)
                    marrTableItem2Id.Add(0)
                    marrTableItem2Id.Add(0)
                    marrTableAccountId.Add(0)
                    marrTableAccountId.Add(0)
                    arrRepAccId.Add(0)
                    arrRepAccId.Add(0)
                End If

                ' Items with a balance code of 50 or more belong after 支出計. That row is inserted
                ' just before the first such item, which relies on every item below 50 coming
                ' earlier in the fetched order. If no item reaches 50, no 支出計 row is added at all.
                If typCtlTableMonth.TableBalanceKbn(y) >= 50 And flgSyuSis = False Then
                    DataGridViewTable.Rows.Add("支出計", _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM1, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM2, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM3, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM4, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM5, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM6, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM7, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM8, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM9, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM10, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM11, 0), _
                    Decimal.Round(typCtlTableMonth.SumSisyutuM12, 0), _
                    Decimal.Round(typCtlTableMonth.SumMonthSisyutu, 0), _
                    Decimal.Round(typCtlTableMonth.SumMonthSisyutuBudget, 0))
                    ' Taken as Rows.Count - 1 right after the Add, because this row's position
                    ' depends on how many items preceded it.
                    mobjTableRowIndex.Add(89, DataGridViewTable.Rows.Count - 1)
                    marrTableBalanceKbn.Add(89)
                    marrTableDataKbn.Add(0)
                    marrTableItem1Id.Add(0)
                    marrTableItem2Id.Add(0)
                    marrTableAccountId.Add(0)
                    arrRepAccId.Add(0)
                    flgSyuSis = True
                End If

                ' Only data-kind 1 rows show a remaining-budget value; every other kind gets an
                ' empty last cell. Both forms build the label with mstrFncTableItemName from the
                ' data kind, both IDs, both names and the expand value.
                If typCtlTableMonth.TableDataKbn(y) = 1 Then
                    DataGridViewTable.Rows.Add(mstrFncTableItemName(typCtlTableMonth.TableDataKbn(y), _
                            typCtlTableMonth.TableItem1Id(y), _
                            typCtlTableMonth.TableItem2Id(y), _
                            typCtlTableMonth.TableItem1Name(y), _
                            typCtlTableMonth.TableItem2Name(y), _
                            typCtlTableMonth.TableExpand(y)), _
                            Decimal.Round(typCtlTableMonth.TableAmountM1(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM2(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM3(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM4(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM5(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM6(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM7(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM8(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM9(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM10(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM11(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM12(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableMonthAmount(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableBudgetZan(y), 0))
                Else
                    DataGridViewTable.Rows.Add(mstrFncTableItemName(typCtlTableMonth.TableDataKbn(y), _
                            typCtlTableMonth.TableItem1Id(y), _
                            typCtlTableMonth.TableItem2Id(y), _
                            typCtlTableMonth.TableItem1Name(y), _
                            typCtlTableMonth.TableItem2Name(y), _
                        typCtlTableMonth.TableExpand(y)), _
                            Decimal.Round(typCtlTableMonth.TableAmountM1(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM2(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM3(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM4(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM5(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM6(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM7(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM8(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM9(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM10(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM11(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableAmountM12(y), 0), _
                            Decimal.Round(typCtlTableMonth.TableMonthAmount(y), 0), _
                                "")
                End If

                ' Data-kind 1 rows are keyed by their prefix and first ID alone. Other kinds
                ' append the second ID after a hyphen: IDs 3 and 12 give the second prefix
                ' followed by 3-12. The hyphen keeps pairs 1/23 and 12/3 apart, as 1-23 and 12-3.
                If typCtlTableMonth.TableDataKbn(y) = 1 Then
                    mobjTableRowIndex.Add(mC_TableItemPrefix & typCtlTableMonth.TableItem1Id(y), DataGridViewTable.Rows.Count - 1) '科目行インデックス（科目のIDごとに行を記憶）
                Else
                    mobjTableRowIndex.Add(mC_TableItem2Prefix & typCtlTableMonth.TableItem1Id(y) & "-" & typCtlTableMonth.TableItem2Id(y), DataGridViewTable.Rows.Count - 1) '科目行インデックス（科目のIDごとに行を記憶）
                End If
                ' Appends one entry per list for this row, keeping all six lists aligned with the
                ' grid.
                marrTableBalanceKbn.Add(typCtlTableMonth.TableBalanceKbn(y))
                marrTableDataKbn.Add(typCtlTableMonth.TableDataKbn(y))
                marrTableItem1Id.Add(typCtlTableMonth.TableItem1Id(y))
                marrTableItem2Id.Add(typCtlTableMonth.TableItem2Id(y))
                marrTableAccountId.Add(typCtlTableMonth.TableAccountId(y))
                ' The expand value is later compared with 0 to decide whether a data-kind 2 row
                ' stays visible.
                arrRepAccId.Add(typCtlTableMonth.TableExpand(y))

                y = y + 1
            Loop

            ' The closing rows are added after the loop whether or not any items exist. They are
            ' tagged 95 for 損益 and 98 for 残高.
            DataGridViewTable.Rows.Add("損益", _
                Decimal.Round(typCtlTableMonth.ProAmountM1, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM2, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM3, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM4, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM5, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM6, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM7, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM8, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM9, 0), _
                 Decimal.Round(typCtlTableMonth.ProAmountM10, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM11, 0), _
                Decimal.Round(typCtlTableMonth.ProAmountM12, 0), _
                 Decimal.Round(typCtlTableMonth.ProAmountTotal, 0), _
                                 Decimal.Round(typCtlTableMonth.ProBudgetTotal, 0))
            ' Like 89, code 95 maps to a position found after the Add, since the number of item
            ' rows above it varies.
            mobjTableRowIndex.Add(95, DataGridViewTable.Rows.Count - 1) '科目行インデックス

            marrTableBalanceKbn.Add(95)
            marrTableDataKbn.Add(0)
            marrTableItem1Id.Add(0)
            marrTableItem2Id.Add(0)
            marrTableAccountId.Add(0)
            arrRepAccId.Add(0)

            ' Like 前残, the closing balance has no year total or budget, so those cells get empty
            ' strings.
            DataGridViewTable.Rows.Add("残高", _
                Decimal.Round(typCtlTableMonth.Zan2AmountM1, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM2, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM3, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM4, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM5, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM6, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM7, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM8, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM9, 0), _
                 Decimal.Round(typCtlTableMonth.Zan2AmountM10, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM11, 0), _
                Decimal.Round(typCtlTableMonth.Zan2AmountM12, 0), _
           "", _
           "")
            mobjTableRowIndex.Add(98, DataGridViewTable.Rows.Count - 1) '科目行インデックス
            marrTableBalanceKbn.Add(98)
            marrTableDataKbn.Add(0)
            marrTableItem1Id.Add(0)
            marrTableItem2Id.Add(0)
            marrTableAccountId.Add(0)
            arrRepAccId.Add(0)
        Else
            'クローズ日取得
            typFncCloseDay = ModuleCloseDay.gtypFncCloseDay(DateAdd(DateInterval.Day, (Weekday(SelectDate, gtypCommonSetting.FirstDayOfWeek) - 1) * -1, SelectDate))

            typCtlTableWeek = ModuleControl.Control_FormMainTableWeekList(Account, SelectDate)
            ' A Status of 9 from the fetch shows message E901 and runs gSubEnd. End then stops the
            ' whole process, so nothing after this point runs in that case.
            If typCtlTableWeek.Status = 9 Then
                gobjFncMessage("E901", "Control_FormMainTableWeekList", "", "")
                gSubEnd()
                End
            End If


            'カラム設定
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn  'カラム生成
            objDataGridViewTextBoxColumn.HeaderText = "費目"    'ヘッダーテキスト名
            objDataGridViewTextBoxColumn.DataPropertyName = "Item"  'データバインド名
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable   'ソート無効
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekItem
            ' Frozen for the same reason as in the monthly branch: the item names stay visible
            ' while the day columns scroll.
            objDataGridViewTextBoxColumn.Frozen = True
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            ' Seven day columns, D1 to D7, one for each of TableDate(0) to TableDate(6). Each is
            ' headed by gstrFncFormatDateMDW and uses the same alignment and zero-as-blank format
            ' as the month columns.
            objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDateMDW(typCtlTableWeek.TableDate(0))
            objDataGridViewTextBoxColumn.DataPropertyName = "D1"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekD(0)
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDateMDW(typCtlTableWeek.TableDate(1))
            objDataGridViewTextBoxColumn.DataPropertyName = "D2"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekD(1)
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDateMDW(typCtlTableWeek.TableDate(2))
            objDataGridViewTextBoxColumn.DataPropertyName = "D3"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekD(2)
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDateMDW(typCtlTableWeek.TableDate(3))
            objDataGridViewTextBoxColumn.DataPropertyName = "D4"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekD(3)
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDateMDW(typCtlTableWeek.TableDate(4))
            objDataGridViewTextBoxColumn.DataPropertyName = "D5"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekD(4)
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDateMDW(typCtlTableWeek.TableDate(5))
            objDataGridViewTextBoxColumn.DataPropertyName = "D6"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekD(5)
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = gstrFncFormatDateMDW(typCtlTableWeek.TableDate(6))
            objDataGridViewTextBoxColumn.DataPropertyName = "D7"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekD(6)
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            ' Week total column. It sits at index 8, the position whose width is saved into
            ' mintColumnWidth_TableWeekWeekSum.
            objDataGridViewTextBoxColumn.HeaderText = "週計"
            objDataGridViewTextBoxColumn.DataPropertyName = "Week"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekWeekSum
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            ' The header uses the close month of the week's first day, so CloseMonth 5 gives 5月計.
            ' The budget header below follows the same pattern.
            objDataGridViewTextBoxColumn.HeaderText = typFncCloseDay.CloseMonth & "月計"
            objDataGridViewTextBoxColumn.DataPropertyName = "Month"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekMonthSum
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加
            objDataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
            objDataGridViewTextBoxColumn.HeaderText = typFncCloseDay.CloseMonth & "月予算残"
            objDataGridViewTextBoxColumn.DataPropertyName = "Budget"
            objDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            objDataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            objDataGridViewTextBoxColumn.DefaultCellStyle.Format = "#,###"
            objDataGridViewTextBoxColumn.Width = mintColumnWidth_TableWeekBudget
            DataGridViewTable.Columns.Add(objDataGridViewTextBoxColumn)    'カラム追加

            '選択日に文字太字、今日に文字色
            i = 0
            ' Unlike the monthly branch, the full date must match for a header to be bolded. Today
            ' carries a zero time of day, so only a table date with no time portion can equal it
            ' and turn SteelBlue.
            Do
                If CDate(Me.LinkLabelDate.Text) = typCtlTableWeek.TableDate(i) Then
                    DataGridViewTable.Columns(i + 1).HeaderCell.Style.Font = New Font(MyBase.Font, FontStyle.Bold)
                End If
                If Today = typCtlTableWeek.TableDate(i) Then
                    DataGridViewTable.Columns(i + 1).HeaderCell.Style.ForeColor = Color.SteelBlue
                End If
                i = i + 1
            Loop Until i > 6

            'カラム名インデックスコレクション追加
            mobjTableColIndex.Clear()

            i = 0
            Do
                ' Keys here are strings from gstrFncFormatDate8, not Date values, and map to
                ' columns 1 to 7.
                mobjTableColIndex.Add(gstrFncFormatDate8(typCtlTableWeek.TableDate(i)), i + 1)
                i = i + 1
            Loop Until i > 6


            y = 0
            ' Follows the same row order as the monthly branch: 前残 and 収入計 on the first pass, 支出計
            ' before the first item with a balance code of 50 or more, then one row per item. An
            ' empty item list likewise leaves only 損益 and 残高.
            Do Until y > typCtlTableWeek.TableItem1Id.Count - 1
                If y = 0 Then
                    ' The opening balance passes empty strings for the week and month totals and
                    ' no value for the budget column.
                    DataGridViewTable.Rows.Add("前残", _
                                               Decimal.Round(typCtlTableWeek.ZanAmountD1, 0), _
                                               Decimal.Round(typCtlTableWeek.ZanAmountD2, 0), _
                                               Decimal.Round(typCtlTableWeek.ZanAmountD3, 0), _
                                               Decimal.Round(typCtlTableWeek.ZanAmountD4, 0), _
                                               Decimal.Round(typCtlTableWeek.ZanAmountD5, 0), _
                                               Decimal.Round(typCtlTableWeek.ZanAmountD6, 0), _
                                               Decimal.Round(typCtlTableWeek.ZanAmountD7, 0), _
                                               "", _
                                               "")
                    ' 収入計 fills every column, including the week sum, the month sum and the
                    ' remaining income budget.
                    DataGridViewTable.Rows.Add("収入計", _
                    Decimal.Round(typCtlTableWeek.SumSyunyuD1, 0), _
                    Decimal.Round(typCtlTableWeek.SumSyunyuD2, 0), _
                    Decimal.Round(typCtlTableWeek.SumSyunyuD3, 0), _
                    Decimal.Round(typCtlTableWeek.SumSyunyuD4, 0), _
                    Decimal.Round(typCtlTableWeek.SumSyunyuD5, 0), _
                    Decimal.Round(typCtlTableWeek.SumSyunyuD6, 0), _
                    Decimal.Round(typCtlTableWeek.SumSyunyuD7, 0), _
                    Decimal.Round(typCtlTableWeek.SumWeekSyunyu, 0), _
                    Decimal.Round(typCtlTableWeek.SumMonthSyunyu, 0), _
                    Decimal.Round(typCtlTableWeek.SumBudgetSyunyuZan, 0))
                    ' Same fixed positions 0 and 1 and the same codes 5 and 49 as the monthly
                    ' branch, relying on the grid having been emptied.
                    mobjTableRowIndex.Add(5, 0)
                    mobjTableRowIndex.Add(49, 1)
                    marrTableBalanceKbn.Add(5)
                    marrTableBalanceKbn.Add(49)
                    marrTableDataKbn.Add(0)
                    marrTableDataKbn.Add(0)
                    marrTableItem1Id.Add(0)
                    marrTableItem1Id.Add(0)
                    marrTableItem2Id.Add(0)
                    marrTableItem2Id.Add(0)
                    marrTableAccountId.Add(0)
                    marrTableAccountId.Add(0)
                    arrRepAccId.Add(0)
                    arrRepAccId.Add(0)
                End If
                ' Same rule as the monthly branch: 支出計 is inserted once, ahead of the first item
                ' whose balance code is 50 or more.
                If typCtlTableWeek.TableBalanceKbn(y) >= 50 And flgSyuSis = False Then
                    DataGridViewTable.Rows.Add("支出計", _
                    Decimal.Round(typCtlTableWeek.SumSisyutuD1, 0), _
                    Decimal.Round(typCtlTableWeek.SumSisyutuD2, 0), _
                    Decimal.Round(typCtlTableWeek.SumSisyutuD3, 0), _
                    Decimal.Round(typCtlTableWeek.SumSisyutuD4, 0), _
                    Decimal.Round(typCtlTableWeek.SumSisyutuD5, 0), _
                    Decimal.Round(typCtlTableWeek.SumSisyutuD6, 0), _
                    Decimal.Round(typCtlTableWeek.SumSisyutuD7, 0), _
                    Decimal.Round(typCtlTableWeek.SumWeekSisyutu, 0), _
                    Decimal.Round(typCtlTableWeek.SumMonthSisyutu, 0), _
                    Decimal.Round(typCtlTableWeek.SumBudgetSisyutuZan, 0))
                    mobjTableRowIndex.Add(89, DataGridViewTable.Rows.Count - 1)
                    marrTableBalanceKbn.Add(89)
                    marrTableDataKbn.Add(0)
                    marrTableItem1Id.Add(0)
                    marrTableItem2Id.Add(0)
                    marrTableAccountId.Add(0)
                    arrRepAccId.Add(0)
                    flgSyuSis = True
                End If
                ' As in the monthly branch, only data-kind 1 item rows carry a remaining-budget
                ' figure.
                If typCtlTableWeek.TableDataKbn(y) = 1 Then
                    DataGridViewTable.Rows.Add(mstrFncTableItemName(typCtlTableWeek.TableDataKbn(y), _
                                   typCtlTableWeek.TableItem1Id(y), _
                                   typCtlTableWeek.TableItem2Id(y), _
                                   typCtlTableWeek.TableItem1Name(y), _
                                   typCtlTableWeek.TableItem2Name(y), _
                    typCtlTableWeek.TableExpand(y)), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD1(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD2(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD3(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD4(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD5(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD6(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD7(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableWeekAmount(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableMonthAmount(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableBudgetZan(y), 0))
                Else
                    DataGridViewTable.Rows.Add(mstrFncTableItemName(typCtlTableWeek.TableDataKbn(y), _
                                   typCtlTableWeek.TableItem1Id(y), _
                                   typCtlTableWeek.TableItem2Id(y), _
                                   typCtlTableWeek.TableItem1Name(y), _
                                   typCtlTableWeek.TableItem2Name(y), _
                        typCtlTableWeek.TableExpand(y)), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD1(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD2(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD3(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD4(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD5(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD6(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableAmountD7(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableWeekAmount(y), 0), _
                                               Decimal.Round(typCtlTableWeek.TableMonthAmount(y), 0), _
                                               "")
                End If
                ' Same key scheme as the monthly branch, so lookups by item ID work in either
                ' layout.
                If typCtlTableWeek.TableDataKbn(y) = 1 Then
                    mobjTableRowIndex.Add(mC_TableItemPrefix & typCtlTableWeek.TableItem1Id(y), DataGridViewTable.Rows.Count - 1) '科目行インデックス
                Else
                    mobjTableRowIndex.Add(mC_TableItem2Prefix & typCtlTableWeek.TableItem1Id(y) & "-" & typCtlTableWeek.TableItem2Id(y), DataGridViewTable.Rows.Count - 1) '科目行インデックス（科目のIDごとに行を記憶）
                End If

                marrTableBalanceKbn.Add(typCtlTableWeek.TableBalanceKbn(y))
                marrTableDataKbn.Add(typCtlTableWeek.TableDataKbn(y))
                marrTableItem1Id.Add(typCtlTableWeek.TableItem1Id(y))
                marrTableItem2Id.Add(typCtlTableWeek.TableItem2Id(y))
                marrTableAccountId.Add(typCtlTableWeek.TableAccountId(y))
                arrRepAccId.Add(typCtlTableWeek.TableExpand(y))

                y = y + 1
            Loop
            ' The weekly 損益 row fills all eleven columns, including the week, month and
            ' remaining-budget totals.
            DataGridViewTable.Rows.Add("損益", _
                    Decimal.Round(typCtlTableWeek.ProAmountD1, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountD2, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountD3, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountD4, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountD5, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountD6, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountD7, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountSumWeek, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountSumMonth, 0), _
                    Decimal.Round(typCtlTableWeek.ProAmountSumBudgetZan, 0))
            mobjTableRowIndex.Add(95, DataGridViewTable.Rows.Count - 1) '科目行インデックス
            marrTableBalanceKbn.Add(95)
            marrTableDataKbn.Add(0)
            marrTableItem1Id.Add(0)
            marrTableItem2Id.Add(0)
            marrTableAccountId.Add(0)
            arrRepAccId.Add(0)

            ' The closing balance passes empty strings for the week, month and budget cells.
            DataGridViewTable.Rows.Add("残高", _
                    Decimal.Round(typCtlTableWeek.Zan2AmountD1, 0), _
                    Decimal.Round(typCtlTableWeek.Zan2AmountD2, 0), _
                    Decimal.Round(typCtlTableWeek.Zan2AmountD3, 0), _
                    Decimal.Round(typCtlTableWeek.Zan2AmountD4, 0), _
                    Decimal.Round(typCtlTableWeek.Zan2AmountD5, 0), _
                    Decimal.Round(typCtlTableWeek.Zan2AmountD6, 0), _
                    Decimal.Round(typCtlTableWeek.Zan2AmountD7, 0), _
                    "", _
                    "", _
                    "")
            ' Code 98 is recorded last, after 95, matching the order in which the two closing rows
            ' were added.
            mobjTableRowIndex.Add(98, DataGridViewTable.Rows.Count - 1) '科目行インデックス
            marrTableBalanceKbn.Add(98)
            marrTableDataKbn.Add(0)
            marrTableItem1Id.Add(0)
            marrTableItem2Id.Add(0)
            marrTableAccountId.Add(0)
            arrRepAccId.Add(0)
        End If

        '残高増減行を色分け
        gSubBalanceTableColoring(DataGridViewTable, marrTableBalanceKbn, marrTableDataKbn)

        'フォーカス列着色
        mSubTableSelectColColor()

        '非表示行（補助科目）
        For y = 0 To DataGridViewTable.Rows.Count - 1
            ' Uses y to index marrTableDataKbn and arrRepAccId by row, so the grid must hold
            ' exactly as many rows as these lists have entries. A data-kind 2 row is hidden when
            ' its expand value is 0 and stays visible otherwise; summary rows and data-kind 1 rows
            ' are never hidden here.
            If marrTableDataKbn(y) = 2 Then
                If arrRepAccId(y) = 0 Then
                    DataGridViewTable.Rows(y).Visible = False
                End If
            End If
        Next

    End Sub

#End Region

End Class
