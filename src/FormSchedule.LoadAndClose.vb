' Saves and restores the schedule window's layout, and saves the memo text for the selected day
' when the form closes. On closing, the window state, bounds and splitter distance are sent to
' ModuleControl first, and then the memo text is stored for mdatSelectDay. On load, the schedule
' colours are set and the saved layout is applied. The date editor and mdatSelectDay are then set
' to today, the calendar is refreshed, and today's cell is selected.
Partial Public Class FormSchedule
    Inherits System.Windows.Forms.Form

    Sub mSubFormPositionSave(ByVal BaseForm As Form)

        Dim typStruct As TypeC_Common
        Dim r1typStruct As TypeC_FormSchedule_FormPosition_Save

        r1typStruct = New TypeC_FormSchedule_FormPosition_Save
        r1typStruct.FormName = BaseForm.Name
        r1typStruct.WindowState = BaseForm.WindowState
        r1typStruct.Left = BaseForm.Left
        r1typStruct.Top = BaseForm.Top
        r1typStruct.Width = BaseForm.Width
        r1typStruct.Height = BaseForm.Height
        r1typStruct.SplitterDistance = SplitContainer1.SplitterDistance

        typStruct = ModuleControl.Control_FormSchedule_FormPosition_Save(r1typStruct)

    End Sub
    Sub mSubFormPositionLoad(ByVal BaseForm As Form)

        Dim typStruct As TypeC_FormSchedule_FormPosition_Load

        typStruct = ModuleControl.Control_FormSchedule_FormPosition_Load(BaseForm.Name)

        ' If the load does not succeed, the form keeps its designer layout.
        If typStruct.Status = ModuleControl.EnumStatusType.Success Then
        Else
            Exit Sub
        End If

        Select Case typStruct.WindowState
            Case FormWindowState.Normal
                BaseForm.WindowState = FormWindowState.Normal
                ' When all four saved bounds are zero, no size was stored, so the form's default
                ' bounds are kept.
                If typStruct.Left = 0 And typStruct.Top = 0 And typStruct.Width = 0 And typStruct.Height = 0 Then
                Else
                    BaseForm.Left = typStruct.Left
                    BaseForm.Top = typStruct.Top
                    BaseForm.Width = typStruct.Width
                    BaseForm.Height = typStruct.Height
                End If
            Case FormWindowState.Maximized
                BaseForm.WindowState = FormWindowState.Maximized
            ' A saved minimized state is not reapplied, so the form opens in its default state.
            Case FormWindowState.Minimized
        End Select

        If typStruct.SplitterDistance = 0 Then
        Else
            ' A saved distance of zero, or one not above Panel1MinSize, leaves the splitter where
            ' it is.
            If typStruct.SplitterDistance > SplitContainer1.Panel1MinSize Then
                SplitContainer1.SplitterDistance = typStruct.SplitterDistance
            End If
        End If

    End Sub

    ''' <summary>
    ''' ------- 달력 코멘트 저장 -------
    ''' </summary>
#Region "달력 코멘트 저장"
    Private Sub mSubCalendarCommentUpdate()

        Dim typStruct As TypeC_Common

        typStruct = ModuleControl.Control_FormSchedule_CommentUpdate(mdatSelectDay, TextBoxMemo.Text)

        If typStruct.Status = ModuleControl.EnumStatusType.Success Then
            Exit Sub
        End If
        ' Error E902 is shown only when the comment update did not return Success.
        gobjFncMessage("E902", "Control_FormSchedule_CommentUpdate", "", "")

    End Sub
#End Region

    ''' <summary>
    ''' ------- 폼 닫을 때 -------
    ''' </summary>
    Private Sub FormSchedule_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Call mSubFormPositionSave(Me)
        Call mSubCalendarCommentUpdate()

    End Sub

    ''' <summary>
    ''' ------- 폼 로드 할 때 -------
    ''' </summary>
    Private Sub FormSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gtypCommonSetting.ColorScheduleSelect = Color.Bisque
        gtypCommonSetting.ColorScheduleHolyday = Color.Pink
        gtypCommonSetting.ColorScheduleSatuday = Color.LightSteelBlue

        Call mSubFormPositionLoad(Me)

        ' The flag is False only while the date is set in code, and is set back to True right
        ' after.
        mbooEditValueChanged_Flag = False
        DateEditMain.DateTime = Today
        mbooEditValueChanged_Flag = True

        mdatSelectDay = Today

        mSubCalendarRefresh()

        ' The lookup runs after mSubCalendarRefresh, so the search is done in the day table as it
        ' stands after the refresh.
        mintSelectIndex = gintFncArrayListIndex(marrTableDay, mdatSelectDay)
        Call mSubSelectSet(gintFncArrayListIndex(marrTableDay, mdatSelectDay))

    End Sub

End Class
