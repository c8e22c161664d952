''' <summary>
''' Options dialog that loads the current settings into its controls, lets the user edit them and a
''' holiday list, and writes the results back when it closes. FormOption_Load fills each combo box
''' from the lists returned by Control_FormOption_Load and keeps the matching key lists and holiday
''' lists in the fields. The OK and Cancel buttons only set gtypCommonFormOption.Status and close
''' the form; FormOption_FormClosed does the actual save, and only when Status is 0. The holiday
''' links edit the four parallel holiday lists and the list box together through the FormHoliday
''' dialog, exchanging data with it through gtypCommonFormHoliday.
''' </summary>
Public Class FormOption
    ''' <summary>
    ''' Key lists parallel to their combo boxes: item i of a combo shows the display text whose key
    ''' sits at position i of the matching list. They are replaced in FormOption_Load and read back
    ''' when the form closes.
    ''' </summary>
    Private marrAssistAccountKey As New ArrayList
    Private marrAssistFirstMonthOfYearKey As New ArrayList
    Private marrAssistFirstDayOfMonthKey As New ArrayList
    Private marrAssistFirstDayOfWeekKey As New ArrayList
    ''' <summary>
    ''' Four parallel holiday lists (Id, Name, Month, Day) that must stay the same length and order
    ''' as the rows of ListBoxHoliday. Every insert, update and delete below touches all four lists
    ''' and the list box together.
    ''' </summary>
    Private marrHoliday_Id As New ArrayList
    Private marrHoliday_Name As New ArrayList
    Private marrHoliday_Month As New ArrayList
    Private marrHoliday_Day As New ArrayList

    ''' <summary>
    ''' Runs on every close, whatever caused it. The value of gtypCommonFormOption.Status decides
    ''' what happens. Load sets it to 1 and only ButtonOk sets it to 0, so closing with the window's
    ''' own close button counts as a cancel, and so does an early close after a load error (Status
    ''' 9).
    ''' </summary>
    Private Sub FormOption_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim typControl_FormOption_OK As New TypeC_FormOption_OK
        Dim typResult_Common As New TypeC_Common
        Dim colrList As ArrayList
        colrList = garrColorList()
        ' Only an OK close (Status 0) gets past this check. Cancel is 1 and a load failure is 9.
        If gtypCommonFormOption.Status <> 0 Then
            'キャンセルボタン
            'キャンセルボタンとして何もしないかもしれないし，終了
            'してもよいかもね．
            Return
        End If

        'コントロール作成対象の入力値
        '基本情報
        '標準の入力口座キー
        typControl_FormOption_OK.DefaultAccountId = gintFncSelectComboBoxKey(ComboBoxDefaultAccount, marrAssistAccountKey)
        ' The default-item combo is filled by index, so its position is saved directly. The
        ' SelectItem2Action combo is bound to a DataTable, so SelectedValue gives its Id (1 or 2),
        ' not its position.
        typControl_FormOption_OK.SelectDefaultItem = ComboBoxSelectDefaultItem.SelectedIndex
        typControl_FormOption_OK.SelectItem2Action = ComboBoxSelectItem2Action.SelectedValue
        ' The month and day combos hold display text only, so each selection is turned back into a
        ' key using the key list saved during Load.
        typControl_FormOption_OK.FirstMonthOfYear = gintFncSelectComboBoxKey(ComboBoxFirstMonthOfYear, marrAssistFirstMonthOfYearKey)
        typControl_FormOption_OK.FirstDayOfMonth = gintFncSelectComboBoxKey(ComboBoxFirstDayOfMonth, marrAssistFirstDayOfMonthKey)
        typControl_FormOption_OK.FirstDayOfWeek = gintFncSelectComboBoxKey(ComboBoxFirstDayOfWeek, marrAssistFirstDayOfWeekKey)
        typControl_FormOption_OK.MoveShowFlag = ComboBoxMoveShowFlag.SelectedValue
        typControl_FormOption_OK.MoveSumShowFlag = ComboBoxMoveSumShowFlag.SelectedValue
        ' Colors travel as positions in garrColorList. This relies on each color combo having a
        ' selection, because the position is later used as an index into colrList.
        typControl_FormOption_OK.ColorProfit = ComboBoxColorProfit.SelectedIndex
        typControl_FormOption_OK.ColorSisyutu = ComboBoxColorSisyutu.SelectedIndex
        typControl_FormOption_OK.ColorSisyutuDetails = ComboBoxColorSisyutuDetails.SelectedIndex
        typControl_FormOption_OK.ColorSisyutuMove = ComboBoxColorSisyutuMove.SelectedIndex
        typControl_FormOption_OK.ColorSisyutuMoveDetails = ComboBoxColorSisyutuMoveDetails.SelectedIndex
        typControl_FormOption_OK.ColorSisyutuSum = ComboBoxColorSisyutuSum.SelectedIndex
        typControl_FormOption_OK.ColorSyunyu = ComboBoxColorSyunyu.SelectedIndex
        typControl_FormOption_OK.ColorSyunyuDetails = ComboBoxColorSyunyuDetails.SelectedIndex
        typControl_FormOption_OK.ColorSyunyuMove = ComboBoxColorSyunyuMove.SelectedIndex
        typControl_FormOption_OK.ColorSyunyuMoveDetails = ComboBoxColorSyunyuMoveDetails.SelectedIndex
        typControl_FormOption_OK.ColorSyunyuSum = ComboBoxColorSyunyuSum.SelectedIndex
        typControl_FormOption_OK.ColorZan = ComboBoxColorZan.SelectedIndex
        typControl_FormOption_OK.ColorSelectColum = ComboBoxColorSelectColum.SelectedIndex
        typControl_FormOption_OK.ColorCreditInput = ComboBoxColorCreditInput.SelectedIndex
        ' The holiday lists are passed as they stand; new rows carry Id 0, as added in
        ' LinkLabelInsert_LinkClicked.
        typControl_FormOption_OK.Holiday_Id = marrHoliday_Id
        typControl_FormOption_OK.Holiday_Name = marrHoliday_Name
        typControl_FormOption_OK.Holiday_Month = marrHoliday_Month
        typControl_FormOption_OK.Holiday_Day = marrHoliday_Day

        ' Settings are copied into gtypCommonSetting only if this call does not report Status 9.
        ' On 9 the error message is shown, the form's status becomes 9 and the settings are left
        ' unchanged.
        typResult_Common = Control_FormOption_OK(typControl_FormOption_OK)
        If typResult_Common.Status = 9 Then
            gobjFncMessage("E902", "Control_FormOption_OK", "", "")
            gtypCommonFormOption.Status = 9
            Return
        End If

        '設定情報のオプション値の更新
        '共通設定情報の更新
        gtypCommonSetting.DefaultAccount = typControl_FormOption_OK.DefaultAccountId
        ' The account key and the other plain values are copied from the structure just saved, so
        ' the in-memory settings match what Control_FormOption_OK received.
        gtypCommonSetting.SelectDefaultItem = typControl_FormOption_OK.SelectDefaultItem
        gtypCommonSetting.SelectItem2Action = typControl_FormOption_OK.SelectItem2Action
        gtypCommonSetting.FirstMonthOfYear = typControl_FormOption_OK.FirstMonthOfYear
        gtypCommonSetting.FirstDayOfMonth = typControl_FormOption_OK.FirstDayOfMonth
        gtypCommonSetting.FirstDayOfWeek = typControl_FormOption_OK.FirstDayOfWeek
        ' Here the saved position is turned back into the Color itself. For example, a ColorProfit
        ' of 3 stores colrList(3).
        gtypCommonSetting.ColorProfit = colrList(typControl_FormOption_OK.ColorProfit)
        gtypCommonSetting.ColorSisyutu = colrList(typControl_FormOption_OK.ColorSisyutu)
        gtypCommonSetting.ColorSisyutuDetails = colrList(typControl_FormOption_OK.ColorSisyutuDetails)
        gtypCommonSetting.ColorSisyutuMove = colrList(typControl_FormOption_OK.ColorSisyutuMove)
        gtypCommonSetting.ColorSisyutuMoveDetails = colrList(typControl_FormOption_OK.ColorSisyutuMoveDetails)
        gtypCommonSetting.ColorSisyutuSum = colrList(typControl_FormOption_OK.ColorSisyutuSum)
        gtypCommonSetting.ColorSyunyu = colrList(typControl_FormOption_OK.ColorSyunyu)
        gtypCommonSetting.ColorSyunyuDetails = colrList(typControl_FormOption_OK.ColorSyunyuDetails)
        gtypCommonSetting.ColorSyunyuMove = colrList(typControl_FormOption_OK.ColorSyunyuMove)
        gtypCommonSetting.ColorSyunyuMoveDetails = colrList(typControl_FormOption_OK.ColorSyunyuMoveDetails)
        gtypCommonSetting.ColorSyunyuSum = colrList(typControl_FormOption_OK.ColorSyunyuSum)
        gtypCommonSetting.ColorZan = colrList(typControl_FormOption_OK.ColorZan)
        gtypCommonSetting.ColorSelectColum = colrList(typControl_FormOption_OK.ColorSelectColum)
        gtypCommonSetting.ColorCreditInput = colrList(typControl_FormOption_OK.ColorCreditInput)
        gtypCommonSetting.HolidayMonth = marrHoliday_Month
        gtypCommonSetting.HolidayDay = marrHoliday_Day
        gtypCommonSetting.HolidayName = marrHoliday_Name

    End Sub

    ''' <summary>
    ''' Loads the current options and fills every control. If Control_FormOption_Load reports any
    ''' nonzero status, it shows an error, sets Status to 9 and closes, which makes FormClosed skip
    ''' saving.
    ''' </summary>
    Private Sub FormOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim typControl_FormOption_Load As New TypeC_FormOption_Load
        Dim dclsSelectItem2Action As New DataTable("SelectItem2Action")
        Dim dclsMoveShowFlag As New DataTable("MoveShowFlag")
        Dim dclsMoveSumShowFlag As New DataTable("MoveSumShowFlag")
        Dim colrList As ArrayList
        colrList = garrColorList()

        ' Status starts at 1 (cancel), so any close that does not go through ButtonOk leaves the
        ' settings unchanged.
        gtypCommonFormOption.Status = 1

        '処理コントロール実行
        typControl_FormOption_Load = Control_FormOption_Load()
        ' Return is needed after Close because the rest of this handler would otherwise keep
        ' filling controls from a failed result.
        If typControl_FormOption_Load.Status <> 0 Then
            gobjFncMessage("E903", "FormOption_Load", "", "")
            gtypCommonFormOption.Status = 9
            'メッセージ出力したら強制終了
            Me.Close()
            Return
        End If

        '標準の入力口座キー
        ComboBoxDefaultAccount.Items.Clear()

        ' The loop counts the key list but reads the display list by the same index, so the
        ' display list must hold at least as many entries as the key list.
        marrAssistAccountKey = typControl_FormOption_Load.AssistAccountKeyList
        For intCnt As Integer = 0 To typControl_FormOption_Load.AssistAccountKeyList.Count - 1

            ComboBoxDefaultAccount.Items.Add(typControl_FormOption_Load.AssistAccountDataList(intCnt))
        Next
        ' Selects the row whose key matches the stored default account, using the key list kept in
        ' the field.
        gSubSelectComboBox(ComboBoxDefaultAccount, typControl_FormOption_Load.DefaultAccountId, marrAssistAccountKey)

        ComboBoxSelectDefaultItem.Items.Add("テーブルで選択した費目を選択する")
        ComboBoxSelectDefaultItem.Items.Add("前行で入力した費目を選択する")
        ' The stored value is used directly as a position, so it must be 0 or 1 to match the two
        ' items added above.
        ComboBoxSelectDefaultItem.SelectedIndex = typControl_FormOption_Load.SelectDefaultItem

        '内訳の選択時の動作
        dclsSelectItem2Action.Columns.Add("Id", GetType(Integer))
        dclsSelectItem2Action.Columns.Add("Name", GetType(String))
        dclsSelectItem2Action.Rows.Add(1, "品名")
        dclsSelectItem2Action.Rows.Add(2, "金額")

        ' DisplayMember and ValueMember are set before DataSource, so the bound combo shows Name
        ' and its SelectedValue returns Id. The stored value is then selected by Id, not by
        ' position.
        ComboBoxSelectItem2Action.DisplayMember = "Name"
        ComboBoxSelectItem2Action.ValueMember = "Id"
        ComboBoxSelectItem2Action.DataSource = dclsSelectItem2Action
        ComboBoxSelectItem2Action.SelectedValue = typControl_FormOption_Load.SelectItem2Action

        '年の始まりの月
        ComboBoxFirstMonthOfYear.Items.Clear()

        marrAssistFirstMonthOfYearKey = typControl_FormOption_Load.AssistFirstMonthOfYearKeyList
        For intCnt As Integer = 0 To typControl_FormOption_Load.AssistFirstMonthOfYearKeyList.Count - 1
            ComboBoxFirstMonthOfYear.Items.Add(typControl_FormOption_Load.AssistFirstMonthOfYearDataList(intCnt))
        Next
        gSubSelectComboBox(ComboBoxFirstMonthOfYear, typControl_FormOption_Load.FirstMonthOfYear, marrAssistFirstMonthOfYearKey)

        '月の始まりの日
        ComboBoxFirstDayOfMonth.Items.Clear()

        marrAssistFirstDayOfMonthKey = typControl_FormOption_Load.AssistFirstDayOfMonthKeyList
        For intCnt As Integer = 0 To typControl_FormOption_Load.AssistFirstDayOfMonthKeyList.Count - 1
            ComboBoxFirstDayOfMonth.Items.Add(typControl_FormOption_Load.AssistFirstDayOfMonthDataList(intCnt))
        Next
        gSubSelectComboBox(ComboBoxFirstDayOfMonth, typControl_FormOption_Load.FirstDayOfMonth, marrAssistFirstDayOfMonthKey)

        '週の始まりの曜日
        ComboBoxFirstDayOfWeek.Items.Clear()

        marrAssistFirstDayOfWeekKey = typControl_FormOption_Load.AssistFirstDayOfWeekKeyList

        For intCnt As Integer = 0 To typControl_FormOption_Load.AssistFirstDayOfWeekKeyList.Count - 1
            ComboBoxFirstDayOfWeek.Items.Add(typControl_FormOption_Load.AssistFirstDayOfWeekDataList(intCnt))
        Next
        gSubSelectComboBox(ComboBoxFirstDayOfWeek, typControl_FormOption_Load.FirstDayOfWeek, marrAssistFirstDayOfWeekKey)

        '表示フラグ
        '移動資産金額の表示
        dclsMoveShowFlag.Columns.Add("Id", GetType(Integer))
        dclsMoveShowFlag.Columns.Add("Name", GetType(String))
        ' The two display-flag combos are built the same way, from parallel key and text lists, so
        ' their selection round-trips as a key through SelectedValue.
        For intCnt As Integer = 0 To typControl_FormOption_Load.AssistMoveShowFlagKeyList.Count - 1
            dclsMoveShowFlag.Rows.Add(typControl_FormOption_Load.AssistMoveShowFlagKeyList(intCnt), typControl_FormOption_Load.AssistMoveShowFlagDataList(intCnt))
        Next

        ComboBoxMoveShowFlag.DisplayMember = "Name"
        ComboBoxMoveShowFlag.ValueMember = "Id"
        ComboBoxMoveShowFlag.DataSource = dclsMoveShowFlag
        ComboBoxMoveShowFlag.SelectedValue = typControl_FormOption_Load.MoveShowFlag

        '移動資産金額の集計
        dclsMoveSumShowFlag.Columns.Add("Id", GetType(Integer))
        dclsMoveSumShowFlag.Columns.Add("Name", GetType(String))
        For intCnt As Integer = 0 To typControl_FormOption_Load.AssistMoveSumShowFlagKeyList.Count - 1
            dclsMoveSumShowFlag.Rows.Add(typControl_FormOption_Load.AssistMoveSumShowFlagKeyList(intCnt), typControl_FormOption_Load.AssistMoveSumShowFlagDataList(intCnt))
        Next

        ComboBoxMoveSumShowFlag.DisplayMember = "Name"
        ComboBoxMoveSumShowFlag.ValueMember = "Id"
        ComboBoxMoveSumShowFlag.DataSource = dclsMoveSumShowFlag
        ComboBoxMoveSumShowFlag.SelectedValue = typControl_FormOption_Load.MoveSumShowFlag

        '色設定-ComboBox
        For intCnt As Integer = 0 To colrList.Count - 1
            ' Each color combo gets the same items in the same order, so one position means the
            ' same color in every combo and in colrList when saving.
            ComboBoxColorProfit.Items.Add(colrList(intCnt))
            ComboBoxColorSisyutu.Items.Add(colrList(intCnt))
            ComboBoxColorSisyutuDetails.Items.Add(colrList(intCnt))
            ComboBoxColorSisyutuMove.Items.Add(colrList(intCnt))
            ComboBoxColorSisyutuMoveDetails.Items.Add(colrList(intCnt))
            ComboBoxColorSisyutuSum.Items.Add(colrList(intCnt))
            ComboBoxColorSyunyu.Items.Add(colrList(intCnt))
            ComboBoxColorSyunyuDetails.Items.Add(colrList(intCnt))
            ComboBoxColorSyunyuMove.Items.Add(colrList(intCnt))
            ComboBoxColorSyunyuMoveDetails.Items.Add(colrList(intCnt))
            ComboBoxColorSyunyuSum.Items.Add(colrList(intCnt))
            ComboBoxColorZan.Items.Add(colrList(intCnt))
            ComboBoxColorSelectColum.Items.Add(colrList(intCnt))
            ComboBoxColorCreditInput.Items.Add(colrList(intCnt))
        Next
        ' The stored colors arrive as positions in that shared order, and each one is set as
        ' SelectedIndex.
        ComboBoxColorProfit.SelectedIndex = typControl_FormOption_Load.ColorProfit
        ComboBoxColorSisyutu.SelectedIndex = typControl_FormOption_Load.ColorSisyutu
        ComboBoxColorSisyutuDetails.SelectedIndex = typControl_FormOption_Load.ColorSisyutuDetails
        ComboBoxColorSisyutuMove.SelectedIndex = typControl_FormOption_Load.ColorSisyutuMove
        ComboBoxColorSisyutuMoveDetails.SelectedIndex = typControl_FormOption_Load.ColorSisyutuMoveDetails
        ComboBoxColorSisyutuSum.SelectedIndex = typControl_FormOption_Load.ColorSisyutuSum
        ComboBoxColorSyunyu.SelectedIndex = typControl_FormOption_Load.ColorSyunyu
        ComboBoxColorSyunyuDetails.SelectedIndex = typControl_FormOption_Load.ColorSyunyuDetails
        ComboBoxColorSyunyuMove.SelectedIndex = typControl_FormOption_Load.ColorSyunyuMove
        ComboBoxColorSyunyuMoveDetails.SelectedIndex = typControl_FormOption_Load.ColorSyunyuMoveDetails
        ComboBoxColorSyunyuSum.SelectedIndex = typControl_FormOption_Load.ColorSyunyuSum
        ComboBoxColorZan.SelectedIndex = typControl_FormOption_Load.ColorZan
        ComboBoxColorSelectColum.SelectedIndex = typControl_FormOption_Load.ColorSelectColum
        ComboBoxColorCreditInput.SelectedIndex = typControl_FormOption_Load.ColorCreditInput

        '休日設定-ListBox
        ListBoxHoliday.Items.Clear()

        ' Each row is shown as name, then month and day, in the same format the insert and update
        ' handlers use, so a row looks the same however it was added.
        For intCnt As Integer = 0 To typControl_FormOption_Load.HolidayId.Count - 1
            ListBoxHoliday.Items.Add(String.Format("{0}：{1}月{2}日", typControl_FormOption_Load.HolidayName(intCnt), typControl_FormOption_Load.HolidayMonth(intCnt), typControl_FormOption_Load.HolidayDay(intCnt)))
        Next
        ' The fields take the lists from the load result, and the holiday handlers edit them in
        ' step with the list box rows built above.
        marrHoliday_Id = typControl_FormOption_Load.HolidayId
        marrHoliday_Name = typControl_FormOption_Load.HolidayName
        marrHoliday_Month = typControl_FormOption_Load.HolidayMonth
        marrHoliday_Day = typControl_FormOption_Load.HolidayDay
    End Sub

    ''' <summary>
    ''' Owner-draw handler shared by the fourteen color combos. Each item is drawn as a small color
    ''' swatch followed by the color's name. Every item must be a Color, because it is cast
    ''' directly.
    ''' </summary>
    Private Sub ComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxColorProfit.DrawItem, ComboBoxColorSisyutu.DrawItem, ComboBoxColorSisyutuDetails.DrawItem, ComboBoxColorSisyutuMove.DrawItem, ComboBoxColorSisyutuMoveDetails.DrawItem, ComboBoxColorSisyutuSum.DrawItem, ComboBoxColorSyunyu.DrawItem, ComboBoxColorSyunyuDetails.DrawItem, ComboBoxColorSyunyuMove.DrawItem, ComboBoxColorSyunyuMoveDetails.DrawItem, ComboBoxColorSyunyuSum.DrawItem, ComboBoxColorZan.DrawItem, ComboBoxColorSelectColum.DrawItem, ComboBoxColorCreditInput.DrawItem
        ' An index of -1 means there is no item to paint, and reading Items(-1) would fail.
        If e.Index = -1 Then
            Return
        End If
        ' Clears the whole item area first, so a previously highlighted row is painted over.
        e.Graphics.FillRectangle(Brushes.White, _
                                 e.Bounds)
        Dim clor As Color = DirectCast(DirectCast(sender, ComboBox).Items(e.Index), Color)
        Dim bshColorRectangle As New SolidBrush(clor)
        Dim bshFontColor As New SolidBrush(e.ForeColor)
        e.Graphics.FillRectangle(bshColorRectangle, _
                                 New Rectangle(e.Bounds.X + 5, e.Bounds.Y + 2, 10, 10))
        ' The text starts 25 px from the left, past the 10 px swatch at offset 5, and is centred
        ' in a 15 px band. For example, a text height of 13 gives a top offset of (15-13)/2 = 1.
        Dim szeColorName As SizeF = e.Graphics.MeasureString(clor.ToString, e.Font)
        e.Graphics.DrawString(clor.ToString, _
                              e.Font, _
                              bshFontColor, _
                              e.Bounds.X + 25, _
                              e.Bounds.Y + (15 - szeColorName.Height) / 2)
        ' A selected item gets a translucent overlay (alpha 32) in its own color, plus an outline
        ' in the full color, instead of the default highlight.
        If (e.State And DrawItemState.Selected) <> 0 Then
            Dim rctSelectedItem As New Rectangle(e.Bounds.X + 1, e.Bounds.Y, _
                        DirectCast(sender, ComboBox).Width - 25, _
                        DirectCast(sender, ComboBox).Height - 7)
            ' These brushes and pens are created on every draw call and disposed before the
            ' handler returns.
            Dim bshSelectedItem As New SolidBrush(Color.FromArgb(32, clor.R, clor.G, clor.B))
            Dim pen As New Pen(clor)
            e.Graphics.FillRectangle(bshSelectedItem, rctSelectedItem)
            e.Graphics.DrawRectangle(pen, rctSelectedItem)
            bshSelectedItem.Dispose()
            pen.Dispose()
        End If
        bshColorRectangle.Dispose()
        bshFontColor.Dispose()
    End Sub

    ''' <summary>
    ''' OK only marks Status 0 and closes; validating and saving happen in FormOption_FormClosed.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        gtypCommonFormOption.Status = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel sets Status to 1, which FormOption_FormClosed treats as "do not save".
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        gtypCommonFormOption.Status = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds a holiday through the FormHoliday dialog. The dialog receives the existing month and
    ''' day lists, and SelectIndex -1 marks that no existing row is being edited.
    ''' </summary>
    Private Sub LinkLabelInsert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelInsert.LinkClicked
        Dim fomHoliday As New FormHoliday

        ' Id 0 and an empty name are the starting values for a new entry. The same Id 0 is stored
        ' in the Id list below.
        gtypCommonFormHoliday.Id = 0
        gtypCommonFormHoliday.Name = ""
        gtypCommonFormHoliday.SelectedHolidayMonth = marrHoliday_Month
        gtypCommonFormHoliday.SelectedHolidayDay = marrHoliday_Day
        gtypCommonFormHoliday.SelectIndex = -1
        fomHoliday.ShowDialog()
        fomHoliday.Dispose()
        fomHoliday = Nothing

        ' Nothing changes unless the dialog leaves Status 0.
        If gtypCommonFormHoliday.Status <> 0 Then
            Return
        End If

        ' All four lists and the list box are appended in the same call, so a new row keeps the
        ' same position in each.
        marrHoliday_Id.Add(0)
        marrHoliday_Name.Add(gtypCommonFormHoliday.Name)
        marrHoliday_Month.Add(gtypCommonFormHoliday.HolidayMonth)
        marrHoliday_Day.Add(gtypCommonFormHoliday.HolidayDay)
        ListBoxHoliday.Items.Add(String.Format("{0}：{1}月{2}日", gtypCommonFormHoliday.Name, gtypCommonFormHoliday.HolidayMonth, gtypCommonFormHoliday.HolidayDay))
    End Sub

    ''' <summary>
    ''' Edits the selected holiday in FormHoliday. It also runs on a double-click, with e set to
    ''' Nothing, which this handler does not use.
    ''' </summary>
    Private Sub LinkLabelUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelUpdate.LinkClicked
        Dim fomHoliday As New FormHoliday

        ' With no selection there is no row to edit.
        If ListBoxHoliday.SelectedItems.Count = 0 Then
            Return
        End If

        ' The first selected row is copied into the shared structure, and the full month and day
        ' lists plus the row's index go along with it.
        gtypCommonFormHoliday.Id = marrHoliday_Id(ListBoxHoliday.SelectedIndices(0))
        gtypCommonFormHoliday.Name = marrHoliday_Name(ListBoxHoliday.SelectedIndices(0))
        gtypCommonFormHoliday.HolidayMonth = marrHoliday_Month(ListBoxHoliday.SelectedIndices(0))
        gtypCommonFormHoliday.HolidayDay = marrHoliday_Day(ListBoxHoliday.SelectedIndices(0))
        gtypCommonFormHoliday.SelectedHolidayMonth = marrHoliday_Month
        gtypCommonFormHoliday.SelectedHolidayDay = marrHoliday_Day
        gtypCommonFormHoliday.SelectIndex = ListBoxHoliday.SelectedIndex
        fomHoliday.ShowDialog()
        fomHoliday.Dispose()
        fomHoliday = Nothing

        ' Any status other than 0 means the edit was not accepted, and the row is left as it was.
        If gtypCommonFormHoliday.Status = 0 Then
        Else
            Return
        End If

        ' The list box selection has not changed since the dialog opened, so SelectedIndices(0)
        ' still points at the edited row in all four lists.
        marrHoliday_Id(ListBoxHoliday.SelectedIndices(0)) = gtypCommonFormHoliday.Id
        marrHoliday_Name(ListBoxHoliday.SelectedIndices(0)) = gtypCommonFormHoliday.Name
        marrHoliday_Month(ListBoxHoliday.SelectedIndices(0)) = gtypCommonFormHoliday.HolidayMonth
        marrHoliday_Day(ListBoxHoliday.SelectedIndices(0)) = gtypCommonFormHoliday.HolidayDay

        ' Replaces the visible text in place, so the row keeps its position.
        ListBoxHoliday.Items(ListBoxHoliday.SelectedIndices(0)) = String.Format("{0}：{1}月{2}日", gtypCommonFormHoliday.Name, gtypCommonFormHoliday.HolidayMonth, gtypCommonFormHoliday.HolidayDay)

    End Sub

    ''' <summary>
    ''' Deletes the selected holiday after a confirmation, then selects a neighbouring row.
    ''' </summary>
    Private Sub LinkLabelDelete_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDelete.LinkClicked
        Dim fomHoliday As New FormHoliday
        Dim intReply As Integer
        Dim intIndex As Integer

        If ListBoxHoliday.SelectedItems.Count = 0 Then
            Return
        End If

        ' Only a No reply cancels; any other reply goes on to delete.
        intReply = gobjFncMessage("Q101", "", "", "")
        If intReply = DialogResult.No Then
            Return
        End If

        '内部的に保持している休日配列の削除
        intIndex = ListBoxHoliday.SelectedIndices(0)
        ' The four lists are trimmed before the list box item is removed, because removing the
        ' item changes the selection that SelectedIndices(0) reads.
        marrHoliday_Id.RemoveAt(ListBoxHoliday.SelectedIndices(0))
        marrHoliday_Name.RemoveAt(ListBoxHoliday.SelectedIndices(0))
        marrHoliday_Month.RemoveAt(ListBoxHoliday.SelectedIndices(0))
        marrHoliday_Day.RemoveAt(ListBoxHoliday.SelectedIndices(0))

        ' The row's position was saved in intIndex beforehand, because the selection is gone after
        ' this removal.
        ListBoxHoliday.Items.RemoveAt(ListBoxHoliday.SelectedIndices(0))

        ' Worked example with three rows. Deleting index 2 leaves a highest index of 1, which is
        ' below 2, so index 1 is selected. Deleting index 0 leaves 1, which is not below 0, so
        ' index 0 (the former second row) is selected. Deleting the only row leaves nothing to
        ' select.
        If ListBoxHoliday.Items.Count - 1 < intIndex Then
            '末尾要素を削除した場合、一個前の要素を選択
            'ただし、要素がない場合は未選択にする
            If ListBoxHoliday.Items.Count > 0 Then
                ' Moves the selection to the new last row.
                ListBoxHoliday.SelectedIndex = intIndex - 1
            End If
        Else
            '代入と同時に一個後の要素が選択される
            ListBoxHoliday.SelectedIndex = intIndex
        End If
    End Sub

    ''' <summary>
    ''' A double-click on the list behaves the same as the update link.
    ''' </summary>
    Private Sub ListBoxHoliday_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxHoliday.DoubleClick
        LinkLabelUpdate_LinkClicked(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the online help page with the default handler for the address.
    ''' </summary>
    Private Sub LinkLabelHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' オンラインヘルプへジャンプ
        Try
            Dim prcHelp As Process = New Process
            ' Any failure to start the process is caught and ignored, so the options dialog stays
            ' open and usable.
            prcHelp = Process.Start("http://help.example/software/lifeplus_onlinehelp_05.htm")
        Catch ExceptionErr As Exception

        End Try
    End Sub

End Class
