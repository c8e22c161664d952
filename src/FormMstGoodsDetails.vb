' Loads one goods record into an edit dialog and saves it back, exchanging data with the caller
' through the shared gtypCommonFormMstGoodsDetails: GoodsId comes in, and Status goes out as 0
' only when OK saves successfully. On load, the record fills the first item combo, and then a flag
' lets ComboBoxItem1_SelectedIndexChanged rebuild the second item combo from the first one's
' selection. OK checks the name, converts the amount texts and passes everything to
' Control_FormMstGoodsDetails_OK. Duplicate and limit results keep the dialog open. Leaving an
' amount box runs gSubCurrencyCheck on that box.
Option Strict Off
Option Explicit On

Public Class FormMstGoodsDetails

    '処理結果ステータス
    Private Const C_STS_NOERROR As Integer = 0                  '正常
    ''' <summary>
    ''' The callers here treat any status other than C_STS_NOERROR as failure; ButtonOK_Click also
    ''' handles the values 1 and 2 returned by the save.
    ''' </summary>
    Private Const C_STS_ERROR As Integer = 9                    '異常

    ' 処理説明：フォームロード時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：
    Private mbooComboBoxItem1_SelectedIndexChanged_Event As Boolean = False
    Private Sub FormMstGoodsDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load

        Dim mtypResult As New TypeC_FormMstGoodsDetails_Load
        Dim mdtbComboBoxItem1 As New DataTable("ComboBoxItem1")
        Dim miCount As Integer

        ' Status is preset to the error value so any early close, including the failure branch
        ' below, reports failure to the caller; only ButtonOK_Click sets it to 0.
        gtypCommonFormMstGoodsDetails.Status = C_STS_ERROR

        ' コントロールデータの取得処理
        mtypResult = Control_FormMstGoodsDetails_Load(gtypCommonFormMstGoodsDetails.GoodsId)

        ' A non-zero load status closes the form before any control is filled.
        Select Case mtypResult.Status

            Case C_STS_NOERROR     ' 処理ステータスの判定（正常）

            Case Else              ' 処理ステータスの判定（その他）

                gtypCommonFormMstGoodsDetails.Status = C_STS_ERROR

                Me.Close()
                Exit Sub

        End Select

        '' 費目１の作成
        mdtbComboBoxItem1.Columns.Add("Id", GetType(String))
        mdtbComboBoxItem1.Columns.Add("Name", GetType(String))

        ' Item1Id and Item1Name are parallel lists read with the same index, so Item1Name needs at
        ' least as many entries as Item1Id.
        For miCount = 0 To mtypResult.Item1Id.Count - 1
            mdtbComboBoxItem1.Rows.Add(mtypResult.Item1Id.Item(miCount), mtypResult.Item1Name.Item(miCount))
        Next

        Me.ComboBoxItem1.DataSource = mdtbComboBoxItem1
        Me.ComboBoxItem1.ValueMember = "Id"
        Me.ComboBoxItem1.DisplayMember = "Name"

        ' The flag opens the handler before SelectedValue is set; the explicit call then fills
        ' ComboBoxItem2 for the chosen item 1 even when the assignment does not change the index,
        ' so the handler may run twice here.
        mbooComboBoxItem1_SelectedIndexChanged_Event = True
        Me.ComboBoxItem1.SelectedValue = CStr(gtypCommonFormMstGoodsDetails.Item1Id)
        Call ComboBoxItem1_SelectedIndexChanged(sender, e)

        '' 費目２の作成

        Me.ComboBoxItem2.SelectedValue = CStr(gtypCommonFormMstGoodsDetails.Item2Id)

        ' コントロールの状態を更新する処理
        If gtypCommonFormMstGoodsDetails.GoodsId = 0 Then

            '' 項目の設定
            Me.ComboBoxItem1.Enabled = False
            ' A GoodsId of 0 locks both combos and empties every text box, so ButtonOK_Click stops
            ' at the name check until a name is typed.
            Me.ComboBoxItem2.Enabled = False
            Me.TextBoxName.Text = ""
            Me.TextBoxHighAmount.Text = ""
            Me.TextBoxBottomAmount.Text = ""
            Me.TextBoxAmount.Text = ""
            Me.TextBoxComment.Text = ""
        Else
            '' 項目の設定
            Me.ComboBoxItem1.Enabled = True
            Me.ComboBoxItem2.Enabled = True
            Me.TextBoxName.Text = mtypResult.Name
            ' Amounts are shown through gstrFncFormatCurrencyZero and read back in ButtonOK_Click
            ' with gdecFncSpaceCDec.
            Me.TextBoxHighAmount.Text = gstrFncFormatCurrencyZero(mtypResult.HighAmount)
            Me.TextBoxBottomAmount.Text = gstrFncFormatCurrencyZero(mtypResult.BottomAmount)
            Me.TextBoxAmount.Text = gstrFncFormatCurrencyZero(mtypResult.Amount)
            Me.TextBoxComment.Text = mtypResult.Comment
        End If

    End Sub

    ' 処理説明：キャンセルボタンクリック時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' Cancel reports failure, so the caller treats the dialog as not saved.
        gtypCommonFormMstGoodsDetails.Status = C_STS_ERROR

        Me.Close()

    End Sub

    ' 処理説明：OKボタンクリック時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles ButtonOK.Click

        Dim mtypParameter As New TypeC_FormMstGoodsDetails_OK
        Dim mtypResult As New TypeC_Common

        ' 品名チェック
        If Me.TextBoxName.Text = "" Then

            ' An empty name shows message W114 with the field label and keeps the dialog open with
            ' focus on the name box; text made only of spaces passes this check.
            Call gobjFncMessage("W114", "品名", "", "")
            Me.TextBoxName.Focus()
            Exit Sub

        End If

        '' パラメータの設定
        mtypParameter.GoodsId = gtypCommonFormMstGoodsDetails.GoodsId
        ' SelectedValue comes from the String Id column of the bound tables; with Option Strict
        ' Off it is converted implicitly to the parameter's type.
        mtypParameter.Item1Id = Me.ComboBoxItem1.SelectedValue
        mtypParameter.Item2Id = Me.ComboBoxItem2.SelectedValue
        mtypParameter.Name = Me.TextBoxName.Text
        mtypParameter.HighAmount = gdecFncSpaceCDec(Me.TextBoxHighAmount.Text)
        mtypParameter.BottomAmount = gdecFncSpaceCDec(Me.TextBoxBottomAmount.Text)
        mtypParameter.Amount = gdecFncSpaceCDec(Me.TextBoxAmount.Text)
        mtypParameter.Comment = Me.TextBoxComment.Text

        ' コントロールデータの更新処理
        mtypResult = Control_FormMstGoodsDetails_OK(mtypParameter)

        Select Case mtypResult.Status

            Case C_STS_NOERROR    ' 処理ステータスの判定（正常）

            ' Statuses 1 (duplicate) and 2 (limit) show a warning and leave the dialog open for
            ' correction, with Status still holding the error value set on load.
            Case 1                ' 処理ステータスの判定 （重複）
                Call gobjFncMessage("W118", "", "", "")
                Exit Sub

            Case 2                ' 処理ステータスの判定（上限）

                Call gobjFncMessage("W123", "", "", "")
                Exit Sub

            Case Else             ' 処理ステータスの判定（その他）

                gtypCommonFormMstGoodsDetails.Status = C_STS_ERROR

                Me.Close()
                Exit Sub

        End Select

        ' Only this path reports success to the caller.
        gtypCommonFormMstGoodsDetails.Status = C_STS_NOERROR

        Me.Close()

    End Sub

    ' 処理説明：高値テキストの終了時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：
    Private Sub TextBoxHighAmount_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles TextBoxHighAmount.Leave

        ' 通常使用
        Call gSubCurrencyCheck(TextBoxHighAmount, True)

    End Sub

    ' 処理説明：底値テキストの終了時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：
    Private Sub TextBoxBottomAmount_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles TextBoxBottomAmount.Leave

        ' 通常使用
        Call gSubCurrencyCheck(TextBoxBottomAmount, True)

    End Sub

    ' 処理説明：前回入力テキストの終了時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：
    Private Sub TextBoxAmount_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles TextBoxAmount.Leave

        ' 通常使用
        Call gSubCurrencyCheck(TextBoxAmount, True)

    End Sub

    ' 処理説明：費目１セレクトインデックス変更時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：
    Private Sub ComboBoxItem1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItem1.SelectedIndexChanged

        '' 費目２の作成
        Dim mtypResult As New TypeC_FormMstGoodsDetails_AssistItem2
        Dim mdtbComboBoxItem2 As New DataTable("ComboBoxItem2")
        Dim miCount As Integer

        ' Calls made before the load sets the flag, such as those raised by binding ComboBoxItem1,
        ' do nothing.
        If mbooComboBoxItem1_SelectedIndexChanged_Event = False Then
            Exit Sub
        End If

        mtypResult = Control_FormMstGoodsDetails_AssistItem2(Me.ComboBoxItem1.SelectedValue)

        ' A failed lookup leaves ComboBoxItem2 with its previous list.
        If mtypResult.Status = C_STS_NOERROR Then
        Else
            Exit Sub
        End If

        mdtbComboBoxItem2.Columns.Add("Id", GetType(String))
        mdtbComboBoxItem2.Columns.Add("Name", GetType(String))

        ' Id and ItemName are parallel lists read with the same index.
        For miCount = 0 To mtypResult.Id.Count - 1
            mdtbComboBoxItem2.Rows.Add(mtypResult.Id.Item(miCount), mtypResult.ItemName.Item(miCount))
        Next

        Me.ComboBoxItem2.DataSource = mdtbComboBoxItem2
        Me.ComboBoxItem2.ValueMember = "Id"
        Me.ComboBoxItem2.DisplayMember = "Name"

    End Sub


    ' 処理説明：ヘルプリンククリック時の処理
    ' 　　　　：
    ' 戻り値　：なし
    ' 備考　　：

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click

        ' Any failure to open the help page is swallowed, so a click never raises an error.
        Try

            Dim myProcess As New System.Diagnostics.Process()
            myProcess = System.Diagnostics.Process.Start("http://www.help-site.example/software/lifeplus_onlinehelp_04.htm#C03")

        Catch ex As Exception

        End Try
    End Sub
End Class
