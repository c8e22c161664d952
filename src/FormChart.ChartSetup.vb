' Builds the DevExpress charts of the chart form and handles the menu clicks that choose what they
' show. Each mSubChart_ routine calls a Control_FormChart_ function and stops unless its Status is
' 0. Otherwise it binds every DataTable of the returned ChartDataSet to its own Series: Date, Item
' or Account is the argument and Amount is the value. It adds the series to ChartControlMain, and
' most of these routines then format the diagram's axes. The click handlers store one choice
' (chart code, period, balance filter, account option, account or month) in gtypCommonFormChart,
' mSelectMonth or a label, then call mSubMenuListText and mSubChart_Main. The account menu is
' rebuilt from a fresh list each time it opens.
Imports DevExpress.XtraCharts

Partial Public Class FormChart
    Inherits System.Windows.Forms.Form

#Region "定数定義"

    '構成比
    Private Const mC_Chart_AccountRatio As Integer = 11
    '項目１内訳
    Private Const mC_Chart_Item1Ratio As Integer = 31
    '項目２内訳
    Private Const mC_Chart_Item2Ratio As Integer = 32
    '項目１100%累積
    Private Const mC_Chart_Item1Layered100 As Integer = 33
    '項目２100%累積
    Private Const mC_Chart_Item2Layered100 As Integer = 34
    '比較
    Private Const mC_Chart_Compare As Integer = 41

#End Region
#Region "変数定義"

#End Region

#Region "サブルーチン：チャート設定"
    ''' <summary>
    ''' チャート設定：項目２100%累積
    ''' </summary>
    Private Sub mSubChart_Item2Layered100(ByVal Account As Integer, ByVal Item1 As Integer, ByVal Period As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_Item2Layered100
        ' The result carries a Status code and a DataSet; the New instance above is replaced by
        ' this returned value, so only the returned value is read below.
        mtypControl = Control_FormChart_Item2Layered100(Account, Item1, Period)

        'アラートチェック
        With mtypControl
            ' Status 0 is the only code that goes on to draw; any other code leaves the routine
            ' before a single series is added to ChartControlMain.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        Dim mintCnt As Integer
        ' Builds one series per DataTable in table order, each named after its TableName; with
        ' zero tables the body never runs and only the axis formatting below is attempted.
        For mintCnt = 0 To mtypControl.ChartDataSet.Tables.Count - 1 'シリーズアイテム繰り返し
            Dim mSeriesPie As New Series '新規シリーズを作成
            mSeriesPie.Name = mtypControl.ChartDataSet.Tables(mintCnt).TableName '名称指定
            mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(mintCnt)

            ' Qualitative arguments make each distinct Date value its own category, placed in the
            ' order the rows bring them rather than on a time scale, so the tables' row order
            ' decides the X order.
            mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
            mSeriesPie.ArgumentDataMember = "Date"

            mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
            ' Each point's single value is read from the Amount column of the bound table.
            mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

            ' Labels show the series name with the value, so each point names the table it came
            ' from.
            mSeriesPie.PointOptions.PointView = PointView.SeriesNameAndValues
            ' The same mobjNumericFormat result is used here and later for the Y axis, so point
            ' labels and axis ticks show amounts alike; precision 0 drops the decimals.
            mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
            mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

            mSeriesPie.Label.Antialiasing = True

            'チャート毎の設定はチャート毎
            mSeriesPie.ChangeView(mobjViewType(False, False))

            ' Adding inside the loop keeps the chart's series in the same order as the DataSet's
            ' tables.
            ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加
        Next mintCnt

        ' The casts below assume an XYDiagram; when the view from mobjViewType produces another
        ' diagram type, or none, the cast or member access throws and the empty Catch silently
        ' skips the rest of the axis settings.
        Try
            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label, AxisLabel).Antialiasing = True
            ' Matching the Y axis format to the point labels keeps tick values and label values in
            ' the same style.
            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Format = mobjNumericFormat() '書式（x: 通貨　C: カンマ表示）
            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Precision = 0 '小数点以下の表示を指定

            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label, AxisLabel).Antialiasing = True
            ' Tilting the X labels by 45 degrees gives long Date texts room when many categories
            ' are shown side by side.
            CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Angle = -45

            ' Zooming is set last, so an exception from any earlier cast also leaves zooming
            ' unset.
            CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' チャート設定：項目１100%累積
    ''' </summary>
    Private Sub mSubChart_Item1Layered100(ByVal Account As Integer, ByVal Balance As Integer, ByVal Period As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_Item1Layered100
        ' Same flow as the 項目２ routine above, except that the second argument goes to
        ' Control_FormChart_Item1Layered100 as Balance.
        mtypControl = Control_FormChart_Item1Layered100(Account, Balance, Period)

        'アラートチェック
        With mtypControl
            ' A nonzero Status returns before any series or axis change.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        Dim mintCnt As Integer
        ' One series per returned table, bound to Date and Amount as in the 項目２ routine.
        For mintCnt = 0 To mtypControl.ChartDataSet.Tables.Count - 1 'シリーズアイテム繰り返し
            Dim mSeriesPie As New Series '新規シリーズを作成
            mSeriesPie.Name = mtypControl.ChartDataSet.Tables(mintCnt).TableName '名称指定
            mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(mintCnt)

            mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
            mSeriesPie.ArgumentDataMember = "Date"

            mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
            mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

            ' SeriesNameAndValues makes each label carry its table name next to the amount.
            mSeriesPie.PointOptions.PointView = PointView.SeriesNameAndValues
            mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
            mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

            mSeriesPie.Label.Antialiasing = True

            'チャート毎の設定はチャート毎
            mSeriesPie.ChangeView(mobjViewType(False, False))

            ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加
        Next mintCnt

        ' 円グラフ（Chart2 = Pie）は XYDiagram ではないので、軸の設定は飛ばす
        Try
            ' Any cast failure here jumps to the empty Catch, leaving the remaining axis lines
            ' unapplied.
            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label, AxisLabel).Antialiasing = True
            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Format = mobjNumericFormat() '書式（x: 通貨　C: カンマ表示）
            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Precision = 0 '小数点以下の表示を指定

            CType(CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label, AxisLabel).Antialiasing = True
            CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Angle = -45

            ' Reached only when every cast above succeeded.
            CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' チャート設定：項目１比較（前年比較）
    ''' </summary>
    Private Sub mSubChart_Compare(ByVal Account As Integer, ByVal Item1 As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_Compare
        ' Only account and item are passed; this data call takes no period argument.
        mtypControl = Control_FormChart_Compare(Account, Item1)

        'アラートチェック
        With mtypControl
            ' Any Status other than 0 ends the routine with nothing added.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        Dim mintCnt As Integer
        ' Tables sharing the same Date values fall into the same qualitative categories, so the
        ' series are drawn against one another on a common set of arguments.
        For mintCnt = 0 To mtypControl.ChartDataSet.Tables.Count - 1 'シリーズアイテム繰り返し（年度毎）
            Dim mSeriesPie As New Series '新規シリーズを作成
            mSeriesPie.Name = mtypControl.ChartDataSet.Tables(mintCnt).TableName '名称指定
            mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(mintCnt)

            mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
            mSeriesPie.ArgumentDataMember = "Date"

            mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
            mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

            ' No PointView is set here, so labels keep the series' default point view, unlike the
            ' stacked charts above.
            mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
            mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

            mSeriesPie.Label.Antialiasing = True

            'チャート毎の設定はチャート毎
            mSeriesPie.ChangeView(mobjViewType(False, False))

            ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加
        Next mintCnt

        ' レーダーチャートは RadarDiagram、スプラインは XYDiagram
        Try
            ' The diagram class depends on gtypCommonFormChart.Chart2: RadarLine is handled as a
            ' RadarDiagram and every other view is cast to XYDiagram; a mismatch throws and is
            ' swallowed by the empty Catch.
            If gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.RadarLine Then
                CType(ChartControlMain.Diagram, RadarDiagram).AxisY.Label.Antialiasing = True
                CType(ChartControlMain.Diagram, RadarDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()
                CType(ChartControlMain.Diagram, RadarDiagram).AxisY.NumericOptions.Precision = 0
                ' The radar branch sets no label angle and no zooming.
                CType(ChartControlMain.Diagram, RadarDiagram).AxisX.Label.Antialiasing = True
            Else
                CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label.Antialiasing = True
                CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()
                CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Precision = 0
                CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Antialiasing = True

                ' Zooming is turned on only in the XY branch.
                CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' チャート設定：項目１構成比
    ''' </summary>
    Private Sub mSubChart_Item1Ratio(ByVal Account As Integer, ByVal Balance As Integer, ByVal SelectMonth As Date)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_Item1Ratio
        ' SelectMonth chooses the single month whose breakdown is drawn.
        mtypControl = Control_FormChart_Item1Ratio(Account, Balance, SelectMonth)

        'アラートチェック
        With mtypControl
            ' On a nonzero Status nothing is drawn.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        ' Only Tables(0) is used, so this chart always gets exactly one series; a Status 0 result
        ' must hold at least one table or the index fails.
        Dim mSeriesPie As New Series '新規シリーズを作成
        mSeriesPie.Name = mtypControl.ChartDataSet.Tables(0).TableName '名称指定
        mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(0)

        mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
        ' Arguments come from the Item column, so each category is an item rather than a date.
        mSeriesPie.ArgumentDataMember = "Item"

        mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
        mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

        ' ArgumentAndValues labels each point with its item and amount, since a single series has
        ' no useful series name to show.
        mSeriesPie.PointOptions.PointView = PointView.ArgumentAndValues
        mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式（x: 通貨 F: 小数記号）
        mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '小数点以下の表示を指定

        mSeriesPie.Label.Antialiasing = True

        'チャート毎の設定はチャート毎
        mSeriesPie.ChangeView(mobjViewType(False, False))

        ' No axis settings follow, so whatever diagram mobjViewType's view brings keeps its
        ' defaults.
        ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加

    End Sub
    ''' <summary>
    ''' チャート設定：項目２構成比
    ''' </summary>
    Private Sub mSubChart_Item2Ratio(ByVal Account As Integer, ByVal Item1 As Integer, ByVal SelectMonth As Date)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_Item2Ratio
        ' Same flow as mSubChart_Item1Ratio; the second argument is passed as Item1 instead of
        ' Balance.
        mtypControl = Control_FormChart_Item2Ratio(Account, Item1, SelectMonth)

        'アラートチェック
        With mtypControl
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        Dim mSeriesPie As New Series '新規シリーズを作成
        ' Single series from the first table, with no check of the table count.
        mSeriesPie.Name = mtypControl.ChartDataSet.Tables(0).TableName '名称指定
        mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(0) 'データベース

        mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
        mSeriesPie.ArgumentDataMember = "Item"

        mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
        mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

        mSeriesPie.PointOptions.PointView = PointView.ArgumentAndValues
        mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
        mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

        mSeriesPie.Label.Antialiasing = True

        'チャート毎の設定はチャート毎
        mSeriesPie.ChangeView(mobjViewType(False, False))

        ' As with the other ratio chart, no axis formatting is applied.
        ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加

    End Sub
    ''' <summary>
    ''' 資産項目100%累積
    ''' </summary>
    Private Sub mSubChart_AccountLayered100(ByVal Period As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_AccountChangeLayered
        ' Uses the same data call as mSubChart_AccountChangeLayered; this routine differs only in
        ' setting PointView and in always formatting the axes.
        mtypControl = Control_FormChart_AccountChangeLayered(Period)

        'アラートチェック
        With mtypControl
            ' Any nonzero Status ends the routine here.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        'アラートチェック
        With mtypControl
            ' Unlike the item charts, an empty DataSet counts as nothing to draw, so the axis code
            ' below never runs without series.
            If .ChartDataSet.Tables.Count = 0 Then
                Exit Sub
            End If
        End With

        Dim mintCnt As Integer
        ' One series per account table, all bound to Date and Amount.
        For mintCnt = 0 To mtypControl.ChartDataSet.Tables.Count - 1 'シリーズアイテム繰り返し
            Dim mSeriesPie As New Series '新規シリーズを作成
            mSeriesPie.Name = mtypControl.ChartDataSet.Tables(mintCnt).TableName '名称指定
            mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(mintCnt)

            mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
            mSeriesPie.ArgumentDataMember = "Date"

            mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
            mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

            ' Series names appear in the labels so each stacked part can be told apart.
            mSeriesPie.PointOptions.PointView = PointView.SeriesNameAndValues
            mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
            mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

            mSeriesPie.Label.Antialiasing = True

            'チャート毎の設定はチャート毎
            mSeriesPie.ChangeView(mobjViewType(False, False))

            ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加
        Next mintCnt

        ' No Try here: these casts require an XYDiagram, and any other diagram type lets the
        ' exception leave this routine to its caller.
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label, AxisLabel).Antialiasing = True
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Format = mobjNumericFormat() '書式（x: 通貨　C: カンマ表示）
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Precision = 0 '小数点以下の表示を指定

        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label, AxisLabel).Antialiasing = True
        CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Angle = -45

        CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True

    End Sub
    ''' <summary>
    ''' 構成比
    ''' </summary>
    Private Sub mSubChart_AccountRatio(ByVal OptionAccount As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_AccountRatio
        ' OptionAccount is 0, 1 or 2 as written by the option menu handlers further down (all,
        ' plus and minus accounts).
        mtypControl = Control_FormChart_AccountRatio(OptionAccount)

        'アラートチェック
        With mtypControl
            ' Nonzero Status returns with nothing drawn.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        Dim mSeriesPie As New Series '新規シリーズを作成
        ' Only the first table is bound, so one series holds every account.
        mSeriesPie.Name = mtypControl.ChartDataSet.Tables(0).TableName '名称指定
        mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(0) 'データベース

        mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
        ' The Account column gives one category per account.
        mSeriesPie.ArgumentDataMember = "Account"

        mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
        mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

        mSeriesPie.PointOptions.PointView = PointView.ArgumentAndValues
        mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
        mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

        mSeriesPie.Label.Antialiasing = True

        'チャート毎の設定はチャート毎
        mSeriesPie.ChangeView(mobjViewType(False, False))

        ' No axis formatting follows for this chart.
        ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加

    End Sub
    ''' <summary>
    ''' チャート設定：資産項目の増減　積み上げ
    ''' </summary>
    Private Sub mSubChart_AccountChangeLayered(ByVal Period As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_AccountChangeLayered
        ' Period is passed straight to the data call.
        mtypControl = Control_FormChart_AccountChangeLayered(Period)

        'アラートチェック
        With mtypControl
            ' Nonzero Status returns before any change.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        'アラートチェック
        With mtypControl
            ' An empty DataSet returns early, so the axis code is never reached without series.
            If .ChartDataSet.Tables.Count = 0 Then
                Exit Sub
            End If
        End With

        Dim mintCnt As Integer
        ' One series per table, bound to Date and Amount.
        For mintCnt = 0 To mtypControl.ChartDataSet.Tables.Count - 1 'シリーズアイテム繰り返し
            Dim mSeriesPie As New Series '新規シリーズを作成
            mSeriesPie.Name = mtypControl.ChartDataSet.Tables(mintCnt).TableName '名称指定
            mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(mintCnt)

            mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
            mSeriesPie.ArgumentDataMember = "Date"

            mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
            mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

            ' PointView is left at its default here.
            mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
            mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

            mSeriesPie.Label.Antialiasing = True

            'チャート毎の設定はチャート毎
            mSeriesPie.ChangeView(mobjViewType(False, False))

            ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加
        Next mintCnt

        ' 円グラフは XYDiagram ではないので、軸の設定はしない
        If mobjViewType(False) = DevExpress.XtraCharts.ViewType.Pie Then
            ' Leaving here skips all axis casts for the pie view, which has no XYDiagram.
            Exit Sub
        End If

        ' Reached for every non-Pie view; no Try surrounds these casts, so any other non-XY
        ' diagram throws to the caller.
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label, AxisLabel).Antialiasing = True
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Format = mobjNumericFormat() '書式（x: 通貨　C: カンマ表示）
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Precision = 0 '小数点以下の表示を指定

        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label, AxisLabel).Antialiasing = True
        CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Angle = -45

        CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True

    End Sub
    ''' <summary>
    ''' チャート設定：資産項目の増減　2009/12/26 変更
    ''' </summary>
    Private Sub mSubChart_AccountChangeAll(ByVal Period As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_AccountChangeAll
        ' Period is passed straight to the data call.
        mtypControl = Control_FormChart_AccountChangeAll(Period)

        'アラートチェック
        With mtypControl
            ' Nonzero Status returns with the chart unchanged.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With

        ' A single series from Tables(0) with no table-count check; a Status 0 result must contain
        ' at least one table.
        Dim mSeriesPie As New Series '新規シリーズを作成
        mSeriesPie.Name = mtypControl.ChartDataSet.Tables(0).TableName '名称指定
        mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(0) 'データベース

        mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
        ' The Date column supplies one category per row.
        mSeriesPie.ArgumentDataMember = "Date"

        mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
        mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

        mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
        mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

        mSeriesPie.Label.Antialiasing = True

        'チャート毎の設定はチャート毎
        mSeriesPie.ChangeView(mobjViewType(False, False))

        ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加

        ' These casts require an XYDiagram and have no Try around them.
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label, AxisLabel).Antialiasing = True
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Format = mobjNumericFormat() '書式（x: 通貨　C: カンマ表示）
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Precision = 0 '小数点以下の表示を指定

        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label, AxisLabel).Antialiasing = True
        CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Angle = -45

        CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True

        ' DoEvents lets the form process pending messages, such as painting, before returning;
        ' queued clicks are handled at this point too and can run other handlers of this form
        ' before this one ends.
        System.Windows.Forms.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' チャート設定：資産項目の増減　全て表示　積み上げ
    ''' </summary>
    Private Sub mSubChart_AccountChangeLayeredAll(ByVal Period As Integer)

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_AccountChangeLayeredAll
        ' The stopwatch covers only the data call and the Status check.
        Dim hSW As New System.Diagnostics.Stopwatch
        hSW.Start()
        ' Period is passed straight to the data call.
        mtypControl = Control_FormChart_AccountChangeLayeredAll(Period)

        'アラートチェック
        With mtypControl
            ' On a nonzero Status the routine returns before the stopwatch is stopped or printed.
            Select Case .Status
                Case 0
                Case Else : Exit Sub
            End Select
        End With
        ' The elapsed milliseconds go only to debug output and don't affect the chart.
        hSW.Stop()
        System.Diagnostics.Debug.Print(CStr(hSW.ElapsedMilliseconds))
        Dim mintCnt As Integer
        ' There is no empty-DataSet check here; with zero tables no series is added and the axis
        ' casts below still run.
        For mintCnt = 0 To mtypControl.ChartDataSet.Tables.Count - 1 'シリーズアイテム繰り返し
            Dim mSeriesPie As New Series '新規シリーズを作成
            mSeriesPie.Name = mtypControl.ChartDataSet.Tables(mintCnt).TableName '名称指定
            ' The view is first set to Bar; the ChangeView below replaces it once the bindings are
            ' set.
            mSeriesPie.ChangeView(DevExpress.XtraCharts.ViewType.Bar)

            ' Each table binds to its own series.
            mSeriesPie.DataSource = mtypControl.ChartDataSet.Tables(mintCnt)

            mSeriesPie.ArgumentScaleType = ScaleType.Qualitative '定性
            mSeriesPie.ArgumentDataMember = "Date"

            mSeriesPie.ValueScaleType = ScaleType.Numerical '数値
            mSeriesPie.ValueDataMembers.AddRange(New String() {"Amount"})

            ' Numeric format and zero precision match the Y axis set after the loop.
            mSeriesPie.PointOptions.ValueNumericOptions.Format = mobjNumericFormat() '数値書式
            mSeriesPie.PointOptions.ValueNumericOptions.Precision = 0 '数値小数点桁数

            mSeriesPie.Label.Antialiasing = True

            'チャート毎の設定はチャート毎

            If mintCnt = mtypControl.ChartDataSet.Tables.Count - 1 Then
                ' Only the last table's series passes True as the second mobjViewType argument, so
                ' it can take a different view from the rest; with 4 tables, indexes 0 to 2 get
                ' (False, False) and index 3 gets (False, True).
                mSeriesPie.ChangeView(mobjViewType(False, True))
            Else
                mSeriesPie.ChangeView(mobjViewType(False, False))
            End If

            ' Added in table order, so the series with the distinct view is always the last one.
            ChartControlMain.Series.Add(mSeriesPie) 'チャートコントロールに追加
        Next mintCnt

        ' No Try here, so a non-XY diagram throws to the caller.
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label, AxisLabel).Antialiasing = True
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Format = mobjNumericFormat() '書式（x: 通貨　C: カンマ表示）
        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisY, Axis).NumericOptions.Precision = 0 '小数点以下の表示を指定

        CType(CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label, AxisLabel).Antialiasing = True
        CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Angle = -45

        CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True

    End Sub
#End Region
    ''' <summary>
    ''' チャート選択要求
    ''' </summary>
    Private Sub LinkLabelChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelChart.Click
        ' Opens the chart menu at x 0 and y equal to the label's height, just under the label's
        ' left edge.
        Call ContextMenuStripChart.Show(LinkLabelChart, 0, LinkLabelChart.Height)
    End Sub
    ''' <summary>
    ''' 資産比較
    ''' </summary>
    Private Sub ToolStripMenuItemAccountChangeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAccountChangeAll.Click
        ' Codes 1, 2, 4 and 12 are written as literals, while 11, 31 to 34 and 41 use the
        ' constants above; all share gtypCommonFormChart.Chart, so each menu item must store a
        ' distinct number.
        gtypCommonFormChart.Chart = 1
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 積み上げ
    ''' </summary>
    Private Sub ToolStripMenuItemAccountChangeLayered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAccountChangeLayered.Click
        ' Same steps as the handler above, with chart code 2.
        gtypCommonFormChart.Chart = 2
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 積み上げ全て表示
    ''' </summary>
    Private Sub ToolStripMenuItemAccountChangeLayeredAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAccountChangeLayeredAll.Click
        ' Same steps, with chart code 4.
        gtypCommonFormChart.Chart = 4
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 期間選択要求
    ''' </summary>
    Private Sub LinkLabelPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelPeriod.Click
        ' Opens the period menu under its link label.
        Call ContextMenuStripPeriod.Show(LinkLabelPeriod, 0, LinkLabelPeriod.Height)
    End Sub
    ''' <summary>
    ''' 期間選択項目１ヶ月
    ''' </summary>
    Private Sub ToolStripMenuItemPeriod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPeriod1.Click
        ' The choice is stored before mSubMenuListText and mSubChart_Main run, so the label
        ' refresh and the redraw both come after the new period is set. Periods are 1, 3, 6 or 12
        ' months, or 60 for all.
        gtypCommonFormChart.Period = 1
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 期間選択項目３ヶ月
    ''' </summary>
    Private Sub ToolStripMenuItemPeriod3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPeriod3.Click
        ' The period handlers differ only in the number stored.
        gtypCommonFormChart.Period = 3
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 期間選択項目６ヶ月
    ''' </summary>
    Private Sub ToolStripMenuItemPeriod6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPeriod6.Click
        ' Six-month period, then the same label refresh and redraw.
        gtypCommonFormChart.Period = 6
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 期間選択項目１２ヶ月
    ''' </summary>
    Private Sub ToolStripMenuItemPeriod12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPeriod12.Click
        ' Twelve-month period, then the same label refresh and redraw.
        gtypCommonFormChart.Period = 12
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 期間選択項目全ての期間
    ''' </summary>
    Private Sub ToolStripMenuItemPeriodAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPeriodAll.Click
        ' 60 is the longest period the item charts (mtypFncPeriod_Month) know: five years back.
        gtypCommonFormChart.Period = 60
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 資産項目の構成比
    ''' </summary>
    Private Sub ToolStripMenuItemAccountRatio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAccountRatio.Click
        ' Uses the named constant 11.
        gtypCommonFormChart.Chart = mC_Chart_AccountRatio
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 資産項目の増減　100%累積
    ''' </summary>
    Private Sub ToolStripMenuItemAccountLayered100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAccountLayered100.Click
        ' 12 has no constant in this file, unlike 11.
        gtypCommonFormChart.Chart = 12
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 項目１構成比
    ''' </summary>
    Private Sub ToolStripMenuItemItem1Ratio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemItem1Ratio.Click
        ' The item charts store the constants 31 to 34 in these handlers.
        gtypCommonFormChart.Chart = mC_Chart_Item1Ratio
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 項目２構成比
    ''' </summary>
    Private Sub ToolStripMenuItemItem2Ratio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemItem2Ratio.Click
        ' Stores the 項目２ ratio code.
        gtypCommonFormChart.Chart = mC_Chart_Item2Ratio
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 項目１100%累積
    ''' </summary>
    Private Sub ToolStripMenuItemItem1Layered100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemItem1Layered100.Click
        ' Stores the 項目１ 100% code.
        gtypCommonFormChart.Chart = mC_Chart_Item1Layered100
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 項目２100%累積
    ''' </summary>
    Private Sub ToolStripMenuItemItem2Layered100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemItem2Layered100.Click
        ' Stores the 項目２ 100% code.
        gtypCommonFormChart.Chart = mC_Chart_Item2Layered100
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 再表示
    ''' </summary>
    Private Sub LabelReflesh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelReflesh.Click
        ' Redraws with the current settings; unlike the other handlers it doesn't call
        ' mSubMenuListText first.
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' オプション選択要求（構成比用）
    ''' </summary>
    Private Sub LinkLabelOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelOption.Click
        ' Opens the option menu under its link label.
        Call ContextMenuStripOption.Show(LinkLabelOption, 0, LinkLabelOption.Height)
    End Sub
    ''' <summary>
    ''' 月選択要求（構成比用）
    ''' </summary>
    Private Sub LinkLabelMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelMonth.Click
        Dim mCalendar As New FormCalendar

        ' The calendar form reads its starting date from the shared gtypCommonFormCalendar, so
        ' that value is seeded here before ShowDialog.
        gtypCommonFormCalendar.SelectDate = mSelectMonth
        ' ShowDialog blocks until the calendar closes; a form shown this way isn't disposed when
        ' it closes, hence the explicit Dispose.
        Call mCalendar.ShowDialog()
        Call mCalendar.Dispose()
        mCalendar = Nothing

        '選択された場合
        Select Case gtypCommonFormCalendar.Status
            ' Status 0 means a date was chosen, and the chosen date is read back from the same
            ' shared structure.
            Case 0

                mSelectMonth = gtypCommonFormCalendar.SelectDate
                Dim mtypClosePeriod As ModuleCloseDay.Type_CommonCloseDay
                ' The label shows the closing year and month computed by gtypFncCloseDay for the
                ' picked date, not the date's own year and month.
                mtypClosePeriod = gtypFncCloseDay(mSelectMonth)
                LinkLabelMonth.Text = String.Format("{0}年{1}月", mtypClosePeriod.CloseYear, mtypClosePeriod.CloseMonth)

                Call mSubMenuListText()
                Call mSubChart_Main()
            Case Else
                ' On any other status mSelectMonth and the label stay as they were and nothing is
                ' redrawn.
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' 構成比：全ての資産
    ''' </summary>
    Private Sub ToolStripMenuItemOption_AccountAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOption_AccountAll.Click
        ' Option 0 is all accounts; 1 and 2 below are plus and minus accounts.
        gtypCommonFormChart.OptionAccount = 0
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 構成比：プラスの資産
    ''' </summary>
    Private Sub ToolStripMenuItemOption_AccountPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOption_AccountPlus.Click
        ' Option 1 selects plus accounts.
        gtypCommonFormChart.OptionAccount = 1
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 構成比：マイナスの資産
    ''' </summary>
    Private Sub ToolStripMenuItemOption_AccountMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOption_AccountMinus.Click
        ' Option 2 selects minus accounts.
        gtypCommonFormChart.OptionAccount = 2
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 残高：すべて
    ''' </summary>
    Private Sub ToolStripMenuItemBalanceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBalanceAll.Click
        ' Balance 0 is all items; 1, 2 and 3 below are income, expense and transfer items only.
        gtypCommonFormChart.Balance = 0
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 残高：収入項目のみ
    ''' </summary>
    Private Sub ToolStripMenuItemBalanceSyunyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBalanceSyunyu.Click
        ' Balance 1 selects income items.
        gtypCommonFormChart.Balance = 1
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 残高：支出項目のみ
    ''' </summary>
    Private Sub ToolStripMenuItemBalanceSisyutu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBalanceSisyutu.Click
        ' Balance 2 selects expense items.
        gtypCommonFormChart.Balance = 2
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 残高：移動項目のみ
    ''' </summary>
    Private Sub ToolStripMenuItemBalanceMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBalanceMove.Click
        ' Balance 3 selects transfer items.
        gtypCommonFormChart.Balance = 3
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 残高選択要求（構成比用）
    ''' </summary>
    Private Sub LinkLabelBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelBalance.Click
        ' Opens the balance menu under its link label.
        Call ContextMenuStripBalance.Show(LinkLabelBalance, 0, LinkLabelBalance.Height)
    End Sub
    ''' <summary>
    ''' 資産選択コード
    ''' </summary>
    Private Sub ContextMenuStripAccount_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripAccount.Opening

        'コントロール毎の処理
        Dim mtypControl As New TypeC_FormChart_ContextMenuStripAccount_Opening
        ' The account list is fetched again on every opening, so the menu shows the accounts
        ' current at that time.
        mtypControl = Control_FormChart_ContextMenuStripAccount_Opening()

        'アラートチェック
        With mtypControl
            ' On a nonzero Status the routine returns without touching the items and without
            ' setting e.Cancel, so the menu still opens with whatever items it held before.
            Select Case .Status
                Case 0

                Case Else
                    Exit Sub
            End Select
        End With

        Dim mintCnt As Integer

        ' Clearing first keeps each opening from appending a second copy of the list.
        ContextMenuStripAccount.Items.Clear()

        Dim mToolStripMenuItemAll As New ToolStripMenuItem
        Dim mToolStripMenuItem As ToolStripMenuItem

        '全ての資産
        mToolStripMenuItemAll.Text = "全ての資産"
        ' Tag 0 stands for all accounts; ToolStripMenuItemAccount_Click reads it back with CInt.
        mToolStripMenuItemAll.Tag = CType(0, Object)
        ContextMenuStripAccount.Items.Add(mToolStripMenuItemAll)
        ' Run-time items need AddHandler, since Handles only works for fields declared with
        ' WithEvents.
        AddHandler mToolStripMenuItemAll.Click, AddressOf ToolStripMenuItemAccount_Click

        Dim mToolStripSeparator As New ToolStripSeparator
        ' The separator keeps the all-accounts entry apart from the account list.
        ContextMenuStripAccount.Items.Add(mToolStripSeparator)

        ' AccountKeyList and AccountDataList are read by the same index, with the data list giving
        ' the text and the key list the Tag, so the data list needs at least as many entries as
        ' the key list.
        For mintCnt = 0 To mtypControl.AccountKeyList.Count - 1
            mToolStripMenuItem = New ToolStripMenuItem
            mToolStripMenuItem.Text = CStr(mtypControl.AccountDataList(mintCnt))
            mToolStripMenuItem.Tag = CType(mtypControl.AccountKeyList(mintCnt), Object)
            ContextMenuStripAccount.Items.Add(mToolStripMenuItem)
            AddHandler mToolStripMenuItem.Click, AddressOf ToolStripMenuItemAccount_Click
        Next mintCnt

    End Sub
    ''' <summary>
    ''' 項目選択
    ''' </summary>
    Private Sub ToolStripMenuItemAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ToolStripItem As ToolStripItem

        ' One handler serves every item built above; sender is the clicked item, and its Tag holds
        ' the account key.
        ToolStripItem = CType(sender, ToolStripItem)

        ' CInt turns the boxed key back into the integer the chart settings use, 0 meaning all
        ' accounts.
        gtypCommonFormChart.Account = CInt(ToolStripItem.Tag)
        ' The link label takes the clicked item's text, so it shows the same caption as the menu
        ' entry.
        LinkLabelAccount.Text = ToolStripItem.Text
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub
    ''' <summary>
    ''' 資産項目の選択要求
    ''' </summary>
    Private Sub LinkLabelAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelAccount.Click
        ' Showing the menu raises Opening first, which rebuilds its items.
        Call ContextMenuStripAccount.Show(LinkLabelAccount, 0, LinkLabelAccount.Height)
    End Sub
    ''' <summary>
    ''' 項目１比較
    ''' </summary>
    Private Sub ToolStripMenuItemItem1Comparison_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemItem1Comparison.Click
        ' Uses the named constant 41 for the comparison chart.
        gtypCommonFormChart.Chart = mC_Chart_Compare
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub

End Class
