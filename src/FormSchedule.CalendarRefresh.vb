Partial Public Class FormSchedule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the month view for the month containing mdatSelectDay. marrTableDay,
    ''' marrTableHolyday, marrTableSaturday and marrTableComment are all read at indexes 0 to 41 in
    ''' the same order. Index i drives LabelDayN, PanelDayN and LabelMemoN with N = i + 1, so each
    ''' list must hold one entry per grid day in that order.
    ''' </summary>
    Private Sub mSubCalendarRefresh()
        ' The 1st of the displayed month, built from only the year and month of mdatSelectDay, so
        ' the day part of the selection never shifts the grid. Every offset below starts from it:
        ' leading days count back from it and month days count forward from it.
        Dim datFromDate As Date
        ' The last day of the displayed month. Its day number is the month length, which bounds
        ' the second loop, and it is where the walk through the trailing days begins.
        Dim datToDate As Date
        ' Cursor for the trailing days. It starts on the month's last day and moves one day for
        ' each added entry, so each new entry is the day after the one before it.
        Dim datIndex As Date
        ' The column, 1 to 7, that the 1st takes in the first row, and one more than the number of
        ' leading days. Because the 1st lands at index intDay - 1, grid index i always falls in
        ' column (i Mod 7) + 1.
        Dim intDay As Integer
        ' Receives the result of Control_FormSchedule_CalendarRefresh, which carries the Status
        ' and the TableComment list read below. The instance created here is replaced by the
        ' returned value before any of its fields is read.
        Dim typC_FormSchedule_CalendarRefresh As New TypeC_FormSchedule_CalendarRefresh
        ' Loop counter shared by three loops. In the first two it is a day offset from the 1st,
        ' and in the flag loop it is a grid index from 0 to 41.
        Dim intIndex As Integer

        '--- Lấy tháng thực hiện:
        datFromDate = DateSerial(Year(mdatSelectDay), Month(mdatSelectDay), 1)
        ' Last day of the month: step to the 1st of the next month, then back one day. For a
        ' 30-day month, the 1st plus one month is the 1st of the following month, and minus one
        ' day gives the 30th. February gets its right length the same way, with no table of month
        ' lengths.
        datToDate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, datFromDate))
        ' Weekday counts from the configured first day of the week, so it gives the column, 1 to
        ' 7, that the 1st falls in. intDay - 1 is then the number of days from the previous month
        ' that fill the start of the first row. Example: with Sunday first and the 1st on a
        ' Wednesday, intDay is 4 and three leading days are added. When the 1st falls in the first
        ' column, intDay is 1 and no leading days are added.
        intDay = Weekday(datFromDate, gtypCommonSetting.FirstDayOfWeek)

        '--- Lấy danh sách 42 ngày ===
        marrTableDay.Clear()
        ' The loop counts down so the earliest leading day is added first and the list stays in
        ' ascending date order. The offset runs from -(intDay - 1) up to -1; with intDay 4 that
        ' adds the 1st minus 3, minus 2, then minus 1 day.
        For intIndex = intDay - 1 To 1 Step -1
            ' Each pass adds one day before the 1st. With intDay 4, indexes 0, 1 and 2 receive the
            ' 1st minus 3, minus 2 and minus 1 day, and the 1st itself is added next at index 3.
            marrTableDay.Add(DateAdd(DateInterval.Day, -intIndex, datFromDate))
        Next intIndex
        ' The day number of the last day is the month length, so offsets 0 to length - 1 cover the
        ' 1st through the last day. A 30-day month adds 30 entries here.
        For intIndex = 0 To DateAndTime.Day(datToDate) - 1
            ' The 1st lands at index intDay - 1, and day d of the month at index intDay - 2 + d.
            ' With intDay 4 and a 30-day month, the 1st is at index 3 and the 30th at index 32, so
            ' 33 entries exist when this loop ends.
            marrTableDay.Add(DateAdd(DateInterval.Day, intIndex, datFromDate))
        Next intIndex
        ' Trailing days continue from the month's last day. At most 6 leading days plus 31 month
        ' days make 37 entries, so at least 5 trailing days are always added. A 28-day month
        ' starting in the first column gets 14, two whole rows from the next month.
        datIndex = datToDate
        ' The loop stops at exactly 42 entries, six weeks of seven days. The loops and the 42
        ' fixed cells below read indexes 0 to 41 and rely on this count.
        Do While marrTableDay.Count <= 41
            ' The entry added is the day after datIndex, and the next line then moves datIndex
            ' onto that day, so the two lines must stay in this order. Continuing the example with
            ' 33 entries, nine passes add the 1st through the 9th of the next month at indexes 33
            ' to 41.
            marrTableDay.Add(DateAdd(DateInterval.Day, 1, datIndex))
            ' Moves the cursor to the day just added. Without this step every trailing entry would
            ' be the day right after the month's last day.
            datIndex = DateAdd(DateInterval.Day, 1, datIndex)
        Loop

        '--- Lấy danh sách tác vụ ===
        typC_FormSchedule_CalendarRefresh = Control_FormSchedule_CalendarRefresh(CDate(marrTableDay(0)), CDate(marrTableDay(41)))
        ' Only Status 0 continues. On any other value the message names the failing call and the
        ' method leaves before the flag lists, headers, day labels, colors or memos change. At
        ' that point marrTableDay already holds the 42 days of the new month.
        If typC_FormSchedule_CalendarRefresh.Status = 0 Then
        Else
            ' The message goes through gobjFncMessage with code E903 and the name of the failing
            ' call. marrTableComment is assigned only after this check, so on this path it keeps
            ' whatever it held before.
            gobjFncMessage("E903", "Control_FormSchedule_CalendarRefresh", "", "")
            ' Leaving here also skips the mSubToDaySet call near the end, so within this method
            ' that call runs only after a successful fetch.
            Exit Sub
        End If

        '--- Chuẩn bị danh sách tác vụ ===
        marrTableComment = typC_FormSchedule_CalendarRefresh.TableComment

        ' Both flag lists are rebuilt in step with marrTableDay, one Boolean per grid day, so
        ' index i in each list refers to the same date.
        marrTableHolyday.Clear()
        ' Both lists are emptied before the loop, so its 42 passes leave each list with exactly 42
        ' entries that line up index for index with marrTableDay. The coloring code below reads
        ' them at indexes 0 to 41.
        marrTableSaturday.Clear()
        ' The Saturday and holiday checks cover all 42 grid days, including the leading and
        ' trailing days from the neighbouring months.
        For intIndex = 0 To 41
            ' The week start is fixed to Sunday here, whatever the configured first day is. So 7
            ' always means Saturday and 1 always means Sunday, whichever column order the grid
            ' uses.
            If Weekday(CDate(marrTableDay(intIndex)), FirstDayOfWeek.Sunday) = 7 Then
                ' CBool of the string True gives the Boolean True, and the coloring code reads
                ' each entry back through CBool. Weekday 7, counted from Sunday, marks a Saturday.
                marrTableSaturday.Add(CBool("True"))
            Else
                ' A day that is not a Saturday still gets an entry, False, so the list keeps one
                ' entry per grid day and stays aligned with marrTableDay.
                marrTableSaturday.Add(CBool("False"))
            End If

            ' Sundays count as holidays even without a holiday name, so they take the holiday
            ' color.
            If Weekday(CDate(marrTableDay(intIndex)), FirstDayOfWeek.Sunday) = 1 Then
                ' A Sunday takes this branch without a call to gstrFncHolidayName, so its holiday
                ' flag is True whether or not that function has a name for it. The label text
                ' further down still asks for the name.
                marrTableHolyday.Add(CBool("True"))
            Else
                ' An empty name from gstrFncHolidayName is read as an ordinary day, and any other
                ' text marks the day as a holiday. The same function is called again for each day
                ' when the labels are filled below.
                If gstrFncHolidayName(CDate(marrTableDay(intIndex))) = "" Then
                    ' An empty name leaves the flag False, so the panel color for this day then
                    ' depends only on its Saturday flag.
                    marrTableHolyday.Add(CBool("False"))
                Else
                    ' Any non-empty name sets the flag. A Saturday with a holiday name therefore
                    ' ends up with the holiday color and not the Saturday color.
                    marrTableHolyday.Add(CBool("True"))
                End If
            End If
        Next intIndex

        '--- Hiển thị tên thứ trong tuần ===
        If gtypCommonSetting.FirstDayOfWeek = FirstDayOfWeek.Sunday Then
            ' The header order must follow the same rotation as the Weekday call that placed the
            ' leading days, or the headers and the dates would not line up. Each branch starts at
            ' the configured first day and wraps around the week.
            LabelWeek1.Text = "Sun"
            ' Header N sits above column N. With Sunday first, Weekday gives 1 for Sunday, so
            ' Sunday heads column 1 and Saturday column 7. Every branch writes all seven headers,
            ' so no header keeps text from an earlier setting.
            LabelWeek2.Text = "Mon"
            LabelWeek3.Text = "Tue"
            LabelWeek4.Text = "Wed"
            LabelWeek5.Text = "Thu"
            LabelWeek6.Text = "Fri"
            LabelWeek7.Text = "Sat"
        ElseIf gtypCommonSetting.FirstDayOfWeek = FirstDayOfWeek.Monday Then
            ' With Monday first, Weekday returns 1 for Monday. A 1st that falls on a Monday sits
            ' in column 1 under this header and gets no leading days.
            LabelWeek1.Text = "Mon"
            LabelWeek2.Text = "Tue"
            LabelWeek3.Text = "Wed"
            LabelWeek4.Text = "Thu"
            LabelWeek5.Text = "Fri"
            LabelWeek6.Text = "Sat"
            ' Sunday moves to the last column here. The Sunday holiday rule uses its own
            ' Sunday-based check, so under this setting the seventh panel of each row always gets
            ' the holiday color.
            LabelWeek7.Text = "Sun"
        ElseIf gtypCommonSetting.FirstDayOfWeek = FirstDayOfWeek.Tuesday Then
            ' From here on, each branch is the one before it rotated left by one day: the old
            ' second header becomes the first, and the old first moves to the end.
            LabelWeek1.Text = "Tue"
            LabelWeek2.Text = "Wed"
            LabelWeek3.Text = "Thu"
            LabelWeek4.Text = "Fri"
            LabelWeek5.Text = "Sat"
            LabelWeek6.Text = "Sun"
            ' Tuesday first puts Monday last. In every branch the headers are the seven days
            ' starting from the setting, so the day at grid index i sits under LabelWeek((i Mod 7)
            ' + 1).
            LabelWeek7.Text = "Mon"
        ElseIf gtypCommonSetting.FirstDayOfWeek = FirstDayOfWeek.Wednesday Then
            LabelWeek1.Text = "Wed"
            LabelWeek2.Text = "Thu"
            LabelWeek3.Text = "Fri"
            LabelWeek4.Text = "Sat"
            LabelWeek5.Text = "Sun"
            LabelWeek6.Text = "Mon"
            LabelWeek7.Text = "Tue"
        ElseIf gtypCommonSetting.FirstDayOfWeek = FirstDayOfWeek.Thursday Then
            ' With Thursday first, Saturday is column 3 and Sunday column 4. Panels in column 3
            ' show the Saturday color unless the day has a holiday name, and panels in column 4
            ' always show the holiday color.
            LabelWeek1.Text = "Thu"
            LabelWeek2.Text = "Fri"
            LabelWeek3.Text = "Sat"
            LabelWeek4.Text = "Sun"
            LabelWeek5.Text = "Mon"
            LabelWeek6.Text = "Tue"
            LabelWeek7.Text = "Wed"
        ElseIf gtypCommonSetting.FirstDayOfWeek = FirstDayOfWeek.Friday Then
            ' Friday first puts Saturday in column 2 and Sunday in column 3, and column 7 then
            ' holds the Thursdays.
            LabelWeek1.Text = "Fri"
            LabelWeek2.Text = "Sat"
            LabelWeek3.Text = "Sun"
            LabelWeek4.Text = "Mon"
            LabelWeek5.Text = "Tue"
            LabelWeek6.Text = "Wed"
            LabelWeek7.Text = "Thu"
        Else
            ' Saturday as first day lands here, and so does any setting value not matched by the
            ' branches above.
            LabelWeek1.Text = "Sat"
            ' When the setting is Saturday, column 1 holds the Saturdays and column 2 the Sundays.
            ' In each row the first panel shows the Saturday color unless its day is a holiday,
            ' and the second always shows the holiday color.
            LabelWeek2.Text = "Sun"
            LabelWeek3.Text = "Mon"
            LabelWeek4.Text = "Tue"
            LabelWeek5.Text = "Wed"
            LabelWeek6.Text = "Thu"
            ' Under Saturday first the week ends on Friday, the day before the configured start,
            ' as in the other rotations.
            LabelWeek7.Text = "Fri"
        End If

        '--- Hiển thị ngày trong tháng (+Holiday) ===
        LabelDay1.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(0))), gstrFncHolidayName(CDate(marrTableDay(0))))
        ' Like the line above, each day label is the day number right-aligned in two characters, a
        ' space, then the holiday name. For day 5 with no holiday this gives " 5 " with a trailing
        ' space; "##" never prints a leading zero.
        LabelDay2.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(1))), gstrFncHolidayName(CDate(marrTableDay(1))))
        ' LabelDay3 reads index 2, and the pattern holds throughout: LabelDayN always reads index
        ' N - 1. The day number comes from the date itself, so leading and trailing days show
        ' their own month's numbers, such as 30 or 31 in the first row.
        LabelDay3.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(2))), gstrFncHolidayName(CDate(marrTableDay(2))))
        LabelDay4.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(3))), gstrFncHolidayName(CDate(marrTableDay(3))))
        LabelDay5.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(4))), gstrFncHolidayName(CDate(marrTableDay(4))))
        LabelDay6.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(5))), gstrFncHolidayName(CDate(marrTableDay(5))))
        ' LabelDay7 closes the first row. At most six leading days exist, so index 6 always holds
        ' a day of the displayed month. With Sunday first it is also always a Saturday, and its
        ' holiday name follows when gstrFncHolidayName returns one.
        LabelDay7.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(6))), gstrFncHolidayName(CDate(marrTableDay(6))))
        ' LabelDay8 opens the second row. The six rows start at LabelDay1, 8, 15, 22, 29 and 36,
        ' which matches the 42 dates.
        LabelDay8.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(7))), gstrFncHolidayName(CDate(marrTableDay(7))))
        LabelDay9.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(8))), gstrFncHolidayName(CDate(marrTableDay(8))))
        LabelDay10.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(9))), gstrFncHolidayName(CDate(marrTableDay(9))))
        LabelDay11.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(10))), gstrFncHolidayName(CDate(marrTableDay(10))))
        LabelDay12.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(11))), gstrFncHolidayName(CDate(marrTableDay(11))))
        LabelDay13.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(12))), gstrFncHolidayName(CDate(marrTableDay(12))))
        LabelDay14.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(13))), gstrFncHolidayName(CDate(marrTableDay(13))))
        LabelDay15.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(14))), gstrFncHolidayName(CDate(marrTableDay(14))))
        LabelDay16.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(15))), gstrFncHolidayName(CDate(marrTableDay(15))))
        LabelDay17.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(16))), gstrFncHolidayName(CDate(marrTableDay(16))))
        LabelDay18.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(17))), gstrFncHolidayName(CDate(marrTableDay(17))))
        LabelDay19.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(18))), gstrFncHolidayName(CDate(marrTableDay(18))))
        LabelDay20.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(19))), gstrFncHolidayName(CDate(marrTableDay(19))))
        LabelDay21.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(20))), gstrFncHolidayName(CDate(marrTableDay(20))))
        LabelDay22.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(21))), gstrFncHolidayName(CDate(marrTableDay(21))))
        LabelDay23.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(22))), gstrFncHolidayName(CDate(marrTableDay(22))))
        LabelDay24.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(23))), gstrFncHolidayName(CDate(marrTableDay(23))))
        LabelDay25.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(24))), gstrFncHolidayName(CDate(marrTableDay(24))))
        LabelDay26.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(25))), gstrFncHolidayName(CDate(marrTableDay(25))))
        LabelDay27.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(26))), gstrFncHolidayName(CDate(marrTableDay(26))))
        LabelDay28.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(27))), gstrFncHolidayName(CDate(marrTableDay(27))))
        LabelDay29.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(28))), gstrFncHolidayName(CDate(marrTableDay(28))))
        ' A two-digit day such as 23 fills the width of 2 exactly, so the text is the number, a
        ' space and the name, with no padding in front.
        LabelDay30.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(29))), gstrFncHolidayName(CDate(marrTableDay(29))))
        LabelDay31.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(30))), gstrFncHolidayName(CDate(marrTableDay(30))))
        LabelDay32.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(31))), gstrFncHolidayName(CDate(marrTableDay(31))))
        LabelDay33.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(32))), gstrFncHolidayName(CDate(marrTableDay(32))))
        LabelDay34.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(33))), gstrFncHolidayName(CDate(marrTableDay(33))))
        LabelDay35.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(34))), gstrFncHolidayName(CDate(marrTableDay(34))))
        ' LabelDay36 starts the sixth row. At least five trailing days are always added, so index
        ' 37 onward always belongs to the next month, and LabelDay38 through LabelDay42 always
        ' show early days of that month.
        LabelDay36.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(35))), gstrFncHolidayName(CDate(marrTableDay(35))))
        LabelDay37.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(36))), gstrFncHolidayName(CDate(marrTableDay(36))))
        LabelDay38.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(37))), gstrFncHolidayName(CDate(marrTableDay(37))))
        LabelDay39.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(38))), gstrFncHolidayName(CDate(marrTableDay(38))))
        LabelDay40.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(39))), gstrFncHolidayName(CDate(marrTableDay(39))))
        LabelDay41.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(40))), gstrFncHolidayName(CDate(marrTableDay(40))))
        ' The last cell reads index 41. That is the date that was passed as the end of the task
        ' range, so the grid and the fetched range end on the same day.
        LabelDay42.Text = String.Format("{0,2:##} {1}", DateAndTime.Day(CDate(marrTableDay(41))), gstrFncHolidayName(CDate(marrTableDay(41))))

        ' FontStyle.Regular is zero, so the Or adds nothing. Every day label keeps its own font
        ' family and size but takes LabelDay42's current style. LabelDay42 is rebuilt with the
        ' style it already has, so the order of these lines does not change the result.
        LabelDay1.Font = New Font(LabelDay1.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        ' Each assignment builds a new Font from the label's current font with the given style.
        ' All of these lines run before the mSubToDaySet call at the end, so that call sees the
        ' fonts as they are set here.
        LabelDay2.Font = New Font(LabelDay2.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay3.Font = New Font(LabelDay3.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay4.Font = New Font(LabelDay4.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay5.Font = New Font(LabelDay5.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay6.Font = New Font(LabelDay6.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay7.Font = New Font(LabelDay7.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay8.Font = New Font(LabelDay8.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay9.Font = New Font(LabelDay9.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay10.Font = New Font(LabelDay10.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay11.Font = New Font(LabelDay11.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay12.Font = New Font(LabelDay12.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay13.Font = New Font(LabelDay13.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay14.Font = New Font(LabelDay14.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay15.Font = New Font(LabelDay15.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay16.Font = New Font(LabelDay16.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay17.Font = New Font(LabelDay17.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay18.Font = New Font(LabelDay18.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay19.Font = New Font(LabelDay19.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay20.Font = New Font(LabelDay20.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay21.Font = New Font(LabelDay21.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay22.Font = New Font(LabelDay22.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay23.Font = New Font(LabelDay23.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay24.Font = New Font(LabelDay24.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay25.Font = New Font(LabelDay25.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay26.Font = New Font(LabelDay26.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay27.Font = New Font(LabelDay27.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay28.Font = New Font(LabelDay28.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay29.Font = New Font(LabelDay29.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay30.Font = New Font(LabelDay30.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay31.Font = New Font(LabelDay31.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay32.Font = New Font(LabelDay32.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay33.Font = New Font(LabelDay33.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay34.Font = New Font(LabelDay34.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay35.Font = New Font(LabelDay35.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay36.Font = New Font(LabelDay36.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay37.Font = New Font(LabelDay37.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay38.Font = New Font(LabelDay38.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay39.Font = New Font(LabelDay39.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay40.Font = New Font(LabelDay40.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        LabelDay41.Font = New Font(LabelDay41.Font, LabelDay42.Font.Style Or FontStyle.Regular)
        ' LabelDay42 comes last. At this point its style is still the one every other label
        ' copied, and rebuilding it with that same style leaves it unchanged.
        LabelDay42.Font = New Font(LabelDay42.Font, LabelDay42.Font.Style Or FontStyle.Regular)

        ' The holiday check comes first, so a Saturday that is also a holiday gets the holiday
        ' color. A cell that is neither gets the form's own BackColor. Days outside the selected
        ' month are colored by the same rules; only their text is grayed further down.
        If CBool(marrTableHolyday(0)) Then
            ' PanelDayN uses index N - 1, the same index as LabelDayN. Example: a Sunday has its
            ' holiday flag set by the Sunday rule, so its panel takes ColorScheduleHolyday, while
            ' a plain Wednesday falls through both checks to the form's BackColor.
            PanelDay1.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(0)) Then
                ' Reached only when the holiday flag is False, so the Saturday color appears only
                ' on Saturdays without a holiday name.
                PanelDay1.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                ' BackColor here is the form's own property, so ordinary days match the form. A
                ' change to the form's BackColor reaches these panels at the next refresh.
                PanelDay1.BackColor = BackColor
            End If
        End If
        ' Each block sets the panel color in all three outcomes, so no panel keeps a color from
        ' the month shown before.
        If CBool(marrTableHolyday(1)) Then
            PanelDay2.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(1)) Then
                PanelDay2.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay2.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(2)) Then
            PanelDay3.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(2)) Then
                PanelDay3.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay3.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(3)) Then
            PanelDay4.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(3)) Then
                PanelDay4.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay4.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(4)) Then
            PanelDay5.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(4)) Then
                PanelDay5.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay5.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(5)) Then
            PanelDay6.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(5)) Then
                PanelDay6.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay6.BackColor = BackColor
            End If
        End If
        ' PanelDay7 is the last column of the first row. With Sunday first every such panel is a
        ' Saturday, so it shows the Saturday color unless that Saturday has a holiday name.
        If CBool(marrTableHolyday(6)) Then
            PanelDay7.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(6)) Then
                PanelDay7.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay7.BackColor = BackColor
            End If
        End If
        ' PanelDay8 starts the second row. With Sunday first it is always a Sunday, so its holiday
        ' flag is always set and it takes the holiday color.
        If CBool(marrTableHolyday(7)) Then
            PanelDay8.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(7)) Then
                PanelDay8.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay8.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(8)) Then
            PanelDay9.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(8)) Then
                PanelDay9.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay9.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(9)) Then
            PanelDay10.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(9)) Then
                PanelDay10.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay10.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(10)) Then
            PanelDay11.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(10)) Then
                PanelDay11.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay11.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(11)) Then
            PanelDay12.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(11)) Then
                PanelDay12.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay12.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(12)) Then
            PanelDay13.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(12)) Then
                PanelDay13.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay13.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(13)) Then
            PanelDay14.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(13)) Then
                PanelDay14.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay14.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(14)) Then
            PanelDay15.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(14)) Then
                PanelDay15.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay15.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(15)) Then
            PanelDay16.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(15)) Then
                PanelDay16.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay16.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(16)) Then
            PanelDay17.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(16)) Then
                PanelDay17.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay17.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(17)) Then
            PanelDay18.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(17)) Then
                PanelDay18.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay18.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(18)) Then
            PanelDay19.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(18)) Then
                PanelDay19.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay19.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(19)) Then
            PanelDay20.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(19)) Then
                PanelDay20.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay20.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(20)) Then
            PanelDay21.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(20)) Then
                PanelDay21.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay21.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(21)) Then
            PanelDay22.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(21)) Then
                PanelDay22.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay22.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(22)) Then
            PanelDay23.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(22)) Then
                PanelDay23.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay23.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(23)) Then
            PanelDay24.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(23)) Then
                PanelDay24.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay24.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(24)) Then
            PanelDay25.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(24)) Then
                PanelDay25.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay25.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(25)) Then
            PanelDay26.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(25)) Then
                PanelDay26.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay26.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(26)) Then
            PanelDay27.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(26)) Then
                PanelDay27.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay27.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(27)) Then
            PanelDay28.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(27)) Then
                PanelDay28.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay28.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(28)) Then
            PanelDay29.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(28)) Then
                PanelDay29.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay29.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(29)) Then
            PanelDay30.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(29)) Then
                PanelDay30.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay30.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(30)) Then
            PanelDay31.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(30)) Then
                PanelDay31.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay31.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(31)) Then
            PanelDay32.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(31)) Then
                PanelDay32.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay32.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(32)) Then
            PanelDay33.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(32)) Then
                PanelDay33.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay33.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(33)) Then
            PanelDay34.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(33)) Then
                PanelDay34.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay34.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(34)) Then
            PanelDay35.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(34)) Then
                PanelDay35.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay35.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(35)) Then
            PanelDay36.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(35)) Then
                PanelDay36.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay36.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(36)) Then
            PanelDay37.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(36)) Then
                PanelDay37.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay37.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(37)) Then
            PanelDay38.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(37)) Then
                PanelDay38.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay38.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(38)) Then
            PanelDay39.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(38)) Then
                PanelDay39.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay39.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(39)) Then
            PanelDay40.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(39)) Then
                PanelDay40.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay40.BackColor = BackColor
            End If
        End If
        If CBool(marrTableHolyday(40)) Then
            PanelDay41.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(40)) Then
                PanelDay41.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay41.BackColor = BackColor
            End If
        End If
        ' The last panel uses index 41. It always belongs to the next month, but it is colored by
        ' the same holiday and Saturday rules as any other day.
        If CBool(marrTableHolyday(41)) Then
            PanelDay42.BackColor = gtypCommonSetting.ColorScheduleHolyday
        Else
            If CBool(marrTableSaturday(41)) Then
                PanelDay42.BackColor = gtypCommonSetting.ColorScheduleSatuday
            Else
                PanelDay42.BackColor = BackColor
            End If
        End If

        ' Comparing only the month number is enough. The 42 days reach at most into the previous
        ' and next months, and those always have month numbers different from the selected month,
        ' even across a year boundary. Days outside the month get dark gray text and days inside
        ' it get the form's ForeColor; the background colors set above stay as they are.
        If Month(CDate(marrTableDay(0))) <> Month(mdatSelectDay) Then
            ' With intDay 4 and a 30-day month, indexes 0 to 2 and 33 to 41 fail this test and
            ' turn dark gray, while indexes 3 to 32 keep the form's ForeColor.
            LabelDay1.ForeColor = Color.DarkGray
        Else
            ' ForeColor is set back explicitly, so a label grayed for an earlier month returns to
            ' normal when it now shows a day of the selected month.
            LabelDay1.ForeColor = ForeColor
        End If
        ' Index 1 is outside the month only when there are at least two leading days, that is,
        ' when intDay is 3 or more.
        If Month(CDate(marrTableDay(1))) <> Month(mdatSelectDay) Then
            LabelDay2.ForeColor = Color.DarkGray
        Else
            LabelDay2.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(2))) <> Month(mdatSelectDay) Then
            LabelDay3.ForeColor = Color.DarkGray
        Else
            LabelDay3.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(3))) <> Month(mdatSelectDay) Then
            LabelDay4.ForeColor = Color.DarkGray
        Else
            LabelDay4.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(4))) <> Month(mdatSelectDay) Then
            LabelDay5.ForeColor = Color.DarkGray
        Else
            LabelDay5.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(5))) <> Month(mdatSelectDay) Then
            LabelDay6.ForeColor = Color.DarkGray
        Else
            LabelDay6.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(6))) <> Month(mdatSelectDay) Then
            ' Index 6 always holds a day of the selected month, since at most six leading days
            ' come before the 1st, so this label always takes ForeColor.
            LabelDay7.ForeColor = Color.DarkGray
        Else
            LabelDay7.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(7))) <> Month(mdatSelectDay) Then
            LabelDay8.ForeColor = Color.DarkGray
        Else
            LabelDay8.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(8))) <> Month(mdatSelectDay) Then
            LabelDay9.ForeColor = Color.DarkGray
        Else
            LabelDay9.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(9))) <> Month(mdatSelectDay) Then
            LabelDay10.ForeColor = Color.DarkGray
        Else
            LabelDay10.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(10))) <> Month(mdatSelectDay) Then
            LabelDay11.ForeColor = Color.DarkGray
        Else
            LabelDay11.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(11))) <> Month(mdatSelectDay) Then
            LabelDay12.ForeColor = Color.DarkGray
        Else
            LabelDay12.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(12))) <> Month(mdatSelectDay) Then
            LabelDay13.ForeColor = Color.DarkGray
        Else
            LabelDay13.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(13))) <> Month(mdatSelectDay) Then
            LabelDay14.ForeColor = Color.DarkGray
        Else
            LabelDay14.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(14))) <> Month(mdatSelectDay) Then
            LabelDay15.ForeColor = Color.DarkGray
        Else
            LabelDay15.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(15))) <> Month(mdatSelectDay) Then
            LabelDay16.ForeColor = Color.DarkGray
        Else
            LabelDay16.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(16))) <> Month(mdatSelectDay) Then
            LabelDay17.ForeColor = Color.DarkGray
        Else
            LabelDay17.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(17))) <> Month(mdatSelectDay) Then
            LabelDay18.ForeColor = Color.DarkGray
        Else
            LabelDay18.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(18))) <> Month(mdatSelectDay) Then
            LabelDay19.ForeColor = Color.DarkGray
        Else
            LabelDay19.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(19))) <> Month(mdatSelectDay) Then
            LabelDay20.ForeColor = Color.DarkGray
        Else
            LabelDay20.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(20))) <> Month(mdatSelectDay) Then
            LabelDay21.ForeColor = Color.DarkGray
        Else
            LabelDay21.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(21))) <> Month(mdatSelectDay) Then
            LabelDay22.ForeColor = Color.DarkGray
        Else
            LabelDay22.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(22))) <> Month(mdatSelectDay) Then
            LabelDay23.ForeColor = Color.DarkGray
        Else
            LabelDay23.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(23))) <> Month(mdatSelectDay) Then
            LabelDay24.ForeColor = Color.DarkGray
        Else
            LabelDay24.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(24))) <> Month(mdatSelectDay) Then
            LabelDay25.ForeColor = Color.DarkGray
        Else
            LabelDay25.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(25))) <> Month(mdatSelectDay) Then
            LabelDay26.ForeColor = Color.DarkGray
        Else
            LabelDay26.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(26))) <> Month(mdatSelectDay) Then
            LabelDay27.ForeColor = Color.DarkGray
        Else
            LabelDay27.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(27))) <> Month(mdatSelectDay) Then
            LabelDay28.ForeColor = Color.DarkGray
        Else
            LabelDay28.ForeColor = ForeColor
        End If
        ' From index 28 on, a cell can belong to either month. A 28-day month starting in column 1
        ' ends at index 27, while a 31-day month starting in column 7 reaches index 36.
        If Month(CDate(marrTableDay(28))) <> Month(mdatSelectDay) Then
            LabelDay29.ForeColor = Color.DarkGray
        Else
            LabelDay29.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(29))) <> Month(mdatSelectDay) Then
            LabelDay30.ForeColor = Color.DarkGray
        Else
            LabelDay30.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(30))) <> Month(mdatSelectDay) Then
            LabelDay31.ForeColor = Color.DarkGray
        Else
            LabelDay31.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(31))) <> Month(mdatSelectDay) Then
            LabelDay32.ForeColor = Color.DarkGray
        Else
            LabelDay32.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(32))) <> Month(mdatSelectDay) Then
            LabelDay33.ForeColor = Color.DarkGray
        Else
            LabelDay33.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(33))) <> Month(mdatSelectDay) Then
            LabelDay34.ForeColor = Color.DarkGray
        Else
            LabelDay34.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(34))) <> Month(mdatSelectDay) Then
            LabelDay35.ForeColor = Color.DarkGray
        Else
            LabelDay35.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(35))) <> Month(mdatSelectDay) Then
            LabelDay36.ForeColor = Color.DarkGray
        Else
            LabelDay36.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(36))) <> Month(mdatSelectDay) Then
            LabelDay37.ForeColor = Color.DarkGray
        Else
            LabelDay37.ForeColor = ForeColor
        End If
        ' From index 37 on, every cell is a trailing day, because the leading days and month days
        ' together never go beyond 37 entries.
        If Month(CDate(marrTableDay(37))) <> Month(mdatSelectDay) Then
            LabelDay38.ForeColor = Color.DarkGray
        Else
            LabelDay38.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(38))) <> Month(mdatSelectDay) Then
            LabelDay39.ForeColor = Color.DarkGray
        Else
            LabelDay39.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(39))) <> Month(mdatSelectDay) Then
            LabelDay40.ForeColor = Color.DarkGray
        Else
            LabelDay40.ForeColor = ForeColor
        End If
        If Month(CDate(marrTableDay(40))) <> Month(mdatSelectDay) Then
            LabelDay41.ForeColor = Color.DarkGray
        Else
            LabelDay41.ForeColor = ForeColor
        End If
        ' Index 41 always holds a day of the next month, so this label always turns dark gray.
        If Month(CDate(marrTableDay(41))) <> Month(mdatSelectDay) Then
            LabelDay42.ForeColor = Color.DarkGray
        Else
            LabelDay42.ForeColor = ForeColor
        End If

        '--- Style hiện tại tại của ngày ===
        mSubToDaySet(gintFncArrayListIndex(marrTableDay, Today))

        '--- Hiển thị tác vụ ===
        LabelMemo1.Text = CStr(marrTableComment(0))
        ' The memo texts expect TableComment to hold one entry per grid day, in marrTableDay
        ' order, at indexes 0 to 41. The tasks were requested for marrTableDay(0) through
        ' marrTableDay(41).
        LabelMemo2.Text = CStr(marrTableComment(1))
        ' LabelMemoN reads index N - 1, the same cell as LabelDayN and PanelDayN. Each entry goes
        ' through CStr before it is shown.
        LabelMemo3.Text = CStr(marrTableComment(2))
        LabelMemo4.Text = CStr(marrTableComment(3))
        LabelMemo5.Text = CStr(marrTableComment(4))
        LabelMemo6.Text = CStr(marrTableComment(5))
        LabelMemo7.Text = CStr(marrTableComment(6))
        LabelMemo8.Text = CStr(marrTableComment(7))
        LabelMemo9.Text = CStr(marrTableComment(8))
        LabelMemo10.Text = CStr(marrTableComment(9))
        LabelMemo11.Text = CStr(marrTableComment(10))
        LabelMemo12.Text = CStr(marrTableComment(11))
        LabelMemo13.Text = CStr(marrTableComment(12))
        LabelMemo14.Text = CStr(marrTableComment(13))
        LabelMemo15.Text = CStr(marrTableComment(14))
        LabelMemo16.Text = CStr(marrTableComment(15))
        LabelMemo17.Text = CStr(marrTableComment(16))
        LabelMemo18.Text = CStr(marrTableComment(17))
        LabelMemo19.Text = CStr(marrTableComment(18))
        LabelMemo20.Text = CStr(marrTableComment(19))
        LabelMemo21.Text = CStr(marrTableComment(20))
        LabelMemo22.Text = CStr(marrTableComment(21))
        LabelMemo23.Text = CStr(marrTableComment(22))
        LabelMemo24.Text = CStr(marrTableComment(23))
        LabelMemo25.Text = CStr(marrTableComment(24))
        LabelMemo26.Text = CStr(marrTableComment(25))
        LabelMemo27.Text = CStr(marrTableComment(26))
        LabelMemo28.Text = CStr(marrTableComment(27))
        LabelMemo29.Text = CStr(marrTableComment(28))
        LabelMemo30.Text = CStr(marrTableComment(29))
        LabelMemo31.Text = CStr(marrTableComment(30))
        LabelMemo32.Text = CStr(marrTableComment(31))
        LabelMemo33.Text = CStr(marrTableComment(32))
        LabelMemo34.Text = CStr(marrTableComment(33))
        LabelMemo35.Text = CStr(marrTableComment(34))
        LabelMemo36.Text = CStr(marrTableComment(35))
        LabelMemo37.Text = CStr(marrTableComment(36))
        LabelMemo38.Text = CStr(marrTableComment(37))
        LabelMemo39.Text = CStr(marrTableComment(38))
        LabelMemo40.Text = CStr(marrTableComment(39))
        LabelMemo41.Text = CStr(marrTableComment(40))
        ' The last memo reads index 41, so TableComment must reach at least that index for the
        ' refresh to finish. On the failure path above none of these memo labels is written, so
        ' they keep the text from the previous refresh.
        LabelMemo42.Text = CStr(marrTableComment(41))
    End Sub

End Class
