''' <summary>
''' The account master list. Load begins the transaction; FormClosed commits it when ButtonOk set
''' gtypCommonFormMstAccount.Status to 0 and rolls it back on every other way of closing. FormMain
''' reads that Status after the dialog.
''' </summary>
Public Class FormMstAccount

    ''' <summary>
    ''' Remembered before a dialog, a delete or a move, because the refresh rebuilds the list and
    ''' loses its selection.
    ''' </summary>
    Dim mintSelectListViewMain_Index As Integer

    ''' <summary>
    ''' Runs on every close, including the Me.Close calls after a failed load, refresh, delete or
    ''' move. Each of those leaves Status at 1, so they take the Control_FormMstAccount_Cancel
    ''' branch.
    ''' </summary>
    Private Sub FormMstAccount_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim utypCommon As TypeC_Common
        utypCommon = New TypeC_Common

        ' 確定はOKのときだけ、それ以外の閉じ方はすべて取消
        If gtypCommonFormMstAccount.Status = 0 Then
            utypCommon = Control_FormMstAccount_OK()
            ' Only a result of 9 counts as a failed commit. Status then goes back to 1, so
            ' FormMain, which reads it after the dialog, does not treat the closing as confirmed.
            If utypCommon.Status = 9 Then
                gobjFncMessage("E902", "Control_FormMstAccount_OK", "", "")
                gtypCommonFormMstAccount.Status = 1
            End If
        Else
            utypCommon = Control_FormMstAccount_Cancel()
        End If
    End Sub

    Private Sub FormMstAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim utypCommon As TypeC_Common
        utypCommon = New TypeC_Common

        ' Only ButtonOk sets 0, so the title bar, Escape and Cancel all roll back.
        gtypCommonFormMstAccount.Status = 1
        ' Status is set before the load call so that the early Me.Close below on a failure still
        ' reaches FormClosed with 1 and takes the cancel branch.
        utypCommon = Control_FormMstAccount_Load()
        If utypCommon.Status = 9 Then
            gobjFncMessage("E903", "Control_FormMstAccount_Load", "", "")
            Me.Close()
            Exit Sub
        End If

        ' Clearing first leaves exactly these five columns. Their order must match the order
        ' mSubListViewMainRefresh adds values: name, kind, currency, balance, comment.
        ListViewMain.Columns.Clear()
        ListViewMain.Columns.Add("口座", 140, HorizontalAlignment.Left)
        ListViewMain.Columns.Add("種類", 90, HorizontalAlignment.Left)
        ListViewMain.Columns.Add("通貨", 60, HorizontalAlignment.Left)
        ListViewMain.Columns.Add("残高", 90, HorizontalAlignment.Right)
        ListViewMain.Columns.Add("コメント", 90, HorizontalAlignment.Left)

        ' 口座を表示
        mSubListViewMainRefresh()
        mSubListViewMainSelect(0)
    End Sub

    ''' <summary>
    ''' Rebuilds every row from a fresh query. The result collections are read in parallel by index,
    ''' so each needs Id.Count entries. Each row's Tag keeps the account Id that update, delete and
    ''' sort read back. A failed query closes the form with Status 1 and leaves the rows untouched.
    ''' </summary>
    Private Sub mSubListViewMainRefresh()
        Dim utypCustomize As TypeC_FormMstAccount_ListViewMainRefresh
        Dim decAmount As Decimal

        utypCustomize = Control_FormMstAccount_ListViewMainRefresh()
        If utypCustomize.Status = 0 Then
        Else
            gobjFncMessage("E903", "Control_FormMstAccount_ListViewMainRefresh", "", "")
            gtypCommonFormMstAccount.Status = 1
            Me.Close()
            Exit Sub
        End If

        ListViewMain.Items.Clear()
        For i = 0 To utypCustomize.Id.Count - 1
            ' Kinds 30 and 40 keep their balance with the opposite sign; it is shown as the
            ' details dialog shows and takes it.
            decAmount = CDec(utypCustomize.Amount(i))
            ' Worked example: a kind-30 account stored as -5000 is shown as 5000, while a kind-10
            ' account stored as -5000 stays -5000.
            If CInt(utypCustomize.AccountKbn(i)) = 30 Or CInt(utypCustomize.AccountKbn(i)) = 40 Then
                decAmount = decAmount * -1
            End If

            ' The list was cleared above, so the row added here lands at index i, and Items(i)
            ' addresses it for the Tag and subitems.
            ListViewMain.Items.Add(CStr(utypCustomize.AccountName(i)))
            ListViewMain.Items(i).Tag = utypCustomize.Id(i)
            ListViewMain.Items(i).SubItems.Add(CStr(utypCustomize.AccountKbnName(i)))
            ListViewMain.Items(i).SubItems.Add(CStr(utypCustomize.CurrencyName(i)))
            ListViewMain.Items(i).SubItems.Add(gstrFncFormatCurrencyZero(decAmount, CInt(utypCustomize.CurrencyId(i))))
            ListViewMain.Items(i).SubItems.Add(CStr(utypCustomize.Comment(i)))
        Next i
    End Sub

    ''' <summary>
    ''' Selects the row at Index, or the last row when Index is past the end.
    ''' </summary>
    Private Sub mSubListViewMainSelect(ByVal Index As Integer)
        If ListViewMain.Items.Count = 0 Then
            Exit Sub
        End If
        ' Clamp example: with five rows, Index 5 becomes 4. This is how the position remembered
        ' before deleting the last row lands on the new last row.
        If Index > ListViewMain.Items.Count - 1 Then
            Index = ListViewMain.Items.Count - 1
        End If
        ListViewMain.Items(Index).Selected = True
        ListViewMain.Items(Index).Focused = True
        ListViewMain.Items(Index).EnsureVisible()
    End Sub

    Private Sub ButtonInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInsert.Click
        Dim ufrmDetail As New FormMstAccountDetails

        ' Id 0 tells the detail form to register a new account.
        gtypCommonFormMstAccountDetails.Id = 0
        ' ShowDialog blocks until the detail form closes. Its outcome comes back only through
        ' gtypCommonFormMstAccountDetails.Status, where 0 means the list needs a refresh.
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        If gtypCommonFormMstAccountDetails.Status = 0 Then
            ' 再描画（新しい口座は最後に並ぶ）
            mSubListViewMainRefresh()
            ' Items.Count is read after the refresh, so it already includes the new row.
            mSubListViewMainSelect(ListViewMain.Items.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Also handles a double-click on the list, which takes the same path as the Update button.
    ''' </summary>
    Private Sub ButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Click, ListViewMain.DoubleClick
        Dim ufrmDetail As New FormMstAccountDetails

        ' 口座を選択していないならば処理を行わない
        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' The Id comes from the row's Tag, set in mSubListViewMainRefresh, not from the row's
        ' position.
        gtypCommonFormMstAccountDetails.Id = CInt(ListViewMain.SelectedItems(0).Tag)
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        If gtypCommonFormMstAccountDetails.Status = 0 Then
            ' 再描画
            mSubListViewMainRefresh()
            mSubListViewMainSelect(mintSelectListViewMain_Index)
        End If
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim utypCommon As New TypeC_Common

        ' 口座を選択していないならば処理を行わない
        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' 削除するか尋ねる
        If gobjFncMessage("Q101", "", "", "") = Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If

        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' Status 0 means deleted. Statuses 1, 2 and 3 each show an in-use warning. Any other value
        ' is an error that closes the form with a rollback.
        utypCommon = Control_FormMstAccount_Delete(CInt(ListViewMain.SelectedItems(0).Tag))
        ' 結果確認
        Select Case utypCommon.Status
            Case 0

            Case 1
                ' 収入・支出・資産移動に使われている
                gobjFncMessage("W106", "", "", "")
                ' The list is not refreshed, so the row and its selection stay as they were.
                Exit Sub
            Case 2
                ' 自動記入[収入・支出]に使われている
                gobjFncMessage("W120", "", "", "")
                Exit Sub
            Case 3
                ' 自動記入[資産移動]に使われている
                gobjFncMessage("W121", "", "", "")
                Exit Sub
            Case Else
                gobjFncMessage("E902", "Control_FormMstAccount_Delete", "", "")
                gtypCommonFormMstAccount.Status = 1
                Me.Close()
                Exit Sub
        End Select

        ' 削除した位置（最後なら一つ前）を指す
        mSubListViewMainRefresh()
        mSubListViewMainSelect(mintSelectListViewMain_Index)
    End Sub

    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        mSubListViewMainSort(-1)
    End Sub

    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        mSubListViewMainSort(1)
    End Sub

    ''' <summary>
    ''' Swaps the selected account with its neighbour Offset rows away (-1 up, 1 down); the first
    ''' row can't go up nor the last down.
    ''' </summary>
    Private Sub mSubListViewMainSort(ByVal Offset As Integer)
        Dim utypCommon As New TypeC_Common
        Dim utypCustomize As New TypeC_FormMstAccount_Sort

        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Bounds example: with three rows, Offset 1 from index 2 gives 3, and Offset -1 from index
        ' 0 gives -1. Both return without calling the sort.
        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        If mintSelectListViewMain_Index + Offset < 0 _
        Or mintSelectListViewMain_Index + Offset > ListViewMain.Items.Count - 1 Then
            Exit Sub
        End If

        utypCustomize.AccountFromId = CInt(ListViewMain.Items(mintSelectListViewMain_Index).Tag)
        utypCustomize.AccountToId = CInt(ListViewMain.Items(mintSelectListViewMain_Index + Offset).Tag)
        utypCommon = Control_FormMstAccount_Sort(utypCustomize)
        If utypCommon.Status = 0 Then
        Else
            gobjFncMessage("E902", "Control_FormMstAccount_Sort", "", "")
            gtypCommonFormMstAccount.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' 移動した口座を指す
        mSubListViewMainRefresh()
        ' The selection follows the moved account, for example from index 2 to 1 after moving up.
        mSubListViewMainSelect(mintSelectListViewMain_Index + Offset)
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        ' 口座が一つも登録されていないとき（主画面は口座なしでは開けない）
        If ListViewMain.Items.Count = 0 Then
            ' The form stays open with Status still 1, so OK cannot commit an empty account list.
            gobjFncMessage("W115", "口座", "", "")
            Exit Sub
        End If

        ' Status 0 is what makes FormClosed commit.
        gtypCommonFormMstAccount.Status = 0
        ' Me.Close raises FormClosed, which reads this Status and calls the commit.
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Status is set again here even though Load already set 1, so Cancel always closes with a
        ' rollback.
        gtypCommonFormMstAccount.Status = 1
        Me.Close()
    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        Try
            Dim p As New Process
            ' Any exception from starting the help target is swallowed, so a help link that cannot
            ' be opened leaves the form as it is.
            p = Process.Start(gC_HelpMstAccount)
        Catch ex As Exception
        End Try
    End Sub
End Class
