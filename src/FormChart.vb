<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormChart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The WithEvents fields below stay Nothing until InitializeComponent assigns them, so any code
    ''' that touches a control must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the components
        ' container throws.
        Try
            ' When disposing is False, managed components are left alone. components is Nothing
            ' when the form holds no container-owned components.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes the components it holds. The check on disposing
                ' keeps managed objects untouched when the call comes from finalization.
                components.Dispose()
            End If
        Finally
            ' The same flag is passed on, so Form can release its own window handle and dispose
            ' its child controls. Skipping this call would leave them undisposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new instance to a WithEvents field detaches its Handles methods from the old
    ''' object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents LinkLabelChart As System.Windows.Forms.LinkLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' The separator labels and link labels below come in pairs, one pair per selector.
    ''' mSubMenuListText sets both members of a pair from the same Boolean, so a separator never
    ''' shows without its link.
    ''' </summary>
    Friend WithEvents LabelSeparaterAccount As System.Windows.Forms.Label
    Friend WithEvents LinkLabelAccount As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelSeparaterPeriod As System.Windows.Forms.Label
    Friend WithEvents LinkLabelPeriod As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelReflesh As System.Windows.Forms.Label
    ''' <summary>
    ''' The Text of the items in this menu is the only source of the wording in LinkLabelChart.
    ''' mSubMenuListText copies the text of the item that matches gtypCommonFormChart.Chart, so
    ''' renaming an item changes the label as well.
    ''' </summary>
    Friend WithEvents ContextMenuStripChart As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAccountChangeAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAccountChangeLayered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAccountChangeLayeredAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemAccountRatio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAccountLayered100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemItem1Ratio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemItem2Ratio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemItem1Layered100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemItem2Layered100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemItem1Comparison As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemChartHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSeparaterItem1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelItem1 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' ToolStripMenuItem5 and ToolStripMenuItemPeriodAll in this menu are visible only while an
    ''' item-layered chart is selected. Each period item's Text is copied into LinkLabelPeriod.
    ''' </summary>
    Friend WithEvents ContextMenuStripPeriod As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemPeriod1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPeriod3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPeriod6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPeriod12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPeriodAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSeparaterBalance As System.Windows.Forms.Label
    Friend WithEvents LinkLabelBalance As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Every redraw clears this chart's Series before a chart routine adds new ones. Its
    ''' Legend.Visible and PaletteName are set once at load from gtypCommonFormChart.
    ''' </summary>
    Friend WithEvents ChartControlMain As DevExpress.XtraCharts.ChartControl
    ''' <summary>
    ''' This wait bar is visible only while mSubChart_Main is drawing. During that time the two flag
    ''' links are hidden.
    ''' </summary>
    Friend WithEvents MarqueeProgressBarControlWait As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents LabelSeparaterOption As System.Windows.Forms.Label
    Friend WithEvents LinkLabelOption As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuStripOption As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' mSubMenuListText shows the text of one of these three option items, chosen by
    ''' gtypCommonFormChart.OptionAccount.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemOption_AccountAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOption_AccountPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOption_AccountMinus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripBalance As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' The balance items are matched against codes 1 to 3. ToolStripMenuItemBalanceAll supplies the
    ''' label for 0 and for any other value.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemBalanceAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemBalanceSyunyu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBalanceSisyutu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBalanceMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSeparaterMonth As System.Windows.Forms.Label
    Friend WithEvents LinkLabelMonth As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ContextMenuStripAccount As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripItem1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3D As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' At load, the Checked state of this item and the chart legend's visibility are both set from
    ''' gtypCommonFormChart.Legend, so the two start out in agreement.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemLegend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Apex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Aspect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_BlackAndWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Chameleon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Civic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Concourse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Equity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Flow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Foundry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Grayscale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_InAFog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Median As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Metro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Mixed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Module As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_NatureColors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_NorthernLights As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Office As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Opulents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Origin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Paper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_PastelKit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Solstice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Technic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_TerracottaPie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_TheTrees As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Trek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Urban As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPalette_Verve As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' At load, this link turns bold when Control_FormChart_Load reports that not every account is
    ''' shown. The bold font is built from the link's current font.
    ''' </summary>
    Friend WithEvents LinkLabelChartFlagAccount As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' This link turns bold in the same way when not every item is shown. Both flag links are
    ''' hidden while a chart is being drawn.
    ''' </summary>
    Friend WithEvents LinkLabelChartFlagItem As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelSeparaterChart2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelChart2 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The chart kind decides which items in this menu are visible. The stacked and full-stacked
    ''' items appear for three layered charts, and spline and radar appear for every other chart.
    ''' </summary>
    Friend WithEvents ContextMenuStripChart2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemStackedSplineArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFullStackedSplineArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemStackedBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFullStackedBar As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separater1 follows the stacked items. Separater2 is always hidden by mSubMenuListText.
    ''' Separater3 is shown together with the spline and radar items.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemSeparater1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSeparater2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSpline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSeparater3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRadarLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPie As System.Windows.Forms.ToolStripMenuItem

#Region "定数宣言"
    '''グラフ表示状態（何をグラフに表示するか）
    Const mC_Chart_AccountChangeAll = 1
    ''' <summary>
    ''' These chart codes are not contiguous (1, 2, 4, 11, 12, 31 to 34, 41), so they cannot be
    ''' treated as a range or looped over. Each value must stay distinct from the others in this
    ''' group.
    ''' </summary>
    Const mC_Chart_AccountChangeLayered = 2
    ''' <summary>
    ''' This value is tested in both mSubMenuListText and mSubChart_Main. Changing it means the
    ''' saved gtypCommonFormChart.Chart values must change too.
    ''' </summary>
    Const mC_Chart_AccountChangeLayeredAll = 4
    ''' <summary>
    ''' This chart shows only the period selector. It is not one of the stacked view types.
    ''' </summary>
    Const mC_Chart_AccountLayered100 = 12
    Const mC_Chart2_FullStacked = 20

    '''期間
    Const mC_Period_NowMonth = 0
    ''' <summary>
    ''' Each period value equals its month count, for example 6 for six months. mC_Period_NowMonth
    ''' is 0 and takes no months from that count.
    ''' </summary>
    Const mC_Period_1Month = 1
    Const mC_Period_3Month = 3
    Const mC_Period_6Month = 6
    ''' <summary>
    ''' 60 has no constant here but is used as the all-periods value. mSubMenuListText turns 60 into
    ''' 12 for charts that cannot show all periods. Any period other than 1, 3, 6 or 12, including
    ''' mC_Period_NowMonth, gets the all-periods label.
    ''' </summary>
    Const mC_Period_1Year = 12

    '''収支区分
    Const mC_Balance_All = 0
    ''' <summary>
    ''' Balance codes run 0 to 3, with 0 meaning all. mC_Balance_Syunyu, mC_Balance_Sisyutu and
    ''' mC_Balance_Move each pick one category.
    ''' </summary>
    Const mC_Balance_Syunyu = 1
    ''' <summary>
    ''' Only 1, 2 and 3 are matched by name in mSubMenuListText. Any other value is labelled with
    ''' the all-balances item.
    ''' </summary>
    Const mC_Balance_Sisyutu = 2
    Const mC_Balance_Move = 3

    '''グラフ推移表示オプション
    Const mC_OptionAccount_All = 0          '収入、支出 重ね合わせ
    ''' <summary>
    ''' mC_OptionAccount_All is 0, so an option value that was never set reads as the overlaid view.
    ''' </summary>
    Const mC_OptionAccount_Plus = 1         '収入のみ
    ''' <summary>
    ''' In mSubMenuListText, 0 and any value other than 1 or 2 fall to the Case Else, which shows
    ''' the overlaid option text.
    ''' </summary>
    Const mC_OptionAccount_Minus = 2        '支出のみ

#End Region

    ''' <summary>
    ''' Until it is assigned, this holds DateTime.MinValue, the default for a DateTime field.
    ''' </summary>
    Dim mSelectMonth As DateTime
    ''' <summary>
    ''' Starts False, so the form begins in the not-3D state.
    ''' </summary>
    Dim mboo3D As Boolean = False

    ''' <summary>
    ''' 画面ロード：選択リンク、凡例、パレット、月を gtypCommonFormChart から設定して最初のグラフを表示
    ''' </summary>
    Private Sub FormChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'コントロール毎の処理
        Dim mtypControl As TypeC_FormChart_Load
        ' The result of this call, made with gtypCommonFormChart.Item1, supplies the status check
        ' and the Item1 name. It also supplies the two show-all flags used further down in Load.
        mtypControl = Control_FormChart_Load(gtypCommonFormChart.Item1)

        'アラートチェック
        Select Case mtypControl.Status
            ' Only status 0 lets Load go on. Any other status closes the form before any control
            ' is set or any chart is drawn.
            Case 0
            Case Else
                ' Exit Sub after Close keeps the rest of Load from running on a form that is
                ' already closing.
                Me.Close()
                Exit Sub
        End Select

        '費目
        LinkLabelItem1.Text = mtypControl.Item1Name

        '口座（前のグラフ画面で選ばれた口座が残っていればその名称）
        LinkLabelAccount.Text = "全ての資産"
        ' An account of 0 keeps the "全ての資産" text. Only a nonzero account is looked up by name.
        If gtypCommonFormChart.Account <> 0 Then
            Dim mtypAccount As TypeC_FormChart_ContextMenuStripAccount_Opening
            ' The key list and the data list are read as parallel lists, where index n of one
            ' matches index n of the other.
            mtypAccount = Control_FormChart_ContextMenuStripAccount_Opening()
            ' When the lookup reports a nonzero status, the label keeps the all-assets text.
            If mtypAccount.Status = 0 Then
                Dim mintCnt As Integer
                ' The loop has no Exit For, so when two keys match, the later name wins. When no
                ' key matches, the default text stays. CInt throws if a key cannot convert to
                ' Integer.
                For mintCnt = 0 To mtypAccount.AccountKeyList.Count - 1
                    If CInt(mtypAccount.AccountKeyList(mintCnt)) = gtypCommonFormChart.Account Then
                        LinkLabelAccount.Text = CStr(mtypAccount.AccountDataList(mintCnt))
                    End If
                Next mintCnt
            End If
        End If

        '構成比の月（今日の月度）
        mSelectMonth = Today
        ' mSelectMonth keeps Today itself, and that value is what the two ratio charts receive.
        ' The label, by contrast, shows the close period worked out from it.
        Dim mtypClosePeriod As ModuleCloseDay.Type_CommonCloseDay
        mtypClosePeriod = gtypFncCloseDay(mSelectMonth)
        ' The label takes CloseYear and CloseMonth from gtypFncCloseDay, not Today's own year and
        ' month.
        LinkLabelMonth.Text = String.Format("{0}年{1}月", mtypClosePeriod.CloseYear, mtypClosePeriod.CloseMonth)

        '表示しない口座・費目があれば太字
        If mtypControl.AllShowAccount = False Then
            ' Bold is only ever applied here, never cleared. New Font(font, style) keeps the
            ' label's family and size.
            Me.LinkLabelChartFlagAccount.Font = New Font(Me.LinkLabelChartFlagAccount.Font, FontStyle.Bold)
        End If
        If mtypControl.AllShowItem = False Then
            Me.LinkLabelChartFlagItem.Font = New Font(Me.LinkLabelChartFlagItem.Font, FontStyle.Bold)
        End If

        '凡例
        ToolStripMenuItemLegend.Checked = gtypCommonFormChart.Legend
        ' The menu check and the legend visibility are read from the same field, so the menu
        ' reflects the legend state at load.
        Me.ChartControlMain.Legend.Visible = gtypCommonFormChart.Legend

        'パレット
        Me.ChartControlMain.PaletteName = gtypCommonFormChart.Palette
        ' PaletteName is assigned before mSubPaletteCheck is called. The check therefore runs
        ' after the chart already holds the saved palette.
        Call mSubPaletteCheck()

        ' This call must come before drawing. mSubMenuListText can rewrite
        ' gtypCommonFormChart.Period from 60 to 12, and mSubChart_Main then passes that corrected
        ' period to the chart routine.
        Call mSubMenuListText()
        Call mSubChart_Main()
    End Sub

    ''' <summary>
    ''' 選択リンクの表示：グラフの種類が使う選択だけを見せ、その文字を gtypCommonFormChart から設定
    ''' </summary>
    Private Sub mSubMenuListText()
        ' Every flag starts False, and each chart case turns on only the selectors its chart uses.
        ' An unrecognised Chart value hides all selectors and leaves LinkLabelChart's text as it
        ' was.
        Dim booChart2 As Boolean = False
        Dim booAccount As Boolean = False
        Dim booBalance As Boolean = False
        Dim booItem1 As Boolean = False
        Dim booPeriod As Boolean = False
        Dim booOption As Boolean = False
        Dim booMonth As Boolean = False

        ' Writes inside this block, such as the Period reset, change gtypCommonFormChart itself.
        ' mSubChart_Main then reads those changed values.
        With gtypCommonFormChart

            'グラフの種類
            Select Case .Chart
                Case mC_Chart_AccountChangeAll
                    LinkLabelChart.Text = ToolStripMenuItemAccountChangeAll.Text
                    booPeriod = True
                Case mC_Chart_AccountChangeLayered
                    LinkLabelChart.Text = ToolStripMenuItemAccountChangeLayered.Text
                    booChart2 = True
                    booPeriod = True
                Case mC_Chart_AccountChangeLayeredAll
                    LinkLabelChart.Text = ToolStripMenuItemAccountChangeLayeredAll.Text
                    booPeriod = True
                Case mC_Chart_AccountLayered100
                    LinkLabelChart.Text = ToolStripMenuItemAccountLayered100.Text
                    booPeriod = True
                Case mC_Chart_AccountRatio
                    LinkLabelChart.Text = ToolStripMenuItemAccountRatio.Text
                    booOption = True
                Case mC_Chart_Item1Ratio
                    LinkLabelChart.Text = ToolStripMenuItemItem1Ratio.Text
                    booAccount = True
                    booBalance = True
                    booMonth = True
                Case mC_Chart_Item2Ratio
                    LinkLabelChart.Text = ToolStripMenuItemItem2Ratio.Text
                    booAccount = True
                    booItem1 = True
                    booMonth = True
                Case mC_Chart_Item1Layered100
                    LinkLabelChart.Text = ToolStripMenuItemItem1Layered100.Text
                    booChart2 = True
                    booAccount = True
                    booBalance = True
                    booPeriod = True
                Case mC_Chart_Item2Layered100
                    LinkLabelChart.Text = ToolStripMenuItemItem2Layered100.Text
                    booChart2 = True
                    booAccount = True
                    booItem1 = True
                    booPeriod = True
                Case mC_Chart_Compare
                    LinkLabelChart.Text = ToolStripMenuItemItem1Comparison.Text
                    booChart2 = True
                    booAccount = True
                    booItem1 = True
            End Select

            ' Each separator takes the same flag as the link after it.
            LabelSeparaterChart2.Visible = booChart2
            LinkLabelChart2.Visible = booChart2
            LabelSeparaterAccount.Visible = booAccount
            LinkLabelAccount.Visible = booAccount
            LabelSeparaterBalance.Visible = booBalance
            LinkLabelBalance.Visible = booBalance
            LabelSeparaterItem1.Visible = booItem1
            LinkLabelItem1.Visible = booItem1
            LabelSeparaterPeriod.Visible = booPeriod
            LinkLabelPeriod.Visible = booPeriod
            LabelSeparaterOption.Visible = booOption
            LinkLabelOption.Visible = booOption
            LabelSeparaterMonth.Visible = booMonth
            LinkLabelMonth.Visible = booMonth

            '表示タイプ：積層・百分率（円は口座推移と費目推移のみ）、比較はスプライン・レーダー
            Dim booStacked As Boolean = (.Chart = mC_Chart_AccountChangeLayered Or .Chart = mC_Chart_Item1Layered100 Or .Chart = mC_Chart_Item2Layered100)
            ToolStripMenuItemStackedSplineArea.Visible = booStacked
            ToolStripMenuItemStackedBar.Visible = booStacked
            ToolStripMenuItemSeparater1.Visible = booStacked
            ToolStripMenuItemFullStackedSplineArea.Visible = booStacked
            ToolStripMenuItemFullStackedBar.Visible = booStacked
            ' Pie is offered for AccountChangeLayered and Item1Layered100 only, even though
            ' Item2Layered100 also shows the stacked items.
            ToolStripMenuItemPie.Visible = (.Chart = mC_Chart_AccountChangeLayered Or .Chart = mC_Chart_Item1Layered100)
            ToolStripMenuItemSeparater2.Visible = False
            ToolStripMenuItemSpline.Visible = Not booStacked
            ToolStripMenuItemSeparater3.Visible = Not booStacked
            ToolStripMenuItemRadarLine.Visible = Not booStacked

            '表示タイプの文字は実際に描くタイプから
            Select Case mobjViewType(False)
                Case DevExpress.XtraCharts.ViewType.StackedBar
                    LinkLabelChart2.Text = ToolStripMenuItemStackedBar.Text
                Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                    LinkLabelChart2.Text = ToolStripMenuItemFullStackedSplineArea.Text
                Case DevExpress.XtraCharts.ViewType.FullStackedBar
                    LinkLabelChart2.Text = ToolStripMenuItemFullStackedBar.Text
                Case DevExpress.XtraCharts.ViewType.Pie
                    LinkLabelChart2.Text = ToolStripMenuItemPie.Text
                Case DevExpress.XtraCharts.ViewType.Spline
                    LinkLabelChart2.Text = ToolStripMenuItemSpline.Text
                Case DevExpress.XtraCharts.ViewType.RadarLine
                    LinkLabelChart2.Text = ToolStripMenuItemRadarLine.Text
                Case Else
                    LinkLabelChart2.Text = ToolStripMenuItemStackedSplineArea.Text
            End Select

            '期間：全ての期間（60ヶ月）は費目推移・内訳推移だけが扱える。口座のグラフでは過去1ヵ年に戻す
            Dim booPeriodAll As Boolean = (.Chart = mC_Chart_Item1Layered100 Or .Chart = mC_Chart_Item2Layered100)
            ToolStripMenuItem5.Visible = booPeriodAll
            ToolStripMenuItemPeriodAll.Visible = booPeriodAll
            ' Example: with Chart = mC_Chart_AccountChangeAll and Period = 60, Period becomes 12
            ' and the label reads the 1-year item. With Item1Layered100, 60 stays and reaches Case
            ' Else.
            If booPeriodAll = False And .Period = 60 Then
                .Period = mC_Period_1Year
            End If
            ' Case Else also catches mC_Period_NowMonth (0), so 0 is labelled with the all-periods
            ' text.
            Select Case .Period
                Case mC_Period_1Month
                    LinkLabelPeriod.Text = ToolStripMenuItemPeriod1.Text
                Case mC_Period_3Month
                    LinkLabelPeriod.Text = ToolStripMenuItemPeriod3.Text
                Case mC_Period_6Month
                    LinkLabelPeriod.Text = ToolStripMenuItemPeriod6.Text
                Case mC_Period_1Year
                    LinkLabelPeriod.Text = ToolStripMenuItemPeriod12.Text
                Case Else
                    LinkLabelPeriod.Text = ToolStripMenuItemPeriodAll.Text
            End Select

            '収支区分
            Select Case .Balance
                Case mC_Balance_Syunyu
                    LinkLabelBalance.Text = ToolStripMenuItemBalanceSyunyu.Text
                Case mC_Balance_Sisyutu
                    LinkLabelBalance.Text = ToolStripMenuItemBalanceSisyutu.Text
                Case mC_Balance_Move
                    LinkLabelBalance.Text = ToolStripMenuItemBalanceMove.Text
                Case Else
                    LinkLabelBalance.Text = ToolStripMenuItemBalanceAll.Text
            End Select

            '構成比オプション
            Select Case .OptionAccount
                Case mC_OptionAccount_Plus
                    LinkLabelOption.Text = ToolStripMenuItemOption_AccountPlus.Text
                Case mC_OptionAccount_Minus
                    LinkLabelOption.Text = ToolStripMenuItemOption_AccountMinus.Text
                Case Else
                    LinkLabelOption.Text = ToolStripMenuItemOption_AccountAll.Text
            End Select

        End With
    End Sub

    ''' <summary>
    ''' チャート表示：シリーズを消して gtypCommonFormChart.Chart のグラフを描く
    ''' </summary>
    Private Sub mSubChart_Main()

        '待機表示（描画中は表示設定のリンクの代わりに）
        LinkLabelChartFlagAccount.Visible = False
        LinkLabelChartFlagItem.Visible = False
        MarqueeProgressBarControlWait.Visible = True

        ' The old chart's series are removed first, so each chart routine adds its series to an
        ' empty collection and nothing from the last chart is left mixed in.
        ChartControlMain.Series.Clear()

        With gtypCommonFormChart
            ' An unrecognised Chart value draws nothing. The wait bar is still hidden and the flag
            ' links restored afterwards.
            Select Case .Chart
                Case mC_Chart_AccountChangeAll
                    ' The four account-change charts take only the period.
                    Call mSubChart_AccountChangeAll(.Period)
                Case mC_Chart_AccountChangeLayered
                    Call mSubChart_AccountChangeLayered(.Period)
                Case mC_Chart_AccountChangeLayeredAll
                    Call mSubChart_AccountChangeLayeredAll(.Period)
                Case mC_Chart_AccountLayered100
                    Call mSubChart_AccountLayered100(.Period)
                Case mC_Chart_AccountRatio
                    ' The account ratio takes only the option value, so changing the period or
                    ' account has no effect on this chart.
                    Call mSubChart_AccountRatio(.OptionAccount)
                Case mC_Chart_Item1Ratio
                    ' Both ratio charts take mSelectMonth, not a period. Item1Ratio also takes the
                    ' balance code.
                    Call mSubChart_Item1Ratio(.Account, .Balance, mSelectMonth)
                Case mC_Chart_Item2Ratio
                    Call mSubChart_Item2Ratio(.Account, .Item1, mSelectMonth)
                Case mC_Chart_Item1Layered100
                    ' Both layered-100 item charts take the period, which mSubMenuListText left at
                    ' 60 when all periods are chosen.
                    Call mSubChart_Item1Layered100(.Account, .Balance, .Period)
                Case mC_Chart_Item2Layered100
                    Call mSubChart_Item2Layered100(.Account, .Item1, .Period)
                Case mC_Chart_Compare
                    ' The comparison chart receives the account and Item1 but no period or month.
                    Call mSubChart_Compare(.Account, .Item1)
            End Select
        End With

        ' These lines run only when the chart routine returns normally. If it throws, the wait bar
        ' stays visible and the flag links stay hidden.
        MarqueeProgressBarControlWait.Visible = False
        LinkLabelChartFlagAccount.Visible = True
        LinkLabelChartFlagItem.Visible = True

    End Sub
End Class
