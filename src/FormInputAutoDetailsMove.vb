''' <summary>
''' 自動記入（資産移動）1件の登録・変更。gtypCommonFormInputAutoDetailsMove.Id が 0 なら登録。
''' 閉じた後の gtypCommonFormInputAutoDetailsMove.Status は 0 が保存済み、1 が保存なし。
''' </summary>
Public Class FormInputAutoDetailsMove

    ' 選択値格納場所（各コンボボックスの項目と同じ順）
    Private marrAssistHolidayKey As New ArrayList
    ''' <summary>
    ''' Both account combos are filled from the same list, so one key list and one currency list
    ''' serve both, indexed by either combo's SelectedIndex.
    ''' </summary>
    Private marrAssistAccountKey As New ArrayList
    Private marrAssistAccountCurrencyId As New ArrayList

    Private Sub FormInputAutoDetailsMove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim typLoad As TypeC_FormInputAutoDetailsMove_Load
        Dim i As Integer

        ' OK で保存したときだけ 0 にする
        gtypCommonFormInputAutoDetailsMove.Status = 1

        '画面タイトル
        If gtypCommonFormInputAutoDetailsMove.Id = 0 Then
            Me.Text = "自動記入の登録（資産移動）"
        Else
            Me.Text = "自動記入の変更（資産移動）"
        End If

        ' One call returns the choice lists and, when editing, the stored transfer.
        typLoad = Control_FormInputAutoDetailsMove_Load(gtypCommonFormInputAutoDetailsMove.Id)
        ' On failure the form closes with Status still 1, so FormInputAuto does not reload its
        ' lists.
        If typLoad.Status <> 0 Then
            gobjFncMessage("E903", "Control_FormInputAutoDetailsMove_Load", "", "")
            Me.Close()
            Exit Sub
        End If

        ComboBoxHoliday.Items.Clear()
        For i = 0 To typLoad.AssistHolidayKey.Count - 1
            ComboBoxHoliday.Items.Add(typLoad.AssistHolidayData(i))
        Next
        marrAssistHolidayKey = typLoad.AssistHolidayKey

        ComboBoxAccountFrom.Items.Clear()
        ComboBoxAccountTo.Items.Clear()
        ' The from and to combos receive identical items in identical order, which lets
        ' ButtonOK_Click compare their indexes to detect the same account.
        For i = 0 To typLoad.AssistAccountKey.Count - 1
            ComboBoxAccountFrom.Items.Add(typLoad.AssistAccountData(i))
            ComboBoxAccountTo.Items.Add(typLoad.AssistAccountData(i))
        Next
        marrAssistAccountKey = typLoad.AssistAccountKey
        ' The currency IDs line up with the account keys by index.
        marrAssistAccountCurrencyId = typLoad.AssistAccountCurrencyId

        If gtypCommonFormInputAutoDetailsMove.Id = 0 Then
            '登録時
            DateTimePickerNextDate.Value = Today
            ' A new transfer starts with a monthly cycle and the first holiday option. Both
            ' accounts stay unselected, so the to-amount box starts disabled.
            RadioButtonCycleEveryMonth.Checked = True
            If ComboBoxHoliday.Items.Count > 0 Then
                ComboBoxHoliday.SelectedIndex = 0
            End If
        Else
            '変更時
            DateTimePickerNextDate.Value = typLoad.NextDate
            ' Both accounts must be set before the amounts, so that each amount is formatted with
            ' its own account's currency ID.
            gSubSelectComboBox(ComboBoxAccountFrom, typLoad.AccountIdFrom, marrAssistAccountKey)
            gSubSelectComboBox(ComboBoxAccountTo, typLoad.AccountIdTo, marrAssistAccountKey)
            TextBoxAmountFrom.Text = gstrFncFormatCurrencyZero(typLoad.AmountFrom, mintFncCurrencyId(ComboBoxAccountFrom))
            ' If both accounts share a currency, mSubAmountToEnabled at the end of Load empties
            ' this box again and disables it.
            TextBoxAmountTo.Text = gstrFncFormatCurrencyZero(typLoad.AmountTo, mintFncCurrencyId(ComboBoxAccountTo))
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

        ' Both enabling steps run directly, so the controls match the loaded values even where
        ' setting them raised no change event.
        mSubMonthEnabled()
        mSubAmountToEnabled()
    End Sub

    ''' <summary>
    ''' 口座の通貨 ID。口座未選択なら 0。
    ''' </summary>
    Private Function mintFncCurrencyId(ByVal ComboBoxAccount As ComboBox) As Integer
        If ComboBoxAccount.SelectedIndex = -1 Then
            Return 0
        End If
        ' The combo's position indexes the currency list directly, e.g. account index 1 takes the
        ' currency ID at index 1.
        Return CInt(marrAssistAccountCurrencyId(ComboBoxAccount.SelectedIndex))
    End Function

    ''' <summary>
    ''' 先金額は元口座と先口座の通貨が異なるときだけ入力する（同じなら元金額が使われる）。
    ''' </summary>
    Private Sub mSubAmountToEnabled()
        ' Enabled only when both accounts are chosen and their currencies differ; e.g. currency
        ' IDs 1 and 2 enable it, while 1 and 1 disable it. And evaluates every part, which still
        ' works with an unselected account because mintFncCurrencyId then returns 0.
        If ComboBoxAccountFrom.SelectedIndex <> -1 And ComboBoxAccountTo.SelectedIndex <> -1 _
        And mintFncCurrencyId(ComboBoxAccountFrom) <> mintFncCurrencyId(ComboBoxAccountTo) Then
            TextBoxAmountTo.Enabled = True
        Else
            TextBoxAmountTo.Enabled = False
            ' Clearing the text means no hidden earlier amount is sent for a same-currency
            ' transfer.
            TextBoxAmountTo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' 月のチェックは「月を選択」のときだけ使える。
    ''' </summary>
    Private Sub mSubMonthEnabled()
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

    Private Sub RadioButtonCycle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCycleNon.CheckedChanged, RadioButtonCycleEveryMonth.CheckedChanged, RadioButtonCycleSelectMonth.CheckedChanged
        mSubMonthEnabled()
    End Sub

    Private Sub ComboBoxAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAccountFrom.SelectedIndexChanged, ComboBoxAccountTo.SelectedIndexChanged
        ' Runs for either account combo, so changing one side re-evaluates whether a to-amount is
        ' needed.
        mSubAmountToEnabled()
    End Sub

    Private Sub TextBoxAmountFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAmountFrom.Leave
        ' The from-amount is checked against the from-account's currency.
        gSubCurrencyCheck(TextBoxAmountFrom, True, mintFncCurrencyId(ComboBoxAccountFrom))
    End Sub

    Private Sub TextBoxAmountTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAmountTo.Leave
        ' The to-amount is checked against the to-account's currency.
        gSubCurrencyCheck(TextBoxAmountTo, True, mintFncCurrencyId(ComboBoxAccountTo))
    End Sub

    ''' <summary>
    ''' Validation stops at the first failing check, shows its message and moves focus there;
    ''' nothing is saved unless every check passes.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim typIn As New TypeC_FormInputAutoDetailsMove_OK_In
        Dim typOut As TypeC_FormInputAutoDetailsMove_OK_Out

        '入力チェック
        If ComboBoxAccountFrom.SelectedIndex = -1 Then
            gobjFncMessage("W114", "元口座", "", "")
            ComboBoxAccountFrom.Focus()
            Exit Sub
        End If
        If ComboBoxAccountTo.SelectedIndex = -1 Then
            gobjFncMessage("W114", "先口座", "", "")
            ComboBoxAccountTo.Focus()
            Exit Sub
        End If
        ' The same index means the same account, because both combos hold the same list in the
        ' same order.
        If ComboBoxAccountFrom.SelectedIndex = ComboBoxAccountTo.SelectedIndex Then
            gobjFncMessage("W127", "", "", "")
            ComboBoxAccountTo.Focus()
            Exit Sub
        End If
        If Trim(TextBoxAmountFrom.Text) = "" Then
            gobjFncMessage("W114", "元金額", "", "")
            TextBoxAmountFrom.Focus()
            Exit Sub
        End If
        If gbooFncCurrencyCheck(TextBoxAmountFrom.Text) = False Then
            gobjFncMessage("W103", "", "", "")
            TextBoxAmountFrom.Focus()
            Exit Sub
        End If
        ' The to-amount is validated only while its box is enabled, that is, when the two
        ' currencies differ.
        If TextBoxAmountTo.Enabled = True Then
            If Trim(TextBoxAmountTo.Text) = "" Then
                gobjFncMessage("W136", "先口座", "", "")
                TextBoxAmountTo.Focus()
                Exit Sub
            End If
            If gbooFncCurrencyCheck(TextBoxAmountTo.Text) = False Then
                gobjFncMessage("W103", "", "", "")
                TextBoxAmountTo.Focus()
                Exit Sub
            End If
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

        typIn.Id = gtypCommonFormInputAutoDetailsMove.Id
        ' Only the date part of the picker is kept, which drops any time of day.
        typIn.NextDate = DateTimePickerNextDate.Value.Date
        If RadioButtonCycleEveryMonth.Checked = True Then
            typIn.CycleKbn = gC_GeneralKbnId_CycleKbnEeveryMonth
        ElseIf RadioButtonCycleSelectMonth.Checked = True Then
            typIn.CycleKbn = gC_GeneralKbnId_CycleKbnSelectMonth
        Else
            typIn.CycleKbn = gC_GeneralKbnId_CycleKbnNon
        End If
        ' All twelve flags are sent whatever cycle is chosen, including months checked before the
        ' boxes were disabled.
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
        typIn.HolidayKbn = gintFncSelectComboBoxKey(ComboBoxHoliday, marrAssistHolidayKey)
        ' Both account IDs come from the one shared key list.
        typIn.AccountIdFrom = gintFncSelectComboBoxKey(ComboBoxAccountFrom, marrAssistAccountKey)
        typIn.AccountIdTo = gintFncSelectComboBoxKey(ComboBoxAccountTo, marrAssistAccountKey)
        ' When the currencies match, mSubAmountToEnabled has emptied the to-amount box, so
        ' AmountTo below is converted from that empty text.
        typIn.AmountFrom = gdecFncSpaceCDec(TextBoxAmountFrom.Text)
        ' 通貨が同じなら先金額は元金額と同じ（Control_FormInputAutoDetailsMove_OK もそうする）
        typIn.AmountTo = gdecFncSpaceCDec(TextBoxAmountTo.Text)
        typIn.Comment = TextBoxComment.Text

        typOut = Control_FormInputAutoDetailsMove_OK(typIn)
        ' A failed save closes the form with Status 1, so the list screen is not reloaded.
        If typOut.Status <> 0 Then
            gobjFncMessage("E902", "Control_FormInputAutoDetailsMove_OK", "", "")
            gtypCommonFormInputAutoDetailsMove.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' Status 0 is set only here, after a successful save, and that is what makes FormInputAuto
        ' reload its lists.
        gtypCommonFormInputAutoDetailsMove.Status = 0
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        gtypCommonFormInputAutoDetailsMove.Status = 1
        Me.Close()
    End Sub
End Class
