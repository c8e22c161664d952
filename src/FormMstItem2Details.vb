''' <summary>
''' Edits one detail record in a dialog. On load it fetches the record and its list of parent
''' choices through Control_FormMstItem2Details_Load; on OK it checks the name and passes the
''' entered values to Control_FormMstItem2Details_OK. Both paths read their keys from the shared
''' gtypCommonFormMstItem2Details and write their outcome to its Status, which the caller reads
''' after the dialog closes.
''' </summary>
Public Class FormMstItem2Details

    '処理結果ステータス
    Private Enum EN_GENERAL_RETURN
        Normal = 0                                              '正常
        InputError = 1                                          '入力エラー（使用中）
    End Enum

    ''' <summary>
    ''' Holds each parent ID with its display text, added in the same order as the combo box items
    ''' so a chosen entry can be turned back into its ID.
    ''' </summary>
    Private mobjItem1List As New Collections.Specialized.NameValueCollection

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim typReturn As TypeC_Common
        Dim typParameter As TypeC_FormMstItem2Details_OK

        typParameter = New TypeC_FormMstItem2Details_OK
        typReturn = New TypeC_Common

        ' 内訳名称は必須入力
        If TextBoxItemName.Text = "" Then
            gobjFncMessage("W114", "内訳名称", "", "")
            TextBoxItemName.Focus()
            Exit Sub
        End If

        ' IDを保持する (IDの処理はモジュールで判断)
        typParameter.Item3Id = gtypCommonFormMstItem2Details.Item3Id
        ' 費目1のIDは、コンボボックスの選択ミス以外は必ず入る
        typParameter.Item1Id = gintFncSelectComboBoxKey(ComboBoxItem1, mobjItem1List)
        typParameter.ItemName = TextBoxItemName.Text

        ' コメントは無し
        typParameter.ItemComment = TextBoxItemComment.Text

        'グラフ表示フラグ
        typParameter.ItemChartFlag = CheckBoxChartFlag.Checked

        typReturn = Control_FormMstItem2Details_OK(typParameter)

        ' Normal falls through and closes with Status 0; InputError shows a warning and keeps the
        ' dialog open; any other status closes it with Status 1.
        Select Case typReturn.Status
            Case EN_GENERAL_RETURN.Normal
            Case EN_GENERAL_RETURN.InputError
                gobjFncMessage("W117", "", "", "")
                Exit Sub
            Case Else
                ' 保持する
                gtypCommonFormMstItem2Details.Status = 1
                Me.Close()
                Exit Sub
        End Select

        gtypCommonFormMstItem2Details.Status = EN_GENERAL_RETURN.Normal
        Me.Close()

    End Sub

    Private Sub FormMstItem2Details_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim typReturn As TypeC_FormMstItem2Details_Load
        typReturn = New TypeC_FormMstItem2Details_Load

        ' 初期処理(エラーが起きたらreturnを残す)
        gtypCommonFormMstItem2Details.Status = 1

        ' Status was already set to 1 above, so a failed load, or a dialog closed without a
        ' successful OK, leaves the caller a non-normal result.
        typReturn = Control_FormMstItem2Details_Load(gtypCommonFormMstItem2Details.BalanceKbn, gtypCommonFormMstItem2Details.Item3Id)

        Dim intLoop As Integer

        Select Case typReturn.Status
            Case EN_GENERAL_RETURN.Normal

            Case Else
                gtypCommonFormMstItem2Details.Status = 1
                Me.Close()
                Exit Sub
        End Select

        ComboBoxItem1.Items.Clear()
        For intLoop = 0 To typReturn.AssistItem1IdList.Count - 1
            ComboBoxItem1.Items.Add(typReturn.AssistItem1NameList(intLoop))
            mobjItem1List.Add(typReturn.AssistItem1IdList(intLoop), typReturn.AssistItem1NameList(intLoop))
        Next
        ' Passes the stored Item1Id and the filled list so the matching parent entry can be shown
        ' as selected.
        gSubSelectComboBox(ComboBoxItem1, gtypCommonFormMstItem2Details.Item1Id, mobjItem1List)

        ' 新規の場合
        If gtypCommonFormMstItem2Details.Item3Id = 0 Then
            ' An Item3Id of zero means a new record: the parent combo box is locked, the text
            ' fields start blank and the chart flag starts checked.
            ComboBoxItem1.Enabled = False
            TextBoxItemName.Text = ""
            TextBoxItemComment.Text = ""
            'チャートフラグ初期値は「true」とする
            CheckBoxChartFlag.Checked = True

        Else
            ComboBoxItem1.Enabled = True
            TextBoxItemName.Text = typReturn.Item2Name
            TextBoxItemComment.Text = typReturn.Item2Comment
            CheckBoxChartFlag.Checked = typReturn.Item2ChartFlag
        End If

    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' Any failure to open the help page is caught and ignored, so the dialog keeps running.
        Try
            Dim proc As New System.Diagnostics.Process 'IEプロセス
            proc = System.Diagnostics.Process.Start("http://www.help-site.example/software/lifeplus_onlinehelp_04.htm#C02")
        Catch ex As Exception
        End Try
    End Sub
End Class
