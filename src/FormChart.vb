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
                components.Dispose()
            End If
        Finally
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
    Friend WithEvents LabelSeparaterAccount As System.Windows.Forms.Label
    Friend WithEvents LinkLabelAccount As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelSeparaterPeriod As System.Windows.Forms.Label
    Friend WithEvents LinkLabelPeriod As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelReflesh As System.Windows.Forms.Label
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
    Friend WithEvents ContextMenuStripPeriod As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemPeriod1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPeriod3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPeriod6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPeriod12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPeriodAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSeparaterBalance As System.Windows.Forms.Label
    Friend WithEvents LinkLabelBalance As System.Windows.Forms.LinkLabel
    Friend WithEvents ChartControlMain As DevExpress.XtraCharts.ChartControl
    Friend WithEvents MarqueeProgressBarControlWait As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents LabelSeparaterOption As System.Windows.Forms.Label
    Friend WithEvents LinkLabelOption As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuStripOption As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemOption_AccountAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOption_AccountPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOption_AccountMinus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripBalance As System.Windows.Forms.ContextMenuStrip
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
    Friend WithEvents LinkLabelChartFlagAccount As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelChartFlagItem As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelSeparaterChart2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelChart2 As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuStripChart2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemStackedSplineArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFullStackedSplineArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemStackedBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFullStackedBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSeparater1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSeparater2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSpline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSeparater3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRadarLine As System.Windows.Forms.ToolStripMenuItem

#Region "定数宣言"
    '''グラフ表示状態（何をグラフに表示するか）
    Const mC_Chart_AccountChangeAll = 1
    ''' <summary>
    ''' These chart codes are not contiguous (1, 2, 4, 11, 12, 31 to 34, 41), so they cannot be
    ''' treated as a range or looped over. Each value must stay distinct from the others in this
    ''' group.
    ''' </summary>
    Const mC_Chart_AccountChangeLayered = 2
    Const mC_Chart_AccountChangeLayeredAll = 4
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
    Const mC_Period_1Year = 12

    '''収支区分
    Const mC_Balance_All = 0
    ''' <summary>
    ''' Balance codes run 0 to 3, with 0 meaning all. mC_Balance_Syunyu, mC_Balance_Sisyutu and
    ''' mC_Balance_Move each pick one category.
    ''' </summary>
    Const mC_Balance_Syunyu = 1
    Const mC_Balance_Sisyutu = 2
    Const mC_Balance_Move = 3

    '''グラフ推移表示オプション
    Const mC_OptionAccount_All = 0          '収入、支出 重ね合わせ
    ''' <summary>
    ''' mC_OptionAccount_All is 0, so an option value that was never set reads as the overlaid view.
    ''' </summary>
    Const mC_OptionAccount_Plus = 1         '収入のみ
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

    'PLACEHOLDER: being written (issue 8)
    Private Sub mSubMenuListText()
    End Sub

    'PLACEHOLDER: being written (issue 8)
    Private Sub mSubChart_Main()
    End Sub
End Class
