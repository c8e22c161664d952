Imports System.Drawing.Drawing2D
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the search hit chosen in gtypCommonFormSearch by moving to its date, reloading the
    ''' lists and selecting its row on the matching tab.
    ''' </summary>
    Public Sub gSearchSelect()
        LinkLabelDate.Text = gstrFncFormatDate8(gtypCommonFormSearch.SelectDate)
        ' The grids are refilled for the new date before searching, so the loops see that date's
        ' rows.
        mSubMainStartDataSet()
        If gtypCommonFormSearch.SelectMoveData Then
            For i As Integer = 0 To DataGridViewInputMove.RowCount - 1
                ' Transfer rows keep the id in column 6, and entry rows keep it in column 0.
                If DataGridViewInputMove.Rows(i).Cells(6).Value = gtypCommonFormSearch.SelectId Then
                    '찾은 경우
                    TabControlInput.SelectedIndex = 1
                    DataGridViewInputMove.ClearSelection()
                    DataGridViewInputMove.Rows(i).Selected = True
                    ' Setting CurrentCell also scrolls the row into view.
                    DataGridViewInputMove.CurrentCell = DataGridViewInputMove(0, i)
                    Exit Sub
                End If
            Next
        Else
            For i As Integer = 0 To DataGridViewInput.RowCount - 1
                If DataGridViewInput.Rows(i).Cells(0).Value = gtypCommonFormSearch.SelectId Then
                    '찾은 경우
                    TabControlInput.SelectedIndex = 0
                    DataGridViewInput.ClearSelection()
                    DataGridViewInput.Rows(i).Selected = True
                    DataGridViewInput.CurrentCell = DataGridViewInput(1, i)
                    Exit Sub
                End If
            Next
        End If
        '찾지 못한 경우
        If ComboBoxAccount.SelectedIndex = 0 Then
            gobjFncMessage("I111", "", "", "")
        ElseIf gobjFncMessage("Q109", "", "", "") = Windows.Forms.DialogResult.Yes Then
            ' Index 0 covers all accounts, so if the row is still missing, the recursive call ends
            ' at the message above.
            ComboBoxAccount.SelectedIndex = 0
            gSearchSelect()
        End If
    End Sub

    Private Sub LinkLabelDate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDate.LinkClicked
    End Sub

    Private Sub ToolStripButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSearch.Click
        ToolStripMenuItemSearch_Click(sender, e)
    End Sub

    Private Sub LinkLabelPreviousDate1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPreviousDate1.LinkClicked
    End Sub
End Class
