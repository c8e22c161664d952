' Controller-layer functions that forms call to save and restore window layout, fill Item2 and
' goods pick lists, build an account balance report, swap the display order of two master records,
' and delete an account. Each function presets its result Status to Status_UnExpectedError, calls
' Model_* functions in a fixed sequence, and sets a success or numbered refusal code only at its
' end, so every early Return reports the error code. The four save functions open a transaction on
' the shared gadoConnection, hold it in the global gadoTransaction and commit it last. Settings
' beyond the basic geometry are keyed by form name plus a constant Id, the pair the schedule load
' reads back.
Partial Module ModuleControl

#Region "Control_FormMain_FormPosition_Save"

    ''' <summary>
    ''' Writes the main window's geometry, splitter distance, input-table orientation and each grid
    ''' column width, all inside one transaction begun here. Each model call's result lands in
    ''' mtypCommon and is overwritten by the next call, so the returned Status depends only on
    ''' whether Commit or Dispose throws: 0 when they succeed, Status_UnExpectedError when either
    ''' throws. The new transaction replaces whatever gadoTransaction held before.
    ''' </summary>
    Public Function Control_FormMain_FormPosition_Save(ByVal typArg As TypeC_FormMain_FormPosition_Save) As TypeC_Common
        'Arguments: typArg As TypeC_FormMain_FormPosition_Save

        '処理概要: フォームの位置を記録する

        '戻り値　：Common構造体

        'Status 0:更新完了
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New TypeC_Common
        Dim mtypCommon As New TypeM_Common
        Dim mtypFormPosition_Save As New TypeM_CommonFormPosition_Save
        ' One structure serves every orientation and column-width write below; each block
        ' reassigns GeneralCode, Id and Number1 before its call, so a new block must set all three
        ' or it sends the previous block's values.
        Dim typMstGeneral_N1 As New TypeM_CommonMstGeneral_N1
        ' Used only for the splitter distance, which this function writes through
        ' Model_UpdateMstGeneral_N1; the schedule form's save writes the same Id constant through
        ' Model_CommonMstGeneral_N1 instead.
        Dim typUpdateMstGeneral_N1 As New TypeM_UpdateMstGeneral_N1


        ' Preset to the error code so that the only way to report success is the assignment
        ' reached after a commit that does not throw.
        ctypCommon.Status = CommonConst.Status_UnExpectedError

        'トランザクション開始
        gadoTransaction = gadoConnection.BeginTransaction


        'フォームの位置を記録する
        mtypFormPosition_Save.FormName = typArg.FormName
        mtypFormPosition_Save.WindowState = typArg.WindowState
        mtypFormPosition_Save.Left = typArg.Left
        mtypFormPosition_Save.Top = typArg.Top
        mtypFormPosition_Save.Width = typArg.Width
        mtypFormPosition_Save.Height = typArg.Height
        ' Geometry is stored through Model_CommonFormPosition_Save under the form name; the load
        ' functions read it back by that same name through Model_CommonFormPosition_Load.
        mtypCommon = Model_CommonFormPosition_Save(mtypFormPosition_Save)

        '分割バーの位置を記録する
        typUpdateMstGeneral_N1.GeneralCode = typArg.FormName
        ' GeneralCode carries the form name and Id a per-setting constant; Model_SelectMstGeneral
        ' reads a setting by this pair, so each setting needs its own Id constant or two settings
        ' would share one row.
        typUpdateMstGeneral_N1.Id = mC_FormPosition_SplitterDistance
        typUpdateMstGeneral_N1.Number1 = typArg.SplitterDistance
        mtypCommon = Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)

        '入力表の向きを記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_InputOrientation
        ' Orientation goes into the same numeric Number1 field as the widths, so whatever value
        ' the caller passes is stored unchanged.
        typMstGeneral_N1.Number1 = typArg.InputOrientation
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        '自動入力Calendarの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        ' Column widths start here with one general-master row per grid column, each under its own
        ' mC_FormPosition_ColumWidth* Id: the input calendar grids first, then the move calendar
        ' grids, then the weekly and monthly tables.
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputCalendar
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputCalendar
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputItem_Item1の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputItem1
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputItem1
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputItem_Item2の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputItem2
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputItem2
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputGoodsの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputGoods
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputGoods
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputShopの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputShop
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputShop
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputAmountの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputAmount
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputAmount
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputAccountの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputAccount
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputAccount
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputCommentの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputComment
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputComment
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarInputDebitDateの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthInputDebitDate
        typMstGeneral_N1.Number1 = typArg.ColumWidthInputDebitDate
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarMoveCalendarの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        ' The move calendar grid follows the same pattern, with separate From and To columns for
        ' both account and amount.
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthMoveCalendar
        typMstGeneral_N1.Number1 = typArg.ColumWidthMoveCalendar
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarMoveAccount_Fromの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthMoveAccountFrom
        typMstGeneral_N1.Number1 = typArg.ColumWidthMoveAccountFrom
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarMoveAccount_Toの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthMoveAccountTo
        typMstGeneral_N1.Number1 = typArg.ColumWidthMoveAccountTo
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarMoveAmount_Fromの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthMoveAmountFrom
        typMstGeneral_N1.Number1 = typArg.ColumWidthMoveAmountFrom
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarMoveAmount_Toの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthMoveAmountTo
        typMstGeneral_N1.Number1 = typArg.ColumWidthMoveAmountTo
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'CalendarMoveCommentの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthMoveComment
        typMstGeneral_N1.Number1 = typArg.ColumWidthMoveComment
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekItemの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        ' Weekly table: an item column, seven day columns D1 to D7, then week sum, month sum and
        ' budget, each written as its own row.
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekItem
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekItem
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekD1の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekD1
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekD1
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekD2の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekD2
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekD2
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekD3の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekD3
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekD3
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekD4の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekD4
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekD4
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekD5の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekD5
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekD5
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekD6の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekD6
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekD6
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekD7の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekD7
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekD7
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekWeekSumの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekWeekSum
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekWeekSum
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekWeekMonthSumの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekMonthSum
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekMonthSum
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableWeekBudgetの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableWeekBudget
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableWeekBudget
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthItemの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        ' Monthly table: an item column, twelve month columns M1 to M12, then year sum and budget,
        ' in the same one-row-per-column pattern.
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthItem
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthItem
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM1の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM1
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM1
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM2の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM2
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM2
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM3の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM3
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM3
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM4の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM4
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM4
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM5の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM5
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM5
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM6の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM6
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM6
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM7の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM7
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM7
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM8の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM8
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM8
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM9の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM9
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM9
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM10の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM10
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM10
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM11の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM11
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM11
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthM12の列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthM12
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthM12
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthYearSumの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthYearSum
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthYearSum
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'TableMonthBudgetの列幅を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        typMstGeneral_N1.Id = mC_FormPosition_ColumWidthTableMonthBudget
        typMstGeneral_N1.Number1 = typArg.ColumWidthTableMonthBudget
        ' Last write before the commit; a new setting added after this block and before the Try
        ' still joins this transaction, while anything after the commit would not.
        mtypCommon = Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'コミット
        Try
            ' Commit and Dispose sit inside the Try, so an exception from either ends the function
            ' with the preset error status.
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            ' Returning the preset structure means a failed commit reports Status_UnExpectedError
            ' while the geometry and width fields of the caller's form are untouched.
            Return ctypCommon
        End Try

        ' Literal 0, which the header lists as update complete; the report and schedule saves
        ' assign CommonConst.Status_SUCCESS at this point.
        ctypCommon.Status = 0

        Control_FormMain_FormPosition_Save = ctypCommon


    End Function

#End Region ' Control_FormMain_FormPosition_Save 

#Region "Control_FormBudget_FormPosition_Load"

    ''' <summary>
    ''' Restores only the budget window's geometry (state, left, top, width, height) and reads no
    ''' splitter or column settings. Any status other than Status_SUCCESS from
    ''' Model_CommonFormPosition_Load returns the preset error with the geometry fields left at
    ''' their defaults.
    ''' </summary>
    Public Function Control_FormBudget_FormPosition_Load(ByVal FormName As String) As TypeC_FormBudget_FormPosition_Load
        'Arguments:  FormName as String

        '処理概要: フォームの位置を再現するため,各種情報を取得する
        '戻り値　：Common構造体

        'Status 0:該当データなし
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New TypeC_FormBudget_FormPosition_Load
        Dim mtypCommon As New TypeM_CommonFormPosition_Load
        Dim typSelectMstGeneral As New TypeM_SelectMstGeneral


        ctypCommon.Status = CommonConst.Status_UnExpectedError
        ' The whole result hinges on this one call; FormName must match the name used when the
        ' geometry was saved.
        mtypCommon = Model_CommonFormPosition_Load(FormName)

        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            ' Callers must check Status before applying the fields, since none of them are filled
            ' on this path.
            Control_FormBudget_FormPosition_Load = ctypCommon
            Exit Function
        End If

        '戻り値
        ctypCommon.WindowState = mtypCommon.WindowState
        ctypCommon.Left = mtypCommon.Left
        ctypCommon.Top = mtypCommon.Top
        ctypCommon.Width = mtypCommon.Width
        ctypCommon.Height = mtypCommon.Height

        ' Success is set only after all five geometry fields are copied from the model result.
        ctypCommon.Status = CommonConst.Status_SUCCESS
        Control_FormBudget_FormPosition_Load = ctypCommon


    End Function

#End Region ' Control_FormBudget_FormPosition_Load

#Region "Control_FormBudget_FormPosition_Save"

    ''' <summary>
    ''' Saves only the budget window's geometry in its own transaction; the model result goes into
    ''' mtypCommon but is not checked, so the returned Status comes from the commit alone.
    ''' </summary>
    Public Function Control_FormBudget_FormPosition_Save(ByVal typArg As TypeC_FormBudget_FormPosition_Save) As TypeC_Common
        'Arguments: typArg As TypeC_FormBudget_FormPosition_Save

        '処理概要: フォームの位置を記録する

        '戻り値　：Common構造体

        'Status 0:更新完了
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New TypeC_Common
        Dim mtypCommon As New TypeM_Common
        Dim typFormPosition_Save As New TypeM_CommonFormPosition_Save

        ' Preset error code, replaced with 0 only after Commit and Dispose complete without
        ' throwing.
        ctypCommon.Status = CommonConst.Status_UnExpectedError

        'トランザクション開始
        gadoTransaction = gadoConnection.BeginTransaction


        'フォームの位置を記録する
        typFormPosition_Save.FormName = typArg.FormName
        typFormPosition_Save.WindowState = typArg.WindowState
        typFormPosition_Save.Left = typArg.Left
        typFormPosition_Save.Top = typArg.Top
        typFormPosition_Save.Width = typArg.Width
        typFormPosition_Save.Height = typArg.Height
        ' The value written here is what Control_FormBudget_FormPosition_Load later reads back
        ' under the same FormName.
        mtypCommon = Model_CommonFormPosition_Save(typFormPosition_Save)

        'コミット
        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            ' An exception from Commit or Dispose returns the preset error status to the caller.
            Return ctypCommon
        End Try

        ctypCommon.Status = 0

        Control_FormBudget_FormPosition_Save = ctypCommon

    End Function

#End Region ' Control_FormBudget_FormPosition_Save 

#Region "Control_FormReport_FormPosition_Load"

    ''' <summary>
    ''' Returns the report window's state, position and size, as the budget form's load does.
    ''' </summary>
    Public Function Control_FormReport_FormPosition_Load(ByVal FormName As String) As TypeC_FormReport_FormPosition_Load
        Dim ctypCommon As New TypeC_FormReport_FormPosition_Load
        Dim mtypCommon As New TypeM_CommonFormPosition_Load

        ctypCommon.Status = CommonConst.Status_UnExpectedError
        ' The model status alone decides whether the five geometry fields are copied; a failure
        ' returns the preset error with them unset.
        mtypCommon = Model_CommonFormPosition_Load(FormName)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
        Else
            Return ctypCommon
        End If

        '戻り値
        ctypCommon.WindowState = mtypCommon.WindowState
        ctypCommon.Left = mtypCommon.Left
        ctypCommon.Top = mtypCommon.Top
        ctypCommon.Width = mtypCommon.Width
        ctypCommon.Height = mtypCommon.Height

        ctypCommon.Status = CommonConst.Status_SUCCESS
        Return ctypCommon

    End Function

#End Region ' Control_FormReport_FormPosition_Load

#Region "Control_FormReport_FormPosition_Save"

    ''' <summary>
    ''' Stores the report window's geometry in its own transaction, as the budget form's save does.
    ''' </summary>
    Public Function Control_FormReport_FormPosition_Save(ByVal typArg As TypeC_FormReport_FormPosition_Save) As TypeC_Common
        Dim ctypCommon As New TypeC_Common
        Dim typFormPosition_Save As New TypeM_CommonFormPosition_Save

        ' Stays at the error code unless the commit below completes.
        ctypCommon.Status = CommonConst.Status_UnExpectedError

        'トランザクション開始
        gadoTransaction = gadoConnection.BeginTransaction

        'フォームの位置を記録する
        typFormPosition_Save.FormName = typArg.FormName
        typFormPosition_Save.WindowState = typArg.WindowState
        typFormPosition_Save.Left = typArg.Left
        typFormPosition_Save.Top = typArg.Top
        typFormPosition_Save.Width = typArg.Width
        typFormPosition_Save.Height = typArg.Height
        ' The return value is discarded, so only the commit outcome affects the status reported.
        Model_CommonFormPosition_Save(typFormPosition_Save)

        'コミット
        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            ' Reached when Commit or Dispose throws; the caller sees Status_UnExpectedError.
            Return ctypCommon
        End Try

        ctypCommon.Status = CommonConst.Status_SUCCESS
        Return ctypCommon

    End Function

#End Region ' Control_FormReport_FormPosition_Save

#Region "Control_FormReport_ReportRefresh"

    ''' <summary>
    ''' Every account with its balance (opening amount plus entries, in yen) on SelectDate. The
    ''' three lists are parallel.
    ''' </summary>
    Public Function Control_FormReport_ReportRefresh(ByVal SelectDate As Date) As TypeC_FormReport_ReportRefresh
        Dim ctypReport As New TypeC_FormReport_ReportRefresh
        Dim typAccountList As TypeM_SelectAccountList
        Dim typAccountBalance As TypeM_CommonAccountBalance

        ctypReport.Status = CommonConst.Status_UnExpectedError
        ' All three lists exist before any model call, so even an early error return hands the
        ' caller empty or partly filled lists rather than Nothing.
        ctypReport.AccountId = New ArrayList
        ctypReport.AccountName = New ArrayList
        ctypReport.AccountAmount = New ArrayList

        '口座一覧
        typAccountList = Model_SelectAccountList()
        ' Only status 9 stops here; any other status from Model_SelectAccountList continues into
        ' the loop with whatever Id list it returned.
        If typAccountList.Status = 9 Then
            Return ctypReport
        End If

        '口座ごとの残高
        For i As Integer = 0 To typAccountList.Id.Count - 1
            ' The same three Boolean flags are passed for every account, so each balance is
            ' computed the same way as of SelectDate.
            typAccountBalance = Model_CommonAccountBalance(SelectDate, typAccountList.Id(i), True, True, False)
            ' A failure for any one account abandons the whole report: the lists keep the accounts
            ' already added, but Status stays at the error code, so callers should not use them.
            If typAccountBalance.Status = CommonConst.Status_SUCCESS Then
            Else
                Return ctypReport
            End If
            ' The three Adds run together only after a successful balance, keeping index i aligned
            ' across lists; accounts 3 and 7 give AccountId {3, 7} with their names and balances
            ' at positions 0 and 1.
            ctypReport.AccountId.Add(typAccountList.Id(i))
            ctypReport.AccountName.Add(typAccountList.AccountName(i))
            ctypReport.AccountAmount.Add(typAccountBalance.Amount)
        Next

        ' Reached only when every account in the list produced a balance; an empty account list
        ' gives success with three empty lists.
        ctypReport.Status = CommonConst.Status_SUCCESS
        Return ctypReport

    End Function

#End Region ' Control_FormReport_ReportRefresh

#Region "Control_FormSchedule_FormPosition_Load"

    ''' <summary>
    ''' Returns the schedule window's state, position, size and splitter distance. A splitter
    ''' distance never stored comes back as 0.
    ''' </summary>
    Public Function Control_FormSchedule_FormPosition_Load(ByVal FormName As String) As TypeC_FormSchedule_FormPosition_Load
        Dim ctypCommon As New TypeC_FormSchedule_FormPosition_Load
        Dim mtypCommon As New TypeM_CommonFormPosition_Load
        Dim typSelectMstGeneral As New TypeM_SelectMstGeneral

        ctypCommon.Status = CommonConst.Status_UnExpectedError
        ' Geometry is loaded first but copied into the result only after the splitter lookup also
        ' succeeds.
        mtypCommon = Model_CommonFormPosition_Load(FormName)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
        Else
            ' A failed geometry load returns the preset error before the splitter row is read.
            Return ctypCommon
        End If

        '分割バーの位置
        typSelectMstGeneral = Model_SelectMstGeneral(FormName, mC_FormPosition_SplitterDistance)
        ' These compare with literals rather than CommonConst names: 0 copies Number1, 1 yields 0,
        ' and any other status takes the Else branch.
        If typSelectMstGeneral.Status = 0 Then
            ctypCommon.SplitterDistance = typSelectMstGeneral.Number1
        ElseIf typSelectMstGeneral.Status = 1 Then
            ctypCommon.SplitterDistance = 0
        Else
            ' Returning here skips the geometry assignments below, so a splitter read error leaves
            ' every field unset even though the geometry itself loaded.
            Return ctypCommon
        End If

        '戻り値
        ctypCommon.WindowState = mtypCommon.WindowState
        ctypCommon.Left = mtypCommon.Left
        ctypCommon.Top = mtypCommon.Top
        ctypCommon.Width = mtypCommon.Width
        ctypCommon.Height = mtypCommon.Height

        ' Success requires both the geometry load and a splitter status of 0 or 1.
        ctypCommon.Status = CommonConst.Status_SUCCESS
        Return ctypCommon

    End Function

#End Region ' Control_FormSchedule_FormPosition_Load

#Region "Control_FormSchedule_FormPosition_Save"

    ''' <summary>
    ''' Stores the schedule window's geometry and splitter distance in one transaction.
    ''' </summary>
    Public Function Control_FormSchedule_FormPosition_Save(ByVal typArg As TypeC_FormSchedule_FormPosition_Save) As TypeC_Common
        Dim ctypCommon As New TypeC_Common
        Dim typFormPosition_Save As New TypeM_CommonFormPosition_Save
        Dim typMstGeneral_N1 As New TypeM_CommonMstGeneral_N1

        ' Error code until the commit below completes.
        ctypCommon.Status = CommonConst.Status_UnExpectedError

        'トランザクション開始
        gadoTransaction = gadoConnection.BeginTransaction

        'フォームの位置を記録する
        typFormPosition_Save.FormName = typArg.FormName
        typFormPosition_Save.WindowState = typArg.WindowState
        typFormPosition_Save.Left = typArg.Left
        typFormPosition_Save.Top = typArg.Top
        typFormPosition_Save.Width = typArg.Width
        typFormPosition_Save.Height = typArg.Height
        ' Result discarded; the geometry write and the splitter write share the transaction begun
        ' above, and only the commit decides the status.
        Model_CommonFormPosition_Save(typFormPosition_Save)

        '分割バーの位置を記録する
        typMstGeneral_N1.GeneralCode = typArg.FormName
        ' The same Id constant the schedule load passes to Model_SelectMstGeneral; changing it
        ' here without changing the load would stop the load from finding stored distances.
        typMstGeneral_N1.Id = mC_FormPosition_SplitterDistance
        typMstGeneral_N1.Number1 = typArg.SplitterDistance
        Model_CommonMstGeneral_N1(typMstGeneral_N1)

        'コミット
        Try
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            ' Commit or Dispose threw, so the preset error status is returned.
            Return ctypCommon
        End Try

        ctypCommon.Status = CommonConst.Status_SUCCESS
        Return ctypCommon

    End Function

#End Region ' Control_FormSchedule_FormPosition_Save

#Region "Control_FormMstGoodsDetails_AssistItem2"

    ''' <summary>
    ''' Returns the Item2 ids and names under one Item1 as two parallel ArrayLists for a selection
    ''' list. On success the returned lists are the same ArrayList objects the model built, assigned
    ''' by reference rather than copied.
    ''' </summary>
    Public Function Control_FormMstGoodsDetails_AssistItem2(ByVal Item1Id As Integer) As TypeC_FormMstGoodsDetails_AssistItem2
        'Arguments: Item1Id as Integer


        '処理概要: Item2のデータを配列に格納する

        'shared module referenced: ModuleModelCommon, ModuleModelSelect

        '戻り値　：typMstGoodsList構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypMstGoodsList As New TypeC_FormMstGoodsDetails_AssistItem2
        Dim ctypCommon As New TypeM_Common

        Dim mtypMstItem2List As New TypeM_SelectMstitem2List

        '初期化
        ctypMstGoodsList.Id = New ArrayList
        ctypMstGoodsList.ItemName = New ArrayList

        ctypMstGoodsList.Status = CommonConst.Status_UnExpectedError

        'Item2-Listを取得
        mtypMstItem2List = Model_SelectMstitem2List(Item1Id)
        If mtypMstItem2List.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            ' The empty lists and error status go back unchanged.
            Return ctypMstGoodsList
        End If

        '戻り値
        ctypMstGoodsList.Id = mtypMstItem2List.Item2Id
        ctypMstGoodsList.ItemName = mtypMstItem2List.ItemName

        ctypMstGoodsList.Status = CommonConst.Status_SUCCESS
        Control_FormMstGoodsDetails_AssistItem2 = ctypMstGoodsList


    End Function

#End Region ' Control_FormMstGoodsDetails_AssistItem2

#Region "Control_FormMstGoods_AssistItem2"

    ''' <summary>
    ''' Same lookup and result as Control_FormMstGoodsDetails_AssistItem2, returned in the goods
    ''' master form's own result type.
    ''' </summary>
    Public Function Control_FormMstGoods_AssistItem2(ByVal Item1Id As Integer) As TypeC_FormMstGoods_AssistItem2
        'Arguments: Item1Id as Integer


        '処理概要: Item2のデータを配列に格納する

        'shared module referenced: ModuleModelCommon, ModuleModelSelect

        '戻り値　：typMstGoodsList構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypMstGoodsList As New TypeC_FormMstGoods_AssistItem2
        Dim ctypCommon As New TypeM_Common

        Dim mtypMstItem2List As New TypeM_SelectMstitem2List

        '初期化
        ctypMstGoodsList.Id = New ArrayList
        ctypMstGoodsList.ItemName = New ArrayList

        ctypMstGoodsList.Status = CommonConst.Status_UnExpectedError

        'Item2-Listを取得
        mtypMstItem2List = Model_SelectMstitem2List(Item1Id)
        If mtypMstItem2List.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypMstGoodsList
        End If

        '戻り値
        ctypMstGoodsList.Id = mtypMstItem2List.Item2Id
        ctypMstGoodsList.ItemName = mtypMstItem2List.ItemName

        ctypMstGoodsList.Status = CommonConst.Status_SUCCESS
        Control_FormMstGoods_AssistItem2 = ctypMstGoodsList


    End Function

#End Region ' Control_FormMstGoods_AssistItem2

#Region "Control_FormMain_AssistItem2"

    ''' <summary>
    ''' Same Item2 lookup again, returned in the main form's result type; the three functions differ
    ''' only in that type.
    ''' </summary>
    Public Function Control_FormMain_AssistItem2(ByVal Item1Id As Integer) As TypeC_FormMain_AssistItem2
        'Arguments: Item1Id as Integer


        '処理概要: Item2のデータを配列に格納する

        'shared module referenced: ModuleModelCommon, ModuleModelSelect

        '戻り値　：typMstGoodsList構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypMstGoodsList As New TypeC_FormMain_AssistItem2
        Dim ctypCommon As New TypeM_Common

        Dim mtypMstItem2List As New TypeM_SelectMstitem2List

        '初期化
        ctypMstGoodsList.Id = New ArrayList
        ctypMstGoodsList.ItemName = New ArrayList

        ctypMstGoodsList.Status = CommonConst.Status_UnExpectedError

        'Item2-Listを取得
        mtypMstItem2List = Model_SelectMstitem2List(Item1Id)
        If mtypMstItem2List.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypMstGoodsList
        End If

        '戻り値
        ctypMstGoodsList.Id = mtypMstItem2List.Item2Id
        ctypMstGoodsList.ItemName = mtypMstItem2List.ItemName

        ctypMstGoodsList.Status = CommonConst.Status_SUCCESS
        Control_FormMain_AssistItem2 = ctypMstGoodsList


    End Function

#End Region ' Control_FormMain_AssistItem2

#Region "Control_FormMain_AssistGoods"

    ''' <summary>
    ''' Lists the goods filtered by both Item1Id and Item2Id, returning ids and names as parallel
    ''' ArrayLists built the same way as the Item2 lookups.
    ''' </summary>
    Public Function Control_FormMain_AssistGoods(ByVal Item1Id As Integer, ByVal Item2Id As Integer) As TypeC_FormMain_AssistGoods
        'Arguments: Item1Id As Integer, Item2Id As Integer

        '処理概要: Goodsのデータを配列に格納する

        'shared module referenced: ModuleModelCommon, ModuleModelSelect


        '戻り値　：typProjectCommom構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypMstGoodsList As New TypeC_FormMain_AssistGoods
        Dim mtypMstGoodsList As New TypeM_SelectMstGoodsList

        '初期化
        ctypMstGoodsList.Id = New ArrayList
        ctypMstGoodsList.GoodsName = New ArrayList

        ctypMstGoodsList.Status = CommonConst.Status_UnExpectedError


        'Goods-Listを取得
        mtypMstGoodsList = Model_SelectMstGoodsList(Item1Id, Item2Id)
        If mtypMstGoodsList.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            ' Failure returns the empty lists created above with the error status.
            Return ctypMstGoodsList
        End If

        '戻り値
        ctypMstGoodsList.Id = mtypMstGoodsList.Id
        ctypMstGoodsList.GoodsName = mtypMstGoodsList.GoodsName

        ctypMstGoodsList.Status = CommonConst.Status_SUCCESS
        Control_FormMain_AssistGoods = ctypMstGoodsList

    End Function

#End Region ' Control_FormMain_AssistGoods

#Region "Control_FormMstAccount_Sort"

    ''' <summary>
    ''' Swaps the display order of two accounts and also swaps the ShowOrder of the Item2 rows tied
    ''' to each account under two Item1 groups found through Model_SelectItem2AccountMove. Every
    ''' read happens before the first write, so the original ShowOrder values are already held in
    ''' local structures when the updates run. No transaction is opened here; each update stands on
    ''' its own, and a failing step returns the error status with earlier updates left as written.
    ''' </summary>
    Public Function Control_FormMstAccount_Sort(ByVal typArg As TypeC_FormMstAccount_Sort) As ModuleControl.TypeC_Common
        'Arguments: typArg As TypeC_FormMstAccount_Sort


        '処理概要: Accuntの順序を入れ替える
        '戻り値　：typAccounDetails構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New ModuleControl.TypeC_Common
        Dim mtypCommon As New ModuleModelCommon.TypeM_Common

        Dim typAccountFrom As New ModuleModelSelect.TypeM_SelectMstAccount
        Dim typAccountTo As New ModuleModelSelect.TypeM_SelectMstAccount
        Dim typItemMove As New TypeM_SelectItem2AccountMove
        Dim typFromItem2 As New ModuleModelSelect.TypeM_SelectMstItem2
        Dim typToItem2 As New ModuleModelSelect.TypeM_SelectMstItem2
        Dim typFromItem2Debit As New ModuleModelSelect.TypeM_SelectMstItem2
        Dim typToItem2Debit As New ModuleModelSelect.TypeM_SelectMstItem2

        Dim typUpdateAccountSort As New ModuleModelUpdate.TypeM_UpdateAccountSort

        ctypCommon.Status = CommonConst.Status_UnExpectedError


        ' Both accounts must exist; a failed lookup stops before anything is written.
        typAccountFrom = ModuleModelSelect.Model_SelectMstAccount(typArg.AccountFromId)

        If typAccountFrom.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        typAccountTo = ModuleModelSelect.Model_SelectMstAccount(typArg.AccountToId)
        If typAccountTo.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ' The returned Item1ID scopes the next two Item2 lookups; the literal 60 and the default
        ' account are passed through as given.
        typItemMove = Model_SelectItem2AccountMove(60, gtypCommonSetting.DefaultAccount)
        If typItemMove.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If
        ' Two-argument form of Model_SelectMstItem2, looking up the Item2 row by Item1ID and
        ' account id.
        typFromItem2 = ModuleModelSelect.Model_SelectMstItem2(typItemMove.Item1ID, typArg.AccountFromId)
        If typFromItem2.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        typToItem2 = ModuleModelSelect.Model_SelectMstItem2(typItemMove.Item1ID, typArg.AccountToId)
        If typToItem2.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ' typItemMove is reused: this lookup with 20 replaces the first result, which is no longer
        ' needed because typFromItem2 and typToItem2 already hold their rows.
        typItemMove = Model_SelectItem2AccountMove(20, gtypCommonSetting.DefaultAccount)
        If typItemMove.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If
        typFromItem2Debit = ModuleModelSelect.Model_SelectMstItem2(typItemMove.Item1ID, typArg.AccountFromId)
        If typFromItem2Debit.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        typToItem2Debit = ModuleModelSelect.Model_SelectMstItem2(typItemMove.Item1ID, typArg.AccountToId)
        If typToItem2Debit.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        '交換を実行
        typUpdateAccountSort.Id = typArg.AccountFromId
        ' Cross-assignment: From takes To's old order and To takes From's; with From at 3 and To
        ' at 5, From becomes 5 and To becomes 3.
        typUpdateAccountSort.ShowOrder = typAccountTo.ShowOrder
        mtypCommon = ModuleModelUpdate.Model_UpdateAccountSort(typUpdateAccountSort)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        typUpdateAccountSort.Id = typArg.AccountToId
        ' Uses the value read before the first update, so this write is not affected by the change
        ' just made.
        typUpdateAccountSort.ShowOrder = typAccountFrom.ShowOrder
        mtypCommon = ModuleModelUpdate.Model_UpdateAccountSort(typUpdateAccountSort)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If


        '依存関係のあるItem2-ShowOrderを交換 （Move-Calendar月）
        mtypCommon = Model_UpdateItem2Sort(typFromItem2.Id, typToItem2.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        mtypCommon = Model_UpdateItem2Sort(typToItem2.Id, typFromItem2.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        '依存関係のあるItem2-ShowOrderを交換 (Input-Calendar月)
        mtypCommon = Model_UpdateItem2Sort(typFromItem2Debit.Id, typToItem2Debit.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        mtypCommon = Model_UpdateItem2Sort(typToItem2Debit.Id, typFromItem2Debit.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ' Success only after all six updates have each returned Status_SUCCESS.
        ctypCommon.Status = CommonConst.Status_SUCCESS
        Control_FormMstAccount_Sort = ctypCommon

    End Function

#End Region ' Control_FormMstAccount_Sort

#Region "Control_FormMstItem1_Sort"

    ''' <summary>
    ''' Swaps ItemShowOrder between two Item1 rows: both rows are read first, then each is updated
    ''' with the other's old value.
    ''' </summary>
    Public Function Control_FormMstItem1_Sort(ByVal typArg As TypeC_FormMstItem1_Sort) As ModuleControl.TypeC_Common
        'Arguments: typArg As TypeC_FormMstItem1_Sort


        '処理概要: Item1のShowOrderを入れ替える

        'shared module referenced: ModuleModelCommon, ModuleModelSelect

        '戻り値　：typAccounDetails構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New ModuleControl.TypeC_Common
        Dim mtypCommon As New ModuleModelCommon.TypeM_Common

        Dim typFrom As New ModuleModelSelect.TypeM_SelectMstItem1
        Dim typTo As New ModuleModelSelect.TypeM_SelectMstItem1

        ctypCommon.Status = CommonConst.Status_UnExpectedError

        'From
        typFrom = ModuleModelSelect.Model_SelectMstItem1(typArg.FromId)
        If typFrom.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        'To
        typTo = ModuleModelSelect.Model_SelectMstItem1(typArg.ToId)
        If typTo.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        'swap From To
        mtypCommon = ModuleModelUpdate.Model_UpdateItem1Sort(typArg.FromId, typTo.ItemShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ' If this second update fails, the first is already written, so both rows hold the same
        ' order value when the error is returned.
        mtypCommon = ModuleModelUpdate.Model_UpdateItem1Sort(typArg.ToId, typFrom.ItemShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ctypCommon.Status = CommonConst.Status_SUCCESS
        Control_FormMstItem1_Sort = ctypCommon


    End Function

#End Region ' Control_FormMstItem1_Sort

#Region "Control_FormMstItem2_Sort"

    ''' <summary>
    ''' Same read-both-then-write-both swap for Item2 rows, using the one-argument
    ''' Model_SelectMstItem2 lookup by Item2 id and its ShowOrder field.
    ''' </summary>
    Public Function Control_FormMstItem2_Sort(ByVal typArg As TypeC_FormMstItem2_Sort) As TypeC_Common
        'Arguments: typArg As TypeC_FormMstItem2_Sort


        '処理概要: Item2のShowOrderを入れ替える

        'shared module referenced: ModuleModelCommon, ModuleModelSelect

        '戻り値　：typAccounDetails構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New TypeC_Common
        Dim mtypCommon As New TypeM_Common

        Dim typFrom As New TypeM_SelectMstItem2
        Dim typTo As New TypeM_SelectMstItem2

        ctypCommon.Status = CommonConst.Status_UnExpectedError

        'From
        typFrom = Model_SelectMstItem2(typArg.FromId)
        If typFrom.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        'To
        typTo = Model_SelectMstItem2(typArg.ToId)
        If typTo.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        'swap From To
        mtypCommon = Model_UpdateItem2Sort(typArg.FromId, typTo.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        mtypCommon = Model_UpdateItem2Sort(typArg.ToId, typFrom.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ctypCommon.Status = CommonConst.Status_SUCCESS
        Control_FormMstItem2_Sort = ctypCommon


    End Function

#End Region ' Control_FormMstItem2_Sort

#Region "Control_FormMstGoods_Sort"

    ''' <summary>
    ''' Swaps ShowOrder between two goods rows, reading both before writing either so each write
    ''' uses the other row's original value.
    ''' </summary>
    Public Function Control_FormMstGoods_Sort(ByVal typArg As TypeC_FormMstGoods_Sort) As TypeC_Common
        'Arguments: typArg As TypeC_FormMstGoods_Sort


        '処理概要: Goodsののソート順を入れ替える

        'shared module referenced: ModuleModelCommon, ModuleModelSelect
        '戻り値　：typAccounDetails構造体

        'Status 0:更新完了
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New TypeC_Common
        Dim mtypCommon As New TypeM_Common

        Dim typMstGoodsFrom As New TypeM_SelectMstGoods
        Dim typMstGoodsTo As New TypeM_SelectMstGoods

        ctypCommon.Status = CommonConst.Status_UnExpectedError

        typMstGoodsFrom = Model_SelectMstGoods(typArg.FromId)
        If typMstGoodsFrom.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        typMstGoodsTo = Model_SelectMstGoods(typArg.ToId)
        If typMstGoodsTo.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ' Goods rows at orders 2 and 8 end up at 8 and 2 once both updates succeed.
        mtypCommon = Model_UpdateGoodsSort(typArg.FromId, typMstGoodsTo.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        mtypCommon = Model_UpdateGoodsSort(typArg.ToId, typMstGoodsFrom.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        '戻り値
        ctypCommon.Status = CommonConst.Status_SUCCESS
        Control_FormMstGoods_Sort = ctypCommon

    End Function

#End Region ' Control_FormMstGoods_Sort

#Region "Control_FormMstShop_Sort"

    ''' <summary>
    ''' Swaps ShowOrder between two shop rows with the same read-then-cross-write order as the goods
    ''' sort.
    ''' </summary>
    Public Function Control_FormMstShop_Sort(ByVal typArg As TypeC_FormMstShop_Sort) As TypeC_Common
        'Arguments: typArg As TypeC_FormMstShop_Sort


        '処理概要: Shopのソート順を入れ替える

        'shared module referenced: ModuleModelCommon, ModuleModelSelect
        '戻り値　：typAccounDetails構造体

        'Status 0:一件以上データあり
        'Status 9:予期しないエラーが発生しました。

        Dim ctypCommon As New TypeC_Common
        Dim mtypCommon As New TypeM_Common

        Dim typMstShopFrom As New TypeM_SelectMstShop
        Dim typMstShopTo As New TypeM_SelectMstShop

        ctypCommon.Status = CommonConst.Status_UnExpectedError

        typMstShopFrom = Model_SelectMstShop(typArg.FromId)
        If typMstShopFrom.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        typMstShopTo = Model_SelectMstShop(typArg.ToId)
        If typMstShopTo.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ' Each update uses a ShowOrder read before either write, so the order of the two calls
        ' does not change the final values.
        mtypCommon = Model_UpdateShopSort(typArg.FromId, typMstShopTo.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        mtypCommon = Model_UpdateShopSort(typArg.ToId, typMstShopFrom.ShowOrder)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        '戻り値
        ctypCommon.Status = CommonConst.Status_SUCCESS
        Control_FormMstShop_Sort = ctypCommon

    End Function

#End Region ' Control_FormMstShop_Sort

#Region "Control_FormMstAccount_Delete"

    ''' <summary>
    ''' Refuses deletion while the account is still referenced, checking in a fixed order so the
    ''' first match decides the code: entries give 1, automatic inputs 2, automatic move inputs 3; a
    ''' failed count query gives the preset error. Only when all three counts are zero does it run
    ''' the three deletions and, if the account was the default, pick a new default.
    ''' </summary>
    Public Function Control_FormMstAccount_Delete(ByVal AccountId As Integer) As TypeC_Common
        'Arguments: AccountId As Integer

        '処理概要: Accountを削除（フラグ変更）する。データが存在する場合はエラーとする
        '戻り値　：typDataCount構造体

        'Status 0:更新完了
        'Status 1:データが存在するため削除できません
        'Status 2:自動入力が存在するため削除できません
        'Status 3:自動入力(Move)が存在するため削除できません
        'Status 9:予期しないエラーが発生しました。


        Dim ctypCommon As New TypeC_Common
        Dim typDataCount_Account As New TypeM_SelectDataCount_Account
        Dim typDataCountAutoInput_Account As New TypeM_SelectDataCountAutoInput_Account
        Dim typDataCountAutoInputMove_Account As New TypeM_SelectDataCountAutoInputMove_Account

        Dim mtypCommon As New TypeM_Common
        Dim mtypMstAccountList As New TypeM_SelectMstAccountList
        Dim typUpdateMstGeneral_N1 As New TypeM_UpdateMstGeneral_N1


        ctypCommon.Status = CommonConst.Status_UnExpectedError

        'データの存在するmItem3をDeleteできない
        typDataCount_Account = ModuleModelSelect.Model_SelectDataCount_Account(AccountId)
        If typDataCount_Account.Status = CommonConst.Status_SUCCESS Then
            ' Any count above zero blocks deletion; exactly 0 lets the next check run.
            If typDataCount_Account.Count > 0 Then
                ctypCommon.Status = 1
                Return ctypCommon
            End If
        Else
            Return ctypCommon
        End If

        'データの存在する自動入力をDeleteできない
        typDataCountAutoInput_Account = ModuleModelSelect.Model_SelectDataCountAutoInput_Account(AccountId)
        If typDataCountAutoInput_Account.Status = CommonConst.Status_SUCCESS Then
            If typDataCountAutoInput_Account.Count > 0 Then
                ctypCommon.Status = 2
                Return ctypCommon
            End If
        Else
            Return ctypCommon
        End If

        'データの存在する自動入力(Move)をDeleteできない
        typDataCountAutoInputMove_Account = ModuleModelSelect.Model_SelectDataCountAutoInputMove_Account(AccountId)
        If typDataCountAutoInputMove_Account.Status = CommonConst.Status_SUCCESS Then
            If typDataCountAutoInputMove_Account.Count > 0 Then
                ctypCommon.Status = 3
                Return ctypCommon
            End If
        Else
            Return ctypCommon
        End If

        '論理削除
        mtypCommon = ModuleModelDelete.Model_DeleteMstAccount(AccountId)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        mtypCommon = ModuleModelDelete.Model_DeleteMstAssets_AccountId(AccountId)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        mtypCommon = ModuleModelDelete.Model_DeleteMstItem2_Account(AccountId)
        If mtypCommon.Status = CommonConst.Status_SUCCESS Then
            'do nothing
        Else
            Return ctypCommon
        End If

        ' Compared against the in-memory setting, so the default is replaced only when the deleted
        ' id is the current default.
        If gtypCommonSetting.DefaultAccount = AccountId Then
            '標準口座を削除する場合は、先頭の口座を標準口座に変更
            mtypMstAccountList = ModuleModelSelect.Model_SelectMstAccountList()
            If mtypMstAccountList.Status = CommonConst.Status_SUCCESS Then
                ' The default account is stored in the general master under GeneralCode OPTION and
                ' Id 101, with Number1 holding the account id.
                typUpdateMstGeneral_N1.GeneralCode = "OPTION"
                typUpdateMstGeneral_N1.Id = 101
                typUpdateMstGeneral_N1.Number1 = CInt(mtypMstAccountList.Id.Item(0))

                mtypCommon = ModuleModelUpdate.Model_UpdateMstGeneral_N1(typUpdateMstGeneral_N1)

                If mtypCommon.Status = CommonConst.Status_SUCCESS Then
                    'do nothing
                Else
                    ' Returning here leaves gtypCommonSetting.DefaultAccount unchanged, because
                    ' the in-memory value is updated only after the stored one.
                    Return ctypCommon
                End If

                ' Memory and storage now hold the same id; a list starting with account 4 makes
                ' both 4.
                gtypCommonSetting.DefaultAccount = CInt(mtypMstAccountList.Id.Item(0))
            Else
                ' When the list cannot be read, only the in-memory default is cleared to 0; the
                ' stored OPTION row is not touched and the function still reports success.
                gtypCommonSetting.DefaultAccount = 0
            End If

        End If

        ctypCommon.Status = CommonConst.Status_SUCCESS
        Control_FormMstAccount_Delete = ctypCommon


    End Function

#End Region ' Control_FormMstAccount_Delete


End Module
