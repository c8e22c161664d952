''' <summary>
''' 自動記入の一覧。収入・支出と資産移動をタブで分けて表示し、追加・変更・削除は詳細画面で行う。
''' Control_FormInputAuto_Load が始めたトランザクションを、OK なら FormClosed でコミット、それ以外は
''' ロールバックする。呼び出し元は gtypCommonFormInputAuto.Status を読み、0 なら主画面を再表示する。
''' </summary>
Public Class FormInputAuto

    ''' <summary>
    ''' Runs however the form closes. Status 0, which only ButtonOk_Click sets, commits the work;
    ''' any other value rolls it back.
    ''' </summary>
    Private Sub FormInputAuto_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim utypCommon As TypeC_Common

        If gtypCommonFormInputAuto.Status = 0 Then
            utypCommon = Control_FormInputAuto_OK()
            ' A commit result of 9 is reported and Status is turned back to 1, so the caller does
            ' not redisplay the main screen for changes that were not committed.
            If utypCommon.Status = 9 Then
                gobjFncMessage("E902", "Control_FormInputAuto_OK", "", "")
                gtypCommonFormInputAuto.Status = 1
            End If
        Else
            utypCommon = Control_FormInputAuto_Cancel()
        End If
    End Sub

    Private Sub FormInputAuto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim utypCommon As TypeC_Common

        ' OK 以外の閉じ方はすべてロールバックにする
        gtypCommonFormInputAuto.Status = 1
        ' Status is already 1 before this call, so a failed load is never treated as accepted.
        utypCommon = Control_FormInputAuto_Load()

        If utypCommon.Status = 9 Then
            gobjFncMessage("E903", "Control_FormInputAuto_Load", "", "")
            Me.Dispose()
            Exit Sub
        End If

        ' 列見出し
        ListViewInput.Columns.Add("次回日付", 75, HorizontalAlignment.Left)
        ' Together with the column above, these nine columns follow the order
        ' mSubListViewMainRefresh fills: the date becomes the item text and the other eight values
        ' become sub-items.
        ListViewInput.Columns.Add("周期", 60, HorizontalAlignment.Left)
        ListViewInput.Columns.Add("費目", 70, HorizontalAlignment.Left)
        ListViewInput.Columns.Add("内訳", 70, HorizontalAlignment.Left)
        ListViewInput.Columns.Add("品名", 70, HorizontalAlignment.Left)
        ListViewInput.Columns.Add("金額", 70, HorizontalAlignment.Right)
        ListViewInput.Columns.Add("お店", 70, HorizontalAlignment.Left)
        ListViewInput.Columns.Add("口座", 70, HorizontalAlignment.Left)
        ListViewInput.Columns.Add("コメント", 100, HorizontalAlignment.Left)

        ' Seven columns, matching the item text plus the six sub-items added for each transfer row
        ' in mSubListViewMainRefresh.
        ListViewInputMove.Columns.Add("次回日付", 75, HorizontalAlignment.Left)
        ListViewInputMove.Columns.Add("周期", 60, HorizontalAlignment.Left)
        ListViewInputMove.Columns.Add("元口座", 90, HorizontalAlignment.Left)
        ListViewInputMove.Columns.Add("先口座", 90, HorizontalAlignment.Left)
        ListViewInputMove.Columns.Add("元金額", 80, HorizontalAlignment.Right)
        ListViewInputMove.Columns.Add("先金額", 80, HorizontalAlignment.Right)
        ListViewInputMove.Columns.Add("コメント", 160, HorizontalAlignment.Left)

        ' Rows are filled only after the columns exist, because sub-items land in columns by
        ' position.
        mSubListViewMainRefresh()
    End Sub

    ''' <summary>
    ''' 両方の一覧を作り直す。各行の Tag に自動記入の ID を持つ。
    ''' </summary>
    Private Sub mSubListViewMainRefresh()
        Dim utypCustomize As TypeC_FormInputAuto_ListViewMainRefresh
        Dim lviRow As ListViewItem

        utypCustomize = Control_FormInputAuto_ListViewMainRefresh()
        ' On a failed read the form closes with Status 1, which FormClosed turns into a rollback
        ' of everything done since load.
        If utypCustomize.Status <> 0 Then
            gobjFncMessage("E903", "Control_FormInputAuto_ListViewMainRefresh", "", "")
            gtypCommonFormInputAuto.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' Both lists are cleared and rebuilt from scratch, so any selection is lost after each
        ' add, change or delete.
        ListViewInput.Items.Clear()
        For i As Integer = 0 To utypCustomize.InputId.Count - 1
            lviRow = New ListViewItem(gstrFncFormatDate8(CDate(utypCustomize.InputDate(i))))
            ' The Tag holds the record ID that mintFncSelectedId reads back for change and delete;
            ' the displayed texts are never parsed.
            lviRow.Tag = utypCustomize.InputId(i)
            lviRow.SubItems.Add(CStr(utypCustomize.InputCycle(i)))
            lviRow.SubItems.Add(CStr(utypCustomize.InputItem1(i)))
            lviRow.SubItems.Add(CStr(utypCustomize.InputItem2(i)))
            lviRow.SubItems.Add(CStr(utypCustomize.InputGoods(i)))
            ' Each amount is formatted using the currency ID of its own row's account.
            lviRow.SubItems.Add(gstrFncFormatCurrencyZero(CDec(utypCustomize.InputAmount(i)), CInt(utypCustomize.InputAccountCurrencyId(i))))
            lviRow.SubItems.Add(CStr(utypCustomize.InputShop(i)))
            lviRow.SubItems.Add(CStr(utypCustomize.inputAccount(i)))
            lviRow.SubItems.Add(CStr(utypCustomize.InputComment(i)))
            ListViewInput.Items.Add(lviRow)
        Next

        ListViewInputMove.Items.Clear()
        ' Transfer rows carry a from-amount and a to-amount, each formatted with its own account's
        ' currency ID.
        For i As Integer = 0 To utypCustomize.InputMoveId.Count - 1
            lviRow = New ListViewItem(gstrFncFormatDate8(CDate(utypCustomize.InputMoveDate(i))))
            lviRow.Tag = utypCustomize.InputMoveId(i)
            lviRow.SubItems.Add(CStr(utypCustomize.InputMoveCycle(i)))
            lviRow.SubItems.Add(CStr(utypCustomize.InputMoveAccountFrom(i)))
            lviRow.SubItems.Add(CStr(utypCustomize.InputMoveAccountTo(i)))
            lviRow.SubItems.Add(gstrFncFormatCurrencyZero(CDec(utypCustomize.InputMoveAmountFrom(i)), CInt(utypCustomize.InputMoveAccountCurrencyIdFrom(i))))
            lviRow.SubItems.Add(gstrFncFormatCurrencyZero(CDec(utypCustomize.InputMoveAmountTo(i)), CInt(utypCustomize.InputMoveAccountCurrencyIdTo(i))))
            lviRow.SubItems.Add(CStr(utypCustomize.InputMoveComment(i)))
            ListViewInputMove.Items.Add(lviRow)
        Next
    End Sub

    ''' <summary>
    ''' 表示中のタブの一覧で選ばれている行の ID。未選択なら 0。
    ''' </summary>
    Private Function mintFncSelectedId() As Integer
        Dim lvwList As ListView

        ' Only the list on the visible tab is consulted, so a selection left on the hidden tab is
        ' ignored.
        If TabControlMain.SelectedTab Is TabPageInputMove Then
            lvwList = ListViewInputMove
        Else
            lvwList = ListViewInput
        End If

        If lvwList.SelectedItems.Count = 0 Then
            Return 0
        End If
        ' If several rows are selected, only the first one counts.
        Return CInt(lvwList.SelectedItems(0).Tag)
    End Function

    ''' <summary>
    ''' Id 0 は追加。表示中のタブで収入・支出か資産移動かの詳細画面を選ぶ。
    ''' </summary>
    Private Sub mSubDetailsShow(ByVal Id As Integer)
        If TabControlMain.SelectedTab Is TabPageInputMove Then
            Dim ufrmDetail As New FormInputAutoDetailsMove
            ' The ID is written to the shared record before ShowDialog because the details form
            ' reads it in its Load handler; 0 opens it in add mode.
            gtypCommonFormInputAutoDetailsMove.Id = Id
            ufrmDetail.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here;
            ' its result stays readable in the shared record.
            ufrmDetail.Dispose()
            ' The lists are reloaded only when the details form reports a save with Status 0.
            If gtypCommonFormInputAutoDetailsMove.Status = 0 Then
                mSubListViewMainRefresh()
            End If
        Else
            Dim ufrmDetail As New FormInputAutoDetails
            gtypCommonFormInputAutoDetails.Id = Id
            ufrmDetail.ShowDialog()
            ufrmDetail.Dispose()
            If gtypCommonFormInputAutoDetails.Status = 0 Then
                mSubListViewMainRefresh()
            End If
        End If
    End Sub

    Private Sub ButtonInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInsert.Click
        mSubDetailsShow(0)
    End Sub

    ''' <summary>
    ''' Double-clicking a row in either list edits it the same way as the change button does.
    ''' </summary>
    Private Sub ButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Click, ListViewInput.DoubleClick, ListViewInputMove.DoubleClick
        Dim intId As Integer = mintFncSelectedId()

        ' A missing selection yields 0, which must not reach mSubDetailsShow, because 0 there
        ' means adding a new entry.
        If intId = 0 Then
            Exit Sub
        End If
        mSubDetailsShow(intId)
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim utypCommon As TypeC_Common
        Dim intId As Integer = mintFncSelectedId()

        If intId = 0 Then
            Exit Sub
        End If

        ' 削除するか尋ねる
        If gobjFncMessage("Q101", "", "", "") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The delete routine follows the visible tab, which is the same list mintFncSelectedId
        ' took the ID from.
        If TabControlMain.SelectedTab Is TabPageInputMove Then
            utypCommon = Control_FormInputAutoMove_Delete(intId)
        Else
            utypCommon = Control_FormInputAuto_Delete(intId)
        End If
        ' A failed delete closes the form with Status 1, so the rollback in FormClosed also
        ' discards every other change made since load.
        If utypCommon.Status <> 0 Then
            gobjFncMessage("E902", "Control_FormInputAuto_Delete", "", "")
            gtypCommonFormInputAuto.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' The reload removes the deleted row from view; the deletion is committed only if the form
        ' later closes through OK.
        mSubListViewMainRefresh()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' 0 にすると FormClosed でコミットする
        gtypCommonFormInputAuto.Status = 0
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        gtypCommonFormInputAuto.Status = 1
        Me.Close()
    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' Any failure to open the help target is caught and ignored, leaving the form open.
        Try
            Dim p As New Process
            p = Process.Start(gC_HelpInputAuto)
        Catch ex As Exception
        End Try
    End Sub
End Class
