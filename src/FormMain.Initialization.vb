' Loads the main form's startup state and fills its input grids. FormMain_Load fetches stored
' settings from ModuleControl.Control_FormMain_Load and copies them into the shared
' gtypCommonSetting and gtypCommonFormChart. It then calls mSubFromInitialize, which fills the
' input-assist lookup collections and the account combo box from Control_FormMain_Initialize,
' before mSubMainStartDataSet runs. mSubDataGridViewInputDataSet refills the transfer and entry
' grids for one account and date, and mSubInputTableColoring then tints transfer rows by their
' auto-input flag.
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms.SystemInformation
Imports DevExpress.XtraCharts

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    '==== クラス内変数宣言 ====

    Private Sub mSubFromInitialize()

        '---- 変数宣言 ----
        Dim typRtn As ModuleControl.TypeC_FormMain_Initialize = Nothing

        '---- 画面コントロール初期化 ----
        typRtn = ModuleControl.Control_FormMain_Initialize()

        '---- リターンステータス判定 ----
        If typRtn.Status <> 0 Then
            ' A non-zero status means the lookup data could not be built, so message E901 names
            ' the failing call and the process stops before any partly filled assist list is used.
            Call gobjFncMessage("E901", "Control_FormMain_Initialize", "", "")
            Call gSubEnd()
            End
        End If

        '---- 変数初期化 ----
        mobjInputAssistItem1.Clear()
        ' Every assist collection is cleared before refilling, so running this method again does
        ' not stack old keys and values under the new ones.
        mobjInputAssistItem2.Clear()
        mobjInputAssistItemBalanceKbn.Clear()
        mobjInputAssistItemID1.Clear()
        mobjInputAssistItemID2.Clear()
        mobjInputAssistShop.Clear()
        mobjInputAssistGoods.Clear()
        mobjInputAssistAccount.Clear()
        marrInputAssistAccount_AccountKbn.Clear()
        marrInputAssistAccount_CloseDay.Clear()
        marrInputAssistAccount_DebitMonth.Clear()
        marrInputAssistAccount_DebitDay.Clear()
        marrInputAssistAccount_HolidayKbn.Clear()
        marrInputAssistAccount_AutoInputKbn.Clear()
        mobjInputAssistCurrencyId.Clear()

        ' The key list and its data and ID lists share index i, so all of them must have the same
        ' length or the lookup raises an out-of-range error; each item key maps to its display
        ' text and to its first and second ID.
        For i As Integer = 0 To typRtn.AssistItemKeyList.Count - 1
            mobjInputAssistItem1.Add(CStr(typRtn.AssistItemKeyList(i)), CStr(typRtn.AssistItemDataList(i)))
            mobjInputAssistItemID1.Add(CStr(typRtn.AssistItemKeyList(i)), CStr(typRtn.AssistItem1IDList(i)))
            mobjInputAssistItemID2.Add(CStr(typRtn.AssistItemKeyList(i)), CStr(typRtn.AssistItem2IDList(i)))
        Next

        For i As Integer = 0 To typRtn.AssistShopKeyList.Count - 1
            mobjInputAssistShop.Add(CStr(typRtn.AssistShopKeyList(i)), CStr(typRtn.AssistShopDataList(i)))
        Next

        For i As Integer = 0 To typRtn.AssistGoodsKeyList.Count - 1
            mobjInputAssistGoods.Add(CStr(typRtn.AssistGoodsKeyList(i)), CStr(typRtn.AssistGoodsDataList(i)))
        Next

        ' mobjInputAssistAccount and mobjInputAssistCurrencyId are keyed by account key, while the
        ' marr lists are positional, so element i of each marr list belongs to
        ' AssistAccountKeyList(i).
        For i As Integer = 0 To typRtn.AssistAccountKeyList.Count - 1
            mobjInputAssistAccount.Add(CStr(typRtn.AssistAccountKeyList(i)), CStr(typRtn.AssistAccountDataList(i)))
            marrInputAssistAccount_AccountKbn.Add(typRtn.AssistAccountKbnList(i))
            marrInputAssistAccount_CloseDay.Add(typRtn.AssistAccountCloseDayList(i))
            marrInputAssistAccount_DebitMonth.Add(typRtn.AssistAccountDebitMonthList(i))
            marrInputAssistAccount_DebitDay.Add(typRtn.AssistAccountDebitDayList(i))
            marrInputAssistAccount_HolidayKbn.Add(typRtn.AssistAccountHolidayKbnList(i))
            marrInputAssistAccount_AutoInputKbn.Add(typRtn.AssistAccountAutoInputKbnList(i))
            mobjInputAssistCurrencyId.Add(CStr(typRtn.AssistAccountKeyList(i)), CStr(typRtn.AssistCurrencyIdList(i)))
        Next

        For i As Integer = 0 To typRtn.AssistItemBalanceKbnKeyList.Count - 1
            mobjInputAssistItemBalanceKbn.Add(CStr(typRtn.AssistItemBalanceKbnKeyList(i)), CStr(typRtn.AssistItemBalanceKbnDataList(i)))
        Next

        ' These read gtypCommonSetting after FormMain_Load has set it: DefaultItem1 comes from the
        ' database, and DefaultItem2 was forced to 0.
        mintDefaultItem1 = gtypCommonSetting.DefaultItem1
        mintDefaultItem2 = gtypCommonSetting.DefaultItem2

        ' The flag is held False across the Items.Clear, Add and SelectedIndex changes below and
        ' is set True again only after the first entry is selected.
        mbooComboBoxAccount_SelectedIndexChanged_Events = False

        ComboBoxAccount.Items.Clear()
        mobjTableAccount.Clear()
        ' Combo index n and mobjTableAccount(n) stay paired, with key 0 for the all-accounts
        ' entry; for example, selecting index 2 gives TableAccountKeyList(1).
        ComboBoxAccount.Items.Add(mC_AllAcountText)
        mobjTableAccount.Add(0)

        For i As Integer = 0 To typRtn.TableAccountKeyList.Count - 1
            ComboBoxAccount.Items.Add(typRtn.TableAccountDataList(i))
            mobjTableAccount.Add(typRtn.TableAccountKeyList(i))
        Next

        ComboBoxAccount.SelectedIndex = 0

        mbooComboBoxAccount_SelectedIndexChanged_Events = True

    End Sub

    '==== 実行処理 ====
    '---- イベント処理 ----
    Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The position is saved before any branch, so it is stored on every close path.
        Call mSubFormPositionSave(Me)

        '---- DB切断中か判定 ----
        If (mbooDbClose = True) Then


        Else

            '---- フォーム開始クローズか判定 ----
            If (gintSettingAutoStartId = 0) Then
                ' With no auto-start ID, the database selection form is shown again and restored
                ' from a minimized state; otherwise the process ends after cleanup. When
                ' mbooDbClose is True, only the position save runs.
                Call gSubEnd()
                FormDbSelect.Visible = True
                FormDbSelect.WindowState = FormWindowState.Normal
            Else
                Call gSubEnd()
                End
            End If

        End If

    End Sub
    ''' <summary>
    ''' Order matters here: gtypCommonSetting must be filled before mSubFromInitialize, which reads
    ''' DefaultItem1 and DefaultItem2 from it.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '---- 変数宣言 ----
        Dim typRtn As ModuleControl.TypeC_FormMain_Load = Nothing
        Dim intDateCount As Integer
        ' Each stored color setting is an index into this list, not a color value.
        Dim arrColorList As ArrayList = Nothing
        Dim defColor As Color = Nothing


        '---- 定数から色取得 ----
        arrColorList = garrColorList()

        '---- コントロール初期化 ----
        gtypCommonFormMain.Status = 0    '初期値

        ' The title shows the name of the currently open database.
        Me.Text = "Telroro LifePlus - " & gstrCurrentDatabaseName

        LinkLabelDate.Text = CStr(Today)

        RadioButtonWeek.Checked = True
        ' DefaultItem2 is reset to 0 on every load, and ColorMinus is fixed at red; neither is
        ' read from typRtn.
        gtypCommonSetting.DefaultItem2 = 0
        gtypCommonSetting.ColorMinus = Color.Red

        '---- 画面データ初期取得 ----
        typRtn = ModuleControl.Control_FormMain_Load()


        ' Only status 9 is fatal; any other status continues with the returned data.
        If typRtn.Status = 9 Then '確認ステータス判定
            Call gobjFncMessage("E901", "Control_FormMain_Load", "", "")
            Call gSubEnd()
            End
        End If
        ' The main form is shown behind the FormStartup dialog. On status 0, Load is run again
        ' from the top to read the now-prepared data, and this outer call then exits, so the
        ' remaining steps run once, in the inner call. Any other status ends the process.
        If typRtn.InitializeFlag = True Then
            Me.Show()
            Dim typForm As New FormStartup()
            gtypCommonFormStartup.InitializeFlag = False
            typForm.ShowDialog()
            If gtypCommonFormStartup.Status = 0 Then
                Call FormMain_Load(sender, e)
                Exit Sub
            Else
                Call gSubEnd()
                End
            End If
        End If

        '---- 自動入力メッセージ ----
        For intDateCount = 0 To typRtn.AutoInputDate.Count - 1
            ' One I108 message is shown per auto-input entry, with the date, item and amount taken
            ' from three parallel lists at the same index, over a visible main form.
            Me.Show()
            Call gobjFncMessage("I108", gstrFncFormatDate8(CDate(typRtn.AutoInputDate(intDateCount))), CStr(typRtn.AutoInputItem(intDateCount)), gstrFncFormatCurrencyZero(CDec(typRtn.AutoInputAmount(intDateCount))))
        Next

        '---- 画面設定初期取得 ----
        Call mSubFormPositionLoad(Me)

        ' The menu check mark mirrors the toolbar's visibility.
        If typRtn.ToolBarFlag = True Then
            ToolStripMenuItemToolBar.Checked = True
            ToolStripMain.Visible = True
        Else
            ToolStripMenuItemToolBar.Checked = False
            ToolStripMain.Visible = False
        End If

        gtypCommonSetting.DefaultAccount = typRtn.DefaultAccountId
        gtypCommonSetting.SelectDefaultItem = typRtn.SelectDefaultItem
        gtypCommonSetting.SelectItem2Action = typRtn.SelectItem2Action
        gtypCommonSetting.FirstMonthOfYear = typRtn.FirstMonthOfYear
        gtypCommonSetting.FirstDayOfMonth = typRtn.FirstDayOfMonth
        ' The stored integer is converted to the VB FirstDayOfWeek enum.
        gtypCommonSetting.FirstDayOfWeek = CType(typRtn.FirstDayOfWeek, Microsoft.VisualBasic.FirstDayOfWeek)
        gtypCommonSetting.MoveShowFlag = typRtn.MoveShowFlag
        gtypCommonSetting.MoveSumShowFlag = typRtn.MoveSumShowFlag
        ' For example, a stored ColorProfit of 2 selects the third entry of arrColorList; an index
        ' outside the list raises an error.
        gtypCommonSetting.ColorProfit = CType(arrColorList.Item(typRtn.ColorProfit), Color)
        gtypCommonSetting.ColorSisyutu = CType(arrColorList.Item(typRtn.ColorSisyutu), Color)
        gtypCommonSetting.ColorSisyutuDetails = CType(arrColorList.Item(typRtn.ColorSisyutuDetails), Color)
        gtypCommonSetting.ColorSisyutuMove = CType(arrColorList.Item(typRtn.ColorSisyutuMove), Color)
        gtypCommonSetting.ColorSisyutuMoveDetails = CType(arrColorList.Item(typRtn.ColorSisyutuMoveDetails), Color)
        gtypCommonSetting.ColorSisyutuSum = CType(arrColorList.Item(typRtn.ColorSisyutuSum), Color)
        gtypCommonSetting.ColorSyunyu = CType(arrColorList.Item(typRtn.ColorSyunyu), Color)
        gtypCommonSetting.ColorSyunyuDetails = CType(arrColorList.Item(typRtn.ColorSyunyuDetails), Color)
        gtypCommonSetting.ColorSyunyuMove = CType(arrColorList.Item(typRtn.ColorSyunyuMove), Color)
        gtypCommonSetting.ColorSyunyuMoveDetails = CType(arrColorList.Item(typRtn.ColorSyunyuMoveDetails), Color)
        gtypCommonSetting.ColorSyunyuSum = CType(arrColorList.Item(typRtn.ColorSyunyuSum), Color)
        gtypCommonSetting.ColorZan = CType(arrColorList.Item(typRtn.ColorZan), Color)
        gtypCommonSetting.ColorSelectColum = CType(arrColorList.Item(typRtn.ColorSelectColum), Color)
        gtypCommonSetting.ColorCreditInput = CType(arrColorList.Item(typRtn.ColorCreditInput), Color)
        gtypCommonSetting.HolidayMonth = typRtn.HolidayMonth
        gtypCommonSetting.HolidayDay = typRtn.HolidayDay
        gtypCommonSetting.HolidayName = typRtn.HolidayName
        gtypCommonSetting.DefaultItem1 = typRtn.DefaultItem1
        ' The form-level defaults copy the shared settings, and both the from-account and the
        ' to-account start at DefaultAccount.
        mintDefaultItem1 = gtypCommonSetting.DefaultItem1
        mintDefaultItem2 = gtypCommonSetting.DefaultItem2
        mintDefaultAccountFrom = gtypCommonSetting.DefaultAccount
        mintDefaultAccountTo = gtypCommonSetting.DefaultAccount

        '---- 入力アシスト初期設定 ----
        Call mSubFromInitialize()

        '---- グラフ初期設定 ----
        gtypCommonFormChart.Chart = 1 '項目別年間推移
        gtypCommonFormChart.Chart2 = ViewType.Area
        ' Chart2 holds a DevExpress view type, and Palette is stored by name rather than as an
        ' object.
        gtypCommonFormChart.Period = 3 ' 今年
        gtypCommonFormChart.Item1 = gtypCommonSetting.DefaultItem1
        gtypCommonFormChart.Palette = Palettes.NatureColors.Name
        gtypCommonFormChart.Legend = True

        '---- メイン画面データセット ----
        Dim ddate = Today
        ' Tab 1 is selected while mSubMainStartDataSet runs, and tab 0 is selected afterwards, so
        ' the form opens on the first tab.
        TabControlInput.SelectedIndex = 1
        Call mSubMainStartDataSet()
        TabControlInput.SelectedIndex = 0

    End Sub

    '==== 入力データグリッド再表示 ====
    Private Sub mSubDataGridViewInputDataSet(ByVal Account As Integer, ByVal SelectDate As Date, ByVal MonthFlag As Boolean, ByVal MoveOnly As Boolean)

        '---- 変数宣言 ----
        Dim typRtn As ModuleControl.TypeC_FormMainInputList = Nothing
        ' Both grids must already be bound to DataTables; rows added to these tables appear in the
        ' grids.
        Dim tableInput As DataTable = CType(DataGridViewInput.DataSource, DataTable)
        Dim tableMove As DataTable = CType(DataGridViewInputMove.DataSource, DataTable)
        Dim AutoInputStr As String

        '---- デフォルト日付設定 ----
        CalendarColumnDefaultValue = SelectDate

        '---- 画面データ取得 ----
        Me.Cursor = Cursors.WaitCursor
        ' MonthFlag is passed through unchanged to select the query range; the wait cursor is
        ' reset on both success exits below.
        typRtn = ModuleControl.Control_FormMainInputList(Account, SelectDate, MonthFlag)


        ' On status 9, the form is disposed after cleanup instead of showing a partial grid.
        If typRtn.Status = 9 Then '確認ステータス判定
            Call gobjFncMessage("E901", "Control_FormMainInputList", "", "")
            Call gSubEnd()
            Me.Dispose()
        Else

            '---- グリッド表示 ----

            tableMove.Clear()
            For intCount As Integer = 0 To typRtn.InputMoveDate.Count - 1

                ' The currencies of the source and destination accounts are compared through the
                ' first value stored under each key. When they match, the destination amount
                ' column is left blank. For example, a 1000 transfer between two same-currency
                ' accounts shows 1000 and an empty string.
                If mobjInputAssistCurrencyId.GetValues(CStr(typRtn.InputMoveAccountFrom(intCount)))(0) = mobjInputAssistCurrencyId.GetValues(CStr(typRtn.InputMoveAccountTo(intCount)))(0) Then
                    ' The column order is date, from, to, from-amount, to-amount, comment, ID and
                    ' auto-input flag; mSubInputTableColoring reads the auto-input flag as cell 7.
                    tableMove.Rows.Add(gstrFncFormatDate8(CDate(typRtn.InputMoveDate(intCount))), typRtn.InputMoveAccountFrom(intCount), typRtn.InputMoveAccountTo(intCount), typRtn.InputMoveAmountFrom(intCount), "", typRtn.InputMoveComment(intCount), typRtn.InputMoveID(intCount), typRtn.InputMoveAutoInput(intCount))
                Else
                    tableMove.Rows.Add(gstrFncFormatDate8(CDate(typRtn.InputMoveDate(intCount))), typRtn.InputMoveAccountFrom(intCount), typRtn.InputMoveAccountTo(intCount), typRtn.InputMoveAmountFrom(intCount), typRtn.InputMoveAmountTo(intCount), typRtn.InputMoveComment(intCount), typRtn.InputMoveID(intCount), typRtn.InputMoveAutoInput(intCount))
                End If

            Next

            Call mSubInputTableColoring()

            ' With MoveOnly, tableInput is left untouched and only the transfer grid is reloaded.
            If MoveOnly = True Then
                ' 移動の一覧を読み直したので、入力用の既定行を加え直す
                mSubDefaultInsert_InputMove()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            tableInput.Clear()
            For intCount As Integer = 0 To typRtn.InputDate.Count - 1

                '引落日取得
                If CType(typRtn.InputAccountKbn(intCount), Object) = 30 Then
                    ' Only rows with account type 30 and auto-input type 1 show a debit date in
                    ' the last column; every other row gets an empty string.
                    If CType(typRtn.InputAccountAutoInputKbn(intCount), Object) = 1 Then
                        AutoInputStr = gstrFncFormatDate8(CDate(typRtn.InputDebitDate(intCount)))
                    Else
                        AutoInputStr = ""
                    End If
                Else
                    AutoInputStr = ""
                End If

                tableInput.Rows.Add(CType(typRtn.InputID(intCount), Object), gstrFncFormatDate8(CDate(typRtn.InputDate(intCount))), typRtn.InputItem1(intCount), typRtn.InputItem2(intCount), typRtn.InputGoods(intCount), typRtn.InputAmount(intCount), typRtn.InputShop(intCount), typRtn.InputAccount(intCount), typRtn.InputComment(intCount), AutoInputStr)

                ' Rows.Count - 1 is the grid row just added, so the item-2 and goods assist lists
                ' are built per row from that row's own item values.
                Call mSubDataGridViewInput_AssistItem2Set(CType(typRtn.InputItem1(intCount), Object), DataGridViewInput.Rows.Count - 1)
                Call mSubDataGridViewInput_AssistGoodsSet(CType(typRtn.InputItem1(intCount), Object), CType(typRtn.InputItem2(intCount), Object), DataGridViewInput.Rows.Count - 1)

                If typRtn.InputAccountKbn(intCount) = 30 Then
                    ' Rows with account type 30 take the credit-input background, indexed by table
                    ' row count, which matches the grid row just added.
                    DataGridViewInput.Rows(tableInput.Rows.Count - 1).DefaultCellStyle.BackColor = gtypCommonSetting.ColorCreditInput
                End If

            Next

            Me.Cursor = Cursors.Default

        End If


    End Sub

    '==== 入出金の色を設定 ====
    Private Sub mSubInputTableColoring()

        ' Cell 7 holds the auto-input flag; rows where it is DBNull are skipped.
        For intCount As Integer = 0 To DataGridViewInputMove.RowCount - 1

            If (IsDBNull(DataGridViewInputMove.Rows(intCount).Cells(7).Value) = True) Then

            Else

                Select Case DataGridViewInputMove.Rows(intCount).Cells(7).Value
                    Case 0

                    ' Only flag 1 gets ColorSyunyuMove. Flag 0 and any other value leave the row's
                    ' existing background as it is, so a color set earlier is not cleared.
                    Case 1
                        DataGridViewInputMove.Rows(intCount).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyuMove

                    Case Else

                End Select

            End If

        Next

    End Sub

End Class
