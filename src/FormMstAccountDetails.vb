''' <summary>
''' Shows one account for entry or editing and hands the result back through the shared
''' gtypCommonFormMstAccountDetails record, whose Id chooses the mode (0 means a new account) and
''' whose Status tells the caller the outcome. Load asks Control_FormMstAccountDetails_Load for the
''' record and the choice lists, then fills each combo box together with a matching key store, so
''' item position i in a combo box and entry i in its store describe the same choice. OK reads the
''' keys back by position, checks them, and sends them to Control_FormMstAccountDetails_OK. Status
''' stays 1 unless that save succeeds, so closing or cancelling reports no change. Account type 30
''' switches on the auto-entry controls, and types 30 and 40 keep their balance with the opposite
''' sign to what is shown.
''' </summary>
Public Class FormMstAccountDetails

    '選択値格納場所
    Private mobjAssistAccountKbn As New Collections.Specialized.NameValueCollection
    Private mobjAssistCloseDay As New Collections.Specialized.NameValueCollection
    Private mobjAssistDebitAccount As New Collections.Specialized.NameValueCollection
    ''' <summary>
    ''' Holds the currency id of each debit account, in the same order as ComboBoxDebitAccount, so
    ''' OK can check that the debit account's currency matches the selected currency.
    ''' </summary>
    Private mobjAssistDebitCurrencyId As New ArrayList    '自動入力用
    Private mobjAssistDebitMonth As New Collections.Specialized.NameValueCollection
    Private mobjAssistDebitDay As New Collections.Specialized.NameValueCollection
    Private mobjAssistDebitHoliday As New Collections.Specialized.NameValueCollection
    Private mobjAssistCurrencyKey As New ArrayList
    ''' <summary>
    ''' Set to 0 for a new account or to the loaded AssetsId when editing, and passed back unchanged
    ''' on OK.
    ''' </summary>
    Private mintAssetsId As Integer

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Status 1 means nothing was saved. The caller reads it after the form closes.
        gtypCommonFormMstAccountDetails.Status = 1
        Me.Close()
    End Sub

    Private Sub FormMstAccountDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim typAccountDetails As TypeC_FormMstAccountDetails_Load = Nothing
        Dim i As Integer
        ' Preset to 1 so that any early close during loading, including the failure branch below,
        ' reports nothing saved.
        gtypCommonFormMstAccountDetails.Status = 1

        '画面タイトル
        If gtypCommonFormMstAccountDetails.Id = 0 Then
            Me.Text = "口座の登録"
        Else
            Me.Text = "口座の変更"
        End If

        ' The auto-entry controls start disabled. Only a type 30 selection enables CheckBoxAuto,
        ' and only checking it enables the debit combo boxes, through the two handlers further
        ' down.
        CheckBoxAuto.Enabled = False
        ComboBoxCloseDay.Enabled = False
        ComboBoxDebitAccount.Enabled = False
        ComboBoxDebitMonth.Enabled = False
        ComboBoxDebitDay.Enabled = False
        ComboBoxDebitHoliday.Enabled = False

        typAccountDetails = Control_FormMstAccountDetails_Load(gtypCommonFormMstAccountDetails.Id)

        If typAccountDetails.Status = 0 Then
            'コントロール層のエラーチェック

            '処理なし

        Else

            '異常終了した場合

            gtypCommonFormMstAccountDetails.Status = 1
            Me.Close()
            Exit Sub

        End If

        ' Each list is rebuilt from the control layer's parallel arrays. Name i goes into the
        ' combo box and key i into the store at the same position, which later lookups by index
        ' depend on.
        mobjAssistAccountKbn.Clear()
        ComboBoxAccountKbn.Items.Clear()
        For i = 0 To typAccountDetails.AssistAccountKbn.Count - 1
            ComboBoxAccountKbn.Items.Add(typAccountDetails.AssistAccountKbnName(i))
            mobjAssistAccountKbn.Add(CStr(typAccountDetails.AssistAccountKbn(i)), CStr(typAccountDetails.AssistAccountKbnName(i)))
        Next

        mobjAssistCloseDay.Clear()
        ComboBoxCloseDay.Items.Clear()
        For i = 0 To typAccountDetails.AssistCloseDay.Count - 1
            ComboBoxCloseDay.Items.Add(typAccountDetails.AssistCloseDayName(i))
            mobjAssistCloseDay.Add(CStr(typAccountDetails.AssistCloseDay(i)), CStr(typAccountDetails.AssistCloseDayName(i)))
        Next

        mobjAssistCurrencyKey.Clear()
        ComboBoxCurrency.Items.Clear()
        For i = 0 To typAccountDetails.AssistCurrencyKey.Count - 1
            ComboBoxCurrency.Items.Add(typAccountDetails.AssistCurrencyName(i))
        Next

        ' The currency store is replaced by the control layer's own key list. Its order therefore
        ' matches ComboBoxCurrency, which was filled from the parallel name list.
        mobjAssistCurrencyKey = typAccountDetails.AssistCurrencyKey

        mobjAssistDebitAccount.Clear()
        mobjAssistDebitCurrencyId.Clear()
        ComboBoxDebitAccount.Items.Clear()
        For i = 0 To typAccountDetails.AssistDebitAccountId.Count - 1
            ComboBoxDebitAccount.Items.Add(typAccountDetails.AssistDebitAccountName(i))
            mobjAssistDebitAccount.Add(CStr(typAccountDetails.AssistDebitAccountId(i)), CStr(typAccountDetails.AssistDebitAccountName(i)))
            ' Kept in step with the debit account items so the two lists can be indexed by the
            ' same SelectedIndex.
            mobjAssistDebitCurrencyId.Add(typAccountDetails.AssistDebitCurrencyId(i))
        Next

        mobjAssistDebitMonth.Clear()
        ComboBoxDebitMonth.Items.Clear()
        For i = 0 To typAccountDetails.AssistDebitMonthKey.Count - 1
            ComboBoxDebitMonth.Items.Add(typAccountDetails.AssistDebitMonthName(i))
            mobjAssistDebitMonth.Add(CStr(typAccountDetails.AssistDebitMonthKey(i)), CStr(typAccountDetails.AssistDebitMonthName(i)))
        Next

        mobjAssistDebitDay.Clear()
        ComboBoxDebitDay.Items.Clear()
        For i = 0 To typAccountDetails.AssistDebitDay.Count - 1
            ComboBoxDebitDay.Items.Add(typAccountDetails.AssistDebitDayName(i))
            mobjAssistDebitDay.Add(CStr(typAccountDetails.AssistDebitDay(i)), CStr(typAccountDetails.AssistDebitDayName(i)))
        Next

        mobjAssistDebitHoliday.Clear()
        ComboBoxDebitHoliday.Items.Clear()
        For i = 0 To typAccountDetails.AssistDebitHolidayKey.Count - 1
            ComboBoxDebitHoliday.Items.Add(typAccountDetails.AssistDebitHolidayName(i))
            mobjAssistDebitHoliday.Add(CStr(typAccountDetails.AssistDebitHolidayKey(i)), CStr(typAccountDetails.AssistDebitHolidayName(i)))
        Next

        If gtypCommonFormMstAccountDetails.Id = 0 Then
            '登録時

            mintAssetsId = 0

            ' Setting the index can raise ComboBoxAccountKbn_SelectedIndexChanged. If the first
            ' type is 30, that handler checks CheckBoxAuto and fills in its default closing and
            ' debit values before the lines below run.
            ComboBoxAccountKbn.SelectedIndex = 0
            TextBoxAccountName.Text = ""
            TextBoxZanAmount.Text = ""

            ComboBoxCurrency.SelectedIndex = 0
            TextBoxComment.Text = ""

            ' CheckBoxChartFlag shares the CheckedChanged handler with CheckBoxAuto, so this also
            ' runs that handler. It only re-applies the enabled state that follows from
            ' CheckBoxAuto.
            CheckBoxChartFlag.Checked = True    'デフォルトはTrueでグラフ表示

            ComboBoxCloseDay.SelectedIndex = 0

            ' An empty debit account list gets -1 because setting index 0 on a combo box with no
            ' items would throw. OK then rejects an auto-entry save for lack of a debit account.
            If ComboBoxDebitAccount.Items.Count = 0 Then
                ComboBoxDebitAccount.SelectedIndex = -1
            Else
                ComboBoxDebitAccount.SelectedIndex = 0
            End If


            ComboBoxDebitMonth.SelectedIndex = 0
            ComboBoxDebitDay.SelectedIndex = 0
            ComboBoxDebitHoliday.SelectedIndex = 0

        Else
            '変更時

            mintAssetsId = typAccountDetails.AssetsId

            'Combo set
            gSubSelectComboBox(ComboBoxAccountKbn, CStr(typAccountDetails.AccountKbn), mobjAssistAccountKbn)
            ' The account type is selected before the stored auto flag and the stored closing and
            ' debit values. Any defaults that the type handler applies are therefore replaced by
            ' the record's own values.
            CheckBoxChartFlag.Checked = typAccountDetails.ChartFlag
            CheckBoxAuto.Checked = typAccountDetails.AutoKbn
            gSubSelectComboBox(ComboBoxCloseDay, CStr(typAccountDetails.CloseDay), mobjAssistCloseDay)
            ' Currency uses the ArrayList of keys without CStr, because CurrencyId is matched
            ' against that list as it stands.
            gSubSelectComboBox(ComboBoxCurrency, typAccountDetails.CurrencyId, mobjAssistCurrencyKey)
            gSubSelectComboBox(ComboBoxDebitAccount, CStr(typAccountDetails.DebitAccountId), mobjAssistDebitAccount)
            gSubSelectComboBox(ComboBoxDebitMonth, CStr(typAccountDetails.DebitMonth), mobjAssistDebitMonth)
            gSubSelectComboBox(ComboBoxDebitDay, CStr(typAccountDetails.DebitDay), mobjAssistDebitDay)
            gSubSelectComboBox(ComboBoxDebitHoliday, CStr(typAccountDetails.DebitHoliday), mobjAssistDebitHoliday)


            TextBoxAccountName.Text = typAccountDetails.AccountName
            ' Types 30 and 40 are stored with the opposite sign. A stored -50000 is shown as
            ' 50000, formatted by the currency found at CurrencyId's position in the key list.
            If typAccountDetails.AccountKbn = 30 _
            Or typAccountDetails.AccountKbn = 40 Then

                TextBoxZanAmount.Text = gstrFncFormatCurrencyZero(typAccountDetails.AccountAmount * -1, gintFncArrayListIndex(mobjAssistCurrencyKey, typAccountDetails.CurrencyId))

            Else
                TextBoxZanAmount.Text = gstrFncFormatCurrencyZero(typAccountDetails.AccountAmount, gintFncArrayListIndex(mobjAssistCurrencyKey, typAccountDetails.CurrencyId))
            End If
            TextBoxComment.Text = typAccountDetails.Comment

        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim typCommon As New TypeC_Common
        Dim typAccountDetails As New TypeC_FormMstAccountDetails_OK
        ' The account name is the only field required for every account type.
        If TextBoxAccountName.Text = "" Then
            '入力チェック
            gobjFncMessage("W114", "口座名", "", "")
            TextBoxAccountName.Focus()
            Exit Sub
        End If

        ' Only type 30 with auto entry checked needs a debit account, a holiday rule and a
        ' matching currency. Other types skip these checks, even though their debit values are
        ' still read and sent.
        If gintFncSelectComboBoxKey(ComboBoxAccountKbn, mobjAssistAccountKbn) = 30 Then
            '自動入力で引落口座がない場合メッセージを表示してExit()
            If CheckBoxAuto.Checked = True Then

                If ComboBoxDebitAccount.SelectedIndex = -1 Then
                    gobjFncMessage("W114", "引落口座", "", "")
                    ComboBoxDebitAccount.Focus()
                    Exit Sub
                End If

                If ComboBoxDebitHoliday.SelectedIndex = -1 Then
                    gobjFncMessage("W114", "休日の引落日", "", "")
                    ComboBoxDebitHoliday.Focus()
                    Exit Sub
                End If

                '通貨のIDが一致しない場合
                If mobjAssistCurrencyKey(ComboBoxCurrency.SelectedIndex) = mobjAssistDebitCurrencyId(ComboBoxDebitAccount.SelectedIndex) Then
                    '処理なし
                Else
                    gobjFncMessage("W135", "", "", "")
                    ComboBoxDebitAccount.Focus()
                    Exit Sub
                End If

            End If

        End If

        typAccountDetails.AccountId = gtypCommonFormMstAccountDetails.Id
        typAccountDetails.AssetsId = mintAssetsId

        typAccountDetails.AccountName = TextBoxAccountName.Text
        typAccountDetails.AccountKbn = gintFncSelectComboBoxKey(ComboBoxAccountKbn, mobjAssistAccountKbn)
        ' An empty balance is saved as 0. Otherwise the text is converted implicitly on assignment
        ' to Amount.
        If TextBoxZanAmount.Text = "" Then
            typAccountDetails.Amount = 0
        Else
            If (gintFncSelectComboBoxKey(ComboBoxAccountKbn, mobjAssistAccountKbn) = 30) _
            Or (gintFncSelectComboBoxKey(ComboBoxAccountKbn, mobjAssistAccountKbn) = 40) Then
                ' This reverses the sign used on display. An entry of 50000 for type 30 or 40 is
                ' sent as -50000.
                typAccountDetails.Amount = TextBoxZanAmount.Text
                typAccountDetails.Amount = typAccountDetails.Amount * -1
            Else
                typAccountDetails.Amount = TextBoxZanAmount.Text
            End If
        End If
        typAccountDetails.CurrencyId = gintFncSelectComboBoxKey(ComboBoxCurrency, mobjAssistCurrencyKey)
        typAccountDetails.Comment = TextBoxComment.Text
        typAccountDetails.ChartFlag = CheckBoxChartFlag.Checked
        typAccountDetails.AutoInput = CheckBoxAuto.Checked
        typAccountDetails.CloseDay = gintFncSelectComboBoxKey(ComboBoxCloseDay, mobjAssistCloseDay)
        typAccountDetails.DebitAccountId = gintFncSelectComboBoxKey(ComboBoxDebitAccount, mobjAssistDebitAccount)

        typAccountDetails.DebitMonth = gintFncSelectComboBoxKey(ComboBoxDebitMonth, mobjAssistDebitMonth)

        typAccountDetails.DebitDay = gintFncSelectComboBoxKey(ComboBoxDebitDay, mobjAssistDebitDay)
        typAccountDetails.DebitHoliday = gintFncSelectComboBoxKey(ComboBoxDebitHoliday, mobjAssistDebitHoliday)

        ' The control layer returns a status code. 0 is success, and each other listed code shows
        ' a message and keeps the form open for correction. The exception is 9, which closes the
        ' form with Status 1. A code not listed here falls through to the success path.
        typCommon = Control_FormMstAccountDetails_OK(typAccountDetails)
        Select Case typCommon.Status
            Case 0
                '処理なし
            Case 1
                '重複している場合
                gobjFncMessage("W105", "", "", "")
                Exit Sub
            Case 2
                '通貨が最大数を超えている場合
                gobjFncMessage("W137", "通貨", "", "")
                Exit Sub
            Case 3
                '通貨がマイナス金額になる場合
                gobjFncMessage("W138", "通貨", "", "")
                Exit Sub
            Case 4
                '通貨がプラス金額になる場合
                gobjFncMessage("W139", "通貨", "", "")
                Exit Sub
            ' Codes 12 to 14 repeat the checks of codes 2 to 4, but the message names the
            ' auto-entry setting instead of the currency.
            Case 12
                gobjFncMessage("W137", "自動記入設定", "", "")
                Exit Sub
            Case 13
                gobjFncMessage("W138", "自動記入設定", "", "")
                Exit Sub
            Case 14
                gobjFncMessage("W139", "自動記入設定", "", "")
                Exit Sub
            Case 9
                'システムエラー
                gobjFncMessage("E902", "Control_FormMstAccountDetails_OK", "", "")
                gtypCommonFormMstAccountDetails.Status = 1
                Me.Close()
                Exit Sub
        End Select

        gtypCommonFormMstAccountDetails.Status = 0  'ステータス状態を0にする。処理が終了したという判断に使う
        Me.Close()

    End Sub

    Private Sub TextBoxZanAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxZanAmount.Leave
        '0表示ではなく、空白で表示させる。金額をけす。
        gSubCurrencyCheck(TextBoxZanAmount, True)
    End Sub

    Private Sub ComboBoxAccountKbn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAccountKbn.SelectedIndexChanged
        'クレジットカードの場合
        If CDbl(mobjAssistAccountKbn.GetKey(ComboBoxAccountKbn.SelectedIndex)) = 30 Then

            CheckBoxAuto.Enabled = True

            'デフォルト設定
            CheckBoxAuto.Checked = True
            gSubSelectComboBox(ComboBoxCloseDay, "10", mobjAssistCloseDay)
            gSubSelectComboBox(ComboBoxDebitMonth, "1", mobjAssistDebitMonth)
            gSubSelectComboBox(ComboBoxDebitDay, "99", mobjAssistDebitDay)
        Else
            ' Unchecking before disabling raises CheckedChanged, which also disables the closing
            ' and debit combo boxes.
            CheckBoxAuto.Checked = False
            CheckBoxAuto.Enabled = False

        End If
    End Sub

    Private Sub CheckBoxAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAuto.CheckedChanged, CheckBoxChartFlag.CheckedChanged
        ' Wired to both check boxes, but the enabled state depends only on CheckBoxAuto. A change
        ' to CheckBoxChartFlag just re-applies the current state.
        If CheckBoxAuto.Checked = True Then
            '自動入力がONの場合

            ComboBoxCloseDay.Enabled = True
            ComboBoxDebitAccount.Enabled = True
            ComboBoxDebitMonth.Enabled = True
            ComboBoxDebitDay.Enabled = True
            ComboBoxDebitHoliday.Enabled = True

        Else
            ComboBoxCloseDay.Enabled = False
            ComboBoxDebitAccount.Enabled = False
            ComboBoxDebitMonth.Enabled = False
            ComboBoxDebitDay.Enabled = False
            ComboBoxDebitHoliday.Enabled = False
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click


        ' The help page opens through Process.Start with the system's default handler for the
        ' address. Any exception is ignored, so a failure to open it leaves the form as it was.
        Try
            Dim objProcess As New Process
            objProcess = Process.Start("http://www.lifeplus-help.example/software/lifeplus_onlinehelp_04.htm#C01")

        Catch ex As Exception

        End Try


    End Sub

    Private Sub ComboBoxDebitMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDebitMonth.SelectedIndexChanged

    End Sub
End Class
