''' <summary>
''' A report window that lists each account with its balance as of a chosen date, and remembers its
''' own window placement between openings. On load it restores the saved placement, sets the date
''' picker to today without firing a refresh, rebuilds the two list columns, then fills the list
''' once; every later date change refills it. Any close runs FormClosed, which saves the placement.
''' OK sets the shared gtypCommonFormReport.Status to 0, while a failed data fetch sets it to 9 and
''' closes the form.
''' </summary>
Public Class FormReport

    Private Sub FormReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' フォーム 位置 保存
        mSubFormPositionSave(Me)
    End Sub

    Private Sub FormReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' フォーム 位置 復元
        mSubFormPositionLoad(Me)

        '日付デフォルト(現在日付)の設定
        RemoveHandler DateTimePickerSelectDate.ValueChanged, AddressOf DateTimePickerSelectDate_ValueChanged
        DateTimePickerSelectDate.Value = Today
        AddHandler DateTimePickerSelectDate.ValueChanged, AddressOf DateTimePickerSelectDate_ValueChanged

        ' With no sorter, items keep insertion order, which mSubReportRefresh relies on when it
        ' reaches the item it just added through Items(i).
        ListViewAccount.ListViewItemSorter = Nothing
        ' Clear removes columns as well as items.
        ListViewAccount.Clear()
        ListViewAccount.Columns.Clear()
        ' Column 0 holds the account name as item text and column 1 the balance as the item's
        ' first subitem.
        ListViewAccount.Columns.Add("口座", 150, HorizontalAlignment.Left)
        ListViewAccount.Columns.Add("残高", 75, HorizontalAlignment.Right)

        '表示画面 初期化
        mSubReportRefresh()
    End Sub

    '*****************************************************************************
    '*　機能：表示画面 初期化
    '*　引数：なし
    '*　戻値：なし
    '*
    '*****************************************************************************
    Private Sub mSubReportRefresh()

        Dim typControl_FormReport_ReportRefresh As New TypeC_FormReport_ReportRefresh
        typControl_FormReport_ReportRefresh = Control_FormReport_ReportRefresh(DateTimePickerSelectDate.Value)
        ' Any nonzero status shows message E901, marks the shared status as 9 and closes the form;
        ' Exit Sub skips filling the list.
        If typControl_FormReport_ReportRefresh.Status = 0 Then
        Else
            Call gobjFncMessage("E901", "Control_FormReport_ReportRefresh", "", "")
            gtypCommonFormReport.Status = 9
            Me.Close()
            Exit Sub
        End If

        ListViewAccount.Items.Clear()
        ' AccountId, AccountName and AccountAmount are read with the same index, so they must be
        ' aligned and at least as long as AccountId. For example, ids {3, 7} give two rows whose
        ' Tags are 3 and 7. An empty result leaves an empty list.
        For i = 0 To typControl_FormReport_ReportRefresh.AccountId.Count - 1

            ListViewAccount.Items.Add(typControl_FormReport_ReportRefresh.AccountName.Item(i))
            ListViewAccount.Items(i).Tag = typControl_FormReport_ReportRefresh.AccountId.Item(i)
            ListViewAccount.Items(i).SubItems.Add(gstrFncFormatCurrencyZero(typControl_FormReport_ReportRefresh.AccountAmount.Item(i)))

        Next i
    End Sub

    '*****************************************************************************
    '*　機能：フォーム・位置　復元
    '*　引数：フォームの名前
    '*　戻値：なし
    '*
    '*****************************************************************************
    Private Sub mSubFormPositionLoad(ByVal BaseForm As System.Windows.Forms.Form)

        Dim typControl_FormReport_FormPosition_Load As New TypeC_FormReport_FormPosition_Load
        typControl_FormReport_FormPosition_Load = Control_FormReport_FormPosition_Load(BaseForm.Name)
        ' On a failed lookup the form keeps its designer placement.
        If typControl_FormReport_FormPosition_Load.Status = 0 Then
        Else
            Exit Sub
        End If

        Select Case typControl_FormReport_FormPosition_Load.WindowState
            Case FormWindowState.Normal
                BaseForm.WindowState = FormWindowState.Normal

                ' All four values being zero counts as no saved bounds, so only the Normal state
                ' is applied and the form keeps its default position and size.
                If typControl_FormReport_FormPosition_Load.Left = 0 And _
                   typControl_FormReport_FormPosition_Load.Top = 0 And _
                   typControl_FormReport_FormPosition_Load.Width = 0 And _
                   typControl_FormReport_FormPosition_Load.Height = 0 Then

                Else

                    BaseForm.Left = typControl_FormReport_FormPosition_Load.Left
                    BaseForm.Top = typControl_FormReport_FormPosition_Load.Top
                    BaseForm.Width = typControl_FormReport_FormPosition_Load.Width
                    BaseForm.Height = typControl_FormReport_FormPosition_Load.Height

                End If

            Case FormWindowState.Maximized
                BaseForm.WindowState = FormWindowState.Maximized

            ' A saved Minimized state is ignored, so the form opens in its default state rather
            ' than minimized.
            Case FormWindowState.Minimized
                'NOP
        End Select
    End Sub

    Private Sub DateTimePickerSelectDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePickerSelectDate.ValueChanged
        mSubReportRefresh()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        ' Close raises FormClosed, which saves the window placement before the form goes away.
        gtypCommonFormReport.Status = 0

        Me.Close()

    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' オンラインヘルプへジャンプ
        Try
            Dim prcHelp As Process = New Process
            ' Any exception from starting the help target is caught and dropped, so the click then
            ' has no visible effect.
            prcHelp = Process.Start(gC_HelpReport)
        Catch ExceptionErr As Exception

        End Try
    End Sub

    '*****************************************************************************
    '*　機能：フォーム・位置　保存
    '*　引数：フォームの名前
    '*　戻値：なし
    '*
    '*****************************************************************************
    Public Sub mSubFormPositionSave(ByVal BaseForm As System.Windows.Forms.Form)

        ' The form's name serves as the key under which its state and bounds are stored, the same
        ' key mSubFormPositionLoad reads back.
        Dim typControl_FormReport_FormPosition_Save As New TypeC_FormReport_FormPosition_Save
        typControl_FormReport_FormPosition_Save.FormName = BaseForm.Name
        typControl_FormReport_FormPosition_Save.WindowState = BaseForm.WindowState
        typControl_FormReport_FormPosition_Save.Left = BaseForm.Left
        typControl_FormReport_FormPosition_Save.Top = BaseForm.Top
        typControl_FormReport_FormPosition_Save.Width = BaseForm.Width
        typControl_FormReport_FormPosition_Save.Height = BaseForm.Height

        Dim typControl_Common As New TypeC_Common
        typControl_Common = Control_FormReport_FormPosition_Save(typControl_FormReport_FormPosition_Save)

    End Sub

End Class
