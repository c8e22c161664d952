' Moves the schedule's selected day by whole months, or to a date picked in DateEditMain, then
' redraws the calendar and reselects that day. Each path calls mSubCalendarCommentUpdate first,
' sets mdatSelectDay, calls mSubCalendarRefresh, then finds the day's index in marrTableDay for
' mSubSelectSet. mbooEditValueChanged_Flag stops dates set in code from re-entering the picker
' handler.
Partial Public Class FormSchedule
    Inherits System.Windows.Forms.Form

    Private Sub LinkLabelNextDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelNextDate1.Click
        Call mSubCalendarCommentUpdate()

        ' DateAdd clamps to the month's last day, so 31 January becomes 28 or 29 February.
        mdatSelectDay = DateAdd(DateInterval.Month, 1, mdatSelectDay)

        ' Cleared so DateEditMain_EditValueChanged exits at its guard instead of refreshing a
        ' second time.
        mbooEditValueChanged_Flag = False
        DateEditMain.DateTime = mdatSelectDay
        mbooEditValueChanged_Flag = True

        Call mSubCalendarRefresh()
        mintSelectIndex = gintFncArrayListIndex(marrTableDay, mdatSelectDay)
        Call mSubSelectSet(mintSelectIndex)

    End Sub

    Private Sub LinkLabelPreviousDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelPreviousDate1.Click
        Call mSubCalendarCommentUpdate()

        mdatSelectDay = DateAdd(DateInterval.Month, -1, mdatSelectDay)

        mbooEditValueChanged_Flag = False
        DateEditMain.DateTime = mdatSelectDay
        mbooEditValueChanged_Flag = True

        Call mSubCalendarRefresh()
        mintSelectIndex = gintFncArrayListIndex(marrTableDay, mdatSelectDay)
        Call mSubSelectSet(mintSelectIndex)
    End Sub

    Private Sub DateEditMain_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateEditMain.EditValueChanged

        ' Ignores changes made in code and any change while marrTableDay holds no days.
        If mbooEditValueChanged_Flag Then
            If marrTableDay.Count = 0 Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        Call mSubCalendarCommentUpdate()
        Call mSubUnSelectSet(mintSelectIndex)

        mdatSelectDay = DateEditMain.DateTime
        Call mSubCalendarRefresh()
        mintSelectIndex = gintFncArrayListIndex(marrTableDay, mdatSelectDay)

        Call mSubSelectSet(mintSelectIndex)

    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' Any error starting the page is caught and ignored, leaving the form unchanged.
        Try
            Dim objProcess As New Process
            objProcess = System.Diagnostics.Process.Start("http://www.helpsite.example/software/lifeplus_onlinehelp_09.htm")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
