' Keeps a 42-cell day grid on the schedule form in step with one memo text box. Clicking a memo
' label selects that cell: the label's Tag is an index into marrTableDay, and the chosen date is
' pushed into DateEditMain while mbooEditValueChanged_Flag is held False. If the date is in
' another month the whole calendar is refreshed; otherwise only the old highlight is removed.
' mSubSelectSet then loads that cell's memo from marrTableComment and colours its panel, and later
' edits in TextBoxMemo are copied into the label chosen by mintSelectIndex. mintSelectIndex is the
' shared state, so it must be set before mSubSelectSet runs.
Partial Public Class FormSchedule
    Inherits System.Windows.Forms.Form

    ' ****************************************************
    ' **  日記入力
    ' ****************************************************
    Private Sub TextBoxMemo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMemo.TextChanged


        ' mintSelectIndex is zero-based while the control names start at 1, so index n updates
        ' LabelMemo(n+1): 0 goes to LabelMemo1 and 41 to LabelMemo42. A value outside -1 to 41
        ' matches no case, and the text then stays only in the text box.
        Select Case mintSelectIndex
            ' -1 means no cell is selected, so typing changes no label.
            Case Is = -1

            Case Is = 0
                LabelMemo1.Text = TextBoxMemo.Text
            Case Is = 1
                LabelMemo2.Text = TextBoxMemo.Text
            Case Is = 2
                LabelMemo3.Text = TextBoxMemo.Text
            Case Is = 3
                LabelMemo4.Text = TextBoxMemo.Text
            Case Is = 4
                LabelMemo5.Text = TextBoxMemo.Text
            Case Is = 5
                LabelMemo6.Text = TextBoxMemo.Text
            Case Is = 6
                LabelMemo7.Text = TextBoxMemo.Text

            ' The cases run in blocks of seven indexes; this block covers 7 to 13, which are
            ' LabelMemo8 to LabelMemo14.
            Case Is = 7
                LabelMemo8.Text = TextBoxMemo.Text
            Case Is = 8
                LabelMemo9.Text = TextBoxMemo.Text
            Case Is = 9
                LabelMemo10.Text = TextBoxMemo.Text
            Case Is = 10
                LabelMemo11.Text = TextBoxMemo.Text
            Case Is = 11
                LabelMemo12.Text = TextBoxMemo.Text
            Case Is = 12
                LabelMemo13.Text = TextBoxMemo.Text
            Case Is = 13
                LabelMemo14.Text = TextBoxMemo.Text

            Case Is = 14
                LabelMemo15.Text = TextBoxMemo.Text
            Case Is = 15
                LabelMemo16.Text = TextBoxMemo.Text
            Case Is = 16
                LabelMemo17.Text = TextBoxMemo.Text
            Case Is = 17
                LabelMemo18.Text = TextBoxMemo.Text
            Case Is = 18
                LabelMemo19.Text = TextBoxMemo.Text
            Case Is = 19
                LabelMemo20.Text = TextBoxMemo.Text
            Case Is = 20
                LabelMemo21.Text = TextBoxMemo.Text

            Case Is = 21
                LabelMemo22.Text = TextBoxMemo.Text
            Case Is = 22
                LabelMemo23.Text = TextBoxMemo.Text
            Case Is = 23
                LabelMemo24.Text = TextBoxMemo.Text
            Case Is = 24
                LabelMemo25.Text = TextBoxMemo.Text
            Case Is = 25
                LabelMemo26.Text = TextBoxMemo.Text
            Case Is = 26
                LabelMemo27.Text = TextBoxMemo.Text
            Case Is = 27
                LabelMemo28.Text = TextBoxMemo.Text


            Case Is = 28
                LabelMemo29.Text = TextBoxMemo.Text
            Case Is = 29
                LabelMemo30.Text = TextBoxMemo.Text
            Case Is = 30
                LabelMemo31.Text = TextBoxMemo.Text
            Case Is = 31
                LabelMemo32.Text = TextBoxMemo.Text
            Case Is = 32
                LabelMemo33.Text = TextBoxMemo.Text
            Case Is = 33
                LabelMemo34.Text = TextBoxMemo.Text
            Case Is = 34
                LabelMemo35.Text = TextBoxMemo.Text

            Case Is = 35
                LabelMemo36.Text = TextBoxMemo.Text
            Case Is = 36
                LabelMemo37.Text = TextBoxMemo.Text
            Case Is = 37
                LabelMemo38.Text = TextBoxMemo.Text
            Case Is = 38
                LabelMemo39.Text = TextBoxMemo.Text
            Case Is = 39
                LabelMemo40.Text = TextBoxMemo.Text
            Case Is = 40
                LabelMemo41.Text = TextBoxMemo.Text
            Case Is = 41
                ' 41 is the highest index handled, one case for each of the 42 labels.
                LabelMemo42.Text = TextBoxMemo.Text

        End Select


    End Sub

    ' ****************************************************
    ' ** Panel選択処理
    ' ****************************************************
    Private Sub LabelMemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelMemo38.Click, LabelMemo37.Click, LabelMemo36.Click, LabelMemo39.Click, LabelMemo42.Click, LabelMemo41.Click, LabelMemo40.Click, LabelMemo35.Click, LabelMemo34.Click, LabelMemo33.Click, LabelMemo32.Click, LabelMemo31.Click, LabelMemo30.Click, LabelMemo29.Click, LabelMemo28.Click, LabelMemo27.Click, LabelMemo26.Click, LabelMemo25.Click, LabelMemo24.Click, LabelMemo23.Click, LabelMemo22.Click, LabelMemo21.Click, LabelMemo20.Click, LabelMemo19.Click, LabelMemo18.Click, LabelMemo17.Click, LabelMemo16.Click, LabelMemo15.Click, LabelMemo14.Click, LabelMemo13.Click, LabelMemo12.Click, LabelMemo11.Click, LabelMemo10.Click, LabelMemo9.Click, LabelMemo8.Click, LabelMemo7.Click, LabelMemo6.Click, LabelMemo5.Click, LabelMemo4.Click, LabelMemo3.Click, LabelMemo2.Click, LabelMemo1.Click

        'Scheduleと表示内容を同じくする
        mSubCalendarCommentUpdate()

        '今月以外の日にちが選択された場合
        If (Month(mdatSelectDay) <> Month(marrTableDay.Item(CType(CType(sender, Label).Tag, Integer)))) Then
            ' A Tag is read as an Integer index into marrTableDay, so Tag 9 on LabelMemo10 picks
            ' the tenth date. The test above compares only the month numbers of the current and
            ' clicked dates, and a mismatch sends control through this full refresh path.
            mdatSelectDay = CDate(marrTableDay.Item(CType(CType(sender, Label).Tag, Integer)))

            '日付変更を行ったので変更イベント実施のためフラグをfalseにする
            mbooEditValueChanged_Flag = False

            ' The flag is False only for this one assignment and is set back to True straight
            ' after, so anything that reads it while DateEditMain reacts to the new DateTime sees
            ' False. Moving the assignment outside this pair would change that.
            DateEditMain.DateTime = mdatSelectDay
            mbooEditValueChanged_Flag = True

            ' Calendar再表示
            mSubCalendarRefresh()

            ' 選択時の処理
            mintSelectIndex = gintFncArrayListIndex(marrTableDay, mdatSelectDay)
            ' The clicked Tag is not reused after the refresh. The index is found again by looking
            ' up mdatSelectDay in marrTableDay, and it is stored in mintSelectIndex before
            ' mSubSelectSet runs because that method reads the field for the memo text. This
            ' branch makes no mSubUnSelectSet call.
            mSubSelectSet(mintSelectIndex)
        Else
            ' Same-month click: no refresh is done, and the clicked Tag is used directly as the
            ' new index below.
            mdatSelectDay = CDate(marrTableDay.Item(CType(CType(sender, Label).Tag, Integer)))

            '日付変更を行ったので変更イベント実施のためフラグをfalseにする
            mbooEditValueChanged_Flag = False

            DateEditMain.DateTime = mdatSelectDay
            mbooEditValueChanged_Flag = True

            ' 元のカレンダを戻す
            mSubUnSelectSet(mintSelectIndex)

            ' 新たにカレンダを設定
            mintSelectIndex = CType(CType(sender, Label).Tag, Integer)
            ' mSubUnSelectSet above is passed the old mintSelectIndex, so it must run before the
            ' field is overwritten with the new Tag. Storing the Tag in the field before this call
            ' keeps the field and the SelectIndex parameter equal.
            mSubSelectSet(mintSelectIndex)
        End If

    End Sub

    ' ********************************************************
    ' **  SubCalendarSelectSet
    ' ********************************************************
    ' Functiom   : 選択されたカレンダのハイライトと、テキストボックスへの表示
    ' Parameter  : Selectされた日付のインデックス
    ' Return     : 無し
    ' Create Date: 2003/09/02
    ' **************************************************
    Private Sub mSubSelectSet(ByVal SelectIndex As Integer)

        ' 当該選択日の日記を呼び出し
        TextBoxMemo.Text = marrTableComment(mintSelectIndex)
        ' The memo is read through the field mintSelectIndex, not SelectIndex; both callers set
        ' the field to the same value first. Setting Text also fires TextBoxMemo_TextChanged,
        ' which copies the loaded memo into the label at mintSelectIndex. The caret is placed
        ' after the last character, so typing appends to the memo.
        TextBoxMemo.SelectionStart() = Len(TextBoxMemo.Text)
        ' Keyboard input goes to the memo right after a cell is clicked.
        TextBoxMemo.Focus()

        ' 当該日付の背景色をScheludSelectColorに設定
        Select Case SelectIndex
            ' Same zero-based mapping as the memo labels: index n colours PanelDay(n+1), so 9
            ' colours PanelDay10, and an out-of-range index colours nothing. Only the new panel is
            ' set here; the previous panel is left untouched by this method.
            Case Is = 0
                PanelDay1.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 1
                PanelDay2.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 2
                PanelDay3.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 3
                PanelDay4.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 4
                PanelDay5.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 5
                PanelDay6.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 6
                PanelDay7.BackColor = gtypCommonSetting.ColorScheduleSelect

            Case Is = 7
                PanelDay8.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 8
                PanelDay9.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 9
                PanelDay10.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 10
                PanelDay11.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 11
                PanelDay12.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 12
                PanelDay13.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 13
                PanelDay14.BackColor = gtypCommonSetting.ColorScheduleSelect

            Case Is = 14
                PanelDay15.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 15
                PanelDay16.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 16
                PanelDay17.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 17
                PanelDay18.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 18
                PanelDay19.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 19
                PanelDay20.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 20
                PanelDay21.BackColor = gtypCommonSetting.ColorScheduleSelect

            Case Is = 21
                PanelDay22.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 22
                PanelDay23.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 23
                PanelDay24.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 24
                PanelDay25.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 25
                PanelDay26.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 26
                PanelDay27.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 27
                PanelDay28.BackColor = gtypCommonSetting.ColorScheduleSelect

            Case Is = 28
                PanelDay29.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 29
                PanelDay30.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 30
                PanelDay31.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 31
                PanelDay32.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 32
                PanelDay33.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 33
                PanelDay34.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 34
                PanelDay35.BackColor = gtypCommonSetting.ColorScheduleSelect

            Case Is = 35
                PanelDay36.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 36
                PanelDay37.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 37
                PanelDay38.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 38
                PanelDay39.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 39
                PanelDay40.BackColor = gtypCommonSetting.ColorScheduleSelect
            Case Is = 40
                PanelDay41.BackColor = gtypCommonSetting.ColorScheduleSelect
            ' 41 is the last of the 42 panels, matching LabelMemo42.
            Case Is = 41
                PanelDay42.BackColor = gtypCommonSetting.ColorScheduleSelect

        End Select
    End Sub


End Class
