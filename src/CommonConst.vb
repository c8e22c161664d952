''' <summary>
''' 共通定数（ModuleControl.PositionsAndSorts.vb／ModuleControl.MainWeekTable.vb の処理結果と区分）
''' </summary>
Public Class CommonConst

    '処理結果ステータス
    Public Const Status_SUCCESS As Integer = 0                  '正常
    Public Const Status_ExecuteNomal As Integer = 0             '正常
    Public Const Status_ExecuteError As Integer = 9             '実行エラー
    Public Const Status_UnExpectedError As Integer = 9          '予期しないエラー

    '予算：全ての口座
    Public Const Budget_AccountAll As Integer = 0

    'データ区分
    Public Const DataKbn_Balance As Integer = gC_TableDataKbn_Sum    '収支

    '収支区分
    Public Const BalanceKbn_Syunyu As Integer = gC_BalanceKbnSyunyu    '収入
    Public Const BalanceKbn_Sub_Syunyu As Integer = gC_BalanceKbnMoveSyunyu    '収入（口座間移動）
    Public Const BalanceKbn_Sisyutu As Integer = gC_BalanceKbnSisyutu    '支出
    Public Const BalanceKbn_Sub_Sisyutu As Integer = gC_BalanceKbnMoveSisyutu    '支出（口座間移動）

End Class
