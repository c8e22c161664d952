Partial Public Class FormSchedule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores one day cell to its resting colour when it stops being the selected day, after
    ''' first storing the note being edited. SelectIndex is zero-based and maps to the panel one
    ''' higher: index 0 drives PanelDay1 and index 41 drives PanelDay42. Every branch follows the
    ''' same holiday, then Saturday, then plain order, so a change to that rule has to be made in
    ''' all 42 branches.
    ''' </summary>
    Private Sub mSubUnSelectSet(ByVal SelectIndex As Integer)
        ' Holds the holiday flag first and is then reused for the Saturday flag, so its value
        ' after the branch depends on which test ran.
        Dim lbln_Holiday As Boolean

        ' The note is stored under mintSelectIndex, not under the SelectIndex argument. The caller
        ' must therefore run this before mintSelectIndex moves to the newly chosen day, or the
        ' text lands in the new day's slot. The store also happens when SelectIndex matches no
        ' case, so an out-of-range index still saves the note but changes no colour.
        marrTableComment(mintSelectIndex) = TextBoxMemo.Text

        ' Only 0 to 41 are handled. Any other value, negative included, falls through with no
        ' panel touched and no error raised.
        Select Case SelectIndex
            ' Select Case tests SelectIndex once against the constant cases and runs at most one
            ' branch. A call therefore repaints at most one of the 42 panels, and the flag slots
            ' and panels of the other cases are not touched.
            Case 0
                ' marrTableHolyday and marrTableSaturday must have at least as many entries as the
                ' index read here, 42 for the full grid, or the lookup throws before any colour is
                ' set.
                lbln_Holiday = marrTableHolyday(0)

                ' The holiday test comes before the Saturday test, so a day flagged as both is
                ' painted in the holiday colour. Swapping the two tests would change how such days
                ' look.
                If lbln_Holiday = True Then
                    ' ColorScheduleHolyday is read from gtypCommonSetting at the moment of the
                    ' call rather than kept in the form. A changed setting reaches a cell the next
                    ' time that cell is restored, and not before.
                    PanelDay1.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    ' This runs only when the day is not a holiday. A false holiday flag is what
                    ' lets the Saturday colour apply.
                    lbln_Holiday = marrTableSaturday(0)
                    ' Worked trace for index 0: marrTableHolyday(0) False and marrTableSaturday(0)
                    ' True make this test True, so PanelDay1 takes ColorScheduleSatuday. With both
                    ' flags False it falls to the form colour below.
                    If lbln_Holiday = True Then
                        ' The Saturday colour comes from a different member of gtypCommonSetting
                        ' than the holiday colour. The three outcomes of this nested If look
                        ' different only when those two settings and the form's BackColor differ
                        ' from each other.
                        PanelDay1.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        ' The plain colour is taken from the form's own BackColor at the moment of
                        ' the call. If the form background changes later, cells restored earlier
                        ' keep the old colour until they are restored again.
                        PanelDay1.BackColor = Me.BackColor
                    End If
                End If
            ' For index 1 the cell repainted is PanelDay2, but the note saved above went to slot
            ' mintSelectIndex. With mintSelectIndex 5 and SelectIndex 1, slot 5 receives the memo
            ' text while PanelDay2 changes colour, so the two results belong to different days.
            Case 1
                ' When slot 1's holiday flag is True the decision ends in the first branch, and
                ' marrTableSaturday(1) is never read for this call.
                lbln_Holiday = marrTableHolyday(1)

                ' Comparing with True gives the same result as testing the flag on its own; any
                ' False value sends control to the Saturday test.
                If lbln_Holiday = True Then
                    ' Trace: marrTableHolyday(1) True paints PanelDay2 in ColorScheduleHolyday,
                    ' whatever marrTableSaturday(1) holds.
                    PanelDay2.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(1)
                    ' Reached only after slot 1's holiday flag was False, so the result here rests
                    ' on marrTableSaturday(1) alone.
                    If lbln_Holiday = True Then
                        PanelDay2.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        ' With both flags for slot 1 False, PanelDay2 takes exactly the form's
                        ' BackColor, so the cell shows no fill that stands apart from the form
                        ' around it.
                        PanelDay2.BackColor = Me.BackColor
                    End If
                End If


            ' Worked mapping for this branch: SelectIndex 2 reads marrTableHolyday(2) and
            ' marrTableSaturday(2) and paints PanelDay3. The same offset of one holds for every
            ' case.
            Case 2
                ' The pairing of slot 2 with PanelDay3 is fixed by this literal, not by where
                ' PanelDay3 sits on the form. The flag arrays have to be filled in the same order
                ' in which the panels are numbered, or a cell shows another cell's colour.
                lbln_Holiday = marrTableHolyday(2)

                If lbln_Holiday = True Then
                    ' Setting BackColor makes WinForms redraw the panel. Child controls of
                    ' PanelDay3 that have no BackColor of their own show the new colour too,
                    ' because BackColor is an ambient property.
                    PanelDay3.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(2)
                    If lbln_Holiday = True Then
                        PanelDay3.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay3.BackColor = Me.BackColor
                    End If
                End If

            ' When mintSelectIndex and SelectIndex are both 3, the note saved and the cell
            ' recoloured belong to the same day: the memo text goes into slot 3 and the colour
            ' onto PanelDay4.
            Case 3
                lbln_Holiday = marrTableHolyday(3)

                If lbln_Holiday = True Then
                    PanelDay4.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(3)
                    If lbln_Holiday = True Then
                        PanelDay4.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay4.BackColor = Me.BackColor
                    End If
                End If

            ' Each case names its panel directly instead of finding it by index. If a PanelDayN
            ' control is renamed, the matching case here has to name the new control.
            Case 4
                lbln_Holiday = marrTableHolyday(4)

                If lbln_Holiday = True Then
                    PanelDay5.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(4)
                    If lbln_Holiday = True Then
                        PanelDay5.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        ' PanelDay5 takes the form colour only when both flags for slot 4 are
                        ' False; any True flag gives it one of the two setting colours instead.
                        PanelDay5.BackColor = Me.BackColor
                    End If
                End If

            ' Trace for index 5 with both flags True: the holiday test wins, PanelDay6 takes
            ' ColorScheduleHolyday, and marrTableSaturday(5) is not read.
            Case 5
                lbln_Holiday = marrTableHolyday(5)

                If lbln_Holiday = True Then
                    PanelDay6.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(5)
                    If lbln_Holiday = True Then
                        PanelDay6.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay6.BackColor = Me.BackColor
                    End If
                End If

            ' Trace for index 6 with both flags False: both tests fail and PanelDay7 takes
            ' Me.BackColor.
            Case 6
                lbln_Holiday = marrTableHolyday(6)

                If lbln_Holiday = True Then
                    PanelDay7.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(6)
                    If lbln_Holiday = True Then
                        PanelDay7.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay7.BackColor = Me.BackColor
                    End If
                End If
            ' Every path through the nested If for slot 7 ends in one assignment. PanelDay8
            ' therefore receives exactly one of the three colours on each call with index 7.
            Case 7
                lbln_Holiday = marrTableHolyday(7)

                If lbln_Holiday = True Then
                    PanelDay8.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(7)
                    If lbln_Holiday = True Then
                        PanelDay8.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay8.BackColor = Me.BackColor
                    End If
                End If
            ' This method only reads the flag arrays and never writes them. Slot 8's values, and
            ' the colour PanelDay9 gets from them, are whatever other code last stored there.
            Case 8
                lbln_Holiday = marrTableHolyday(8)

                If lbln_Holiday = True Then
                    PanelDay9.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(8)
                    If lbln_Holiday = True Then
                        PanelDay9.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay9.BackColor = Me.BackColor
                    End If
                End If
            ' SelectIndex 9 reads flag slot 9 and paints PanelDay10. The panel number is always
            ' the index plus one.
            Case 9
                ' With marrTableHolyday(9) False and marrTableSaturday(9) True, control reaches
                ' the inner True branch and PanelDay10 takes ColorScheduleSatuday.
                lbln_Holiday = marrTableHolyday(9)

                If lbln_Holiday = True Then
                    PanelDay10.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(9)
                    If lbln_Holiday = True Then
                        PanelDay10.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay10.BackColor = Me.BackColor
                    End If
                End If
            ' Two-digit indexes keep the plus-one rule: slot 10 is the eleventh cell, PanelDay11.
            Case 10
                lbln_Holiday = marrTableHolyday(10)

                If lbln_Holiday = True Then
                    PanelDay11.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(10)
                    If lbln_Holiday = True Then
                        PanelDay11.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay11.BackColor = Me.BackColor
                    End If
                End If
            ' If either lookup for slot 11 throws, PanelDay12 keeps its old colour. The note has
            ' already been stored by then, because the store runs before the Select Case.
            Case 11
                lbln_Holiday = marrTableHolyday(11)

                If lbln_Holiday = True Then
                    PanelDay12.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(11)
                    If lbln_Holiday = True Then
                        PanelDay12.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay12.BackColor = Me.BackColor
                    End If
                End If
            ' Nothing after End Select runs, so the colour assigned to PanelDay13 in this case is
            ' the final state the call leaves it in.
            Case 12
                lbln_Holiday = marrTableHolyday(12)

                If lbln_Holiday = True Then
                    PanelDay13.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(12)
                    If lbln_Holiday = True Then
                        PanelDay13.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay13.BackColor = Me.BackColor
                    End If
                End If
            ' PanelDay14's colour reflects slot 13's flags at the moment of the call. If those
            ' flags change later, the cell keeps this colour until it is painted again.
            Case 13
                lbln_Holiday = marrTableHolyday(13)

                If lbln_Holiday = True Then
                    PanelDay14.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(13)
                    If lbln_Holiday = True Then
                        PanelDay14.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay14.BackColor = Me.BackColor
                    End If
                End If
            ' For index 14 a True holiday flag decides the colour by itself: PanelDay15 takes
            ' ColorScheduleHolyday even when marrTableSaturday(14) is also True.
            Case 14
                lbln_Holiday = marrTableHolyday(14)

                If lbln_Holiday = True Then
                    PanelDay15.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(14)
                    If lbln_Holiday = True Then
                        PanelDay15.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay15.BackColor = Me.BackColor
                    End If
                End If
            ' TextBoxMemo is read here but not cleared or reloaded. After index 15's cell is
            ' restored, the box still shows the text just stored.
            Case 15
                lbln_Holiday = marrTableHolyday(15)

                If lbln_Holiday = True Then
                    PanelDay16.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(15)
                    If lbln_Holiday = True Then
                        PanelDay16.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay16.BackColor = Me.BackColor
                    End If
                End If
            ' Apart from the memo store and the local flag, assigning PanelDay17's BackColor is
            ' the only state a call with index 16 changes.
            Case 16
                lbln_Holiday = marrTableHolyday(16)

                If lbln_Holiday = True Then
                    PanelDay17.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(16)
                    If lbln_Holiday = True Then
                        PanelDay17.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay17.BackColor = Me.BackColor
                    End If
                End If
            ' Trace for index 17 with both flags False: PanelDay18 takes the form's BackColor as
            ' it stands during this call.
            Case 17
                lbln_Holiday = marrTableHolyday(17)

                If lbln_Holiday = True Then
                    PanelDay18.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(17)
                    If lbln_Holiday = True Then
                        PanelDay18.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay18.BackColor = Me.BackColor
                    End If
                End If
            ' Index 18 reads slot 18 of both flag arrays for PanelDay19. Each case uses one index
            ' for both lookups, so the holiday and Saturday flags tested always come from the same
            ' slot.
            Case 18
                lbln_Holiday = marrTableHolyday(18)

                If lbln_Holiday = True Then
                    PanelDay19.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(18)
                    If lbln_Holiday = True Then
                        PanelDay19.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay19.BackColor = Me.BackColor
                    End If
                End If
            ' Calling again with index 19 and unchanged flags assigns the same colour to
            ' PanelDay20 once more, so repeated restores leave the cell looking the same.
            Case 19
                lbln_Holiday = marrTableHolyday(19)

                If lbln_Holiday = True Then
                    PanelDay20.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(19)
                    If lbln_Holiday = True Then
                        PanelDay20.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay20.BackColor = Me.BackColor
                    End If
                End If
            Case 20
                lbln_Holiday = marrTableHolyday(20)

                If lbln_Holiday = True Then
                    PanelDay21.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(20)
                    If lbln_Holiday = True Then
                        PanelDay21.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay21.BackColor = Me.BackColor
                    End If
                End If
            ' Trace for index 21: holiday False with Saturday True gives PanelDay22
            ' ColorScheduleSatuday, while holiday False with Saturday False gives it Me.BackColor.
            Case 21
                lbln_Holiday = marrTableHolyday(21)

                If lbln_Holiday = True Then
                    PanelDay22.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(21)
                    If lbln_Holiday = True Then
                        PanelDay22.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay22.BackColor = Me.BackColor
                    End If
                End If
            ' Trace for index 22 with holiday True and Saturday False: PanelDay23 takes
            ' ColorScheduleHolyday on the first test.
            Case 22
                lbln_Holiday = marrTableHolyday(22)

                If lbln_Holiday = True Then
                    PanelDay23.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(22)
                    If lbln_Holiday = True Then
                        PanelDay23.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay23.BackColor = Me.BackColor
                    End If
                End If
            Case 23
                lbln_Holiday = marrTableHolyday(23)

                If lbln_Holiday = True Then
                    PanelDay24.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(23)
                    If lbln_Holiday = True Then
                        PanelDay24.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay24.BackColor = Me.BackColor
                    End If
                End If
            ' If marrTableHolyday held only 24 entries, its valid slots would be 0 to 23. Reading
            ' slot 24 here would throw, and PanelDay25 would stay as it was.
            Case 24
                lbln_Holiday = marrTableHolyday(24)

                If lbln_Holiday = True Then
                    PanelDay25.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(24)
                    If lbln_Holiday = True Then
                        PanelDay25.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay25.BackColor = Me.BackColor
                    End If
                End If
            Case 25
                lbln_Holiday = marrTableHolyday(25)

                If lbln_Holiday = True Then
                    PanelDay26.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(25)
                    If lbln_Holiday = True Then
                        PanelDay26.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay26.BackColor = Me.BackColor
                    End If
                End If
            ' Index 26 paints PanelDay27. A cell flagged only as Saturday in slot 26 shows
            ' ColorScheduleSatuday, and one flagged in neither array shows the form colour.
            Case 26
                lbln_Holiday = marrTableHolyday(26)

                If lbln_Holiday = True Then
                    PanelDay27.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(26)
                    If lbln_Holiday = True Then
                        PanelDay27.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay27.BackColor = Me.BackColor
                    End If
                End If
            Case 27
                lbln_Holiday = marrTableHolyday(27)

                If lbln_Holiday = True Then
                    PanelDay28.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(27)
                    If lbln_Holiday = True Then
                        PanelDay28.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay28.BackColor = Me.BackColor
                    End If
                End If
            ' Trace for index 28 with both flags True: PanelDay29 shows the holiday colour, the
            ' same as a cell flagged only as a holiday.
            Case 28
                lbln_Holiday = marrTableHolyday(28)

                If lbln_Holiday = True Then
                    PanelDay29.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(28)
                    If lbln_Holiday = True Then
                        PanelDay29.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay29.BackColor = Me.BackColor
                    End If
                End If
            Case 29
                lbln_Holiday = marrTableHolyday(29)

                If lbln_Holiday = True Then
                    PanelDay30.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(29)
                    If lbln_Holiday = True Then
                        PanelDay30.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay30.BackColor = Me.BackColor
                    End If
                End If
            Case 30
                ' SelectIndex 30 reads flag slot 30 and paints PanelDay31.
                lbln_Holiday = marrTableHolyday(30)

                ' A True holiday flag at slot 30 paints PanelDay31 with ColorScheduleHolyday and
                ' skips the Saturday lookup for that slot.
                If lbln_Holiday = True Then
                    PanelDay31.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(30)
                    If lbln_Holiday = True Then
                        PanelDay31.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay31.BackColor = Me.BackColor
                    End If
                End If
            Case 31
                lbln_Holiday = marrTableHolyday(31)

                If lbln_Holiday = True Then
                    PanelDay32.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(31)
                    If lbln_Holiday = True Then
                        PanelDay32.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay32.BackColor = Me.BackColor
                    End If
                End If
            ' Index 32 drives PanelDay33. Its outcome depends on no other slot, so the flags of
            ' neighbouring cells have no effect here.
            Case 32
                lbln_Holiday = marrTableHolyday(32)

                If lbln_Holiday = True Then
                    PanelDay33.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(32)
                    If lbln_Holiday = True Then
                        PanelDay33.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay33.BackColor = Me.BackColor
                    End If
                End If
            Case 33
                lbln_Holiday = marrTableHolyday(33)

                If lbln_Holiday = True Then
                    PanelDay34.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(33)
                    If lbln_Holiday = True Then
                        PanelDay34.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay34.BackColor = Me.BackColor
                    End If
                End If
            ' Trace for index 34 with holiday False and Saturday True: the outer test fails, the
            ' inner test passes, and PanelDay35 takes ColorScheduleSatuday.
            Case 34
                lbln_Holiday = marrTableHolyday(34)

                If lbln_Holiday = True Then
                    PanelDay35.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(34)
                    If lbln_Holiday = True Then
                        PanelDay35.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay35.BackColor = Me.BackColor
                    End If
                End If
            Case 35
                lbln_Holiday = marrTableHolyday(35)

                If lbln_Holiday = True Then
                    PanelDay36.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(35)
                    If lbln_Holiday = True Then
                        PanelDay36.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay36.BackColor = Me.BackColor
                    End If
                End If
            ' Index 36 paints PanelDay37. As in every case, a thrown lookup leaves this panel
            ' unchanged after the memo text has already been saved.
            Case 36
                lbln_Holiday = marrTableHolyday(36)

                If lbln_Holiday = True Then
                    PanelDay37.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(36)
                    If lbln_Holiday = True Then
                        PanelDay37.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay37.BackColor = Me.BackColor
                    End If
                End If
            Case 37
                lbln_Holiday = marrTableHolyday(37)

                If lbln_Holiday = True Then
                    PanelDay38.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(37)
                    If lbln_Holiday = True Then
                        PanelDay38.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay38.BackColor = Me.BackColor
                    End If
                End If
            ' Trace for index 38 with both flags False: PanelDay39 matches the form background as
            ' it is during this call.
            Case 38
                lbln_Holiday = marrTableHolyday(38)

                If lbln_Holiday = True Then
                    PanelDay39.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(38)
                    If lbln_Holiday = True Then
                        PanelDay39.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay39.BackColor = Me.BackColor
                    End If
                End If
            Case 39
                lbln_Holiday = marrTableHolyday(39)

                If lbln_Holiday = True Then
                    PanelDay40.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(39)
                    If lbln_Holiday = True Then
                        PanelDay40.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay40.BackColor = Me.BackColor
                    End If
                End If
            ' Index 40 paints PanelDay41, the second-to-last cell; only index 41 follows it.
            Case 40
                lbln_Holiday = marrTableHolyday(40)

                If lbln_Holiday = True Then
                    PanelDay41.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(40)
                    If lbln_Holiday = True Then
                        PanelDay41.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay41.BackColor = Me.BackColor
                    End If
                End If
            ' The last valid index is 41, which paints PanelDay42, the 42nd and final cell of the
            ' grid.
            Case 41
                ' With both flags for slot 41 False, PanelDay42 takes Me.BackColor. An index of 42
                ' matches no case and repaints nothing at all.
                lbln_Holiday = marrTableHolyday(41)

                If lbln_Holiday = True Then
                    PanelDay42.BackColor = gtypCommonSetting.ColorScheduleHolyday
                Else
                    lbln_Holiday = marrTableSaturday(41)
                    If lbln_Holiday = True Then
                        PanelDay42.BackColor = gtypCommonSetting.ColorScheduleSatuday
                    Else
                        PanelDay42.BackColor = Me.BackColor
                    End If
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Marks the label of one day cell as today by adding bold to its current font. Like
    ''' mSubUnSelectSet, SelectIndex is zero-based and drives the label numbered one higher: index 0
    ''' sets LabelDay1 and index 41 sets LabelDay42. Nothing in this method removes bold from any
    ''' other label, so a label made bold earlier stays bold unless other code resets it.
    ''' </summary>
    Private Sub mSubToDaySet(ByVal SelectIndex As Integer)

        ' Only 0 to 41 are handled. Any other value leaves every label unchanged.
        Select Case SelectIndex
            ' Unlike mSubUnSelectSet, this method reads no flag arrays and stores no note. Its
            ' effect depends only on SelectIndex and the current font of one label.
            Case 0
                ' The style is combined with Or, so any style the label already had, such as
                ' italic or underline, is kept and bold is added on top. Calling this twice for
                ' the same index yields the same style, because a bit that is already set stays
                ' set. The family and size are copied from the current font, so only the style
                ' changes.
                Me.LabelDay1.Font = New System.Drawing.Font(Me.LabelDay1.Font, Me.LabelDay1.Font.Style Or FontStyle.Bold)
            ' Worked style values: a Regular label (0) becomes Bold (1), and one already Italic
            ' (2) becomes Bold Or Italic (3), so the italic is kept.
            Case 1
                Me.LabelDay2.Font = New System.Drawing.Font(Me.LabelDay2.Font, Me.LabelDay2.Font.Style Or FontStyle.Bold)
            ' The label numbering follows the same plus-one rule as the panels, so index 2 reaches
            ' LabelDay3 here and PanelDay3 in mSubUnSelectSet.
            Case 2
                Me.LabelDay3.Font = New System.Drawing.Font(Me.LabelDay3.Font, Me.LabelDay3.Font.Style Or FontStyle.Bold)

            Case 3
                Me.LabelDay4.Font = New System.Drawing.Font(Me.LabelDay4.Font, Me.LabelDay4.Font.Style Or FontStyle.Bold)

            ' Setting Font makes WinForms lay out and redraw the label. Bold glyphs are wider, so
            ' text that just fit LabelDay5 in regular weight can be clipped, or the label grows if
            ' it sizes itself to its text.
            Case 4
                Me.LabelDay5.Font = New System.Drawing.Font(Me.LabelDay5.Font, Me.LabelDay5.Font.Style Or FontStyle.Bold)

            Case 5
                Me.LabelDay6.Font = New System.Drawing.Font(Me.LabelDay6.Font, Me.LabelDay6.Font.Style Or FontStyle.Bold)

            Case 6
                Me.LabelDay7.Font = New System.Drawing.Font(Me.LabelDay7.Font, Me.LabelDay7.Font.Style Or FontStyle.Bold)

            ' Making LabelDay8 bold leaves PanelDay8's colour alone, and mSubUnSelectSet leaves
            ' this font alone. A cell can therefore be restored to its resting colour and still
            ' carry the bold mark.
            Case 7
                Me.LabelDay8.Font = New System.Drawing.Font(Me.LabelDay8.Font, Me.LabelDay8.Font.Style Or FontStyle.Bold)

            Case 8
                Me.LabelDay9.Font = New System.Drawing.Font(Me.LabelDay9.Font, Me.LabelDay9.Font.Style Or FontStyle.Bold)

            ' SelectIndex 9 makes LabelDay10 bold.
            Case 9
                Me.LabelDay10.Font = New System.Drawing.Font(Me.LabelDay10.Font, Me.LabelDay10.Font.Style Or FontStyle.Bold)

            Case 10
                Me.LabelDay11.Font = New System.Drawing.Font(Me.LabelDay11.Font, Me.LabelDay11.Font.Style Or FontStyle.Bold)

            Case 11
                Me.LabelDay12.Font = New System.Drawing.Font(Me.LabelDay12.Font, Me.LabelDay12.Font.Style Or FontStyle.Bold)


            ' If LabelDay13's font was inherited from its parent rather than set on the label,
            ' this assignment gives the label its own Font. Later changes to the parent's Font
            ' then no longer reach this label.
            Case 12
                Me.LabelDay13.Font = New System.Drawing.Font(Me.LabelDay13.Font, Me.LabelDay13.Font.Style Or FontStyle.Bold)

            Case 13
                Me.LabelDay14.Font = New System.Drawing.Font(Me.LabelDay14.Font, Me.LabelDay14.Font.Style Or FontStyle.Bold)

            Case 14
                Me.LabelDay15.Font = New System.Drawing.Font(Me.LabelDay15.Font, Me.LabelDay15.Font.Style Or FontStyle.Bold)

            Case 15
                Me.LabelDay16.Font = New System.Drawing.Font(Me.LabelDay16.Font, Me.LabelDay16.Font.Style Or FontStyle.Bold)

            Case 16
                Me.LabelDay17.Font = New System.Drawing.Font(Me.LabelDay17.Font, Me.LabelDay17.Font.Style Or FontStyle.Bold)

            Case 17
                Me.LabelDay18.Font = New System.Drawing.Font(Me.LabelDay18.Font, Me.LabelDay18.Font.Style Or FontStyle.Bold)

            Case 18
                Me.LabelDay19.Font = New System.Drawing.Font(Me.LabelDay19.Font, Me.LabelDay19.Font.Style Or FontStyle.Bold)

            Case 19
                Me.LabelDay20.Font = New System.Drawing.Font(Me.LabelDay20.Font, Me.LabelDay20.Font.Style Or FontStyle.Bold)

            Case 20
                Me.LabelDay21.Font = New System.Drawing.Font(Me.LabelDay21.Font, Me.LabelDay21.Font.Style Or FontStyle.Bold)

            ' Nothing here checks SelectIndex against any other state, so a call with index 21
            ' makes LabelDay22 bold regardless of which day that cell shows.
            Case 21
                Me.LabelDay22.Font = New System.Drawing.Font(Me.LabelDay22.Font, Me.LabelDay22.Font.Style Or FontStyle.Bold)

            Case 22
                Me.LabelDay23.Font = New System.Drawing.Font(Me.LabelDay23.Font, Me.LabelDay23.Font.Style Or FontStyle.Bold)

            Case 23
                Me.LabelDay24.Font = New System.Drawing.Font(Me.LabelDay24.Font, Me.LabelDay24.Font.Style Or FontStyle.Bold)

            Case 24
                Me.LabelDay25.Font = New System.Drawing.Font(Me.LabelDay25.Font, Me.LabelDay25.Font.Style Or FontStyle.Bold)

            Case 25
                Me.LabelDay26.Font = New System.Drawing.Font(Me.LabelDay26.Font, Me.LabelDay26.Font.Style Or FontStyle.Bold)

            Case 26
                Me.LabelDay27.Font = New System.Drawing.Font(Me.LabelDay27.Font, Me.LabelDay27.Font.Style Or FontStyle.Bold)

            Case 27
                Me.LabelDay28.Font = New System.Drawing.Font(Me.LabelDay28.Font, Me.LabelDay28.Font.Style Or FontStyle.Bold)

            Case 28
                Me.LabelDay29.Font = New System.Drawing.Font(Me.LabelDay29.Font, Me.LabelDay29.Font.Style Or FontStyle.Bold)

            Case 29
                Me.LabelDay30.Font = New System.Drawing.Font(Me.LabelDay30.Font, Me.LabelDay30.Font.Style Or FontStyle.Bold)

            ' Only LabelDay31's Font changes for index 30; the other 41 labels keep the fonts they
            ' had.
            Case 30
                Me.LabelDay31.Font = New System.Drawing.Font(Me.LabelDay31.Font, Me.LabelDay31.Font.Style Or FontStyle.Bold)

            Case 31
                Me.LabelDay32.Font = New System.Drawing.Font(Me.LabelDay32.Font, Me.LabelDay32.Font.Style Or FontStyle.Bold)

            Case 32
                Me.LabelDay33.Font = New System.Drawing.Font(Me.LabelDay33.Font, Me.LabelDay33.Font.Style Or FontStyle.Bold)

            Case 33
                Me.LabelDay34.Font = New System.Drawing.Font(Me.LabelDay34.Font, Me.LabelDay34.Font.Style Or FontStyle.Bold)

            Case 34
                Me.LabelDay35.Font = New System.Drawing.Font(Me.LabelDay35.Font, Me.LabelDay35.Font.Style Or FontStyle.Bold)


            Case 35
                Me.LabelDay36.Font = New System.Drawing.Font(Me.LabelDay36.Font, Me.LabelDay36.Font.Style Or FontStyle.Bold)

            Case 36
                Me.LabelDay37.Font = New System.Drawing.Font(Me.LabelDay37.Font, Me.LabelDay37.Font.Style Or FontStyle.Bold)

            Case 37
                Me.LabelDay38.Font = New System.Drawing.Font(Me.LabelDay38.Font, Me.LabelDay38.Font.Style Or FontStyle.Bold)

            Case 38
                Me.LabelDay39.Font = New System.Drawing.Font(Me.LabelDay39.Font, Me.LabelDay39.Font.Style Or FontStyle.Bold)

            Case 39
                Me.LabelDay40.Font = New System.Drawing.Font(Me.LabelDay40.Font, Me.LabelDay40.Font.Style Or FontStyle.Bold)

            Case 40
                Me.LabelDay41.Font = New System.Drawing.Font(Me.LabelDay41.Font, Me.LabelDay41.Font.Style Or FontStyle.Bold)

            ' Index 41 is also the top of mSubUnSelectSet's range, so both methods act on the same
            ' set of indexes, 0 through 41.
            Case 41
                ' Index 41 is the last valid value and makes LabelDay42 bold. Higher indexes are
                ' ignored.
                Me.LabelDay42.Font = New System.Drawing.Font(Me.LabelDay42.Font, Me.LabelDay42.Font.Style Or FontStyle.Bold)

        End Select
    End Sub

End Class
