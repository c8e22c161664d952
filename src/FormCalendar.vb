' Pops up a month calendar at the mouse pointer and passes the chosen date back through the shared
' gtypCommonFormCalendar structure. Load sets Status to 1 and preselects SelectDate. Picking a
' date, by mouse or Enter, writes SelectDate, sets Status to 0 and closes the form. Escape closes
' it and leaves Status at 1. Each time the shown date changes, weekends and holidays are bolded
' again.
Imports System.Math

Public Class FormCalendar

    Private Sub FormCalendar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Passing Nothing as the event args works because the DateSelected handler reads only
            ' MonthCalendarMain.SelectionStart.
            Call MonthCalendarMain_DateSelected(sender, Nothing)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub FormCalendar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = Cursor.Position.X
        Me.Top = Cursor.Position.Y
        Me.Width = MonthCalendarMain.Width + 5
        Me.Height = MonthCalendarMain.Height + 25

        ' Status stays 1 unless a date is confirmed, so callers can tell a cancel from a
        ' selection.
        gtypCommonFormCalendar.Status = 1

        Select Case gtypCommonSetting.FirstDayOfWeek
            Case FirstDayOfWeek.Sunday
                MonthCalendarMain.FirstDayOfWeek = System.Windows.Forms.Day.Sunday
            Case FirstDayOfWeek.Monday
                MonthCalendarMain.FirstDayOfWeek = System.Windows.Forms.Day.Monday
            Case FirstDayOfWeek.Tuesday
                MonthCalendarMain.FirstDayOfWeek = System.Windows.Forms.Day.Tuesday
            Case FirstDayOfWeek.Wednesday
                MonthCalendarMain.FirstDayOfWeek = System.Windows.Forms.Day.Wednesday
            Case FirstDayOfWeek.Thursday
                MonthCalendarMain.FirstDayOfWeek = System.Windows.Forms.Day.Thursday
            Case FirstDayOfWeek.Friday
                MonthCalendarMain.FirstDayOfWeek = System.Windows.Forms.Day.Friday
            Case FirstDayOfWeek.Saturday
                MonthCalendarMain.FirstDayOfWeek = System.Windows.Forms.Day.Saturday
            ' Any other setting keeps the control's own default first day of week.
            Case Else
                Exit Select
        End Select
        MonthCalendarMain.SelectionStart = gtypCommonFormCalendar.SelectDate
        ' Bolds dates for the first month shown; DateChanged redoes this after later navigation.
        Call mSubHolidaySet(MonthCalendarMain.SelectionStart)
    End Sub

    Private Sub MonthCalendarMain_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendarMain.DateSelected
        gtypCommonFormCalendar.SelectDate = MonthCalendarMain.SelectionStart
        gtypCommonFormCalendar.Status = 0
        Me.Close()
    End Sub

    Private Sub MonthCalendarMain_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendarMain.DateChanged
        Call mSubHolidaySet(MonthCalendarMain.SelectionStart)
    End Sub

    Private Sub mSubHolidaySet(ByVal BaseDate As Object)       '祝日を太字にする。

        Dim ResultArray As New ArrayList
        Dim DDate As Date
        Dim DCount As Integer
        Dim Time As Integer
        Dim LoopIndex As Integer


        'こちらはいままで太字にセットしたものを元に戻す必要がある。

        MonthCalendarMain.RemoveAllAnnuallyBoldedDates()
        '表示月の最後まで
        DDate = DateSerial(Year(BaseDate), Month(BaseDate), 1)
        ' DCount holds the month number, so the loop stops once adding a day rolls into the next
        ' month, e.g. 31 Jan becomes 1 Feb.
        DCount = Month(DDate)
        Do While DCount = Month(DDate)
            ' Counted from Sunday, 1 is Sunday and 7 is Saturday, so every weekend day is bolded
            ' without a holiday lookup.
            If Weekday(DDate, FirstDayOfWeek.Sunday) = 7 Or Weekday(DDate, FirstDayOfWeek.Sunday) = 1 Then
                '曜日のチェック
                ResultArray.Add(DDate)
            ElseIf isHolidayCheck(DDate) Then
                ResultArray.Add(DDate)
            End If
            DDate = DateAdd(DateInterval.Day, 1, DDate)
        Loop


        ' Each configured month/day is stamped with the displayed year; annually bolded dates
        ' repeat every year, so every month's entries are added here, not only the shown month's.
        DDate = DateSerial(Year(BaseDate), Month(BaseDate), 1)
        For Time = 0 To gtypCommonSetting.HolidayMonth.Count - 1
            ' 29 February is added only in leap years, since DateSerial would otherwise roll it
            ' over to 1 March.
            If gtypCommonSetting.HolidayMonth(Time) = 2 And gtypCommonSetting.HolidayDay(Time) = 29 Then
                If Date.IsLeapYear(Year(DDate)) Then
                    ResultArray.Add(DateSerial(Year(DDate), CType(gtypCommonSetting.HolidayMonth(Time), Integer), CType(gtypCommonSetting.HolidayDay(Time), Integer)))
                End If
            Else
                ResultArray.Add(DateSerial(Year(DDate), CType(gtypCommonSetting.HolidayMonth(Time), Integer), CType(gtypCommonSetting.HolidayDay(Time), Integer)))
            End If
        Next Time

        ' AnnuallyBoldedDates takes a Date array, so the ArrayList is copied into one of exactly
        ' the same length.
        Dim DateArray(ResultArray.Count - 1) As Date
        For LoopIndex = 0 To ResultArray.Count - 1
            DateArray(LoopIndex) = ResultArray(LoopIndex)
        Next LoopIndex

        MonthCalendarMain.AnnuallyBoldedDates = DateArray

    End Sub
End Class
