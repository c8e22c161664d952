'************************************************************************************************
'
'　クラス名				：　FormChartFlagAccount.vb
'　クラス日本語名		：　口座表示設定[クライアント]
'
'　機能					：　口座表示設定の制御を行うクラス
'
'　作成日				：　'09/11/09　(金)
'************************************************************************************************
Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' Loads account names with their display flags into the checked list lstAccount, where a flag of 1
''' shows as checked, and keeps the matching account ID list in the same row order. On OK, one
''' Boolean per row is built from the check marks and sent with those IDs to
''' Control_FormChartFlagAccount_Ok. The global gtypCommonFormChartFlagAccount carries the outcome
''' back: Status is set to 9 on load and becomes 0 only after OK succeeds, and AllSelect records
''' whether every row was checked.
''' </summary>
Public Class FormChartFlagAccount
    Private marrAccountId As ArrayList

    Private Sub FormChartFlagAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TypeL_FormChartFlagAccount_Load As New TypeC_FormChartFlagAccount_Load
        Dim intC1 As Integer

        gtypCommonFormChartFlagAccount.Status = 9
        TypeL_FormChartFlagAccount_Load = Control_FormChartFlagAccount_Load()

        'コントロール実行結果確認
        If TypeL_FormChartFlagAccount_Load.Status <> 0 Then
            ' A failed load closes the form before any rows are added, leaving Status at 9.
            Me.Close()
            Exit Sub
        End If

        'チェックリストに口座データを設定する
        For intC1 = 0 To TypeL_FormChartFlagAccount_Load.AccountId.Count - 1
            ' Rows are added in AccountId order, so a row index later maps directly to the same
            ' position in marrAccountId.
            lstAccount.Items.Add(TypeL_FormChartFlagAccount_Load.AccountName(intC1), mbooFncChartFlag(TypeL_FormChartFlagAccount_Load.ChartFlag(intC1)))
        Next

        '口座ID配列を保持
        marrAccountId = TypeL_FormChartFlagAccount_Load.AccountId

    End Sub
    ''' <summary>
    ''' Only exactly 1 counts as checked; 0 or any other value shows unchecked.
    ''' </summary>
    Private Function mbooFncChartFlag(ByVal ChartFlag As Integer) As Boolean
        If ChartFlag = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim TypeL_FormChartFlagAccount_Ok As New TypeC_FormChartFlagAccount_Ok
        Dim TypeL_Common As New TypeC_Common
        Dim intC1 As Integer

        '配列の設定
        TypeL_FormChartFlagAccount_Ok.ChartFlag = New ArrayList
        TypeL_FormChartFlagAccount_Ok.AccountId = marrAccountId

        'すべて非表示に
        For intC1 = 0 To lstAccount.Items.Count - 1
            ' Every row gets a False entry first so the indexed assignment below has a slot to
            ' write into; an empty ArrayList would reject it.
            TypeL_FormChartFlagAccount_Ok.ChartFlag.Add(False)
        Next

        'チェック設定されている項目のみ、表示フラグを立てる
        For intC1 = 0 To lstAccount.CheckedItems.Count - 1
            ' CheckedIndices gives the row numbers of checked items, for example rows 0 and 2 of 3
            ' turn False, False, False into True, False, True.
            TypeL_FormChartFlagAccount_Ok.ChartFlag(lstAccount.CheckedIndices(intC1)) = True
        Next

        'フォーム更新処理実行
        TypeL_Common = Control_FormChartFlagAccount_Ok(TypeL_FormChartFlagAccount_Ok)

        'コントロール実行結果確認
        If TypeL_Common.Status = 0 Then
        Else
            Me.Close()
            gtypCommonFormChartFlagAccount.Status = 9
            Exit Sub
        End If

        'リスト内容から全選択が行われているかを確認する
        If lstAccount.CheckedItems.Count = lstAccount.Items.Count Then
            ' With an empty list both counts are 0, so AllSelect becomes True.
            gtypCommonFormChartFlagAccount.AllSelect = True
        Else
            gtypCommonFormChartFlagAccount.AllSelect = False
        End If

        'グローバル変数に処理結果を設定
        gtypCommonFormChartFlagAccount.Status = 0

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'グローバル変数に処理結果を設定

        gtypCommonFormChartFlagAccount.Status = 9
        Me.Close()
    End Sub

End Class
