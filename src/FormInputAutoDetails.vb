''' <summary>
''' 自動記入（収入・支出）1件の登録・変更。gtypCommonFormInputAutoDetails.Id が 0 なら登録。
''' 閉じた後の gtypCommonFormInputAutoDetails.Status は 0 が保存済み、1 が保存なし。
''' </summary>
Public Class FormInputAutoDetails

    ' 選択値格納場所（各コンボボックスの項目と同じ順）
    Private marrAssistHolidayKey As New ArrayList
    ''' <summary>
    ''' Each of these lists holds IDs at the same positions as the items of its combo box, so the
    ''' combo's SelectedIndex finds the ID. The Item2 and goods lists are replaced each time those
    ''' combos are refilled.
    ''' </summary>
    Private marrAssistItem1Key As New ArrayList
    Private marrAssistItem2Key As New ArrayList
    Private marrAssistGoodsKey As New ArrayList
    Private marrAssistShopKey As New ArrayList
    Private marrAssistAccountKey As New ArrayList
    ''' <summary>
    ''' Currency IDs run parallel to the account list rather than to a combo of their own, so
    ''' mintFncCurrencyId finds the selected account's currency by the same index.
    ''' </summary>
    Private marrAssistCurrencyId As New ArrayList

    Private Sub FormInputAutoDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim typLoad As TypeC_FormInputAutoDetails_Load
        Dim i As Integer

        ' OK で保存したときだけ 0 にする
        gtypCommonFormInputAutoDetails.Status = 1

        '画面タイトル
        If gtypCommonFormInputAutoDetails.Id = 0 Then
            Me.Text = "自動記入の登録（収入・支出）"
        Else
            Me.Text = "自動記入の変更（収入・支出）"
        End If

        ' One call supplies both the choice lists and the stored values of the entry; the stored
        ' values are used only when editing.
        typLoad = Control_FormInputAutoDetails_Load(gtypCommonFormInputAutoDetails.Id)
        ' On failure the form closes with Status still 1, so FormInputAuto does not reload its
        ' lists.
        If typLoad.Status <> 0 Then
            gobjFncMessage("E903", "Control_FormInputAutoDetails_Load", "", "")
            Me.Close()
            Exit Sub
        End If

        ComboBoxHoliday.Items.Clear()
        For i = 0 To typLoad.AssistHolidayKey.Count - 1
            ComboBoxHoliday.Items.Add(typLoad.AssistHolidayData(i))
        Next
        ' The key list is taken as returned; its positions match the combo items because both come
        ' from the same index range.
        marrAssistHolidayKey = typLoad.AssistHolidayKey

        ComboBoxShop.Items.Clear()
        For i = 0 To typLoad.AssistShopKey.Count - 1
            ComboBoxShop.Items.Add(typLoad.AssistShopData(i))
        Next
        marrAssistShopKey = typLoad.AssistShopKey

        ComboBoxAccount.Items.Clear()
        For i = 0 To typLoad.AssistAccountKey.Count - 1
            ComboBoxAccount.Items.Add(typLoad.AssistAccountData(i))
        Next
        marrAssistAccountKey = typLoad.AssistAccountKey
        ' Set together with the account keys so that both index-aligned lists follow the same
        ' account order.
        marrAssistCurrencyId = typLoad.AssistCurrencyId

        ' 費目は収入、支出の順。選ぶと内訳と品名の一覧が作られる
        ComboBoxItem1.Items.Clear()
        For i = 0 To typLoad.AssistItem1Key.Count - 1
            ComboBoxItem1.Items.Add(typLoad.AssistItem1Data(i))
        Next
        ' The Item1 keys must be stored before any Item1 selection below, because the selection
        ' handler reads them to fetch the Item2 choices.
        marrAssistItem1Key = typLoad.AssistItem1Key

        If gtypCommonFormInputAutoDetails.Id = 0 Then
            '登録時
            DateTimePickerNextDate.Value = Today
            If ComboBoxItem1.Items.Count > 0 Then
                ' Selecting the first category raises SelectedIndexChanged. That fills the Item2
                ' list and selects its first entry, which in turn fills the goods list.
                ComboBoxItem1.SelectedIndex = 0
            End If
            ' The account defaults to the one in the common settings, and the amount's currency
            ' follows from this selection.
            gSubSelectComboBox(ComboBoxAccount, gtypCommonSetting.DefaultAccount, marrAssistAccountKey)
            RadioButtonCycleEveryMonth.Checked = True
            If ComboBoxHoliday.Items.Count > 0 Then
                ComboBoxHoliday.SelectedIndex = 0
            End If
        Else
            '変更時
            DateTimePickerNextDate.Value = typLoad.NextDate
            ' Item1 must be selected first, because its SelectedIndexChanged rebuilds the Item2
            ' list and marrAssistItem2Key that the next line searches. Selecting Item2 likewise
            ' rebuilds the goods list and marrAssistGoodsKey searched below.
            gSubSelectComboBox(ComboBoxItem1, typLoad.Item1Id, marrAssistItem1Key)
            gSubSelectComboBox(ComboBoxItem2, typLoad.Item2Id, marrAssistItem2Key)
            ' 品名とお店は入力もできるので名前で表示する
            i = gintFncArrayListIndex(marrAssistGoodsKey, typLoad.GoodsId)
            ' A negative index means the stored goods ID is not among the current choices, so the
            ' text stays as the goods handler cleared it.
            If i >= 0 Then
                ComboBoxGoods.Text = CStr(ComboBoxGoods.Items(i))
            End If
            ' The shop list does not depend on the category, so it is searched in the list filled
            ' at the start of Load.
            i = gintFncArrayListIndex(marrAssistShopKey, typLoad.ShopId)
            If i >= 0 Then
                ComboBoxShop.Text = CStr(ComboBoxShop.Items(i))
            End If
            gSubSelectComboBox(ComboBoxAccount, typLoad.AccountIdFrom, marrAssistAccountKey)
            ' The account is selected on the line above first, so the stored amount is formatted
            ' with that account's currency ID.
            TextBoxAmount.Text = gstrFncFormatCurrencyZero(typLoad.Amount, mintFncCurrencyId())
            TextBoxComment.Text = typLoad.Comment
            ' Any cycle value other than every-month or select-month is shown as no cycle.
            Select Case typLoad.CycleKbn
                Case gC_GeneralKbnId_CycleKbnEeveryMonth
                    RadioButtonCycleEveryMonth.Checked = True
                Case gC_GeneralKbnId_CycleKbnSelectMonth
                    RadioButtonCycleSelectMonth.Checked = True
                Case Else
                    RadioButtonCycleNon.Checked = True
            End Select
            ' A month flag of 1 checks the box; any other value leaves it unchecked.
            CheckBoxMonth1.Checked = (typLoad.Month1 = 1)
            CheckBoxMonth2.Checked = (typLoad.Month2 = 1)
            CheckBoxMonth3.Checked = (typLoad.Month3 = 1)
            CheckBoxMonth4.Checked = (typLoad.Month4 = 1)
            CheckBoxMonth5.Checked = (typLoad.Month5 = 1)
            CheckBoxMonth6.Checked = (typLoad.Month6 = 1)
            CheckBoxMonth7.Checked = (typLoad.Month7 = 1)
            CheckBoxMonth8.Checked = (typLoad.Month8 = 1)
            CheckBoxMonth9.Checked = (typLoad.Month9 = 1)
            CheckBoxMonth10.Checked = (typLoad.Month10 = 1)
            CheckBoxMonth11.Checked = (typLoad.Month11 = 1)
            CheckBoxMonth12.Checked = (typLoad.Month12 = 1)
            gSubSelectComboBox(ComboBoxHoliday, typLoad.HolidayKbn, marrAssistHolidayKey)
        End If

        ' Called directly because setting an already checked radio button raises no
        ' CheckedChanged, and the month boxes must still match the loaded cycle.
        mSubMonthEnabled()
    End Sub

    ''' <summary>
    ''' 選んだ口座の通貨 ID。口座未選択なら 0。
    ''' </summary>
    Private Function mintFncCurrencyId() As Integer
        If ComboBoxAccount.SelectedIndex = -1 Then
            Return 0
        End If
        ' The account combo's position indexes the currency list, e.g. the third account (index 2)
        ' takes the currency ID at index 2.
        Return CInt(marrAssistCurrencyId(ComboBoxAccount.SelectedIndex))
    End Function

    ''' <summary>
    ''' 月のチェックは「月を選択」のときだけ使える。
    ''' </summary>
    Private Sub mSubMonthEnabled()
        ' Disabled month boxes keep their checked state, and ButtonOK_Click still sends all twelve
        ' flags whatever cycle is chosen.
        Dim booEnabled As Boolean = RadioButtonCycleSelectMonth.Checked

        CheckBoxMonth1.Enabled = booEnabled
        CheckBoxMonth2.Enabled = booEnabled
        CheckBoxMonth3.Enabled = booEnabled
        CheckBoxMonth4.Enabled = booEnabled
        CheckBoxMonth5.Enabled = booEnabled
        CheckBoxMonth6.Enabled = booEnabled
        CheckBoxMonth7.Enabled = booEnabled
        CheckBoxMonth8.Enabled = booEnabled
        CheckBoxMonth9.Enabled = booEnabled
        CheckBoxMonth10.Enabled = booEnabled
        CheckBoxMonth11.Enabled = booEnabled
        CheckBoxMonth12.Enabled = booEnabled
    End Sub

    ''' <summary>
    ''' One handler serves all three buttons. It runs for the button being checked and the one being
    ''' unchecked, and either way it only reads the current state.
    ''' </summary>
    Private Sub RadioButtonCycle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCycleNon.CheckedChanged, RadioButtonCycleEveryMonth.CheckedChanged, RadioButtonCycleSelectMonth.CheckedChanged
        mSubMonthEnabled()
    End Sub

    Private Sub ComboBoxItem1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItem1.SelectedIndexChanged
        Dim typItem2 As TypeC_FormInputAutoDetails_AssistItem2

        ' The Item2 list and its keys are emptied first, so no stale breakdown remains when no
        ' category is selected or the lookup fails.
        ComboBoxItem2.Items.Clear()
        marrAssistItem2Key = New ArrayList
        If ComboBoxItem1.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' The Item2 choices depend on the selected category, whose ID is read through the Item1
        ' key list.
        typItem2 = Control_FormInputAutoDetails_AssistItem2(gintFncSelectComboBoxKey(ComboBoxItem1, marrAssistItem1Key))
        ' On a failed lookup the message is shown but the form stays open with an empty Item2
        ' list, which ButtonOK_Click later rejects.
        If typItem2.Status <> 0 Then
            gobjFncMessage("E903", "Control_FormInputAutoDetails_AssistItem2", "", "")
            Exit Sub
        End If

        For i As Integer = 0 To typItem2.Id.Count - 1
            ComboBoxItem2.Items.Add(typItem2.ItemName(i))
        Next
        marrAssistItem2Key = typItem2.Id
        ' Selecting the first entry raises Item2's SelectedIndexChanged, which loads the goods for
        ' this category and breakdown.
        If ComboBoxItem2.Items.Count > 0 Then
            ComboBoxItem2.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBoxItem2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItem2.SelectedIndexChanged
        Dim typGoods As TypeC_FormInputAutoDetails_AssistGoods

        ComboBoxGoods.Items.Clear()
        ' The goods text is cleared as well, because the goods combo also accepts typed text,
        ' which would otherwise survive a change of breakdown.
        ComboBoxGoods.Text = ""
        marrAssistGoodsKey = New ArrayList
        If ComboBoxItem2.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' The goods choices depend on both the category ID and the breakdown ID.
        typGoods = Control_FormInputAutoDetails_AssistGoods(gintFncSelectComboBoxKey(ComboBoxItem1, marrAssistItem1Key), gintFncSelectComboBoxKey(ComboBoxItem2, marrAssistItem2Key))
        If typGoods.Status <> 0 Then
            gobjFncMessage("E903", "Control_FormInputAutoDetails_AssistGoods", "", "")
            Exit Sub
        End If

        For i As Integer = 0 To typGoods.Id.Count - 1
            ComboBoxGoods.Items.Add(typGoods.GoodsName(i))
        Next
        ' Goods keys are used only to show a stored goods name; on save the typed or chosen text
        ' is sent instead of an ID.
        marrAssistGoodsKey = typGoods.Id
    End Sub

    Private Sub TextBoxAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAmount.Leave
        ' Checks the amount when focus leaves the box, passing the selected account's currency ID,
        ' or 0 with no account.
        gSubCurrencyCheck(TextBoxAmount, True, mintFncCurrencyId())
    End Sub

    ''' <summary>
    ''' Validation stops at the first failing check, shows its message and moves focus to that
    ''' control; nothing is saved unless every check passes.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim typIn As New TypeC_FormInputAutoDetails_OK_In
        Dim typOut As TypeC_FormInputAutoDetails_OK_Out

        '入力チェック
        If ComboBoxItem1.SelectedIndex = -1 Then
            gobjFncMessage("W114", "費目", "", "")
            ComboBoxItem1.Focus()
            Exit Sub
        End If
        If ComboBoxItem2.SelectedIndex = -1 Then
            gobjFncMessage("W114", "内訳", "", "")
            ComboBoxItem2.Focus()
            Exit Sub
        End If
        If ComboBoxAccount.SelectedIndex = -1 Then
            gobjFncMessage("W114", "口座", "", "")
            ComboBoxAccount.Focus()
            Exit Sub
        End If
        ' Trim makes an amount made only of spaces count as empty.
        If Trim(TextBoxAmount.Text) = "" Then
            gobjFncMessage("W114", "金額", "", "")
            TextBoxAmount.Focus()
            Exit Sub
        End If
        ' The format check runs after the empty check, so W103 is shown only for non-blank text.
        If gbooFncCurrencyCheck(TextBoxAmount.Text) = False Then
            gobjFncMessage("W103", "", "", "")
            TextBoxAmount.Focus()
            Exit Sub
        End If
        ' Select-month with no month checked is rejected; for the other cycles the month boxes are
        ' not examined.
        If RadioButtonCycleSelectMonth.Checked = True _
        And Not (CheckBoxMonth1.Checked Or CheckBoxMonth2.Checked Or CheckBoxMonth3.Checked Or CheckBoxMonth4.Checked _
              Or CheckBoxMonth5.Checked Or CheckBoxMonth6.Checked Or CheckBoxMonth7.Checked Or CheckBoxMonth8.Checked _
              Or CheckBoxMonth9.Checked Or CheckBoxMonth10.Checked Or CheckBoxMonth11.Checked Or CheckBoxMonth12.Checked) Then
            gobjFncMessage("W119", "", "", "")
            CheckBoxMonth1.Focus()
            Exit Sub
        End If
        If ComboBoxHoliday.SelectedIndex = -1 Then
            gobjFncMessage("W114", "休日の場合", "", "")
            ComboBoxHoliday.Focus()
            Exit Sub
        End If

        ' The Id is passed back unchanged, 0 for a new entry.
        typIn.Id = gtypCommonFormInputAutoDetails.Id
        ' Only the date part of the picker is kept, which drops any time of day.
        typIn.NextDate = DateTimePickerNextDate.Value.Date
        ' When neither every-month nor select-month is checked, the entry is saved with no cycle.
        If RadioButtonCycleEveryMonth.Checked = True Then
            typIn.CycleKbn = gC_GeneralKbnId_CycleKbnEeveryMonth
        ElseIf RadioButtonCycleSelectMonth.Checked = True Then
            typIn.CycleKbn = gC_GeneralKbnId_CycleKbnSelectMonth
        Else
            typIn.CycleKbn = gC_GeneralKbnId_CycleKbnNon
        End If
        typIn.Month1 = If(CheckBoxMonth1.Checked, 1, 0)
        typIn.Month2 = If(CheckBoxMonth2.Checked, 1, 0)
        typIn.Month3 = If(CheckBoxMonth3.Checked, 1, 0)
        typIn.Month4 = If(CheckBoxMonth4.Checked, 1, 0)
        typIn.Month5 = If(CheckBoxMonth5.Checked, 1, 0)
        typIn.Month6 = If(CheckBoxMonth6.Checked, 1, 0)
        typIn.Month7 = If(CheckBoxMonth7.Checked, 1, 0)
        typIn.Month8 = If(CheckBoxMonth8.Checked, 1, 0)
        typIn.Month9 = If(CheckBoxMonth9.Checked, 1, 0)
        typIn.Month10 = If(CheckBoxMonth10.Checked, 1, 0)
        typIn.Month11 = If(CheckBoxMonth11.Checked, 1, 0)
        typIn.Month12 = If(CheckBoxMonth12.Checked, 1, 0)
        ' Keys are read from the index-aligned lists filled in Load and in the Item1 and Item2
        ' handlers.
        typIn.HolidayKbn = gintFncSelectComboBoxKey(ComboBoxHoliday, marrAssistHolidayKey)
        typIn.Item1Id = gintFncSelectComboBoxKey(ComboBoxItem1, marrAssistItem1Key)
        typIn.Item2Id = gintFncSelectComboBoxKey(ComboBoxItem2, marrAssistItem2Key)
        ' Goods and shop are sent as trimmed text, so a name typed by hand is passed on as
        ' entered.
        typIn.Goods = Trim(ComboBoxGoods.Text)
        typIn.Amount = gdecFncSpaceCDec(TextBoxAmount.Text)
        typIn.Shop = Trim(ComboBoxShop.Text)
        typIn.AccountId = gintFncSelectComboBoxKey(ComboBoxAccount, marrAssistAccountKey)
        typIn.Comment = TextBoxComment.Text

        typOut = Control_FormInputAutoDetails_OK(typIn)
        ' A failed save closes the form with Status 1, so the list screen is not reloaded.
        If typOut.Status <> 0 Then
            gobjFncMessage("E902", "Control_FormInputAutoDetails_OK", "", "")
            gtypCommonFormInputAutoDetails.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' Status 0 is set only here, after a successful save, and that is what makes FormInputAuto
        ' reload its lists.
        gtypCommonFormInputAutoDetails.Status = 0
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        gtypCommonFormInputAutoDetails.Status = 1
        Me.Close()
    End Sub
End Class
