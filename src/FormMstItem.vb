''' <summary>
''' Maintains a two-level master list in a dialog: the left list shows income and expense categories
''' under two header rows, and the right list shows the entries of the category selected on the
''' left. Each add, update and delete passes its parameters through shared global structures to a
''' detail dialog or a Control_ function, then reloads the affected list and restores a saved
''' selection position. Moving a row up or down sends the Ids of the two neighbouring rows to a sort
''' function and then adjusts the bound table directly instead of reloading. The form's result lives
''' in gtypCommonFormMstItem.Status: Load sets it to 1, only a validated OK sets 0, and FormClosed
''' reads it to choose between the OK and Cancel control calls.
''' </summary>
Public Class FormMstItem


    ' ポイント
    '   SortNoでなくIdを更新する
    '       （SortNoを更新した場合のロジックはテストしていない　保留）

    ' ListBoxのカレントのインデックス
    Dim mintSyunyuListIndex As Integer
    ''' <summary>
    ''' Positions of the two header rows in ListBoxItem1, set on each reload; the income header sits
    ''' at row 0 and the expense header follows the last income row, so handlers compare
    ''' SelectedIndex with these to tell headers and the two groups apart.
    ''' </summary>
    Dim mintSisyutuListIndex As Integer

    ' カレントのインデックス
    Dim mintSelectListBoxItem1_Index As Integer
    ''' <summary>
    ''' Selection positions saved before a dialog or delete and reapplied afterwards, because the
    ''' reload replaces the list's DataSource with a new table.
    ''' </summary>
    Dim mintSelectListBoxItem2_Index As Integer

    ''' <summary>
    ''' Runs on every close route, including Me.Close in error paths; a Status of 0 commits through
    ''' Control_FormMstItem_OK, and any other value calls Control_FormMstItem_Cancel.
    ''' </summary>
    Private Sub FormMstItem_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim utypCommon As TypeC_Common
        Dim utypCustomize As TypeC_FormMstItem_OK

        utypCustomize = New TypeC_FormMstItem_OK
        utypCommon = New TypeC_Common

        If gtypCommonFormMstItem.Status = 0 Then

            utypCustomize = Control_FormMstItem_OK()
            ' Status 9 from the OK call is reported as E902 and the form's Status is set back to
            ' 1, while DefaultItem1 is still copied from the result on the next line.
            If utypCustomize.Status = 9 Then
                gobjFncMessage("E902", "Control_FormMstItem_OK", "", "")
                gtypCommonFormMstItem.Status = 1
            End If
            gtypCommonSetting.DefaultItem1 = utypCustomize.DefaultItem1
        Else
            utypCommon = Control_FormMstItem_Cancel()
        End If
    End Sub

    Private Sub FormMstItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim utypCommon As TypeC_Common

        utypCommon = New TypeC_Common

        ' Status is set to 1 first so that closing by the title bar, Cancel or an error path takes
        ' the Cancel branch in FormClosed; only ButtonOk_Click sets 0.
        gtypCommonFormMstItem.Status = 1
        utypCommon = Control_FormMstItem_Load()

        ' On a load failure the form disposes itself and returns before any list is filled.
        If utypCommon.Status = 9 Then
            gobjFncMessage("E903", "Control_FormMstItem_Load", "", "")
            gtypCommonFormMstItem.Status = 1
            Me.Dispose()
            Exit Sub
        End If

        ' 費目を表示
        mSubListBoxItem1Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds ListBoxItem1 from Control_FormMstItem_ListBoxItem1Refresh as one table: income
    ''' header, income entries, expense header, then expense entries. SyunyuId with SyunyuItemName
    ''' and SisyutuId with SisyutuItemName are read as parallel lists by the same index.
    ''' </summary>
    Private Sub mSubListBoxItem1Refresh()

        Dim utypCustomize As TypeC_FormMstItem_ListBoxItem1Refresh
        utypCustomize = New TypeC_FormMstItem_ListBoxItem1Refresh

        Dim dtblItemList As New DataTable("ListBoxItem1")

        utypCustomize = Control_FormMstItem_ListBoxItem1Refresh()
        ' Any Status other than 0 reports E903 and closes the form, leaving the previous binding
        ' of the list untouched.
        Select Case utypCustomize.Status
            Case 0

            Case Else
                gobjFncMessage("E903", _
                                "Control_FormMstItem_ListBoxItem1Refresh", "", "")
                gtypCommonFormMstItem.Status = 1
                Me.Close()
                Exit Sub
        End Select

        dtblItemList.Columns.Add("Id")
        dtblItemList.Columns.Add("Name")

        Dim intListBoxItem_Index As Integer
        mintSyunyuListIndex = 0
        ' The income header gets Id 0 and sits at row 0; entries are indented with two full-width
        ' spaces so the headers stand out.
        dtblItemList.Rows.Add(mintSyunyuListIndex, "収入")
        For intListBoxItem_Index = 0 To utypCustomize.SyunyuId.Count - 1
            dtblItemList.Rows.Add(utypCustomize.SyunyuId(intListBoxItem_Index), _
                                    "　　" & utypCustomize.SyunyuItemName(intListBoxItem_Index))
        Next intListBoxItem_Index

        ' The expense header's position is the row count after the income entries, and that
        ' position is also used as its Id. Example: three income entries fill rows 1 to 3, so
        ' mintSisyutuListIndex becomes 4 and the header row is (4, 支出).
        mintSisyutuListIndex = dtblItemList.Rows.Count
        dtblItemList.Rows.Add(mintSisyutuListIndex, "支出")
        For intListBoxItem_Index = 0 To utypCustomize.SisyutuId.Count - 1
            dtblItemList.Rows.Add(utypCustomize.SisyutuId(intListBoxItem_Index), _
                                    "　　" & utypCustomize.SisyutuItemName(intListBoxItem_Index))
        Next intListBoxItem_Index

        ' The table is bound before ValueMember and DisplayMember are set; other handlers read
        ' SelectedValue as the Id column.
        ListBoxItem1.DataSource = dtblItemList
        ListBoxItem1.ValueMember = "Id"
        ListBoxItem1.DisplayMember = "Name"
    End Sub

    ''' <summary>
    ''' Rebuilds ListBoxItem2 with the entries of the category selected in ListBoxItem1, whose
    ''' SelectedValue is passed as the Id; it is reached from ListBoxItem1_SelectedIndexChanged for
    ''' non-header rows and after successful entry edits.
    ''' </summary>
    Private Sub mSubListBoxItem2Refresh()

        Dim utypCustomize As TypeC_FormMstItem_ListBoxItem2Refresh
        utypCustomize = New TypeC_FormMstItem_ListBoxItem2Refresh

        Dim dtblItemList As New DataTable("ListBoxItem2")

        utypCustomize = Control_FormMstItem_ListBoxItem2Refresh(CType(ListBoxItem1.SelectedValue, Integer))
        Select Case utypCustomize.Status
            Case 0

            Case Else
                gobjFncMessage("E903", _
                                "Control_FormMstItem_ListBoxItem2Refresh", "", "")
                gtypCommonFormMstItem.Status = 1
                Me.Close()
                Exit Sub
        End Select

        dtblItemList.Columns.Add("Id")
        dtblItemList.Columns.Add("Name")

        Dim intListBoxItem_Index As Integer
        ' Item3Id and ItemName are parallel lists; each row stores the entry Id as the value and
        ' the name as the displayed text, without indentation.
        For intListBoxItem_Index = 0 To utypCustomize.Item3Id.Count - 1
            dtblItemList.Rows.Add(utypCustomize.Item3Id(intListBoxItem_Index), utypCustomize.ItemName(intListBoxItem_Index))
        Next intListBoxItem_Index

        ListBoxItem2.DataSource = dtblItemList
        ListBoxItem2.ValueMember = "Id"
        ListBoxItem2.DisplayMember = "Name"
    End Sub

    ''' <summary>
    ''' Opens FormMstItem1Details for a new category; the dialog takes its input from
    ''' gtypCommonFormMstItem1Details, so Id and BalanceKbn must be set before ShowDialog.
    ''' </summary>
    Private Sub ButtonItem1Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1Insert.Click

        Dim ufrmDetail As New FormMstItem1Details
        mintSelectListBoxItem1_Index = ListBoxItem1.SelectedIndex

        ' Id is set to 0 here, whereas the update handler passes the selected row's Id.
        gtypCommonFormMstItem1Details.Id = 0

        ' Rows above the expense header give BalanceKbn 10, the header itself and rows below give
        ' 50. Example: with the expense header at 4, row 2 gives 10 and row 5 gives 50; with no
        ' selection, -1 is below 4 and gives 10.
        If ListBoxItem1.SelectedIndex < mintSisyutuListIndex Then
            gtypCommonFormMstItem1Details.BalanceKbn = 10
        Else
            gtypCommonFormMstItem1Details.BalanceKbn = 50
        End If

        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        ' Only a dialog Status of 0 triggers the reload, after which the position saved before the
        ' dialog is reselected.
        If gtypCommonFormMstItem1Details.Status = 0 Then
            ' 再描画
            mSubListBoxItem1Refresh()
            ' 追加した費目の位置を選択する
            ListBoxItem1.SelectedIndex = mintSelectListBoxItem1_Index
        End If
    End Sub

    ''' <summary>
    ''' Shared by the Update button and double-clicking ListBoxItem1; an empty selection and both
    ''' header rows are ignored, and the selected row's Id reaches FormMstItem1Details through the
    ''' global structure.
    ''' </summary>
    Private Sub ButtonItem1Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1Update.Click, ListBoxItem1.DoubleClick
        Dim ufrmDetail As New FormMstItem1Details
        ' 費目を選択していないならば処理を行わない
        If ListBoxItem1.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' 収入か支出が選択されていた場合
        If ListBoxItem1.SelectedIndex = mintSyunyuListIndex Then
            Exit Sub
        ElseIf ListBoxItem1.SelectedIndex = mintSisyutuListIndex Then
            Exit Sub
        End If

        mintSelectListBoxItem1_Index = ListBoxItem1.SelectedIndex
        gtypCommonFormMstItem1Details.Id = CType(ListBoxItem1.SelectedValue, Integer)
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        If gtypCommonFormMstItem1Details.Status = 0 Then
            ' 再描画
            mSubListBoxItem1Refresh()
            ' 変更した費目の位置を選択する
            ListBoxItem1.SelectedIndex = mintSelectListBoxItem1_Index
        End If
    End Sub

    Private Sub ButtonItem1Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1Delete.Click
        Dim utypCommon As New TypeC_Common
        Dim intArrayIdHasMissmatchItem1 As Integer

        ' 費目を選択していないならば処理を行わない
        If ListBoxItem1.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' 収入か支出が選択されていた場合
        If ListBoxItem1.SelectedIndex = mintSyunyuListIndex Then
            Exit Sub
        ElseIf ListBoxItem1.SelectedIndex = mintSisyutuListIndex Then
            Exit Sub
        End If

        ' 削除するか尋ねる
        If gobjFncMessage("Q101", "", "", "") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        mintSelectListBoxItem1_Index = ListBoxItem1.SelectedIndex
        utypCommon = Control_FormMstItem_Item1Delete(CType(ListBoxItem1.SelectedValue, Integer))
        ' 結果確認
        Select Case utypCommon.Status
            Case 0

            Case 1
                ' 直前にチェックしたので起こりえない？
                gobjFncMessage("W109", "", "", "")
                Exit Sub
            Case 2
                gobjFncMessage("W124", "", "", "")
                Exit Sub
            Case 9
                ' 存在チェック後処理にエラー
                gobjFncMessage("E902", _
                                "Control_FormMstItem_Item1Delete", "", "")
                gtypCommonFormMstItem.Status = 1
                Me.Close()
                Exit Sub
        End Select

        mSubListBoxItem1Refresh()

        ' 削除したアイテムの前のアイテムを指す
        If ListBoxItem1.Items.Count - 1 < mintSelectListBoxItem1_Index Then
            If ListBoxItem1.Items.Count > 0 Then
                ' 一番後ろのアイテムを指す
                ListBoxItem1.SelectedIndex = mintSelectListBoxItem1_Index - 1
            End If
        Else
            ' 削除した元の位置のアイテムを指す
            ListBoxItem1.SelectedIndex = mintSelectListBoxItem1_Index
        End If

    End Sub

    ''' <summary>
    ''' Keeps ListBoxItem2 in step with the category selection: a header row empties it, any other
    ''' row reloads it through mSubListBoxItem2Refresh.
    ''' </summary>
    Private Sub ListBoxItem1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxItem1.SelectedIndexChanged
        ' 費目未選択ならば何もしない
        If ListBoxItem1.SelectedIndex = -1 Then
            Exit Sub
        End If

        If ListBoxItem1.SelectedIndex = mintSyunyuListIndex Then
            ' DataSource is cleared first because the Items collection of a data-bound ListBox
            ' cannot be modified while DataSource is set.
            ListBoxItem2.DataSource = Nothing
            ListBoxItem2.Items.Clear()
        ElseIf ListBoxItem1.SelectedIndex = mintSisyutuListIndex Then
            ListBoxItem2.DataSource = Nothing
            ListBoxItem2.Items.Clear()
        Else
            mSubListBoxItem2Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Adds an entry under the selected category through FormMstItem2Details; a category row must
    ''' be selected, its Id becomes Item1Id, and Item3Id is passed as 0.
    ''' </summary>
    Private Sub ButtonItem2Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2Insert.Click

        Dim ufrmDetail As New FormMstItem2Details

        ' 費目を選択していないならば処理を行わない
        If ListBoxItem1.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' 収入か支出が選択されていた場合
        If ListBoxItem1.SelectedIndex = mintSyunyuListIndex Then
            Exit Sub
        ElseIf ListBoxItem1.SelectedIndex = mintSisyutuListIndex Then
            Exit Sub
        End If

        mintSelectListBoxItem2_Index = ListBoxItem2.SelectedIndex

        ' 収入費目を選択しているか支出費目を選択しているか
        ' 収支区分を設定する
        If ListBoxItem1.SelectedIndex > mintSisyutuListIndex Then
            gtypCommonFormMstItem2Details.BalanceKbn = 50
        Else
            gtypCommonFormMstItem2Details.BalanceKbn = 10
        End If

        gtypCommonFormMstItem2Details.Item1Id = CType(ListBoxItem1.SelectedValue, Integer)
        gtypCommonFormMstItem2Details.Item3Id = 0
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        If gtypCommonFormMstItem2Details.Status = 0 Then
            ' 再描画
            mSubListBoxItem2Refresh()
            ' 追加した費目の位置を選択する
            ListBoxItem2.SelectedIndex = mintSelectListBoxItem2_Index
        End If
    End Sub

    ''' <summary>
    ''' Shared by the Update button and double-clicking ListBoxItem2. The selected entry is first
    ''' passed to Control_FormMstItem_Item2Check, and any non-zero Status shows W129 and stops
    ''' before the dialog opens.
    ''' </summary>
    Private Sub ButtonItem2Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2Update.Click, ListBoxItem2.DoubleClick
        Dim ufrmDetail As New FormMstItem2Details
        Dim utypCommon As New TypeC_Common

        ' 品目を選択していないならば処理を行わない
        If ListBoxItem2.SelectedIndex = -1 Then
            Exit Sub
        End If

        utypCommon = Control_FormMstItem_Item2Check(CType(ListBoxItem2.SelectedValue, Integer))
        If utypCommon.Status = 0 Then

        Else
            gobjFncMessage("W129", "", "", "")
            Exit Sub
        End If

        mintSelectListBoxItem2_Index = ListBoxItem2.SelectedIndex

        ' 収入費目を選択しているか支出費目を選択しているか
        ' 収支区分を設定する
        If ListBoxItem1.SelectedIndex > mintSisyutuListIndex Then
            gtypCommonFormMstItem2Details.BalanceKbn = 50
        Else
            gtypCommonFormMstItem2Details.BalanceKbn = 10
        End If

        gtypCommonFormMstItem2Details.Item1Id = CType(ListBoxItem1.SelectedValue, Integer)
        gtypCommonFormMstItem2Details.Item3Id = CType(ListBoxItem2.SelectedValue, Integer)
        ufrmDetail.ShowDialog()
        ufrmDetail.Dispose()
        ufrmDetail = Nothing

        ' After a successful edit the saved position is reselected only if it still exists in the
        ' reloaded list; otherwise the selection stays as the reload left it.
        If gtypCommonFormMstItem2Details.Status = 0 Then
            ' 再描画
            mSubListBoxItem2Refresh()
            ' 変更した費目の位置を選択する
            If ListBoxItem2.Items.Count - 1 < mintSelectListBoxItem2_Index Then

            Else
                ListBoxItem2.SelectedIndex = mintSelectListBoxItem2_Index
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected entry in three steps: Control_FormMstItem_Item2Check must return 0
    ''' (else W130), the user must confirm Q101, then Control_FormMstItem_Item2Delete runs, its
    ''' Status handled like the category delete with W110 and W125 as the warnings.
    ''' </summary>
    Private Sub ButtonItem2Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2Delete.Click
        Dim utypCommonCheckUsed As New TypeC_Common
        Dim utypCommonDelete As New TypeC_Common
        Dim intArrayIdHasMissmatchItem2 As Integer

        ' 品目を選択していないならば処理を行わない
        If ListBoxItem2.SelectedIndex = -1 Then
            Exit Sub
        End If

        utypCommonCheckUsed = Control_FormMstItem_Item2Check(CType(ListBoxItem2.SelectedValue, Integer))
        If utypCommonCheckUsed.Status = 0 Then

        Else
            gobjFncMessage("W130", "", "", "")
            Exit Sub
        End If

        ' 削除するか尋ねる
        If gobjFncMessage("Q101", "", "", "") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        mintSelectListBoxItem2_Index = ListBoxItem2.SelectedIndex
        utypCommonDelete = Control_FormMstItem_Item2Delete(CType(ListBoxItem2.SelectedValue, Integer))
        ' 結果確認
        Select Case utypCommonDelete.Status
            Case 0

            Case 1
                ' 直前にチェックしたので起こりえない？
                gobjFncMessage("W110", "", "", "")
                Exit Sub
            Case 2
                gobjFncMessage("W125", "", "", "")
                Exit Sub
            Case 9
                ' 存在チェック後処理にエラー
                gobjFncMessage("E902", _
                                "Control_FormMstItem_Item2Delete", "", "")
                gtypCommonFormMstItem.Status = 1
                Me.Close()
                Exit Sub
        End Select

        mSubListBoxItem2Refresh()

        ' 削除したアイテムの前のアイテムを指す
        If ListBoxItem2.Items.Count - 1 < mintSelectListBoxItem2_Index Then
            If ListBoxItem2.Items.Count > 0 Then
                ' 一番後ろのアイテムを指す
                ListBoxItem2.SelectedIndex = mintSelectListBoxItem2_Index - 1
            End If
        Else
            ' 削除した元の位置のアイテムを指す
            ListBoxItem2.SelectedIndex = mintSelectListBoxItem2_Index
        End If
    End Sub

    ''' <summary>
    ''' Refuses to close with OK unless both groups hold at least one entry, then sets Status 0 so
    ''' FormClosed takes the OK branch.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        ' 収入の費目が一つも登録されていないとき
        If mintSisyutuListIndex - mintSyunyuListIndex = 1 Then
            gobjFncMessage("W115", "収入の費目", "", "")
            Exit Sub
        End If

        ' 支出の費目が一つも登録されていないとき
        If mintSisyutuListIndex = ListBoxItem1.Items.Count - 1 Then
            gobjFncMessage("W115", "支出の費目", "", "")
            Exit Sub
        End If

        gtypCommonFormMstItem.Status = 0
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Status 1 sends FormClosed down the Cancel branch.
        gtypCommonFormMstItem.Status = 1
        Me.Close()
    End Sub

    Private Sub ButtonItem2Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ButtonItem2Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Moves a category one place up within its group. The row's Id and the Id of the row above go
    ''' to Control_FormMstItem1_Sort as FromId and ToId; only when it returns 0 is the bound table
    ''' handed to gSubChengeTataTable with both positions and the selection moved up, with no call
    ''' to mSubListBoxItem1Refresh.
    ''' </summary>
    Private Sub ButtonItem1Up_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1Up.Click
        Dim udtblItem As DataTable
        Dim intListBoxItem1Index As Integer
        Dim utypCommon As New TypeC_Common
        Dim utypCustomize As New TypeC_FormMstItem1_Sort

        intListBoxItem1Index = ListBoxItem1.SelectedIndex

        If intListBoxItem1Index = -1 Then
            Exit Sub
        End If

        ' 収入か支出が選択されていた場合
        If intListBoxItem1Index = mintSyunyuListIndex Then
            Exit Sub
        ElseIf intListBoxItem1Index = mintSisyutuListIndex Then
            Exit Sub
        End If

        ' 最上位までとどいたら処理を行わない
        If intListBoxItem1Index = mintSyunyuListIndex + 1 Then
            Exit Sub
        ElseIf intListBoxItem1Index = mintSisyutuListIndex + 1 Then
            Exit Sub
        End If

        udtblItem = CType(ListBoxItem1.DataSource, DataTable)
        utypCustomize.FromId = CInt(udtblItem.Rows(intListBoxItem1Index).Item("Id"))
        utypCustomize.ToId = CInt(udtblItem.Rows(intListBoxItem1Index - 1).Item("Id"))
        utypCommon = Control_FormMstItem1_Sort(utypCustomize)
        If utypCommon.Status = 0 Then
            ' すべてOKならば再描画

        Else
            gobjFncMessage("E902", "Control_FormMstItem1_Sort", "", "")
            gtypCommonFormMstItem.Status = 1
            Me.Close()
            Exit Sub
        End If

        gSubChengeTataTable(udtblItem, intListBoxItem1Index, intListBoxItem1Index - 1)
        ListBoxItem1.SelectedIndex = intListBoxItem1Index - 1

    End Sub

    ''' <summary>
    ''' Mirror of the up move: the row below supplies ToId, and the row just before the expense
    ''' header and the last row of the list are refused as the bottoms of their groups, so a move
    ''' never crosses a header.
    ''' </summary>
    Private Sub ButtonItem1Down_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1Down.Click
        Dim udtblItem As DataTable
        Dim intListBoxItem1Index As Integer
        Dim utypCommon As New TypeC_Common
        Dim utypCustomize As New TypeC_FormMstItem1_Sort

        intListBoxItem1Index = ListBoxItem1.SelectedIndex

        If intListBoxItem1Index = -1 Then
            Exit Sub
        End If

        ' 収入か支出が選択されていた場合
        If intListBoxItem1Index = mintSyunyuListIndex Then
            Exit Sub
        ElseIf intListBoxItem1Index = mintSisyutuListIndex Then
            Exit Sub
        End If

        ' 最下位までとどいたら処理を行わない
        If intListBoxItem1Index = mintSyunyuListIndex - 1 Then
            Exit Sub
        ElseIf intListBoxItem1Index = mintSisyutuListIndex - 1 Then
            Exit Sub
        ElseIf intListBoxItem1Index = ListBoxItem1.Items.Count - 1 Then
            Exit Sub
        End If

        udtblItem = CType(ListBoxItem1.DataSource, DataTable)
        utypCustomize.FromId = CInt(udtblItem.Rows(intListBoxItem1Index).Item("Id"))
        utypCustomize.ToId = CInt(udtblItem.Rows(intListBoxItem1Index + 1).Item("Id"))
        utypCommon = Control_FormMstItem1_Sort(utypCustomize)
        If utypCommon.Status = 0 Then
            ' すべてOKならば再描画

        Else
            gobjFncMessage("E902", "Control_FormMstItem1_Sort", "", "")
            gtypCommonFormMstItem.Status = 1
            Me.Close()
            Exit Sub
        End If

        gSubChengeTataTable(udtblItem, intListBoxItem1Index, intListBoxItem1Index + 1)
        ListBoxItem1.SelectedIndex = intListBoxItem1Index + 1
    End Sub

    ''' <summary>
    ''' Same Id swap as for categories, within the single group of ListBoxItem2: row 0 cannot go up
    ''' and the row above supplies ToId.
    ''' </summary>
    Private Sub ButtonItem2Up_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2Up.Click
        Dim udtblItem As DataTable
        Dim intListBoxItem2Index As Integer
        Dim utypCommon As New TypeC_Common
        Dim utypCustomize As New TypeC_FormMstItem2_Sort

        intListBoxItem2Index = ListBoxItem2.SelectedIndex

        ' 項目未選択の場合
        If intListBoxItem2Index = -1 Then
            Exit Sub
        End If

        ' もっとも上が選択されていた場合
        If intListBoxItem2Index = 0 Then
            Exit Sub
        End If

        udtblItem = CType(ListBoxItem2.DataSource, DataTable)
        utypCustomize.FromId = CInt(udtblItem.Rows(intListBoxItem2Index).Item("Id"))
        utypCustomize.ToId = CInt(udtblItem.Rows(intListBoxItem2Index - 1).Item("Id"))
        utypCommon = Control_FormMstItem2_Sort(utypCustomize)
        If utypCommon.Status = 0 Then
            ' すべてOKならば再描画

        Else
            gobjFncMessage("E902", "Control_FormMstItem2_Sort", "", "")
            gtypCommonFormMstItem.Status = 1
            Me.Close()
            Exit Sub
        End If

        gSubChengeTataTable(udtblItem, intListBoxItem2Index, intListBoxItem2Index - 1)
        ListBoxItem2.SelectedIndex = intListBoxItem2Index - 1
    End Sub

    ''' <summary>
    ''' The last row cannot go down and the row below supplies ToId; a failed sort reports E902 and
    ''' closes the form before the table or selection change.
    ''' </summary>
    Private Sub ButtonItem2Down_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2Down.Click
        Dim udtblItem As DataTable
        Dim intListBoxItem2Index As Integer
        Dim utypCommon As New TypeC_Common
        Dim utypCustomize As New TypeC_FormMstItem2_Sort

        intListBoxItem2Index = ListBoxItem2.SelectedIndex

        ' 項目未選択の場合
        If intListBoxItem2Index = -1 Then
            Exit Sub
        End If

        ' もっとも下が選択されていた場合
        If intListBoxItem2Index = ListBoxItem2.Items.Count - 1 Then
            Exit Sub
        End If

        udtblItem = CType(ListBoxItem2.DataSource, DataTable)
        utypCustomize.FromId = CInt(udtblItem.Rows(intListBoxItem2Index).Item("Id"))
        utypCustomize.ToId = CInt(udtblItem.Rows(intListBoxItem2Index + 1).Item("Id"))
        utypCommon = Control_FormMstItem2_Sort(utypCustomize)
        If utypCommon.Status = 0 Then
            ' すべてOKならば再描画

        Else
            gobjFncMessage("E902", "Control_FormMstItem2_Sort", "", "")
            gtypCommonFormMstItem.Status = 1
            Me.Close()
            Exit Sub
        End If

        gSubChengeTataTable(udtblItem, intListBoxItem2Index, intListBoxItem2Index + 1)
        ListBoxItem2.SelectedIndex = intListBoxItem2Index + 1
    End Sub

    Private Sub ListBoxItem2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxItem2.DoubleClick

    End Sub

    Private Sub ListBoxItem2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxItem2.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Opens the online help page through Process.Start; any exception it raises is caught and
    ''' ignored, so the form stays open either way.
    ''' </summary>
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        Try
            Dim p As New Process
            p = Process.Start("http://www.help-site.example/software/lifeplus_onlinehelp_04.htm#C02")
        Catch ex As Exception
        End Try
    End Sub
End Class
