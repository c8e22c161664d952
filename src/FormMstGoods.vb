''' <summary>
''' The goods master list, shown one category and sub-item at a time. Load begins the transaction;
''' FormClosed commits it when ButtonOk set gtypCommonFormMstGoods.Status to 0 and rolls it back on
''' every other way of closing. FormMain reads that Status after the dialog.
''' </summary>
Public Class FormMstGoods

    ''' <summary>
    ''' Remembered before a dialog, a delete or a move, because the refresh rebuilds the list and
    ''' loses its selection.
    ''' </summary>
    Dim mintSelectListViewMain_Index As Integer

    ' 費目・内訳のId（コンボボックスと同じ並び）
    Dim malItem1Id As New ArrayList
    ''' <summary>
    ''' Item2Id within the selected category (the number the goods rows keep), not the row Id.
    ''' </summary>
    Dim malItem2Id As New ArrayList

    ''' <summary>
    ''' A commit that returns Status 9 shows E902 and resets gtypCommonFormMstGoods.Status to 1, so
    ''' FormMain, which reads Status after the dialog, doesn't treat the changes as saved. Any other
    ''' commit result leaves Status at 0. The result of the rollback is not checked.
    ''' </summary>
    Private Sub FormMstGoods_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim utypCommon As TypeC_Common
        utypCommon = New TypeC_Common

        ' 確定はOKのときだけ、それ以外の閉じ方はすべて取消
        If gtypCommonFormMstGoods.Status = 0 Then
            utypCommon = Control_FormMstGoods_OK()
            If utypCommon.Status = 9 Then
                gobjFncMessage("E902", "Control_FormMstGoods_OK", "", "")
                gtypCommonFormMstGoods.Status = 1
            End If
        Else
            utypCommon = Control_FormMstGoods_Cancel()
        End If
    End Sub

    Private Sub FormMstGoods_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim utypCustomize As TypeC_FormMstGoods_Load
        utypCustomize = New TypeC_FormMstGoods_Load

        ' Only ButtonOk sets 0, so the title bar, Escape and Cancel all roll back.
        gtypCommonFormMstGoods.Status = 1
        ' If loading fails, Status is still 1, so the Me.Close here runs FormClosed and takes the
        ' rollback branch.
        utypCustomize = Control_FormMstGoods_Load()
        If utypCustomize.Status = 9 Then
            gobjFncMessage("E903", "Control_FormMstGoods_Load", "", "")
            Me.Close()
            Exit Sub
        End If

        ' The columns are added before the category combo gets its selection at the end of Load,
        ' because that selection raises the events that fill the rows.
        ListViewMain.Columns.Clear()
        ListViewMain.Columns.Add("品名", 140, HorizontalAlignment.Left)
        ListViewMain.Columns.Add("高値", 75, HorizontalAlignment.Right)
        ListViewMain.Columns.Add("底値", 75, HorizontalAlignment.Right)
        ListViewMain.Columns.Add("前回", 75, HorizontalAlignment.Right)
        ListViewMain.Columns.Add("コメント", 105, HorizontalAlignment.Left)

        ' 費目（収入、支出の順）を表示し、先頭を選ぶ。内訳と品名は選択変更で表示する
        malItem1Id = utypCustomize.Item1Id
        ' malItem1Id is assigned before any combo item exists because the SelectedIndexChanged
        ' handler looks up malItem1Id by the combo's SelectedIndex. Both keep the same order, so
        ' combo index i maps to the Id at index i.
        ComboBoxItem1.Items.Clear()
        For i = 0 To utypCustomize.Item1Id.Count - 1
            ComboBoxItem1.Items.Add(CStr(utypCustomize.Item1Name(i)))
        Next i
        ' Setting index 0 raises ComboBoxItem1_SelectedIndexChanged, which fills the sub-item
        ' combo and through it the list. With no categories, both combos and the list stay empty.
        If ComboBoxItem1.Items.Count > 0 Then
            ComboBoxItem1.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBoxItem1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItem1.SelectedIndexChanged
        Dim utypCustomize As TypeC_FormMstGoods_AssistItem2

        ' With no selected category, there is no index to look up in malItem1Id.
        If ComboBoxItem1.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' The category's Id is passed, not its position in the combo.
        utypCustomize = Control_FormMstGoods_AssistItem2(CInt(malItem1Id(ComboBoxItem1.SelectedIndex)))
        If utypCustomize.Status = 0 Then
        Else
            gobjFncMessage("E903", "Control_FormMstGoods_AssistItem2", "", "")
            gtypCommonFormMstGoods.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' 内訳を表示し、先頭を選ぶ（品名は内訳の選択変更で表示する）
        malItem2Id = utypCustomize.Id
        ComboBoxItem2.Items.Clear()
        ' The old rows are cleared here because a category with no sub-items leaves ComboBoxItem2
        ' without a selection, and no refresh would replace the previous sub-item's goods.
        ListViewMain.Items.Clear()
        For i = 0 To utypCustomize.Id.Count - 1
            ComboBoxItem2.Items.Add(CStr(utypCustomize.ItemName(i)))
        Next i
        ' Selecting the first sub-item raises ComboBoxItem2_SelectedIndexChanged, which shows that
        ' sub-item's goods.
        If ComboBoxItem2.Items.Count > 0 Then
            ComboBoxItem2.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBoxItem2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItem2.SelectedIndexChanged
        ' With no selected sub-item, malItem2Id has no index to look up, and the refresh below
        ' would fail.
        If ComboBoxItem2.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' 品名を表示
        mSubListViewMainRefresh()
        mSubListViewMainSelect(0)
    End Sub

    Private Sub mSubListViewMainRefresh()
        Dim utypCustomize As TypeC_FormMstGoods_ListViewMainRefresh

        ' Both combos must have a selection, because an index of -1 can't be looked up in the
        ' ArrayLists. The sub-item handler and Insert check for this. Update, Delete and Sort need
        ' a selected row, and rows exist only after a refresh with both combos selected.
        utypCustomize = Control_FormMstGoods_ListViewMainRefresh(CInt(malItem1Id(ComboBoxItem1.SelectedIndex)), _
                                                                 CInt(malItem2Id(ComboBoxItem2.SelectedIndex)))
        If utypCustomize.Status = 0 Then
        Else
            ' A failed read closes with Status 1, so FormClosed rolls back every change made in
            ' this session.
            gobjFncMessage("E903", "Control_FormMstGoods_ListViewMainRefresh", "", "")
            gtypCommonFormMstGoods.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' Rows follow the order the read returns. The Tag keeps the goods Id that update, delete
        ' and sort pass on, while the row index is only a screen position.
        ListViewMain.Items.Clear()
        For i = 0 To utypCustomize.Id.Count - 1
            ListViewMain.Items.Add(CStr(utypCustomize.Name(i)))
            ListViewMain.Items(i).Tag = utypCustomize.Id(i)
            ' No currency Id is passed here, unlike the account list.
            ListViewMain.Items(i).SubItems.Add(gstrFncFormatCurrencyZero(CDec(utypCustomize.HighAmount(i))))
            ListViewMain.Items(i).SubItems.Add(gstrFncFormatCurrencyZero(CDec(utypCustomize.BottomAmount(i))))
            ListViewMain.Items(i).SubItems.Add(gstrFncFormatCurrencyZero(CDec(utypCustomize.Amount(i))))
            ListViewMain.Items(i).SubItems.Add(CStr(utypCustomize.Comment(i)))
        Next i
    End Sub

    ''' <summary>
    ''' Selects the row at Index, or the last row when Index is past the end.
    ''' </summary>
    Private Sub mSubListViewMainSelect(ByVal Index As Integer)
        ' An empty list, such as a sub-item with no goods, leaves nothing selected.
        If ListViewMain.Items.Count = 0 Then
            Exit Sub
        End If
        ' For example, after deleting row 4 of 5, the refreshed list has 4 rows, so Index 4 is
        ' clamped to 3. Negative values are not clamped, but every caller passes 0 or more
        ' whenever rows exist.
        If Index > ListViewMain.Items.Count - 1 Then
            Index = ListViewMain.Items.Count - 1
        End If
        ListViewMain.Items(Index).Selected = True
        ListViewMain.Items(Index).Focused = True
        ListViewMain.Items(Index).EnsureVisible()
    End Sub

    Private Sub ButtonInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInsert.Click
        Dim ufrmDetail As New FormMstGoodsDetails

        ' 内訳を選択していないならば処理を行わない
        If ComboBoxItem2.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' GoodsId 0 tells the detail form to register new goods under the shown category and
        ' sub-item.
        gtypCommonFormMstGoodsDetails.GoodsId = 0
        ' The detail form reads these globals, so they must be set before ShowDialog.
        gtypCommonFormMstGoodsDetails.Item1Id = CInt(malItem1Id(ComboBoxItem1.SelectedIndex))
        gtypCommonFormMstGoodsDetails.Item2Id = CInt(malItem2Id(ComboBoxItem2.SelectedIndex))
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        ' The list is only refreshed when the detail form reports Status 0. Otherwise it stays as
        ' it was.
        If gtypCommonFormMstGoodsDetails.Status = 0 Then
            ' 再描画（新しい品名はこの内訳の最後に並ぶ）
            mSubListViewMainRefresh()
            mSubListViewMainSelect(ListViewMain.Items.Count - 1)
        End If
    End Sub

    Private Sub ButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Click, ListViewMain.DoubleClick
        Dim ufrmDetail As New FormMstGoodsDetails

        ' 品名を選択していないならば処理を行わない
        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' The detail form loads the goods named by this Id.
        gtypCommonFormMstGoodsDetails.GoodsId = CInt(ListViewMain.SelectedItems(0).Tag)
        gtypCommonFormMstGoodsDetails.Item1Id = CInt(malItem1Id(ComboBoxItem1.SelectedIndex))
        gtypCommonFormMstGoodsDetails.Item2Id = CInt(malItem2Id(ComboBoxItem2.SelectedIndex))
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        If gtypCommonFormMstGoodsDetails.Status = 0 Then
            ' 再描画
            mSubListViewMainRefresh()
            mSubListViewMainSelect(mintSelectListViewMain_Index)
        End If
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim utypCommon As New TypeC_Common

        ' 品名を選択していないならば処理を行わない
        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' 削除するか尋ねる
        If gobjFncMessage("Q101", "", "", "") = Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If

        ' The index is taken before the refresh, which rebuilds the rows and drops the selection.
        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' Statuses 1 and 2 leave the goods in place and skip the refresh. Any other non-zero
        ' status closes the dialog with Status 1, which rolls back the whole session.
        utypCommon = Control_FormMstGoods_Delete(CInt(ListViewMain.SelectedItems(0).Tag))
        ' 結果確認
        Select Case utypCommon.Status
            Case 0

            Case 1
                ' 収入・支出に使われている
                gobjFncMessage("W108", "", "", "")
                Exit Sub
            Case 2
                ' 自動記入[収入・支出]に使われている
                gobjFncMessage("W122", "", "", "")
                Exit Sub
            Case Else
                gobjFncMessage("E902", "Control_FormMstGoods_Delete", "", "")
                gtypCommonFormMstGoods.Status = 1
                Me.Close()
                Exit Sub
        End Select

        ' 削除した位置（最後なら一つ前）を指す
        mSubListViewMainRefresh()
        ' For example, deleting row 2 of 3 leaves 2 rows, so the selection clamps to row 1, the
        ' new last row.
        mSubListViewMainSelect(mintSelectListViewMain_Index)
    End Sub

    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        mSubListViewMainSort(-1)
    End Sub

    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        mSubListViewMainSort(1)
    End Sub

    ''' <summary>
    ''' Swaps the selected goods with its neighbour Offset rows away (-1 up, 1 down); the first
    ''' row can't go up nor the last down.
    ''' </summary>
    Private Sub mSubListViewMainSort(ByVal Offset As Integer)
        Dim utypCommon As New TypeC_Common
        Dim utypCustomize As New TypeC_FormMstGoods_Sort

        If ListViewMain.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        mintSelectListViewMain_Index = ListViewMain.SelectedIndices(0)
        ' For example, Up on row 0 gives -1, and Down on row 3 of 4 gives 4, which is past index
        ' 3. Both return without a call.
        If mintSelectListViewMain_Index + Offset < 0 _
        Or mintSelectListViewMain_Index + Offset > ListViewMain.Items.Count - 1 Then
            Exit Sub
        End If

        ' The two neighbouring goods Ids are passed. After the swap and refresh, the moved goods
        ' sit at the old index plus Offset.
        utypCustomize.FromId = CInt(ListViewMain.Items(mintSelectListViewMain_Index).Tag)
        utypCustomize.ToId = CInt(ListViewMain.Items(mintSelectListViewMain_Index + Offset).Tag)
        utypCommon = Control_FormMstGoods_Sort(utypCustomize)
        If utypCommon.Status = 0 Then
        Else
            ' A failed swap closes with Status 1, so FormClosed rolls back.
            gobjFncMessage("E902", "Control_FormMstGoods_Sort", "", "")
            gtypCommonFormMstGoods.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' 移動した品名を指す
        mSubListViewMainRefresh()
        ' For example, moving row 2 up selects row 1, where the moved goods now appear.
        mSubListViewMainSelect(mintSelectListViewMain_Index + Offset)
    End Sub

    ''' <summary>
    ''' Unlike the account list, OK here does not require any rows to exist.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Status 0 is what makes FormClosed commit.
        gtypCommonFormMstGoods.Status = 0
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Status 1 makes FormClosed roll back everything done since Load.
        gtypCommonFormMstGoods.Status = 1
        Me.Close()
    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' A failure to open the help page is ignored, so the dialog stays usable.
        Try
            Dim p As New Process
            p = Process.Start(gC_HelpMstGoods)
        Catch ex As Exception
        End Try
    End Sub
End Class
