''' <summary>
''' The shop master list. Load begins the transaction; FormClosed commits it when ButtonOk set
''' gtypCommonFormMstShop.Status to 0 and rolls it back on every other way of closing. FormMain
''' reads that Status after the dialog.
''' </summary>
Public Class FormMstShop

    ''' <summary>
    ''' Remembered before a dialog, a delete or a move, because the refresh rebuilds the list and
    ''' loses its selection.
    ''' </summary>
    Dim mintSelectListViewMain_Index As Integer

    ''' <summary>
    ''' Every close lands here. The failure paths in load, refresh, delete and move all close with
    ''' Status 1 and therefore reach Control_FormMstShop_Cancel.
    ''' </summary>
    Private Sub FormMstShop_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim utypCommon As TypeC_Common
        utypCommon = New TypeC_Common

        ' 確定はOKのときだけ、それ以外の閉じ方はすべて取消
        If gtypCommonFormMstShop.Status = 0 Then
            utypCommon = Control_FormMstShop_OK()
            ' A commit result of 9 resets Status to 1, so FormMain sees an unconfirmed close. Any
            ' other result keeps 0.
            If utypCommon.Status = 9 Then
                gobjFncMessage("E902", "Control_FormMstShop_OK", "", "")
                gtypCommonFormMstShop.Status = 1
            End If
        Else
            utypCommon = Control_FormMstShop_Cancel()
        End If
    End Sub

    Private Sub FormMstShop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim utypCommon As TypeC_Common
        utypCommon = New TypeC_Common

        ' Only ButtonOk sets 0, so the title bar, Escape and Cancel all roll back.
        gtypCommonFormMstShop.Status = 1
        ' Setting 1 before the load call means the Me.Close on a load failure goes through the
        ' rollback branch of FormClosed.
        utypCommon = Control_FormMstShop_Load()
        If utypCommon.Status = 9 Then
            gobjFncMessage("E903", "Control_FormMstShop_Load", "", "")
            Me.Close()
            Exit Sub
        End If

        ' These two columns match the two values each row gets in mSubListViewMainRefresh: the
        ' name as the item text, then the comment as its only subitem.
        ListViewMain.Columns.Clear()
        ListViewMain.Columns.Add("店名", 200, HorizontalAlignment.Left)
        ListViewMain.Columns.Add("コメント", 270, HorizontalAlignment.Left)

        ' お店を表示
        mSubListViewMainRefresh()
        ' Index 0 on an empty shop list is ignored by mSubListViewMainSelect.
        mSubListViewMainSelect(0)
    End Sub

    ''' <summary>
    ''' Replaces every row with a fresh query result, keeping each shop Id in the row's Tag for
    ''' update, delete and sort. Name, Comment and Id are read by the same index, so they must be of
    ''' equal length. On failure the form closes with Status 1 and the rows are not touched.
    ''' </summary>
    Private Sub mSubListViewMainRefresh()
        Dim utypCustomize As TypeC_FormMstShop_ListViewMainRefresh

        utypCustomize = Control_FormMstShop_ListViewMainRefresh()
        If utypCustomize.Status = 0 Then
        Else
            gobjFncMessage("E903", "Control_FormMstShop_ListViewMainRefresh", "", "")
            gtypCommonFormMstShop.Status = 1
            Me.Close()
            Exit Sub
        End If

        ListViewMain.Items.Clear()
        For i = 0 To utypCustomize.Id.Count - 1
            ListViewMain.Items.Add(CStr(utypCustomize.Name(i)))
            ' Items were cleared above, so the row just added is at index i.
            ListViewMain.Items(i).Tag = utypCustomize.Id(i)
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
        If Index > ListViewMain.Items.Count - 1 Then
            ' Example: with four rows, Index 4 becomes 3, so after deleting the last shop the
            ' selection moves to the new last row.
            Index = ListViewMain.Items.Count - 1
        End If
        ListViewMain.Items(Index).Selected = True
        ListViewMain.Items(Index).Focused = True
        ListViewMain.Items(Index).EnsureVisible()
    End Sub

    Private Sub ButtonInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInsert.Click
        Dim ufrmDetail As New FormMstShopDetails

        ' ShopId 0 tells the detail form to register a new shop.
        gtypCommonFormMstShopDetails.ShopId = 0
        ' The detail form's result is returned only through gtypCommonFormMstShopDetails.Status,
        ' and 0 triggers the refresh below.
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        If gtypCommonFormMstShopDetails.Status = 0 Then
            ' 再描画（新しいお店は最後に並ぶ）
            mSubListViewMainRefresh()
            ' Items.Count is taken after the refresh, so it counts the new shop.
            mSubListViewMainSelect(ListViewMain.Items.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row runs this same handler.
    ''' </summary>
    Private Sub ButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Click, ListViewMain.DoubleClick
        Dim ufrmDetail As New FormMstShopDetails

        ' お店を選択していないならば処理を行わない
        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' The shop Id is read from the selected row's Tag, not derived from its index.
        gtypCommonFormMstShopDetails.ShopId = CInt(ListViewMain.SelectedItems(0).Tag)
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        If gtypCommonFormMstShopDetails.Status = 0 Then
            ' 再描画
            mSubListViewMainRefresh()
            mSubListViewMainSelect(mintSelectListViewMain_Index)
        End If
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim utypCommon As New TypeC_Common

        ' お店を選択していないならば処理を行わない
        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' 削除するか尋ねる
        If gobjFncMessage("Q101", "", "", "") = Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If

        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' Status 0 continues to the refresh. Statuses 1 and 2 are in-use warnings that leave the
        ' list unchanged. Any other value closes the form with a rollback.
        utypCommon = Control_FormMstShop_Delete(CInt(ListViewMain.SelectedItems(0).Tag))
        ' 結果確認
        Select Case utypCommon.Status
            Case 0

            Case 1
                ' 収入・支出に使われている
                gobjFncMessage("W107", "", "", "")
                Exit Sub
            Case 2
                ' 自動記入[収入・支出]に使われている
                gobjFncMessage("W128", "", "", "")
                Exit Sub
            Case Else
                gobjFncMessage("E902", "Control_FormMstShop_Delete", "", "")
                gtypCommonFormMstShop.Status = 1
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
    ''' Swaps the selected shop with its neighbour Offset rows away (-1 up, 1 down); the first
    ''' row can't go up nor the last down.
    ''' </summary>
    Private Sub mSubListViewMainSort(ByVal Offset As Integer)
        Dim utypCommon As New TypeC_Common
        Dim utypCustomize As New TypeC_FormMstShop_Sort

        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' With three rows, index 0 with Offset -1 gives -1, and index 2 with Offset 1 gives 3.
        ' Both exit before Control_FormMstShop_Sort is called.
        If mintSelectListViewMain_Index + Offset < 0 _
        Or mintSelectListViewMain_Index + Offset > ListViewMain.Items.Count - 1 Then
            Exit Sub
        End If

        ' FromId is the selected shop and ToId its neighbour, both taken from Tags read before the
        ' refresh rebuilds the rows.
        utypCustomize.FromId = CInt(ListViewMain.Items(mintSelectListViewMain_Index).Tag)
        utypCustomize.ToId = CInt(ListViewMain.Items(mintSelectListViewMain_Index + Offset).Tag)
        utypCommon = Control_FormMstShop_Sort(utypCustomize)
        If utypCommon.Status = 0 Then
        Else
            gobjFncMessage("E902", "Control_FormMstShop_Sort", "", "")
            gtypCommonFormMstShop.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' 移動したお店を指す
        mSubListViewMainRefresh()
        ' Moving down from index 1 selects index 2, where the shop now is.
        mSubListViewMainSelect(mintSelectListViewMain_Index + Offset)
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Status 0 is what makes FormClosed commit.
        gtypCommonFormMstShop.Status = 0
        ' No empty-list check is made, so an empty shop list can be confirmed. Me.Close then
        ' reaches FormClosed with Status 0 and commits.
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Sets 1 explicitly so Cancel always takes the rollback branch in FormClosed.
        gtypCommonFormMstShop.Status = 1
        Me.Close()
    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        Try
            Dim p As New Process
            ' A failure to start the help target is caught and ignored, leaving the form open and
            ' unchanged.
            p = Process.Start(gC_HelpMstShop)
        Catch ex As Exception
        End Try
    End Sub
End Class
