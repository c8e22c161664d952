' Lets the user edit a pair of amounts for a transfer between two accounts that may use different
' currencies, exchanging data with the caller through the shared gtypCommonFormForeingCurrency
' structure. Load backs up the incoming amounts, asks Control_FormForeingCurrency_Load for account
' and currency names and ids, and fills the labels and formatted text boxes. Status starts as 1
' and only OK sets it to 0. FormClosing then either copies the text box values into the shared
' structure or restores the backed-up amounts. Leave handlers validate each box and reformat it
' for its currency.
Option Explicit On
Option Strict On

Imports NormeTor.ModuleControl
Imports NormeTor.ModuleMessage
Imports NormeTor.ModulePublic


Public Class FormForeingCurrency

    '----------------------------------------------------------------------------------------------------------
    ' まず起動時にセットされる情報
    '----------------------------------------------------------------------------------------------------------
    'gtypCommonFormForeingCurrency.AccountFrom
    'gtypCommonFormForeingCurrency.AccountTo
    'gtypCommonFormForeingCurrency.AmountFrom
    'gtypCommonFormForeingCurrency.AmountTo
    Private mdecBackupAmountFrom As Decimal
    ''' <summary>
    ''' Copies of the incoming amounts, taken in Load and written back by FormClosing whenever the
    ''' form closes without OK.
    ''' </summary>
    Private mdecBackupAmountTo As Decimal

    ''' <summary>
    ''' Currency ids from the load result, kept so the Leave handlers can reformat each box after
    ''' load.
    ''' </summary>
    Private mintCurrencyIdFrom As Integer
    Private mintCurrencyIdTo As Integer
    '----------------------------------------------------------------------------------------------------------
    ' OKを押して処理を正常に終了した場合にセットされる情報
    '----------------------------------------------------------------------------------------------------------
    'gtypCommonForeingCurrency.AmountFrom
    'gtypCommonForeingCurrency.AmountTo
    '----------------------------------------------------------------------------------------------------------

    '----------------------------------------------------------------------------------------------------------
    'キャンセルボタン押下（ボタンにオファー）
    '----------------------------------------------------------------------------------------------------------
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Status 1 makes FormClosing restore the backed-up amounts instead of reading the text
        ' boxes.
        gtypCommonFormForeingCurrency.Status = 1
        Me.Close()
    End Sub

    '----------------------------------------------------------------------------------------------------------
    'フォーム閉じる動作
    '----------------------------------------------------------------------------------------------------------
    Private Sub FormForeingCurrency_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Status 0 is set only by ButtonOk_Click after both amounts pass its non-zero check.
        If gtypCommonFormForeingCurrency.Status = 0 Then
            gtypCommonFormForeingCurrency.AmountFrom = gdecFncSpaceCDec(Me.TextBoxAmountFrom.Text)
            gtypCommonFormForeingCurrency.AmountTo = gdecFncSpaceCDec(Me.TextBoxAmountTo.Text)
        Else
            ' Restoring the backups leaves the caller's amounts as they were after Cancel, the
            ' window close box, or a failed load.
            gtypCommonFormForeingCurrency.AmountFrom = mdecBackupAmountFrom
            gtypCommonFormForeingCurrency.AmountTo = mdecBackupAmountTo
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------
    'フォームロード動作
    '----------------------------------------------------------------------------------------------------------
    Private Sub FormForeingCurrency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objControlResult As New TypeC_FormForeingCurrency_Load
        ' Defaulting to 1 means every way of closing the form except OK counts as a cancel.
        gtypCommonFormForeingCurrency.Status = 1
        'backup
        mdecBackupAmountFrom = gtypCommonFormForeingCurrency.AmountFrom
        mdecBackupAmountTo = gtypCommonFormForeingCurrency.AmountTo
        'set date
        objControlResult = Control_FormForeingCurrency_Load(gtypCommonFormForeingCurrency.AccountFrom, gtypCommonFormForeingCurrency.AccountTo)
        ' Any non-zero status from the control call is a failure: E901 is shown and the form
        ' closes, and FormClosing restores the backups because Status is still 1.
        If objControlResult.Status = 0 Then
        Else
            gobjFncMessage("E901", "Control_FormForeingCurrency_Load", "", "")
            Me.Close()
            ' Return skips the label and text box setup, since the control result holds no usable
            ' data.
            Return
        End If
        mintCurrencyIdFrom = objControlResult.CurrencyIdFrom
        mintCurrencyIdTo = objControlResult.CurrencyIdTo
        Me.Top = gtypCommonFormForeingCurrency.Top
        Me.Left = gtypCommonFormForeingCurrency.Left
        Me.LabelAccountFrom.Text = objControlResult.AccountNameFrom
        Me.LabelAccountTo.Text = objControlResult.AccountNameTo
        Me.LabelCurrencyFrom.Text = objControlResult.CurrencyNameFrom
        Me.LabelCurrencyTo.Text = objControlResult.CurrencyNameTo
        ' Each amount is formatted with its own currency id, so the two boxes can use different
        ' formats.
        Me.TextBoxAmountFrom.Text = gstrFncFormatCurrencyZero(gtypCommonFormForeingCurrency.AmountFrom, objControlResult.CurrencyIdFrom)
        Me.TextBoxAmountTo.Text = gstrFncFormatCurrencyZero(gtypCommonFormForeingCurrency.AmountTo, objControlResult.CurrencyIdTo)
        If gtypCommonFormForeingCurrency.FocusAmountTo = True Then
            ' Show makes the form visible before Focus, so focus can be moved to the second box
            ' while still inside Load.
            Me.Show()
            Me.TextBoxAmountTo.Focus()
            Me.TextBoxAmountTo.SelectAll()
        Else
            Me.TextBoxAmountFrom.Focus()
            Me.TextBoxAmountFrom.SelectAll()
        End If
    End Sub
    
    '----------------------------------------------------------------------------------------------------------
    'OKボタン押下
    '----------------------------------------------------------------------------------------------------------
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        'check
        If gdecFncSpaceCDec(Me.TextBoxAmountFrom.Text) = 0 Then
            ' W136 receives the currency label text, so the warning names the currency whose
            ' amount is zero; the box is refocused and the form stays open.
            Call gobjFncMessage("W136", Me.LabelCurrencyFrom.Text, "", "")
            Me.TextBoxAmountFrom.Focus()
            Me.TextBoxAmountFrom.SelectAll()
            Return
        End If
        If gdecFncSpaceCDec(Me.TextBoxAmountTo.Text) = 0 Then
            Call gobjFncMessage("W136", Me.LabelCurrencyTo.Text, "", "")
            Me.TextBoxAmountTo.Focus()
            Me.TextBoxAmountTo.SelectAll()
            Return
        End If
        'set OK
        gtypCommonFormForeingCurrency.Status = 0
        ' Status was just set to 0, so FormClosing copies both text box values into the shared
        ' structure.
        Me.Close()
        Return
    End Sub

    Private Sub TextBoxAmountFrom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAmountFrom.Leave
        ' When gbooFncCurrencyCheck rejects the text, W103 is shown and focus returns to the box,
        ' so the user cannot leave it with invalid text.
        If gbooFncCurrencyCheck(Me.TextBoxAmountFrom.Text) = True Then
        Else
            Call gobjFncMessage("W103", "", "", "")
            Me.TextBoxAmountFrom.Focus()
            Me.TextBoxAmountFrom.SelectAll()
            Return
        End If
        ' Valid text is converted and reformatted with the currency id kept from load, so the box
        ' shows its currency's format.
        Me.TextBoxAmountFrom.Text = gstrFncFormatCurrencyZero(gdecFncSpaceCDec(Me.TextBoxAmountFrom.Text), mintCurrencyIdFrom)
    End Sub

    Private Sub TextBoxAmountTo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAmountTo.Leave
        If gbooFncCurrencyCheck(Me.TextBoxAmountTo.Text) = True Then
        Else
            Call gobjFncMessage("W103", "", "", "")
            Me.TextBoxAmountTo.Focus()
            Me.TextBoxAmountTo.SelectAll()
            Return
        End If
        ' Mirrors the From box, using the To currency id for formatting.
        Me.TextBoxAmountTo.Text = gstrFncFormatCurrencyZero(gdecFncSpaceCDec(Me.TextBoxAmountTo.Text), mintCurrencyIdTo)
    End Sub
End Class
