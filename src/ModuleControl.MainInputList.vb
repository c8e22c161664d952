' Handles two screen-level operations. It cancels work on the FormMst_Shop screen by rolling back
' and disposing the shared transaction gadoTransaction, and it assembles the data shown on the
' main input list screen. Each function returns a result structure whose Status is 0 on success
' and 9 on failure. The list builder picks a date range, either a single day or the month bounds
' given by gtypFncCloseDay. It then fetches input rows and input move rows for one account over
' that range, looks up account details for each input row, and copies everything into its result.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module ModuleControl

#Region "FormMst_Shop"
    ''==============================================================================
    ''	<Method>
    ''		ModuleControl.Control_FormMstShop_Cancel
    ''	</Method>
    ''	<Summary>
    ''		画面コントロール FormMst_Shop 処理の取消
    ''	</Summary>
    ''==============================================================================
    Public Function Control_FormMstShop_Cancel() As TypeC_Common
        ''==========================================================================
        '		データセット	
        ''==========================================================================
        Control_FormMstShop_Cancel.Status = 0

        ''==========================================================================
        '		取消	
        ''==========================================================================
        Try
            ' Rollback runs before Dispose, so pending changes are discarded explicitly before the
            ' transaction object is released.
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
        Catch exp As Exception
            ' An exception from either Rollback or Dispose lands here and is not rethrown; the
            ' caller learns of the failure only through Status.
            Control_FormMstShop_Cancel.Status = 9
        End Try

    End Function
#End Region

    ''' <summary>
    ''' When MonthFlag is True, SelectDate only selects which month's bounds are used; otherwise
    ''' only that single day is queried.
    ''' </summary>
    Public Function Control_FormMainInputList(ByVal Account As Integer, ByVal SelectDate As Date, ByVal MonthFlag As Boolean) As TypeC_FormMainInputList

        Dim ptypCloseDay As Type_CommonCloseDay
        Dim ptypModelSelectInputList As TypeM_SelectInputList
        Dim ptypModelSelectInputMoveList As TypeM_SelectInputMoveList
        Dim ptypModelSelectFinanceMstAccount As TypeM_SelectMstAccount
        Dim ptypModelSelectMstAssets As TypeM_SelectMstAssets_AccountId

        Dim intListIndex As Integer

        ' Both lists are created before any query, so they are never Nothing even after an early
        ' exit. They may be left partly filled, with one entry per input row processed so far.
        Control_FormMainInputList.InputAccountKbn = New ArrayList
        Control_FormMainInputList.InputAccountAutoInputKbn = New ArrayList

        ' Failure is assumed from the start, so every Exit Function below reports Status 9 without
        ' setting it again.
        Control_FormMainInputList.Status = 9

        ''============================================================================
        '	Execute ModuleCloseDay.gtypFncCloseDay Function
        ''============================================================================
        ptypCloseDay = gtypFncCloseDay(SelectDate)

        ''============================================================================
        '	Execute Select Input
        ''============================================================================
        If MonthFlag = True Then
            ' With MonthFlag True, the range runs from MonthFirstDate to MonthLastDate of
            ' ptypCloseDay; with False, both bounds equal SelectDate.
            ptypModelSelectInputList = Model_SelectInputList(Account, ptypCloseDay.MonthFirstDate, ptypCloseDay.MonthLastDate)
        Else
            ptypModelSelectInputList = Model_SelectInputList(Account, SelectDate, SelectDate)
        End If

        ' A failed input query stops the function before the move query runs.
        If ptypModelSelectInputList.Status = 9 Then
            Exit Function
        End If

        ''============================================================================
        '	Execute Select Input Move
        ''============================================================================
        If MonthFlag = True Then
            ' The move query uses the same range rule as the input query, so both result sets
            ' cover identical dates.
            ptypModelSelectInputMoveList = Model_SelectInputMoveList(Account, ptypCloseDay.MonthFirstDate, ptypCloseDay.MonthLastDate)
        Else
            ptypModelSelectInputMoveList = Model_SelectInputMoveList(Account, SelectDate, SelectDate)
        End If

        If ptypModelSelectInputMoveList.Status = 9 Then
            Exit Function
        End If

        '============================================================================
        '   Execute ModuleModelSelect.Model_SelectMstAccount(AccountID) Function
        '============================================================================
        For intListIndex = 0 To ptypModelSelectInputList.InputId.Count - 1
            ' The loop counts InputId but reads InputAccount at the same index, so the model must
            ' return these lists with equal length. An account that appears on several rows is
            ' looked up once per row.
            ptypModelSelectFinanceMstAccount = Model_SelectMstAccount(CInt(ptypModelSelectInputList.InputAccount(intListIndex)))

            If ptypModelSelectFinanceMstAccount.Status = 0 Then
            Else
                ' One failed account lookup abandons the whole result, not just that row.
                Exit Function
            End If
            ' Entry i of InputAccountKbn belongs to input row i.
            Control_FormMainInputList.InputAccountKbn.Add(ptypModelSelectFinanceMstAccount.AccountKbn)

            '============================================================================
            '   Execute ModuleModelSelect.Model_SelectMstAssets_AccountId(AccountID) Function
            '============================================================================
            ptypModelSelectMstAssets = Model_SelectMstAssets_AccountId(CInt(ptypModelSelectInputList.InputAccount(intListIndex)))

            If ptypModelSelectMstAssets.Status = 0 Then
            Else
                Exit Function
            End If
            ' For three input rows, InputAccountKbn and InputAccountAutoInputKbn each end with
            ' three entries in row order.
            Control_FormMainInputList.InputAccountAutoInputKbn.Add(ptypModelSelectMstAssets.AutoInputKbn)
        Next

        ' Columns are copied only after every lookup has succeeded, so a failed run returns no
        ' input or move rows.
        Control_FormMainInputList.InputID = ptypModelSelectInputList.InputId
        Control_FormMainInputList.InputDate = ptypModelSelectInputList.InputDate
        Control_FormMainInputList.InputItem1 = ptypModelSelectInputList.InputItem1
        Control_FormMainInputList.InputItem2 = ptypModelSelectInputList.InputItem2
        Control_FormMainInputList.InputItem2ID = ptypModelSelectInputList.InputItem2ID
        Control_FormMainInputList.InputGoods = ptypModelSelectInputList.InputGoods
        Control_FormMainInputList.InputShop = ptypModelSelectInputList.InputShop
        Control_FormMainInputList.InputAmount = ptypModelSelectInputList.InputAmount
        Control_FormMainInputList.InputAccount = ptypModelSelectInputList.InputAccount
        Control_FormMainInputList.InputComment = ptypModelSelectInputList.InputComment
        Control_FormMainInputList.InputDebitDate = ptypModelSelectInputList.InputDebitDate
        ' Move rows get no per-row lookups, so their lists have their own length, independent of
        ' the input rows.
        Control_FormMainInputList.InputMoveID = ptypModelSelectInputMoveList.InputMoveId
        Control_FormMainInputList.InputMoveDate = ptypModelSelectInputMoveList.InputMoveDate
        Control_FormMainInputList.InputMoveAccountFrom = ptypModelSelectInputMoveList.InputMoveAccountFrom
        Control_FormMainInputList.InputMoveAccountTo = ptypModelSelectInputMoveList.InputMoveAccountTo
        Control_FormMainInputList.InputMoveAmountFrom = ptypModelSelectInputMoveList.InputMoveAmountFrom
        Control_FormMainInputList.InputMoveAmountTo = ptypModelSelectInputMoveList.InputMoveAmountTo
        Control_FormMainInputList.InputMoveAutoInput = ptypModelSelectInputMoveList.InputMoveAutoInput
        Control_FormMainInputList.InputMoveComment = ptypModelSelectInputMoveList.InputMoveComment

        ' This line is reached only when both queries and every per-row lookup returned Status 0.
        Control_FormMainInputList.Status = 0

    End Function

End Module
