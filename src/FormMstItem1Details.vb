' Edits one item master record in a dialog that exchanges data through the shared
' gtypCommonFormMstItem1Details: Id and, for a new record, BalanceKbn go in, and Status comes out
' as 0 when saved and 1 when cancelled or failed. Load fetches the record through
' Control_FormMstItem1Details_Load and fills the controls. OK checks the name, copies the controls
' into a TypeC_FormMstItem1Details_OK and passes it to Control_FormMstItem1Details_OK.
Imports NormeTor.ModuleControl
Imports NormeTor.ModulePublic
Imports NormeTor.ModuleMessage

Public Class FormMstItem1Details

    ''' <summary>
    ''' Status is set to 1 first, so any way of closing other than a successful OK leaves failure
    ''' for the caller.
    ''' </summary>
    Private Sub FormMstItem1Details_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim typeCControlFormMstItem1Details As TypeC_FormMstItem1Details_Load
        typeCControlFormMstItem1Details = New TypeC_FormMstItem1Details_Load

        '初期処理
        gtypCommonFormMstItem1Details.Status = 1 'Alarm/1

        ' ***** [08-1]開発ＦＷ呼出メソッド ***** 
        typeCControlFormMstItem1Details = Control_FormMstItem1Details_Load(gtypCommonFormMstItem1Details.Id)
        ' A nonzero status closes the form before any control is filled.
        If typeCControlFormMstItem1Details.Status = 0 Then
        Else
            gtypCommonFormMstItem1Details.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' Clearing first keeps exactly two entries, so index 0 and 1 line up with the codes 10 and
        ' 50 used on save.
        ComboBoxBalanceKbn.Items.Clear()
        ComboBoxBalanceKbn.Items.Add("収入")
        ComboBoxBalanceKbn.Items.Add("支出")

        ' Id 0 means a new record, so the defaults come from the caller's BalanceKbn: 10 selects
        ' index 0 and any other value selects index 1.
        If gtypCommonFormMstItem1Details.Id = 0 Then
            If gtypCommonFormMstItem1Details.BalanceKbn = 10 Then
                ComboBoxBalanceKbn.SelectedIndex = 0
            Else
                ComboBoxBalanceKbn.SelectedIndex = 1
            End If
            TextBoxItemName.Text = ""
            TextBoxItemComment.Text = ""
            CheckBoxChartFlag.Checked = True

        Else
            If typeCControlFormMstItem1Details.ItemBalanceKbn = 10 Then
                ComboBoxBalanceKbn.SelectedIndex = 0
            Else
                ComboBoxBalanceKbn.SelectedIndex = 1
            End If
            TextBoxItemName.Text = typeCControlFormMstItem1Details.ItemName
            TextBoxItemComment.Text = typeCControlFormMstItem1Details.ItemComment
            CheckBoxChartFlag.Checked = typeCControlFormMstItem1Details.ItemChartFlag
        End If

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim typeCResult As TypeC_Common
        Dim typeCControlFormMstItem1Details_OK As TypeC_FormMstItem1Details_OK
        typeCControlFormMstItem1Details_OK = New TypeC_FormMstItem1Details_OK
        typeCResult = New TypeC_Common

        ' Only an empty name is rejected, so a name made only of spaces passes.
        If TextBoxItemName.Text = "" Then
            'w0 - 費目名称が入力されていません。 費目名称
            gobjFncMessage("W114", "費目名称", "", "") '2007/11/07
            TextBoxItemName.Focus()
            Exit Sub
        End If

        typeCControlFormMstItem1Details_OK.ItemId = gtypCommonFormMstItem1Details.Id
        ' In a round trip with Load, code 10 loads as index 0 and saves as 10, but a stored code
        ' such as 20 loads as index 1 and saves as 50.
        If ComboBoxBalanceKbn.SelectedIndex = 0 Then
            typeCControlFormMstItem1Details_OK.ItemBalanceKbn = 10
        Else
            typeCControlFormMstItem1Details_OK.ItemBalanceKbn = 50
        End If
        typeCControlFormMstItem1Details_OK.ItemName = TextBoxItemName.Text
        typeCControlFormMstItem1Details_OK.ItemComment = TextBoxItemComment.Text
        typeCControlFormMstItem1Details_OK.ItemChartFlag = CheckBoxChartFlag.Checked

        ' ***** [08-1]開発ＦＷ呼出メソッド ***** 
        typeCResult = Control_FormMstItem1Details_OK(typeCControlFormMstItem1Details_OK)
        ' On failure the dialog still closes with Status 1 instead of letting the user retry.
        If typeCResult.Status = 0 Then
        Else
            gtypCommonFormMstItem1Details.Status = 1
            Me.Close()
            Exit Sub
        End If

        gtypCommonFormMstItem1Details.Status = 0
        Me.Close()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        'キャンセル
        gtypCommonFormMstItem1Details.Status = 1 ' Alarm/1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the help page with the system's default handler, and any exception from the launch is
    ''' swallowed, so a failed launch does nothing visible.
    ''' </summary>
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        Try
            Dim p As New System.Diagnostics.Process
            p = System.Diagnostics.Process.Start("http://www.vendor.example/software/lifeplus_onlinehelp_04.htm#C02")
        Catch ex As Exception

        End Try
    End Sub
End Class
