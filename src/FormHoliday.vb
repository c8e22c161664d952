''' <summary>
''' Validates and returns one holiday (a name plus a month and day) through the shared
''' gtypCommonFormHoliday record. Load fills the month list with 1 to 12 and the day list with 1 to
''' 31, and preloads the row when editing. ButtonOK_Click checks the name, then checks the day
''' against the month's length. It then checks the date against the caller's SelectedHolidayMonth
''' and SelectedHolidayDay lists before writing the result. The caller must set SelectIndex and
''' those lists before showing the form, and should read the values only when Status is 0 after it
''' closes.
''' </summary>
Public Class FormHoliday

    ''' <summary>
    ''' 休日の追加・変更．gtypCommonFormHoliday で FormOption と受け渡す．
    ''' SelectIndex -1 は追加，それ以外は変更する行の位置（重複チェックで自分の行を除く）．
    ''' Status は確定で 0，それ以外は 1．
    ''' </summary>
    Private Sub FormHoliday_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'クラス変数を一旦初期化
        gtypCommonFormHoliday.Status = 1

        '月・日の選択肢（項目の位置 + 1 が月・日）
        ComboBoxMonth.Items.Clear()
        For intCnt As Integer = 1 To 12
            ComboBoxMonth.Items.Add(intCnt)
        Next
        ComboBoxDay.Items.Clear()
        For intCnt As Integer = 1 To 31
            ComboBoxDay.Items.Add(intCnt)
        Next

        ' In add mode the month and day lists stay unselected, so the user must pick both before
        ' OK passes its checks.
        If gtypCommonFormHoliday.SelectIndex = -1 Then
            TextBoxName.Text = ""
        Else
            TextBoxName.Text = gtypCommonFormHoliday.Name
            ' Stored numbers become list positions by subtracting 1, e.g. month 5 selects index 4
            ' and day 1 selects index 0.
            ComboBoxMonth.SelectedIndex = gtypCommonFormHoliday.HolidayMonth - 1
            ComboBoxDay.SelectedIndex = gtypCommonFormHoliday.HolidayDay - 1
        End If

    End Sub

    '取消ボタン
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        gtypCommonFormHoliday.Status = 1
        Me.Close()

    End Sub

    '確定ボタン
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim intMonth As Integer
        Dim intDay As Integer

        If TextBoxName.Text = "" Then
            gobjFncMessage("W114", "休日名", "", "")
            TextBoxName.Focus()
            Exit Sub
        End If

        If ComboBoxMonth.SelectedIndex = -1 Then
            gobjFncMessage("W119", "", "", "")
            ComboBoxMonth.Focus()
            Exit Sub
        End If
        intMonth = ComboBoxMonth.SelectedIndex + 1

        ' 2月29日は閏年だけの休日として認める（FormCalendar も閏年だけ数える）
        If ComboBoxDay.SelectedIndex = -1 OrElse ComboBoxDay.SelectedIndex + 1 > Date.DaysInMonth(2000, intMonth) Then
            ' Example: April with the last day item chosen gives index 30, so day 31; that exceeds
            ' DaysInMonth(2000, 4) = 30, so W113 is shown.
            gobjFncMessage("W113", "", "", "")
            ComboBoxDay.Focus()
            Exit Sub
        End If
        intDay = ComboBoxDay.SelectedIndex + 1

        '一覧にある日付（変更中の行を除く）は登録できない
        For intCnt As Integer = 0 To gtypCommonFormHoliday.SelectedHolidayMonth.Count - 1
            ' The month and day lists are parallel by row. Skipping SelectIndex lets an edited row
            ' keep its own date, e.g. row 2 saved again with its unchanged date is not reported as
            ' a duplicate.
            If intCnt <> gtypCommonFormHoliday.SelectIndex AndAlso _
               CInt(gtypCommonFormHoliday.SelectedHolidayMonth(intCnt)) = intMonth AndAlso _
               CInt(gtypCommonFormHoliday.SelectedHolidayDay(intCnt)) = intDay Then
                gobjFncMessage("W116", "", "", "")
                ComboBoxDay.Focus()
                Exit Sub
            End If
        Next

        ' Results are written only after every check passes, and Status becomes 0 last.
        gtypCommonFormHoliday.Name = TextBoxName.Text
        gtypCommonFormHoliday.HolidayMonth = intMonth
        gtypCommonFormHoliday.HolidayDay = intDay
        gtypCommonFormHoliday.Status = 0
        Me.Close()

    End Sub

    ''' <summary>
    ''' Any failure to open the help target is caught and ignored, and the dialog stays open.
    ''' </summary>
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click

        ' オンラインヘルプへジャンプ（環境設定のページ）
        Try
            Dim prcHelp As Process = New Process
            prcHelp = Process.Start(gC_HelpOption)
        Catch ex As Exception
        End Try

    End Sub

End Class
