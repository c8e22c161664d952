Partial Module ModuleControl

#Region "Table m_general"

#End Region

    ''' <summary>
    ''' Reads the main window layout saved under FormName. Status is 0 only when every lookup below
    ''' either found a value or fell back to a default. On any failed lookup it returns at once with
    ''' Status 9. Fields set before the failure are filled and later ones are not, so callers must
    ''' check Status before applying any value.
    ''' </summary>
    Public Function Control_FormMain_FormPosition_Load(ByVal FormName As String) As TypeC_FormMain_FormPosition_Load
        Dim commonPosition As ModuleModelCommon.TypeM_CommonFormPosition_Load
        ' Fields are filled strictly in lookup order: window values first, then splitter,
        ' orientation, input grid, move grid, weekly table and monthly table. A failure on a
        ' weekly table key, for example, leaves both grids filled but every weekly and monthly
        ' width unset.
        Dim result As TypeC_FormMain_FormPosition_Load
        ' One variable is reused for all 43 m_general lookups. Each call overwrites it, so Status
        ' and Number1 must be read right after the call they belong to and never carried over to
        ' the next key.
        Dim general As ModuleModelSelect.TypeM_SelectMstGeneral

        ' Status stays 9 on every early return below and only the last step sets 0. A new lookup
        ' added in between must also return on failure to keep that rule.
        result.Status = 9

        ' Window state, position and size come from the shared form position store rather than
        ' from the m_general keys below. Any non-zero status here, including a missing record,
        ' ends the load before anything else is read.
        commonPosition = ModuleModelCommon.Model_CommonFormPosition_Load(FormName)
        ' Only status 0 is accepted. There is no status 1 default branch as with the m_general
        ' keys, so this function never supplies default window geometry.
        If commonPosition.Status <> 0 Then
            Return result
        End If
        ' The five window values are copied without any range or screen check, so a stored Left of
        ' -8 or a Width wider than the screen reaches the caller unchanged.
        result.WindowState = commonPosition.WindowState
        result.Left = commonPosition.Left
        result.Top = commonPosition.Top
        result.Width = commonPosition.Width
        result.Height = commonPosition.Height

        ' The splitter distance has no default. Unlike the later keys, a missing record (status 1)
        ' ends the whole load just as an error does, so a form with no saved splitter always gets
        ' Status 9.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_SplitterDistance)
        If general.Status <> 0 Then
            Return result
        End If
        ' The stored number is taken as it is, with no zero check, so a saved splitter distance of
        ' 0 is returned as 0.
        result.SplitterDistance = general.Number1

        ' From here on, status 0 means a stored value and status 1 means no stored value, so the
        ' default is used. Any other status ends the load with Status 9.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_InputOrientation)
        ' Orientation is read before any column width. A stored value is passed through without
        ' being limited to a known set, so a stored 3 is returned as 3.
        If general.Status = 0 Then
            result.InputOrientation = general.Number1
        ElseIf general.Status = 1 Then
            ' The default equals a stored 0, so the caller cannot tell a missing orientation from
            ' a saved 0 by looking at the result.
            result.InputOrientation = 0
        Else
            Return result
        End If

        ' The input and move grids take a stored width as it is, including 0. Only a missing
        ' record gets the default here.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputCalendar)
        ' Each input column uses the same three-way pattern: status 0 takes Number1, status 1
        ' takes the column default, and anything else returns with Status 9. A missing calendar
        ' width gives 100, while a stored 0 gives 0.
        If general.Status = 0 Then
            result.ColumWidthInputCalendar = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputCalendar = 100
        Else
            Return result
        End If

        ' The two item columns, goods, shop and account all share the text column default of 150,
        ' so changing that default means editing each of their status 1 branches.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputItem1)
        If general.Status = 0 Then
            result.ColumWidthInputItem1 = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputItem1 = 150
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputItem2)
        If general.Status = 0 Then
            result.ColumWidthInputItem2 = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputItem2 = 150
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputGoods)
        If general.Status = 0 Then
            result.ColumWidthInputGoods = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputGoods = 150
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputShop)
        If general.Status = 0 Then
            result.ColumWidthInputShop = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputShop = 150
        Else
            Return result
        End If

        ' The default of 75 applies only to a missing record. As elsewhere in the input grid, a
        ' stored 0 comes back as 0.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputAmount)
        If general.Status = 0 Then
            result.ColumWidthInputAmount = general.Number1
        ElseIf general.Status = 1 Then
            ' Amount columns default narrower (75) than text columns (150) and comment columns
            ' (250).
            result.ColumWidthInputAmount = 75
        Else
            Return result
        End If

        ' Account is read after the amount column but still uses the 150 text default.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputAccount)
        If general.Status = 0 Then
            result.ColumWidthInputAccount = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputAccount = 150
        Else
            Return result
        End If

        ' The comment column gets the widest default, 250, when no record exists.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputComment)
        If general.Status = 0 Then
            result.ColumWidthInputComment = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputComment = 250
        Else
            Return result
        End If

        ' The debit date column uses the same 100 default as the calendar column. It is the last
        ' input grid key, so a failure here leaves all eight earlier input widths set but every
        ' move grid width unset.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthInputDebitDate)
        If general.Status = 0 Then
            result.ColumWidthInputDebitDate = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthInputDebitDate = 100
        Else
            Return result
        End If

        ' The move grid defaults mirror the input grid: date 100, accounts 150, amounts 75,
        ' comment 250.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthMoveCalendar)
        ' The move grid is read only after the whole input grid succeeds, so an error on any input
        ' key means no move width is read.
        If general.Status = 0 Then
            result.ColumWidthMoveCalendar = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthMoveCalendar = 100
        Else
            Return result
        End If

        ' The from and to account columns both default to 150, so when neither is saved they come
        ' back equal.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthMoveAccountFrom)
        If general.Status = 0 Then
            result.ColumWidthMoveAccountFrom = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthMoveAccountFrom = 150
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthMoveAccountTo)
        If general.Status = 0 Then
            result.ColumWidthMoveAccountTo = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthMoveAccountTo = 150
        Else
            Return result
        End If

        ' The two amount columns fall back to 75 independently. Saving only one of them leaves the
        ' other at 75, not at the saved value.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthMoveAmountFrom)
        If general.Status = 0 Then
            result.ColumWidthMoveAmountFrom = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthMoveAmountFrom = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthMoveAmountTo)
        If general.Status = 0 Then
            result.ColumWidthMoveAmountTo = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthMoveAmountTo = 75
        Else
            Return result
        End If

        ' This is the last move grid key. A stored 0 is kept here, whereas the weekly and monthly
        ' tables below replace it.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthMoveComment)
        If general.Status = 0 Then
            result.ColumWidthMoveComment = general.Number1
        ElseIf general.Status = 1 Then
            result.ColumWidthMoveComment = 250
        Else
            Return result
        End If

        ' Unlike the input and move grids, the weekly table treats a stored 0 the same as a
        ' missing record. Each of its columns repeats that two-step rule.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekItem)
        ' The item default of 100 is written twice, once inside the zero check under status 0 and
        ' once in the status 1 branch. Both must be changed together, or a stored 0 and a missing
        ' record would give different widths.
        If general.Status = 0 Then
            result.ColumWidthTableWeekItem = general.Number1
            ' A stored 0 is replaced as well as a missing record, so this width is never 0 when
            ' the load succeeds. The weekly table's item column defaults to 100, and every day,
            ' sum and budget column to 75.
            If result.ColumWidthTableWeekItem = 0 Then result.ColumWidthTableWeekItem = 100
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekItem = 100
        Else
            Return result
        End If

        ' Worked example for each day column: a missing record gives 75, a stored 0 gives 75, and
        ' a stored 60 gives 60. Only exactly 0 is replaced, so a stored -5 passes through as -5.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekD1)
        If general.Status = 0 Then
            result.ColumWidthTableWeekD1 = general.Number1
            If result.ColumWidthTableWeekD1 = 0 Then result.ColumWidthTableWeekD1 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekD1 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekD2)
        If general.Status = 0 Then
            result.ColumWidthTableWeekD2 = general.Number1
            If result.ColumWidthTableWeekD2 = 0 Then result.ColumWidthTableWeekD2 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekD2 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekD3)
        If general.Status = 0 Then
            result.ColumWidthTableWeekD3 = general.Number1
            If result.ColumWidthTableWeekD3 = 0 Then result.ColumWidthTableWeekD3 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekD3 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekD4)
        If general.Status = 0 Then
            result.ColumWidthTableWeekD4 = general.Number1
            If result.ColumWidthTableWeekD4 = 0 Then result.ColumWidthTableWeekD4 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekD4 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekD5)
        If general.Status = 0 Then
            result.ColumWidthTableWeekD5 = general.Number1
            If result.ColumWidthTableWeekD5 = 0 Then result.ColumWidthTableWeekD5 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekD5 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekD6)
        If general.Status = 0 Then
            result.ColumWidthTableWeekD6 = general.Number1
            If result.ColumWidthTableWeekD6 = 0 Then result.ColumWidthTableWeekD6 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekD6 = 75
        Else
            Return result
        End If

        ' D7 closes the seven day columns. The sum and budget columns that follow use the same 75
        ' default and the same zero rule.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekD7)
        If general.Status = 0 Then
            result.ColumWidthTableWeekD7 = general.Number1
            If result.ColumWidthTableWeekD7 = 0 Then result.ColumWidthTableWeekD7 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekD7 = 75
        Else
            Return result
        End If

        ' WeekSum and MonthSum are both weekly table columns read from separate keys, so each
        ' falls back to 75 on its own.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekWeekSum)
        If general.Status = 0 Then
            result.ColumWidthTableWeekWeekSum = general.Number1
            If result.ColumWidthTableWeekWeekSum = 0 Then result.ColumWidthTableWeekWeekSum = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekWeekSum = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekMonthSum)
        If general.Status = 0 Then
            result.ColumWidthTableWeekMonthSum = general.Number1
            If result.ColumWidthTableWeekMonthSum = 0 Then result.ColumWidthTableWeekMonthSum = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekMonthSum = 75
        Else
            Return result
        End If

        ' This is the last weekly key. A failure here returns with the input grid, the move grid
        ' and every other weekly width set, but the monthly table untouched.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableWeekBudget)
        If general.Status = 0 Then
            result.ColumWidthTableWeekBudget = general.Number1
            If result.ColumWidthTableWeekBudget = 0 Then result.ColumWidthTableWeekBudget = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableWeekBudget = 75
        Else
            Return result
        End If

        ' The monthly table follows the weekly rule. The item column defaults to 100, the month,
        ' year sum and budget columns to 75, and a stored 0 counts as missing.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthItem)
        ' As with the weekly item column, 100 appears twice, once for a stored 0 and once for a
        ' missing record. Changing one without the other would make the two cases differ.
        If general.Status = 0 Then
            result.ColumWidthTableMonthItem = general.Number1
            If result.ColumWidthTableMonthItem = 0 Then result.ColumWidthTableMonthItem = 100
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthItem = 100
        Else
            Return result
        End If

        ' Each of the twelve month columns follows the weekly day rule: a missing record or a
        ' stored 0 becomes 75, and any other stored number is kept, so a stored 90 gives 90.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM1)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM1 = general.Number1
            If result.ColumWidthTableMonthM1 = 0 Then result.ColumWidthTableMonthM1 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM1 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM2)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM2 = general.Number1
            If result.ColumWidthTableMonthM2 = 0 Then result.ColumWidthTableMonthM2 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM2 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM3)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM3 = general.Number1
            If result.ColumWidthTableMonthM3 = 0 Then result.ColumWidthTableMonthM3 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM3 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM4)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM4 = general.Number1
            If result.ColumWidthTableMonthM4 = 0 Then result.ColumWidthTableMonthM4 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM4 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM5)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM5 = general.Number1
            If result.ColumWidthTableMonthM5 = 0 Then result.ColumWidthTableMonthM5 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM5 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM6)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM6 = general.Number1
            If result.ColumWidthTableMonthM6 = 0 Then result.ColumWidthTableMonthM6 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM6 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM7)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM7 = general.Number1
            If result.ColumWidthTableMonthM7 = 0 Then result.ColumWidthTableMonthM7 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM7 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM8)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM8 = general.Number1
            If result.ColumWidthTableMonthM8 = 0 Then result.ColumWidthTableMonthM8 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM8 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM9)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM9 = general.Number1
            If result.ColumWidthTableMonthM9 = 0 Then result.ColumWidthTableMonthM9 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM9 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM10)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM10 = general.Number1
            If result.ColumWidthTableMonthM10 = 0 Then result.ColumWidthTableMonthM10 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM10 = 75
        Else
            Return result
        End If

        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM11)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM11 = general.Number1
            If result.ColumWidthTableMonthM11 = 0 Then result.ColumWidthTableMonthM11 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM11 = 75
        Else
            Return result
        End If

        ' M12 is the last month column. An error here still leaves M1 to M11 filled but Status at
        ' 9.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthM12)
        If general.Status = 0 Then
            result.ColumWidthTableMonthM12 = general.Number1
            If result.ColumWidthTableMonthM12 = 0 Then result.ColumWidthTableMonthM12 = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthM12 = 75
        Else
            Return result
        End If

        ' The year sum column is read after all twelve month columns and, like them, never comes
        ' back as 0 when the load succeeds.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthYearSum)
        If general.Status = 0 Then
            result.ColumWidthTableMonthYearSum = general.Number1
            If result.ColumWidthTableMonthYearSum = 0 Then result.ColumWidthTableMonthYearSum = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthYearSum = 75
        Else
            Return result
        End If

        ' This is the final lookup. An error on this key alone still gives Status 9, even though
        ' the window values and all 42 other m_general fields are already filled.
        general = ModuleModelSelect.Model_SelectMstGeneral(FormName, mC_FormPosition_ColumWidthTableMonthBudget)
        If general.Status = 0 Then
            result.ColumWidthTableMonthBudget = general.Number1
            If result.ColumWidthTableMonthBudget = 0 Then result.ColumWidthTableMonthBudget = 75
        ElseIf general.Status = 1 Then
            result.ColumWidthTableMonthBudget = 75
        Else
            Return result
        End If

        ' Reached only when every lookup above found a value or used a default, so all fields of
        ' result are set.
        result.Status = 0
        ' Status 0 here means the window values came from the shared store and the splitter from a
        ' stored record. Each of the other 42 values may be stored or a default, and the result
        ' does not record which.
        Return result
    End Function

End Module
