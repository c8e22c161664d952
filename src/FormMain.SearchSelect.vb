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
        ' SelectMoveData alone decides which grid and tab are searched. The other grid is never
        ' checked, so an id that only exists there is reported as not found.
        If gtypCommonFormSearch.SelectMoveData Then
            ' The first matching row wins, and Exit Sub returns at once, so the not-found handling
            ' below runs only when no row in the chosen grid matched.
            For i As Integer = 0 To DataGridViewInputMove.RowCount - 1
                ' Transfer rows keep the id in column 6, and entry rows keep it in column 0.
                If DataGridViewInputMove.Rows(i).Cells(6).Value = gtypCommonFormSearch.SelectId Then
                    '찾은 경우
                    TabControlInput.SelectedIndex = 1
                    ' Clearing first leaves the found row as the only selected row, even if other
                    ' rows were selected before.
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
            ' With the filter already on all accounts there is nothing to widen, so only message
            ' I111 is shown and no retry happens.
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

    ''' <summary>
    ''' The toolbar button reuses the menu item's handler with its own sender and arguments, so both
    ''' start the same search.
    ''' </summary>
    Private Sub ToolStripButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSearch.Click
        ToolStripMenuItemSearch_Click(sender, e)
    End Sub

    Private Sub LinkLabelPreviousDate1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPreviousDate1.LinkClicked
    End Sub

    ''' <summary>
    ''' 値（ValueMember）と表示（DisplayMember）をデータソースの表から引き当てるコンボボックスセル。
    ''' Mono の DataGridViewComboBoxCell は表示時にも確定時にもこの引き当てをせず、編集を始めるときも
    ''' 編集用のコンボボックスでセルの値を選ばないため、ID の列に使う。
    ''' </summary>
    Private Class DataGridViewValueComboBoxCell
        Inherits DataGridViewComboBoxCell

        ''' <summary>
        ''' After the base setup, the editing combo is set to the row whose ValueMember matches the
        ''' stored cell value from GetValue, not the formatted text. When no row matches, the combo
        ''' keeps what the base chose.
        ''' </summary>
        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            ' 選ばないままだと先頭（または前に選んだ）項目が確定時に書き戻されるため、セルの値の行を選ぶ
            Dim objRow As DataRow = mobjFncFindRow(ValueMember, GetValue(rowIndex))
            If objRow IsNot Nothing Then
                CType(DataGridView.EditingControl, ComboBox).SelectedValue = objRow(ValueMember)
            End If
        End Sub

        ''' <summary>
        ''' The stored value becomes display text. If a row holds 3 in its ValueMember column and
        ''' "Cash" in its DisplayMember column, a cell value of 3 shows as "Cash". A value with no
        ''' matching row falls back to the base formatting.
        ''' </summary>
        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
            Dim objRow As DataRow = mobjFncFindRow(ValueMember, value)
            If objRow Is Nothing Then
                Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
            End If
            Return objRow(DisplayMember)
        End Function

        ''' <summary>
        ''' This reverses GetFormattedValue: the edited text is looked up in the DisplayMember
        ''' column, so "Cash" is stored back as 3. If two rows share a display text, the first one
        ''' in the table is used.
        ''' </summary>
        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Dim objRow As DataRow = mobjFncFindRow(DisplayMember, formattedValue)
            If objRow Is Nothing Then
                Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
            End If
            Return objRow(ValueMember)
        End Function

        ''' <summary>
        ''' Scans the DataSource table and returns the first row whose Member column matches Value.
        ''' It returns Nothing when there is no DataTable, no member name, or a Nothing or DBNull
        ''' value, and then each caller falls back to the base class.
        ''' </summary>
        Private Function mobjFncFindRow(ByVal Member As String, ByVal Value As Object) As DataRow
            Dim objTable As DataTable = TryCast(DataSource, DataTable)
            If objTable Is Nothing OrElse Member = "" OrElse Value Is Nothing OrElse IsDBNull(Value) Then
                Return Nothing
            End If
            For Each objRow As DataRow In objTable.Rows
                ' Both sides are compared as strings, so an Integer 3 in the table matches a cell
                ' value of 3 or "3".
                If CStr(objRow(Member)) = CStr(Value) Then
                    Return objRow
                End If
            Next
            Return Nothing
        End Function
    End Class
End Class
