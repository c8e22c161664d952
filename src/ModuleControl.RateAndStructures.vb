' Control-layer functions for the rate and budget screens, each calling one or more Model_
' functions from the imported model modules and copying their results into a TypeC_ structure
' whose Status is 0 for success or 9 for failure. Most functions preset Status to the error value
' and set it to normal only on the last line, so any early return reports failure. Rate editing
' shares the module-level gadoTransaction: Control_FormRate_Load begins it, Control_FormRate_OK
' commits it and Control_FormRate_Cancel rolls it back, so Load must run before either of the
' other two. The remaining structures carry arguments and results for other screens.
Imports System.Data.OleDb
Imports NormeTor.ModuleModelCommon
Imports NormeTor.ModuleModelSelect
Imports NormeTor.ModuleModelInsert
Imports NormeTor.ModuleModelUpdate
Imports NormeTor.ModuleModelDelete

Partial Module ModuleControl

    '処理結果ステータス
    Public Const gc_intNormal As Integer = 0                    '正常
    ''' <summary>
    ''' Control_FormRate_Input compares against the literals 9 and 0 instead of these constants, and
    ''' also returns 1 (already registered), which has no constant here.
    ''' </summary>
    Public Const gc_intError As Integer = 9                     '異常

    '****************************************************************
    'FormBudget_YearInput

    ''' <summary>
    ''' 関数名：Control_FormBudget_YearInput
    ''' 　機能：FormBudget_YearInput 年予算入力 制御モジュール
    ''' 返り値：TypeC_FormBudget_YearInput
    '''    　：int Status .. 0:正常終了 9:異常終了
    '''    　：decimal FromAmount .. データベース内月計上金額（今年分）
    '''    　：decimal ToAmount .. データベース内月計上金額（年度切り替え分）
    ''' 引数　：int Year .. 対象年
    '''    　：int Month .. 対象月
    '''    　：int Item1Id .. 項目ID
    '''    　：decimal Amount .. 金額
    ''' </summary>
    ''' 
    Public Structure TypeC_FormBudget_YearInput
        ''' <summary>
        ''' Copied from the model result; stays 0 when Status is 9.
        ''' </summary>
        Dim Status As Integer
        Dim FromAmount As Decimal
        Dim ToAmount As Decimal
    End Structure
    ''' <summary>
    ''' Passes all four arguments unchanged to Model_CommonBudgetInput and returns the two monthly
    ''' amounts it reports.
    ''' </summary>
    Public Function Control_FormBudget_YearInput(ByVal Year As Integer, ByVal Month As Integer, _
                                                 ByVal Item1Id As Integer, ByVal Amount As Decimal) _
                                                      As TypeC_FormBudget_YearInput
        Dim typReturn As New TypeC_FormBudget_YearInput
        Dim typReturnM As New TypeM_CommonBudgetInput

        ' Preset so that the early return below reports failure with FromAmount and ToAmount still
        ' at their default of zero.
        typReturn.Status = gc_intError

        'deal
        typReturnM = Model_CommonBudgetInput(Year, Month, Item1Id, Amount)
        ' Any non-zero model status counts as failure here, not only 9.
        If typReturnM.Status <> gc_intNormal Then
            Return typReturn
        Else
            typReturn.FromAmount = typReturnM.FromAmount
            typReturn.ToAmount = typReturnM.ToAmount
        End If

        typReturn.Status = gc_intNormal

        ' Assigning to the function name returns the value just as Return does.
        Control_FormBudget_YearInput = typReturn
    End Function

    '****************************************************************
    'FormRate_InputDataSet

    ''' <summary>
    ''' 構造体：TypeC_FormRate_InputDataSet
    ''' 　機能：FormRate_InputDataSet 為替金額設定 入力データセット設定 制御モジュール
    ''' 返り値：
    '''    　：int Status .. 0:正常終了 9:異常終了 
    '''    　：ArrayList InputID .. ID
    '''    　：ArrayList  InputDate .. 適用日付
    '''    　：ArrayList InputRate .. レート
    ''' 引数　：int CurrencyId
    ''' </summary>
    Public Function Control_FormRate_InputDataSet(ByVal CurrencyId As Integer) As TypeC_FormRate_InputDataSet
        ' Returns the rate history for one currency as three ArrayLists, where index i of each
        ' list describes the same row.
        Dim typReturn As New TypeC_FormRate_InputDataSet
        Dim typReturnM As New TypeM_SelectTrnCurrency_List_CurrencyId

        '初期化
        typReturn.InputID = New ArrayList
        ' The lists are created before the model call so that a failed call still returns empty
        ' lists instead of Nothing, and callers can loop over them without a null check.
        typReturn.InputDate = New ArrayList
        typReturn.InputRate = New ArrayList
        typReturn.Status = gc_intError


        'deal
        typReturnM = Model_SelectTrnCurrency_List_CurrencyId(CurrencyId)

        ' Only a status of exactly gc_intError is treated as failure here; the other functions in
        ' this module test for anything other than gc_intNormal.
        If typReturnM.Status = gc_intError Then
            Return typReturn
        End If

        ' The ArrayList references from the model result replace the empty lists created above.
        ' InputID receives the model's CurrencyId list, not a separate row id.
        typReturn.InputID = typReturnM.CurrencyId
        typReturn.InputDate = typReturnM.ApplicationDate
        typReturn.InputRate = typReturnM.Rate

        typReturn.Status = gc_intNormal
        Return typReturn
    End Function

    '****************************************************************
    'FormRateHistory_FormMain

    ''' <summary>
    ''' 構造体：TypeC_FormRateHistory_FormMain　※フォーム名非表示
    ''' 　機能：FormRateHistory_FormMain 為替金額計算 制御モジュール
    ''' 返り値：
    ''' 　：int Status .. 0:正常終了 9:異常終了
    ''' 　：Decimal Rate .. レート
    ''' 引数：int CurrencyId .. 外貨_ID
    '''   　：Date BaseDate .. 基準日付
    ''' </summary>
    Public Function Control_FormMain_TableCalculate(ByVal CurrencyId As Integer, ByVal BaseDate As Date) As TypeC_FormMain_TableCalculate
        ' Returns the single rate that Model_SelectTrnCurrency_Rate finds for the currency and
        ' base date.
        Dim typReturn As New TypeC_FormMain_TableCalculate
        Dim typReturnM As New TypeM_SelectTrnCurrency_Rate


        '初期化
        typReturn.Status = gc_intError 'エラー	

        'deal
        typReturnM = Model_SelectTrnCurrency_Rate(CurrencyId, BaseDate)

        ' On failure Rate keeps its default of zero, so callers must check Status before using it.
        If typReturnM.Status <> gc_intNormal Then
            Return typReturn
        Else
            typReturn.Rate = typReturnM.Rate
        End If

        typReturn.Status = gc_intNormal
        Return typReturn
    End Function

    '****************************************************************
    'FormRate_Load

    ''' <summary>
    ''' 構造体：TypeC_FormRate_Load
    ''' 　機能：FormRate_Load 為替金額設定 選択メニュー 制御モジュール
    ''' 返り値：
    ''' 　：int Status .. 0:正常終了 9:異常終了
    ''' 　：ArrayList AssistCurrencyKey .. 補助：外貨
    ''' 　：ArrayList AssistCurrencyName .. 補助：外貨
    ''' 　：ArrayList FirstRate ..  ※金額での表示ではない
    ''' </summary>
    Public Function Control_FormRate_Load() As TypeC_FormRate_Load
        ' Opens the shared transaction, then builds the currency selector and the initial rate for
        ' each currency. It returns three parallel lists in which index i of each refers to the
        ' same currency.
        Dim typReturn As New TypeC_FormRate_Load
        Dim typReturnM As New TypeM_SelectMstGeneralList

        '初期化
        typReturn.Status = gc_intError 'エラー	
        ' Created before any model call so that an early return still hands back empty lists.
        typReturn.AssistCurrencyKey = New ArrayList
        typReturn.AssistCurrencyName = New ArrayList
        typReturn.FirstRate = New ArrayList

        'トランザクション開始
        gadoTransaction = gadoConnection.BeginTransaction

        'Deal
        typReturnM = Model_SelectMstGeneralList("CURRENCYID")

        ' The transaction is already open at this point, and these early returns neither commit
        ' nor roll it back, so the caller still has to finish it with Control_FormRate_OK or
        ' Control_FormRate_Cancel.
        If typReturnM.Status <> gc_intNormal Then
            Return typReturn
        Else
            Dim intCount As Integer
            ' Starts at index 1, so the first entry of the general list is never offered. For
            ' example, an Id list of 4 entries yields 3 currencies, taken from indexes 1 to 3.
            ' With 0 or 1 entries the loop body does not run.
            For intCount = 1 To typReturnM.Id.Count - 1
                typReturn.AssistCurrencyKey.Add(typReturnM.Id.Item(intCount))
                typReturn.AssistCurrencyName.Add(typReturnM.Name.Item(intCount))
            Next
        End If

        '外貨値を算出
        For intCount As Integer = 1 To typReturnM.Id.Count - 1
            ' A fresh result structure is created on each pass, so a failed lookup cannot carry a
            ' previous currency's rate forward.
            Dim typReturnM_First As New TypeM_SelectTrnCurrency
            ' The literal "100/1/1" is the same application-date key that Control_FormRate_OK
            ' writes to, so this reads the stored initial rate row of each currency.
            typReturnM_First = Model_SelectTrnCurrency(typReturnM.Id.Item(intCount), "100/1/1")
            ' A failure for any currency aborts the load with Status 9. FirstRate may then hold
            ' fewer entries than AssistCurrencyKey.
            If typReturnM_First.Status <> gc_intNormal Then
                Return typReturn
            Else
                ' Both loops run over the same index range and in the same order, so FirstRate(i)
                ' belongs to AssistCurrencyKey(i).
                typReturn.FirstRate.Add(typReturnM_First.Rate)
            End If
        Next

        typReturn.Status = gc_intNormal
        Return typReturn
    End Function

    ''' <summary>
    ''' 関数名：Control_FormRate_Input
    ''' 　機能：FormRate_Input 為替金額設定 設定 制御モジュール
    ''' 構造体：TypeC_FormRate_Input
    ''' 　プロパティ項目
    ''' 　：Boolean NewAddFlag 新規追加 true：Insert処理 false：Update処理
    ''' 　：Integer KeyCurrencyId キー 外貨ID
    ''' 　：Date KeyDate キー 適用日付
    ''' 　：Integer InputCurrencyId 入力 外貨ID
    ''' 　：Date InputDate 入力 適用日付
    ''' 　：Decimal InputRate 入力 レート
    ''' 返り値：
    '''    　：int Status .. 0:正常終了 9:異常終了 1:登録済み
    ''' </summary>
    Public Function Control_FormRate_Input( _
            ByVal typArg As ModuleControl.TypeC_FormRate_Input) As TypeC_Common
        ' Inserts a new rate row or updates an existing one, depending on NewAddFlag. It returns 0
        ' on success, 9 on failure and 1 when a new row would duplicate an existing date.
        Dim typReturn As New TypeC_Common
        Dim typReturnM As New TypeM_SelectTrnCurrency
        Dim typReturnM_Insert As New TypeM_InsertTrnCurrency
        Dim typReturnM_Update As New TypeM_UpdateTrnCurrency_DateUpdate
        Dim typReturnM_ImportInput As New TypeM_Common

        '初期化
        typReturn.Status = gc_intError 'エラー	

        'deal
        typReturnM = Model_SelectTrnCurrency(typArg.KeyCurrencyId, typArg.InputDate)

        ' The lookup uses the key currency with the new InputDate, so it checks whether a row
        ' already exists at the target date. A status of 9 stops the save before anything is
        ' written.
        If typReturnM.Status = 9 Then
            typReturn.Status = gc_intError
            Return typReturn
        End If

        ' Only when adding does an existing row at that date (lookup status 0) block the save,
        ' returning 1 without inserting. For example, if NewAddFlag is True and the lookup returns
        ' 0, the result is 1. Any other non-error lookup status lets the insert proceed. In update
        ' mode a row already at the new date does not block the save.
        If typArg.NewAddFlag = True Then
            If typReturnM.Status = 0 Then
                typReturn.Status = 1
                Return typReturn
            End If
        End If

        If typArg.NewAddFlag = True Then
            ' The row is stored under KeyCurrencyId; InputCurrencyId from the argument is not used
            ' in either branch.
            typReturnM_Insert.CurrencyId = typArg.KeyCurrencyId
            typReturnM_Insert.ApplicationDate = typArg.InputDate
            typReturnM_Insert.Rate = typArg.InputRate
            typReturnM_ImportInput = Model_InsertTrnCurrency(typReturnM_Insert)
            If typReturnM_ImportInput.Status <> gc_intNormal Then
                Return typReturn
            End If
        Else
            ' The row to change is found by its old key (KeyCurrencyId and KeyDate) and given
            ' InputDate and InputRate, so an update can move a rate to another application date.
            typReturnM_Update.KeyCurrencyId = typArg.KeyCurrencyId
            typReturnM_Update.KeyApplicationDate = typArg.KeyDate
            typReturnM_Update.InputApplicationDate = typArg.InputDate
            typReturnM_Update.inputRate = typArg.InputRate
            typReturnM_ImportInput = Model_UpdateTrnCurrency_DateUpdate(typReturnM_Update)
            If typReturnM_ImportInput.Status <> gc_intNormal Then
                Return typReturn
            End If
        End If

        typReturn.Status = gc_intNormal
        Return typReturn
    End Function

    ''' <summary>
    ''' 関数名：Control_FormRate_OK
    ''' 　機能：FormRate_OK 為替初期設定 初期値設定 OK 制御モジュール
    ''' 返り値：
    ''' 　：int Status .. 0:正常終了 9:異常終了
    ''' 　：ArrayList 外貨リスト
    ''' 　：ArrayList　初期のレートリスト
    ''' </summary>
    Public Function Control_FormRate_OK(ByVal CurrencyList As ArrayList, _
                ByVal FirstRate As ArrayList) As TypeC_Common
        ' Writes each currency's initial rate under the "100/1/1" key, then commits the
        ' transaction that Control_FormRate_Load opened. CurrencyList and FirstRate are read by
        ' the same index, so FirstRate needs at least as many entries as CurrencyList.
        Dim typReturn As New TypeC_Common
        Dim typReturnM As New TypeM_Common
        Dim typReturnM_Update As New TypeM_UpdateTrnCurrency

        '初期化
        typReturn.Status = gc_intNormal


        Dim i As Integer
        ' An empty CurrencyList skips every update and goes straight to the commit.
        For i = 0 To CurrencyList.Count - 1
            ' The same argument structure is reused on every pass; all three fields are
            ' overwritten each time, so nothing leaks from the previous currency.
            typReturnM_Update.CurrencyId = CurrencyList.Item(i)
            typReturnM_Update.ApplicationDate = "100/1/1"
            typReturnM_Update.Rate = FirstRate.Item(i)
            typReturnM = Model_UpdateTrnCurrency(typReturnM_Update)
            ' A failed update returns without committing or rolling back, so the transaction stays
            ' open for the caller to cancel.
            If typReturnM.Status <> gc_intNormal Then
                typReturn.Status = gc_intError
                Return typReturn
            End If
        Next

        'コミット
        Try
            ' Commits every change made under gadoTransaction since Control_FormRate_Load began
            ' it. Disposing it afterwards means a later OK or Cancel needs another Load first.
            gadoTransaction.Commit()
            gadoTransaction.Dispose()
        Catch ex As Exception
            ' Any exception from Commit or Dispose is caught and reported as status 9 instead of
            ' propagating to the form.
            typReturn.Status = gc_intError
        End Try
        Return typReturn
    End Function

    ''' <summary>
    ''' 関数名：Control_FormRate_Cancel
    ''' 　機能：FormRate_Cancel 取り消し 制御モジュール
    ''' 返り値：
    ''' 　：int Status .. 0:正常終了 9:異常終了
    ''' </summary>
    Public Function Control_FormRate_Cancel() As TypeC_Common
        ' Discards the rate edits by rolling back the transaction begun in Control_FormRate_Load.
        Dim typReturn As New TypeC_Common

        '初期化
        typReturn.Status = gc_intNormal


        ' Any exception from Rollback or Dispose, for example when no transaction is active, is
        ' caught and turned into status 9.
        Try
            gadoTransaction.Rollback()
            gadoTransaction.Dispose()
        Catch ex As Exception
            typReturn.Status = gc_intError
        End Try

        Return typReturn
    End Function

    ''' <summary>
    ''' Status-only result used by Control_FormRate_Input, Control_FormRate_OK and
    ''' Control_FormRate_Cancel.
    ''' </summary>
    Public Structure TypeC_Common
        Dim Status As Integer
    End Structure

    ''' <summary>
    ''' TableBalanceKbn, TableItemId and TableBudget are separate lists, presumably read by the same
    ''' index.
    ''' </summary>
    Public Structure TypeC_FormBudget_Copy
        Dim Status As Integer
        Dim TableBalanceKbn As ArrayList
        Dim TableItemId As ArrayList
        Dim TableBudget As ArrayList
    End Structure

    ''' <summary>
    ''' Holds a saved window state, position and size; the Save variant below adds FormName to
    ''' identify which form they belong to.
    ''' </summary>
    Public Structure TypeC_FormBudget_FormPosition_Load
        Dim Status As Integer
        Dim WindowState As FormWindowState
        Dim Left As Integer
        Dim Top As Integer
        Dim Width As Integer
        Dim Height As Integer
    End Structure

    Public Structure TypeC_FormBudget_FormPosition_Save
        Dim Status As Integer
        Dim FormName As String
        Dim WindowState As FormWindowState
        Dim Left As Integer
        Dim Top As Integer
        Dim Width As Integer
        Dim Height As Integer
    End Structure

    Public Structure TypeC_FormChartFlagAccount_Load
        Dim Status As Integer
        Dim AccountId As ArrayList
        Dim AccountName As ArrayList
        Dim ChartFlag As ArrayList
    End Structure

    ''' <summary>
    ''' Unlike most result structures here this one has no Status field, so it only carries input
    ''' lists.
    ''' </summary>
    Public Structure TypeC_FormChartFlagAccount_Ok
        Dim AccountId As ArrayList
        Dim ChartFlag As ArrayList
    End Structure

    ''' <summary>
    ''' The Item2 fields are arrays of ArrayList, so each element is its own list. The declaration
    ''' gives the arrays no size, so they stay Nothing until the code filling the structure assigns
    ''' them.
    ''' </summary>
    Public Structure TypeC_FormChartFlagItem_Load
        Dim Status As Integer
        Dim Item1Id As ArrayList
        Dim Item1Name As ArrayList
        Dim Item1ChartFlag As ArrayList
        Dim Item2Id() As ArrayList
        Dim Item2Name() As ArrayList
        Dim Item2ChartFlag() As ArrayList
    End Structure

    Public Structure TypeC_FormChartFlagItem_Ok
        Dim Status As Integer
        Dim Item1Id As ArrayList
        Dim Item1ChartFlag As ArrayList
        Dim Item2Id() As ArrayList
        Dim Item2ChartFlag() As ArrayList
    End Structure

    ''' <summary>
    ''' Returns only a status and an AllSelect flag.
    ''' </summary>
    Public Structure TypeC_FormChartFlagItem_Ok_Out
        Dim Status As Integer
        Dim AllSelect As Boolean
    End Structure

    ''' <summary>
    ''' This and the following chart structures share one shape: a status plus a DataSet holding the
    ''' chart data.
    ''' </summary>
    Public Structure TypeC_FormChart_AccountChangeAll
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_AccountChangeLayered
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_AccountChangeLayeredAll
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_AccountLayered100
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_AccountRatio
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_Compare
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    ''' <summary>
    ''' AccountKeyList and AccountDataList are parallel lists of menu keys and display data.
    ''' </summary>
    Public Structure TypeC_FormChart_ContextMenuStripAccount_Opening
        Dim Status As Integer
        Dim AccountKeyList As ArrayList
        Dim AccountDataList As ArrayList
    End Structure

    ''' <summary>
    ''' Holds key and data list pairs for three separate groups: Syunyu, Sisyutu and Move.
    ''' </summary>
    Public Structure TypeC_FormChart_ContextMenuStripItem1_Opening
        Dim Status As Integer
        Dim Item1SyunyuKeyList As ArrayList
        Dim Item1SyunyuDataList As ArrayList
        Dim Item1SisyutuKeyList As ArrayList
        Dim Item1SisyutuDataList As ArrayList
        Dim Item1MoveKeyList As ArrayList
        Dim Item1MoveDataList As ArrayList
    End Structure

    Public Structure TypeC_FormChart_Item1Layered100
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_Item1Ratio
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_Item2Layered100
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    Public Structure TypeC_FormChart_Item2Ratio
        Dim Status As Integer
        Dim ChartDataSet As DataSet
    End Structure

    ''' <summary>
    ''' Besides the status, carries one Item1Name string and two Boolean flags.
    ''' </summary>
    Public Structure TypeC_FormChart_Load
        Dim Status As Integer
        Dim Item1Name As String
        Dim AllShowAccount As Boolean
        Dim AllShowItem As Boolean
    End Structure

    ''' <summary>
    ''' The database-selection structures that follow all carry the same Id, DatabaseName, FilePath
    ''' and ShowOrder lists plus SettingAutoStart; each then adds the one field its operation needs,
    ''' such as SelectDatabaseIndex, DeleteDatabaseName, NewId or ReNameId with OldName.
    ''' </summary>
    Public Structure TypeC_FormDbSelect_DatabaseSelect_In
        Dim Status As Integer
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
        Dim SelectDatabaseIndex As Integer
    End Structure

    Public Structure TypeC_FormDbSelect_DatabaseShowOrderUpdate_In
        Dim Status As Integer
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
    End Structure

    Public Structure TypeC_FormDbSelect_DeleteDataBase_In
        Dim Status As Integer
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
        Dim DeleteDatabaseName As String
    End Structure

    Public Structure TypeC_FormDbSelect_Load
        Dim Status As Integer
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
    End Structure

    Public Structure TypeC_FormDbSelect_NewDataBase_In
        Dim Status As Integer
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
        Dim NewId As Integer
    End Structure

    Public Structure TypeC_FormDbSelect_ReName_In
        Dim Status As Integer
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
        Dim ReNameId As Integer
        Dim OldName As String
    End Structure

    ''' <summary>
    ''' Pairs of From and To values for account name, currency id and currency name.
    ''' </summary>
    Public Structure TypeC_FormForeingCurrency_Load
        Dim Status As Integer
        Dim AccountNameFrom As String
        Dim AccountNameTo As String
        Dim CurrencyIdFrom As Integer
        Dim CurrencyIdTo As Integer
        Dim CurrencyNameFrom As String
        Dim CurrencyNameTo As String
    End Structure

    Public Structure TypeC_FormHoliday_Load
        Dim Status As Integer
        Dim AssistMonthKey As ArrayList
        Dim AssistMonthData As ArrayList
        Dim AssistDayKey As ArrayList
        Dim AssistDayData As ArrayList
    End Structure

    ''' <summary>
    ''' Month1 to Month12 are twelve separate Integer fields, not an array, so code using them has
    ''' to name each month explicitly.
    ''' </summary>
    Public Structure TypeC_FormInputAutoDetailsMove_Load
        Dim Status As Integer
        Dim AutoInputId As Integer
        Dim NextDate As Date
        Dim AmountFrom As Decimal
        Dim AmountTo As Decimal
        Dim Comment As String
        Dim AccountIdFrom As Integer
        Dim AccountIdTo As Integer
        Dim CycleKbn As Integer
        Dim HolidayKbn As Integer
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim Month4 As Integer
        Dim Month5 As Integer
        Dim Month6 As Integer
        Dim Month7 As Integer
        Dim Month8 As Integer
        Dim Month9 As Integer
        Dim Month10 As Integer
        Dim Month11 As Integer
        Dim Month12 As Integer
        Dim AssistHolidayKey As ArrayList
        Dim AssistHolidayData As ArrayList
        Dim AssistAccountKey As ArrayList
        Dim AssistAccountData As ArrayList
        Dim AssistAccountCurrencyId As ArrayList
    End Structure

    ''' <summary>
    ''' Input counterpart of the load structure above; it has no Status because it only carries
    ''' arguments.
    ''' </summary>
    Public Structure TypeC_FormInputAutoDetailsMove_OK_In
        Dim Id As Integer
        Dim NextDate As Date
        Dim CycleKbn As Integer
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim Month4 As Integer
        Dim Month5 As Integer
        Dim Month6 As Integer
        Dim Month7 As Integer
        Dim Month8 As Integer
        Dim Month9 As Integer
        Dim Month10 As Integer
        Dim Month11 As Integer
        Dim Month12 As Integer
        Dim HolidayKbn As Integer
        Dim AmountFrom As Decimal
        Dim AmountTo As Decimal
        Dim AccountIdFrom As Integer
        Dim AccountIdTo As Integer
        Dim Comment As String
    End Structure

    ''' <summary>
    ''' Returns the status together with an Id.
    ''' </summary>
    Public Structure TypeC_FormInputAutoDetailsMove_OK_Out
        Dim Status As Integer
        Dim Id As Integer
    End Structure

    Public Structure TypeC_FormInputAutoDetails_AssistGoods
        Dim Status As Integer
        Dim Id As ArrayList
        Dim GoodsName As ArrayList
    End Structure

    Public Structure TypeC_FormInputAutoDetails_AssistItem2
        Dim Status As Integer
        Dim Id As ArrayList
        Dim ItemName As ArrayList
    End Structure

    ''' <summary>
    ''' Like the move variant, but holds one Amount with Item1Id, Item2Id, GoodsId and ShopId in
    ''' place of the From and To amounts.
    ''' </summary>
    Public Structure TypeC_FormInputAutoDetails_Load
        Dim Status As Integer
        Dim AutoInputId As Integer
        Dim NextDate As Date
        Dim Item1Id As Integer
        Dim Item2Id As Integer
        Dim GoodsId As Integer
        Dim ShopId As Integer
        Dim Amount As Decimal
        Dim Comment As String
        Dim AccountIdFrom As Integer
        Dim AccountIdTo As Integer
        Dim CycleKbn As Integer
        Dim HolidayKbn As Integer
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim Month4 As Integer
        Dim Month5 As Integer
        Dim Month6 As Integer
        Dim Month7 As Integer
        Dim Month8 As Integer
        Dim Month9 As Integer
        Dim Month10 As Integer
        Dim Month11 As Integer
        Dim Month12 As Integer
        Dim AssistHolidayKey As ArrayList
        Dim AssistHolidayData As ArrayList
        Dim AssistItem1Key As ArrayList
        Dim AssistItem1Data As ArrayList
        Dim AssistShopKey As ArrayList
        Dim AssistShopData As ArrayList
        Dim AssistAccountKey As ArrayList
        Dim AssistAccountData As ArrayList
        Dim AssistCurrencyId As ArrayList
    End Structure

    ''' <summary>
    ''' Here Goods and Shop are strings, while the Load structure holds GoodsId and ShopId as
    ''' integers.
    ''' </summary>
    Public Structure TypeC_FormInputAutoDetails_OK_In
        Dim Id As Integer
        Dim NextDate As Date
        Dim CycleKbn As Integer
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim Month4 As Integer
        Dim Month5 As Integer
        Dim Month6 As Integer
        Dim Month7 As Integer
        Dim Month8 As Integer
        Dim Month9 As Integer
        Dim Month10 As Integer
        Dim Month11 As Integer
        Dim Month12 As Integer
        Dim HolidayKbn As Integer
        Dim Item1Id As Integer
        Dim Item2Id As Integer
        Dim Goods As String
        Dim Amount As Decimal
        Dim Shop As String
        Dim AccountId As Integer
        Dim Comment As String
    End Structure

    Public Structure TypeC_FormInputAutoDetails_OK_Out
        Dim Status As Integer
        Dim Id As Integer
    End Structure

    ''' <summary>
    ''' The Input lists and the InputMove lists form two separate groups of parallel lists; lists
    ''' within a group share indexes, but the two groups need not have the same length.
    ''' </summary>
    Public Structure TypeC_FormInputAuto_ListViewMainRefresh
        Dim Status As Integer
        Dim InputId As ArrayList
        Dim InputDate As ArrayList
        Dim InputCycle As ArrayList
        Dim InputItem1 As ArrayList
        Dim InputItem2 As ArrayList
        Dim InputGoods As ArrayList
        Dim InputAmount As ArrayList
        Dim InputShop As ArrayList
        Dim inputAccount As ArrayList
        Dim InputComment As ArrayList
        Dim InputAccountCurrencyId As ArrayList
        Dim InputMoveId As ArrayList
        Dim InputMoveDate As ArrayList
        Dim InputMoveCycle As ArrayList
        Dim InputMoveAccountFrom As ArrayList
        Dim InputMoveAccountTo As ArrayList
        Dim InputMoveAmountFrom As ArrayList
        Dim InputMoveAmountTo As ArrayList
        Dim InputMoveComment As ArrayList
        Dim InputMoveAccountCurrencyIdFrom As ArrayList
        Dim InputMoveAccountCurrencyIdTo As ArrayList
    End Structure

    ''' <summary>
    ''' Also splits into an Input group of parallel lists and an InputMove group of parallel lists.
    ''' </summary>
    Public Structure TypeC_FormMainInputList
        Dim Status As Integer
        Dim InputID As ArrayList
        Dim InputDate As ArrayList
        Dim InputItem1 As ArrayList
        Dim InputItem2 As ArrayList
        Dim InputItem2ID As ArrayList
        Dim InputGoods As ArrayList
        Dim InputShop As ArrayList
        Dim InputAmount As ArrayList
        Dim InputAccount As ArrayList
        Dim InputComment As ArrayList
        Dim InputDebitDate As ArrayList
        Dim InputAccountKbn As ArrayList
        Dim InputAccountAutoInputKbn As ArrayList
        Dim InputMoveID As ArrayList
        Dim InputMoveDate As ArrayList
        Dim InputMoveAccountFrom As ArrayList
        Dim InputMoveAccountTo As ArrayList
        Dim InputMoveAmountFrom As ArrayList
        Dim InputMoveAmountTo As ArrayList
        Dim InputMoveAutoInput As ArrayList
        Dim InputMoveComment As ArrayList
    End Structure

    Public Structure TypeC_FormMainInputMove_In
        Dim InputMoveId As Integer
        Dim InputMoveDate As Date
        Dim InputMoveAccountFrom As Integer
        Dim InputMoveAccountTo As Integer
        Dim InputMoveAmountFrom As Decimal
        Dim InputMoveAmountTo As Decimal
        Dim InputMoveComment As String
    End Structure

    ''' <summary>
    ''' Four groups of six fields each, one group per prefix: From_From, From_To, To_From and To_To.
    ''' </summary>
    Public Structure TypeC_FormMainInputMove_Out
        Dim Status As Integer
        Dim From_FromId As Integer
        Dim From_FromDate As Date
        Dim From_FromItem1 As Integer
        Dim From_FromItem2 As Integer
        Dim From_FromAmount As Decimal
        Dim From_FromAccount As Integer
        Dim From_ToId As Integer
        Dim From_ToDate As Date
        Dim From_ToItem1 As Integer
        Dim From_ToItem2 As Integer
        Dim From_ToAmount As Decimal
        Dim From_ToAccount As Integer
        Dim To_FromId As Integer
        Dim To_FromDate As Date
        Dim To_FromItem1 As Integer
        Dim To_FromItem2 As Integer
        Dim To_FromAmount As Decimal
        Dim To_FromAccount As Integer
        Dim To_ToId As Integer
        Dim To_ToDate As Date
        Dim To_ToItem1 As Integer
        Dim To_ToItem2 As Integer
        Dim To_ToAmount As Decimal
        Dim To_ToAccount As Integer
    End Structure

    Public Structure TypeC_FormMainInput_In
        Dim InputId As Integer
        Dim InputDate As Date
        Dim InputBalanceKbn As Integer
        Dim InputItem1 As Integer
        Dim InputItem2 As Integer
        Dim InputGoods As String
        Dim InputAmount As Decimal
        Dim InputShop As String
        Dim InputAccount As Integer
        Dim InputComment As String
        Dim InputDebitDate As Date
    End Structure

    ''' <summary>
    ''' The GoodsInsertFlag and ShopInsertFlag fields each come with an id and a name; the structure
    ''' also carries the same four From_ and To_ groups as TypeC_FormMainInputMove_Out.
    ''' </summary>
    Public Structure TypeC_FormMainInput_Out
        Dim Status As Integer
        Dim FromId As Integer
        Dim FromDate As Date
        Dim FromItem1 As Integer
        Dim FromItem2 As Integer
        Dim FromAmount As Decimal
        Dim FromAccount As Integer
        Dim From_Credit As Boolean
        Dim ToId As Integer
        Dim ToDate As Date
        Dim ToItem1 As Integer
        Dim ToItem2 As Integer
        Dim ToAmount As Decimal
        Dim ToAccount As Integer
        Dim To_Credit As Boolean
        Dim GoodsInsertFlag As Boolean
        Dim GoodsId As Integer
        Dim GoodsName As String
        Dim ShopInsertFlag As Boolean
        Dim ShopId As Integer
        Dim ShopName As String
        Dim From_FromId As Integer
        Dim From_FromDate As Date
        Dim From_FromItem1 As Integer
        Dim From_FromItem2 As Integer
        Dim From_FromAmount As Decimal
        Dim From_FromAccount As Integer
        Dim From_ToId As Integer
        Dim From_ToDate As Date
        Dim From_ToItem1 As Integer
        Dim From_ToItem2 As Integer
        Dim From_ToAmount As Decimal
        Dim From_ToAccount As Integer
        Dim To_FromId As Integer
        Dim To_FromDate As Date
        Dim To_FromItem1 As Integer
        Dim To_FromItem2 As Integer
        Dim To_FromAmount As Decimal
        Dim To_FromAccount As Integer
        Dim To_ToId As Integer
        Dim To_ToDate As Date
        Dim To_ToItem1 As Integer
        Dim To_ToItem2 As Integer
        Dim To_ToAmount As Decimal
        Dim To_ToAccount As Integer
    End Structure

End Module
