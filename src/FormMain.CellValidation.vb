' Validates, saves and formats the cells of two grids on the main form, one for entries and one
' for moves between accounts. DataGridViewInput checks each edited cell, and CellValueChanged
' checks the whole row before sending it to Control_FormMainInput. The returned before and after
' values drive mSubTableCalculate and, for linked rows, a reload of the grid. The flag
' mbooDataGridViewInput_CellValueChanged_Event is shared state: it is cleared around every write
' the code makes to the grid, so those writes do not save the row again. DataGridViewInputMove
' only colours, formats and checks its amount cells.
Option Explicit On

Imports NormeTor.ModuleControl
Imports NormeTor.ModulePublic

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub DataGridViewInput_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridViewInput.CellValidating

        ' The With block uses this cast; the row bounds check and the combo cell lookup use
        ' DataGridViewInput directly, so the handler is meant for that grid only.
        Dim objDataGridView As DataGridView = CType(sender, DataGridView)

        With objDataGridView
            '行エラー
            If e.RowIndex < 0 Or DataGridViewInput.RowCount - 1 < e.RowIndex Then
            Else
                ' Column 4 is looked up through the cell's own Items, while column 6 below uses
                ' the Items shared by the whole column, so goods choices can differ per row but
                ' shop choices cannot.
                If e.ColumnIndex = 4 AndAlso TypeOf .Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
                    Dim objDataGridViewComboBoxCell As DataGridViewComboBoxCell = CType(DataGridViewInput(4, e.RowIndex), DataGridViewComboBoxCell)
                    ' The typed text is trimmed and cut to 50 characters before the lookup, so "
                    ' Rice  " is matched as "Rice". The same normalised text is stored in
                    ' mstrGoodsItem.
                    If objDataGridViewComboBoxCell.Items.Contains(Microsoft.VisualBasic.Left(Trim(CStr(e.FormattedValue)), 50)) Then
                        ' False means the text already exists in the cell's list. True marks a
                        ' value the user typed that is not in the list yet.
                        mbooGoodsAddFlag = False
                    Else
                        mbooGoodsAddFlag = True
                    End If
                    Me.mstrGoodsItem = Microsoft.VisualBasic.Left(Trim(CStr(e.FormattedValue)), 50)
                End If

                ' Same test as for column 4, applied to the shop column. It sets mbooShopAddFlag
                ' and mstrShopItem.
                If e.ColumnIndex = 6 AndAlso TypeOf .Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
                    Dim objDataGridViewComboBoxColumn As DataGridViewComboBoxColumn = CType(.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
                    If objDataGridViewComboBoxColumn.Items.Contains(Microsoft.VisualBasic.Left(Trim(CStr(e.FormattedValue)), 50)) Then
                        mbooShopAddFlag = False
                    Else
                        mbooShopAddFlag = True
                    End If
                    Me.mstrShopItem = Microsoft.VisualBasic.Left(Trim(CStr(e.FormattedValue)), 50)
                End If

                ' Only column 5 is checked. The other cases are placeholders and accept any value.
                Select Case e.ColumnIndex
                    Case 1
                        '日付
                    Case 2
                        '科目（収支区分）
                    Case 4
                        '商品
                    Case 5
                        '金額
                        If gbooFncCurrencyCheck(e.FormattedValue) = True Then
                        Else
                            ' Setting e.Cancel keeps the focus in the cell until
                            ' gbooFncCurrencyCheck accepts the amount.
                            gobjFncMessage("W103", "", "", "")
                            e.Cancel = True
                        End If
                    Case 6
                        '商店
                    Case 7
                        '通帳
                    Case 8
                        'メモ
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs after every committed cell edit. It saves the row only when every required column is
    ''' valid. Otherwise it puts a message in the row's ErrorText and stops without saving.
    ''' </summary>
    Private Sub DataGridViewInput_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewInput.CellValueChanged

        Dim objTypeC_FormMainInput_In As New TypeC_FormMainInput_In
        Dim objTypeC_FormMainInput_Out As TypeC_FormMainInput_Out

        '行エラー
        If e.RowIndex < 0 Or DataGridViewInput.RowCount - 1 < e.RowIndex Then
            Exit Sub
        End If

        ' The flag is False while this code writes cells itself, so the handler returns at once
        ' instead of saving the row a second time.
        If mbooDataGridViewInput_CellValueChanged_Event = False Then Exit Sub

        ' Column 1 must hold a date. A DBNull or a text that is not a date stops the save.
        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(1).Value) Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W111", "")
            Exit Sub
        End If
        If Not IsDate(DataGridViewInput.Rows(e.RowIndex).Cells(1).Value) Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W111", "")
            Exit Sub
        End If

        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(2).Value) Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W111", "")
            Exit Sub
        End If
        ' A value of "0" in column 2 counts as not chosen, the same as an empty cell.
        If DataGridViewInput.Rows(e.RowIndex).Cells(2).Value = "0" Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W111", "")
            Exit Sub
        End If

        ' A missing value in column 3 is replaced by 0, with the event flag off so that the write
        ' does not trigger this handler again. An empty string, however, is rejected.
        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(3).Value) Then
            mbooDataGridViewInput_CellValueChanged_Event = False
            DataGridViewInput.Rows(e.RowIndex).Cells(3).Value = 0
            mbooDataGridViewInput_CellValueChanged_Event = True
        ElseIf DataGridViewInput.Rows(e.RowIndex).Cells(3).Value = "" Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W111", "")
            Exit Sub
        End If

        ' Column 5 must be numeric. Its messages use W101 instead of the W111 used for the other
        ' columns.
        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(5).Value) Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W101", "")
            Exit Sub
        End If
        If Not IsNumeric(DataGridViewInput.Rows(e.RowIndex).Cells(5).Value) Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W101", "")
            Exit Sub
        End If

        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(7).Value) Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W111", "")
            Exit Sub
        End If
        If DataGridViewInput.Rows(e.RowIndex).Cells(7).Value = "0" Then
            DataGridViewInput.Rows(e.RowIndex).ErrorText = gstrMessage("W111", "")
            Exit Sub
        End If

        ' The row error is cleared only after every check has passed.
        DataGridViewInput.Rows(e.RowIndex).ErrorText = ""

        ' A DBNull id in column 0 is sent as 0. The id returned later in ToId is written back into
        ' this cell.
        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(0).Value) Then
            objTypeC_FormMainInput_In.InputId = 0
        Else
            objTypeC_FormMainInput_In.InputId = CInt(DataGridViewInput.Rows(e.RowIndex).Cells(0).Value)
        End If
        objTypeC_FormMainInput_In.InputDate = CDate(DataGridViewInput.Rows(e.RowIndex).Cells(1).Value)
        objTypeC_FormMainInput_In.InputItem1 = CInt(DataGridViewInput.Rows(e.RowIndex).Cells(2).Value)
        objTypeC_FormMainInput_In.InputItem2 = CInt(DataGridViewInput.Rows(e.RowIndex).Cells(3).Value)

        ' The balance kind is not read from the grid. It is the first value stored in
        ' mobjInputAssistItemBalanceKbn under the column 2 key.
        objTypeC_FormMainInput_In.InputBalanceKbn = CInt(mobjInputAssistItemBalanceKbn.GetValues(CStr(objTypeC_FormMainInput_In.InputItem1))(0))

        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(4).Value) Then
            objTypeC_FormMainInput_In.InputGoods = ""
        Else
            ' Goods and shop get the same trim and 50-character limit as in CellValidating. The
            ' comment in column 8 is cut to 255 characters but not trimmed.
            objTypeC_FormMainInput_In.InputGoods = Microsoft.VisualBasic.Left(Trim(CStr(DataGridViewInput.Rows(e.RowIndex).Cells(4).Value)), 50)
        End If

        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(5).Value) Then
            objTypeC_FormMainInput_In.InputAmount = 0
        Else
            objTypeC_FormMainInput_In.InputAmount = CDec(DataGridViewInput.Rows(e.RowIndex).Cells(5).Value)
        End If

        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(6).Value) Then
            objTypeC_FormMainInput_In.InputShop = ""
        Else
            objTypeC_FormMainInput_In.InputShop = Microsoft.VisualBasic.Left(Trim(CStr(DataGridViewInput.Rows(e.RowIndex).Cells(6).Value)), 50)
        End If

        objTypeC_FormMainInput_In.InputAccount = CInt(DataGridViewInput.Rows(e.RowIndex).Cells(7).Value)

        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(8).Value) Then
            objTypeC_FormMainInput_In.InputComment = ""
        Else
            objTypeC_FormMainInput_In.InputComment = Microsoft.VisualBasic.Left(CStr(DataGridViewInput.Rows(e.RowIndex).Cells(8).Value), 255)
        End If

        ' An empty debit date, whether DBNull or "", falls back to the entry date.
        If IsDBNull(DataGridViewInput.Rows(e.RowIndex).Cells(9).Value) Then
            objTypeC_FormMainInput_In.InputDebitDate = objTypeC_FormMainInput_In.InputDate
        ElseIf DataGridViewInput.Rows(e.RowIndex).Cells(9).Value = "" Then
            objTypeC_FormMainInput_In.InputDebitDate = objTypeC_FormMainInput_In.InputDate
        Else
            objTypeC_FormMainInput_In.InputDebitDate = CDate(DataGridViewInput.Rows(e.RowIndex).Cells(9).Value)
        End If

        'FormMainInput内容更新処理
        objTypeC_FormMainInput_Out = Control_FormMainInput(objTypeC_FormMainInput_In)

        ' Status 9 shows message E901 naming the failed call, then calls gSubEnd and leaves the
        ' grid unchanged.
        If objTypeC_FormMainInput_Out.Status = 9 Then
            gobjFncMessage("E901", "Control_FormMainInput", "", "")
            gSubEnd()
            Exit Sub
        End If

        ' When the save reports a new goods or shop record, its id and name are added to the
        ' matching assist collection, so later lookups include it.
        If objTypeC_FormMainInput_Out.GoodsInsertFlag = True Then
            mobjInputAssistGoods.Add(CStr(objTypeC_FormMainInput_Out.GoodsId), objTypeC_FormMainInput_Out.GoodsName)
        End If

        If objTypeC_FormMainInput_Out.ShopInsertFlag = True Then
            mobjInputAssistShop.Add(CStr(objTypeC_FormMainInput_Out.ShopId), objTypeC_FormMainInput_Out.ShopName)
        End If

        ' The id is written only when it differs, and with the event flag off, so this write does
        ' not save the row again.
        mbooDataGridViewInput_CellValueChanged_Event = False
        If DataGridViewInput.Rows(e.RowIndex).Cells(0).Value = objTypeC_FormMainInput_Out.ToId Then
        Else
            DataGridViewInput.Rows(e.RowIndex).Cells(0).Value = (objTypeC_FormMainInput_Out.ToId)
        End If
        mbooDataGridViewInput_CellValueChanged_Event = True

        'DB更新に伴う集計
        If objTypeC_FormMainInput_Out.FromId <> 0 Then
            ' The From values are passed with the amount negated and the To values as they are.
            ' For example, changing one row from 1000 to 1500 sends -1000 and +1500, a net +500
            ' when account, date and items stay the same. FromId 0 skips the negative call.
            mSubTableCalculate(objTypeC_FormMainInput_Out.FromAccount, objTypeC_FormMainInput_Out.FromDate, objTypeC_FormMainInput_Out.FromItem1, objTypeC_FormMainInput_Out.FromItem2, objTypeC_FormMainInput_Out.FromAmount * (-1))
        End If
        mSubTableCalculate(objTypeC_FormMainInput_Out.ToAccount, objTypeC_FormMainInput_Out.ToDate, objTypeC_FormMainInput_Out.ToItem1, objTypeC_FormMainInput_Out.ToItem2, objTypeC_FormMainInput_Out.ToAmount)

        ' When From_FromId is non-zero, both From_From and From_To amounts are passed negated. The
        ' grid is then reloaded for the selected account, the date in LinkLabelDate and the month
        ' or other mode from RadioButtonMonth.
        If objTypeC_FormMainInput_Out.From_FromId <> 0 Then
            mSubTableCalculate(objTypeC_FormMainInput_Out.From_FromAccount, objTypeC_FormMainInput_Out.From_FromDate, objTypeC_FormMainInput_Out.From_FromItem1, objTypeC_FormMainInput_Out.From_FromItem2, objTypeC_FormMainInput_Out.From_FromAmount * (-1))
            mSubTableCalculate(objTypeC_FormMainInput_Out.From_ToAccount, objTypeC_FormMainInput_Out.From_ToDate, objTypeC_FormMainInput_Out.From_ToItem1, objTypeC_FormMainInput_Out.From_ToItem2, objTypeC_FormMainInput_Out.From_ToAmount * (-1))
            mSubDataGridViewInputDataSet(gintFncSelectComboBoxKey(ComboBoxAccount, mobjTableAccount), CDate(LinkLabelDate.Text), RadioButtonMonth.Checked, True)
        End If

        ' The To_From and To_To amounts are passed positive, followed by the same grid reload.
        If objTypeC_FormMainInput_Out.To_FromId <> 0 Then
            mSubTableCalculate(objTypeC_FormMainInput_Out.To_FromAccount, objTypeC_FormMainInput_Out.To_FromDate, objTypeC_FormMainInput_Out.To_FromItem1, objTypeC_FormMainInput_Out.To_FromItem2, objTypeC_FormMainInput_Out.To_FromAmount)
            mSubTableCalculate(objTypeC_FormMainInput_Out.To_ToAccount, objTypeC_FormMainInput_Out.To_ToDate, objTypeC_FormMainInput_Out.To_ToItem1, objTypeC_FormMainInput_Out.To_ToItem2, objTypeC_FormMainInput_Out.To_ToAmount)
            mSubDataGridViewInputDataSet(gintFncSelectComboBoxKey(ComboBoxAccount, mobjTableAccount), CDate(LinkLabelDate.Text), RadioButtonMonth.Checked, True)
        End If

    End Sub

    Private Sub DataGridViewInputMove_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewInputMove.CellFormatting

        ' Cells with no value are left to the default formatting, including the background rule
        ' below.
        If e.Value Is Nothing Then Exit Sub

        Try
            ' Column 4 gets a WhiteSmoke background when the currency ids looked up for columns 1
            ' and 2 are equal. Any failure in the lookup is swallowed and leaves the colour as it
            ' was.
            If mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value)(0) = mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value)(0) Then
                DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Style.BackColor = Color.WhiteSmoke
            Else
                DataGridViewInputMove.Rows(e.RowIndex).Cells(4).Style.BackColor = Color.White
            End If
        Catch exc As Exception

        End Try

        ' Column 3 is coloured and formatted by the currency of column 1. Column 4, below, uses
        ' the currency of column 2.
        If e.ColumnIndex = 3 Then
            '金額（入金）の場合
            If IsNumeric(e.Value) = True Then
                Try
                    e.Value = CDec(e.Value)

                    ' Negative amounts use the colour from the common settings. All others use the
                    ' system text colour.
                    If e.Value < 0 Then
                        e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus
                    Else
                        e.CellStyle.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                    End If

                    Try
                        ' Currency id 0 uses "#,##0.##", so 1234.5 shows as "1,234.5" and 1234 as
                        ' "1,234". Any other id uses "#,##0.00", which shows 1234.5 as "1,234.50".
                        If mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(1).Value)(0) = 0 Then
                            e.CellStyle.Format = "#,##0.##"
                        Else
                            e.CellStyle.Format = "#,##0.00"
                        End If
                    Catch
                        '通貨が取得できない場合は既定の書式で表示する
                        e.CellStyle.Format = "#,##0.##"
                    End Try
                Catch exc As Exception
                    ' A value that cannot be converted is shown as 0.
                    e.Value = 0D
                End Try
            End If
        End If

        ' Same steps as column 3, but based on the currency looked up from column 2.
        If e.ColumnIndex = 4 Then
            '金額（出金）の場合
            If IsNumeric(e.Value) = True Then
                Try
                    e.Value = CDec(e.Value)

                    If e.Value < 0 Then
                        e.CellStyle.ForeColor = gtypCommonSetting.ColorMinus
                    Else
                        e.CellStyle.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                    End If

                    Try
                        If mobjInputAssistCurrencyId.GetValues(DataGridViewInputMove.Rows(e.RowIndex).Cells(2).Value)(0) = 0 Then
                            e.CellStyle.Format = "#,##0.##"
                        Else
                            e.CellStyle.Format = "#,##0.00"
                        End If
                    Catch
                        ' A failed currency lookup falls back to the optional-decimals format.
                        e.CellStyle.Format = "#,##0.##"
                    End Try
                Catch exc As Exception
                    e.Value = 0D
                End Try
            End If
        End If

    End Sub

    Private Sub DataGridViewInputMove_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridViewInputMove.CellPainting

        ' AndAlso binds tighter than Or, so row header cells are always painted here. Column
        ' header cells are painted here only when the background is part of the paint request.
        If e.ColumnIndex = -1 Or e.RowIndex = -1 AndAlso (e.PaintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then

            Dim borderColor As Drawing.Color
            Dim selected As Drawing.Color

            ' Selected header cells run from the selection colour to black. All others run from
            ' Gainsboro to WhiteSmoke.
            If (e.PaintParts And DataGridViewPaintParts.SelectionBackground) = DataGridViewPaintParts.SelectionBackground AndAlso (e.State And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected Then
                selected = e.CellStyle.SelectionBackColor
                borderColor = Drawing.Color.Black

            Else
                selected = Drawing.Color.Gainsboro
                borderColor = Drawing.Color.WhiteSmoke

            End If

            Dim VGradiantBrush As Drawing.Drawing2D.LinearGradientBrush = New Drawing.Drawing2D.LinearGradientBrush(e.CellBounds, selected, borderColor, Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)

            ' Finally disposes the brush even when filling the rectangle throws.
            Try
                e.Graphics.FillRectangle(VGradiantBrush, e.CellBounds)
            Finally
                VGradiantBrush.Dispose()
            End Try

            Dim paintParts As DataGridViewPaintParts
            ' Everything except the background is drawn by the grid, on top of the gradient just
            ' filled.
            paintParts = e.PaintParts And (Not DataGridViewPaintParts.Background)

            e.Paint(e.ClipBounds, paintParts)

            ' Handled stops the grid from painting the cell again over the gradient.
            e.Handled = True

        End If

    End Sub

    Private Sub DataGridViewInputMove_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridViewInputMove.CellToolTipTextNeeded

    End Sub

    Private Sub DataGridViewInputMove_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridViewInputMove.CellValidating

        ' Only column 3 is checked here. Column 4 gets no currency validation in this grid.
        Select Case e.ColumnIndex

            Case 3
                '金額（入金）
                If gbooFncCurrencyCheck(e.FormattedValue) = True Then
                Else
                    gobjFncMessage("W103", "", "", "")
                    e.Cancel = True
                End If
        End Select

    End Sub

End Class
