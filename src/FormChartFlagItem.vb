'************************************************************************************************
'
'　クラス名				：　FormChartFlagItem.vb
'　クラス日本語名		：　費目・内訳表示設定[クライアント]
'
'　機能					：　費目・内訳表示設定の制御を行うクラス
'
'　作成日				：　'11/01/2009　(土)
'************************************************************************************************
Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' Shows categories in lstItem1 and, for the selected category, its breakdown items in lstItem2,
''' all loaded through Control_FormChartFlagItem_Load. The breakdown arrays are indexed by category
''' position, each element holding an ArrayList of that category's breakdowns. The ItemCheck
''' handlers write each check change straight into the flag lists as 1 or 0, while two Boolean
''' fields mute those handlers whenever the code fills a list itself. OK sends the IDs and edited
''' flags to Control_FormChartFlagItem_Ok and copies its AllSelect into the global; Status becomes 0
''' only after that call succeeds.
''' </summary>
Public Class FormChartFlagItem
    Private marrItem1Id As ArrayList
    Private marrItem1ChartFlag As ArrayList
    ''' <summary>
    ''' Element i holds the breakdowns of the category at position i of marrItem1Id.
    ''' </summary>
    Private marrItem2Id() As ArrayList
    Private marrItem2Name() As ArrayList
    Private marrItem2ChartFlag() As ArrayList

    ''' <summary>
    ''' While False, the matching ItemCheck handler returns at once, so filling a list from code
    ''' does not write to the flag arrays.
    ''' </summary>
    Private mbooEvents_lstItem1_ItemCheck As Boolean = True
    Private mbooEvents_lstItem2_ItemCheck As Boolean = True

    Private Sub FormChartFlagItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TypeL_FormChartFlagItem_Load As New TypeC_FormChartFlagItem_Load
        Dim intC1 As Integer

        gtypCommonFormChartFlagItem.Status = 9
        TypeL_FormChartFlagItem_Load = Control_FormChartFlagItem_Load()

        'コントロール実行結果確認
        If TypeL_FormChartFlagItem_Load.Status <> 0 Then
            Me.Close()
            Exit Sub
        End If

        'チェックリストに費目データを設定する
        mbooEvents_lstItem1_ItemCheck = False
        ' The handler is off here because marrItem1ChartFlag is only assigned after this loop.
        For intC1 = 0 To TypeL_FormChartFlagItem_Load.Item1Id.Count - 1
            lstItem1.Items.Add(TypeL_FormChartFlagItem_Load.Item1Name(intC1), mbooChartFlag(TypeL_FormChartFlagItem_Load.Item1ChartFlag(intC1)))
        Next
        marrItem1Id = TypeL_FormChartFlagItem_Load.Item1Id
        marrItem1ChartFlag = TypeL_FormChartFlagItem_Load.Item1ChartFlag
        mbooEvents_lstItem1_ItemCheck = True

        'チェックリストの内訳を設定
        ReDim marrItem2Id(TypeL_FormChartFlagItem_Load.Item1Id.Count - 1)
        ReDim marrItem2Name(TypeL_FormChartFlagItem_Load.Item1Id.Count - 1)
        ReDim marrItem2ChartFlag(TypeL_FormChartFlagItem_Load.Item1Id.Count - 1)
        ' The breakdown lists are taken from the load result, element i belonging to category i.
        marrItem2Id = TypeL_FormChartFlagItem_Load.Item2Id
        marrItem2Name = TypeL_FormChartFlagItem_Load.Item2Name
        marrItem2ChartFlag = TypeL_FormChartFlagItem_Load.Item2ChartFlag
        ' Selecting the first category raises SelectedIndexChanged, which fills lstItem2.
        lstItem1.SelectedIndex = 0

    End Sub

    Private Sub lstItem1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstItem1.ItemCheck

        If mbooEvents_lstItem1_ItemCheck = False Then
            Exit Sub
        End If

        Select Case e.NewValue
            Case Windows.Forms.CheckState.Checked
                ' e.Index matches the position in marrItem1ChartFlag because rows were added in
                ' that order.
                marrItem1ChartFlag(e.Index) = 1
            Case Windows.Forms.CheckState.Unchecked
                marrItem1ChartFlag(e.Index) = 0
        End Select

    End Sub

    Private Sub lstItem1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstItem1.SelectedIndexChanged
        Dim intC1 As Integer
        Dim intWork As Integer

        ' Muted so that rebuilding lstItem2 does not overwrite the stored flags of the category
        ' being shown.
        mbooEvents_lstItem2_ItemCheck = False

        'チェックリストボックスをクリア
        lstItem2.Items.Clear()

        'リストの表示内容(内訳一覧)を変更する
        intWork = lstItem1.SelectedIndex
        For intC1 = 0 To marrItem2Id(intWork).Count - 1
            ' Each category's rows are rebuilt from the stored flags, so edits made before
            ' switching categories reappear.
            lstItem2.Items.Add(marrItem2Name(intWork)(intC1), mbooChartFlag(marrItem2ChartFlag(intWork)(intC1)))
        Next

        mbooEvents_lstItem2_ItemCheck = True
        ' 追加した行のチェックを描き直す（最後の行がチェックなしに描かれたままになるため）
        lstItem2.Invalidate()

    End Sub

    Private Function mbooChartFlag(ByVal ChartFlag As Integer) As Boolean
        If ChartFlag = 1 Then
            Return True
        Else
            Return False
        End If
    End Function


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim TypeL_FormChartFlagItem_Ok As New TypeC_FormChartFlagItem_Ok
        Dim TypeL_FormChartFlagItem_Ok_Out As New TypeC_FormChartFlagItem_Ok_Out

        'フォーム更新処理実行
        TypeL_FormChartFlagItem_Ok.Item1Id = marrItem1Id
        ' These lists already hold the user's edits, since the ItemCheck handlers changed them in
        ' place.
        TypeL_FormChartFlagItem_Ok.Item1ChartFlag = marrItem1ChartFlag
        TypeL_FormChartFlagItem_Ok.Item2Id = marrItem2Id
        TypeL_FormChartFlagItem_Ok.Item2ChartFlag = marrItem2ChartFlag
        TypeL_FormChartFlagItem_Ok_Out = Control_FormChartFlagItem_Ok(TypeL_FormChartFlagItem_Ok)

        'コントロール実行結果確認
        If TypeL_FormChartFlagItem_Ok_Out.Status = 0 Then
        Else
            ' A failed save closes the form with Status 9 and leaves AllSelect unchanged.
            gtypCommonFormChartFlagItem.Status = 9
            Me.Close()
            Exit Sub
        End If

        'リスト内容から全選択が行われているかを確認する
        gtypCommonFormChartFlagItem.AllSelect = TypeL_FormChartFlagItem_Ok_Out.AllSelect

        'グローバル変数に処理結果を設定
        gtypCommonFormChartFlagItem.Status = 0

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'グローバル変数に処理結果を設定

        gtypCommonFormChartFlagItem.Status = 9
        Me.Close()
    End Sub

    Private Sub lstItem2_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstItem2.ItemCheck

        If mbooEvents_lstItem2_ItemCheck = False Then
            Exit Sub
        End If

        Select Case e.NewValue
            Case Windows.Forms.CheckState.Checked
                ' The currently selected category picks which breakdown list to update; with
                ' category 2 selected, unchecking row 1 sets marrItem2ChartFlag(2)(1) to 0.
                marrItem2ChartFlag(lstItem1.SelectedIndex)(e.Index) = 1
            Case Windows.Forms.CheckState.Unchecked
                marrItem2ChartFlag(lstItem1.SelectedIndex)(e.Index) = 0
        End Select

    End Sub
End Class
