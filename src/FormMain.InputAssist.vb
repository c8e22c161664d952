' Fills the combo-box cells of one DataGridViewInput row with choices that depend on a first-level
' item id. The column 3 cell is bound to a DataTable of Id/Name pairs, and the same pairs are kept
' in mobjInputAssistItem2. The column 4 cell gets a plain list of goods names. Both routines skip
' rows outside the grid, and an id of 0 or a nonzero Status from ModuleControl leaves a single
' blank choice.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "自定义函数"
    '二级品名辅助
    Private Sub mSubDataGridViewInput_AssistItem2Set(ByVal Item1Id As Integer, ByVal RowIndex As Integer)
        Dim objCell As DataGridViewComboBoxCell
        Dim objTable As New DataTable("AssistItem2")
        Dim objReturnData As New ModuleControl.TypeC_FormMain_AssistItem2
        ' Valid rows run from 0 to RowCount - 1; with 5 rows, an index of 5 or -1 returns without
        ' changing anything.
        If RowIndex < 0 Or (DataGridViewInput.RowCount - 1) < RowIndex Then Exit Sub

        objCell = DataGridViewInput.Item(3, RowIndex)

        objTable.Columns.Add("Id", GetType(String))
        objTable.Columns.Add("Name", GetType(String))
        ' Cleared first so the collection holds only the choices bound to the cell below.
        mobjInputAssistItem2.Clear()
        If Item1Id = 0 Then '无名称
            mobjInputAssistItem2.Add("0", "")
            objTable.Rows.Add(0, "")

            objCell.ValueMember = "Id"
            objCell.DisplayMember = "Name"
            objCell.DataSource = objTable
            Me.DataGridViewInput.Refresh()
            Exit Sub
        End If
        objReturnData = ModuleControl.Control_FormMain_AssistItem2(Item1Id)
        If objReturnData.Status = 0 Then
            ' Id and ItemName are read by the same index, so they are paired position by position.
            For lonLoop = 0 To objReturnData.Id.Count - 1
                mobjInputAssistItem2.Add(objReturnData.Id(lonLoop), objReturnData.ItemName(lonLoop))
                objTable.Rows.Add(objReturnData.Id(lonLoop), objReturnData.ItemName(lonLoop))
            Next
        Else
            mobjInputAssistItem2.Add("0", "")
            objTable.Rows.Add(0, "")
        End If

        objCell.ValueMember = "Id"
        objCell.DisplayMember = "Name"
        objCell.DataSource = objTable
    End Sub

    '批发品名辅助
    Private Sub mSubDataGridViewInput_AssistGoodsSet(ByVal Item1Id As Integer, ByVal Item2Id As Integer, ByVal RowIndex As Integer)
        Dim objCell As DataGridViewComboBoxCell
        Dim objReturnData As New ModuleControl.TypeC_FormMain_AssistGoods
        If RowIndex < 0 Or (DataGridViewInput.RowCount - 1) < RowIndex Then Exit Sub

        objCell = DataGridViewInput.Item(4, RowIndex)
        If Item1Id = 0 Then
            objCell.Items.Clear()
            objCell.Items.Add("")
        Else
            objCell.Items.Clear()
            objReturnData = ModuleControl.Control_FormMain_AssistGoods(Item1Id, Item2Id)
            If objReturnData.Status = 0 Then
                ' The blank entry goes first, ahead of the goods names; ids are not stored in this
                ' cell.
                objCell.Items.Add("")
                For lonLoop = 0 To objReturnData.Id.Count - 1
                    objCell.Items.Add(objReturnData.GoodsName(lonLoop))
                Next
            Else
                objCell.Items.Add("")
            End If
        End If

    End Sub
#End Region
End Class
