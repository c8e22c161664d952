Partial Class FormChart
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChart))
        Me.LinkLabelChart = New System.Windows.Forms.LinkLabel
        Me.ContextMenuStripChart = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAccountChangeAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemAccountChangeLayered = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemAccountChangeLayeredAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemItem1Layered100 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemItem2Layered100 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemAccountRatio = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemItem1Ratio = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemItem2Ratio = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemItem1Comparison = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemChartHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemAccountLayered100 = New System.Windows.Forms.ToolStripMenuItem
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.LabelSeparaterChart2 = New System.Windows.Forms.Label
        Me.LinkLabelChart2 = New System.Windows.Forms.LinkLabel
        Me.LabelSeparaterAccount = New System.Windows.Forms.Label
        Me.LinkLabelAccount = New System.Windows.Forms.LinkLabel
        Me.LabelSeparaterBalance = New System.Windows.Forms.Label
        Me.LinkLabelBalance = New System.Windows.Forms.LinkLabel
        Me.LabelSeparaterItem1 = New System.Windows.Forms.Label
        Me.LinkLabelItem1 = New System.Windows.Forms.LinkLabel
        Me.LabelSeparaterPeriod = New System.Windows.Forms.Label
        Me.LinkLabelPeriod = New System.Windows.Forms.LinkLabel
        Me.LabelSeparaterOption = New System.Windows.Forms.Label
        Me.LinkLabelOption = New System.Windows.Forms.LinkLabel
        Me.LabelSeparaterMonth = New System.Windows.Forms.Label
        Me.LinkLabelMonth = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LinkLabelChartFlagAccount = New System.Windows.Forms.LinkLabel
        Me.LinkLabelChartFlagItem = New System.Windows.Forms.LinkLabel
        Me.MarqueeProgressBarControlWait = New DevExpress.XtraEditors.MarqueeProgressBarControl
        Me.LabelReflesh = New System.Windows.Forms.Label
        Me.ContextMenuStripPeriod = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemPeriod1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPeriod3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPeriod6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPeriod12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemPeriodAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ChartControlMain = New DevExpress.XtraCharts.ChartControl
        Me.ContextMenuStripMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemType = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2D = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3D = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Apex = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Aspect = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_BlackAndWhite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Chameleon = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Civic = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Concourse = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Equity = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Flow = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Foundry = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Grayscale = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_InAFog = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Median = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Metro = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Mixed = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Module = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_NatureColors = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_NorthernLights = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Office = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Opulents = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Origin = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Paper = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_PastelKit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Solstice = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Technic = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_TerracottaPie = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_TheTrees = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Trek = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Urban = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPalette_Verve = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemLegend = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripOption = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemOption_AccountAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemOption_AccountPlus = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOption_AccountMinus = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripBalance = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemBalanceAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemBalanceSyunyu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemBalanceSisyutu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemBalanceMove = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripAccount = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStripItem1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStripChart2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemStackedSplineArea = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemStackedBar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSeparater1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemFullStackedSplineArea = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFullStackedBar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSeparater2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemSpline = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSeparater3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemRadarLine = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPie = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripChart.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.MarqueeProgressBarControlWait.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripPeriod.SuspendLayout()
        CType(Me.ChartControlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripMain.SuspendLayout()
        Me.ContextMenuStripOption.SuspendLayout()
        Me.ContextMenuStripBalance.SuspendLayout()
        Me.ContextMenuStripChart2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkLabelChart
        '
        Me.LinkLabelChart.AutoSize = True
        Me.LinkLabelChart.Location = New System.Drawing.Point(5, 5)
        Me.LinkLabelChart.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelChart.Name = "LinkLabelChart"
        Me.LinkLabelChart.Size = New System.Drawing.Size(33, 12)
        Me.LinkLabelChart.TabIndex = 0
        Me.LinkLabelChart.TabStop = True
        Me.LinkLabelChart.Text = "Chart"
        '
        'ContextMenuStripChart
        '
        Me.ContextMenuStripChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAccountChangeAll, Me.ToolStripMenuItemAccountChangeLayered, Me.ToolStripMenuItemAccountChangeLayeredAll, Me.ToolStripMenuItem1, Me.ToolStripMenuItemItem1Layered100, Me.ToolStripMenuItemItem2Layered100, Me.ToolStripMenuItem2, Me.ToolStripMenuItemAccountRatio, Me.ToolStripMenuItemItem1Ratio, Me.ToolStripMenuItemItem2Ratio, Me.ToolStripMenuItem3, Me.ToolStripMenuItemItem1Comparison, Me.ToolStripMenuItem4, Me.ToolStripMenuItemChartHelp, Me.ToolStripMenuItemAccountLayered100})
        Me.ContextMenuStripChart.Name = "ContextMenuStrip1"
        Me.ContextMenuStripChart.Size = New System.Drawing.Size(167, 270)
        '
        'ToolStripMenuItemAccountChangeAll
        '
        Me.ToolStripMenuItemAccountChangeAll.Image = CType(resources.GetObject("ToolStripMenuItemAccountChangeAll.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAccountChangeAll.Name = "ToolStripMenuItemAccountChangeAll"
        Me.ToolStripMenuItemAccountChangeAll.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemAccountChangeAll.Text = "口座総合計推移"
        '
        'ToolStripMenuItemAccountChangeLayered
        '
        Me.ToolStripMenuItemAccountChangeLayered.Image = CType(resources.GetObject("ToolStripMenuItemAccountChangeLayered.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAccountChangeLayered.Name = "ToolStripMenuItemAccountChangeLayered"
        Me.ToolStripMenuItemAccountChangeLayered.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemAccountChangeLayered.Text = "口座推移"
        '
        'ToolStripMenuItemAccountChangeLayeredAll
        '
        Me.ToolStripMenuItemAccountChangeLayeredAll.Image = CType(resources.GetObject("ToolStripMenuItemAccountChangeLayeredAll.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAccountChangeLayeredAll.Name = "ToolStripMenuItemAccountChangeLayeredAll"
        Me.ToolStripMenuItemAccountChangeLayeredAll.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemAccountChangeLayeredAll.Text = "口座推移＋合計"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItemItem1Layered100
        '
        Me.ToolStripMenuItemItem1Layered100.Image = CType(resources.GetObject("ToolStripMenuItemItem1Layered100.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemItem1Layered100.Name = "ToolStripMenuItemItem1Layered100"
        Me.ToolStripMenuItemItem1Layered100.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemItem1Layered100.Text = "費目推移"
        '
        'ToolStripMenuItemItem2Layered100
        '
        Me.ToolStripMenuItemItem2Layered100.Image = CType(resources.GetObject("ToolStripMenuItemItem2Layered100.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemItem2Layered100.Name = "ToolStripMenuItemItem2Layered100"
        Me.ToolStripMenuItemItem2Layered100.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemItem2Layered100.Text = "内訳推移"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItemAccountRatio
        '
        Me.ToolStripMenuItemAccountRatio.Image = CType(resources.GetObject("ToolStripMenuItemAccountRatio.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAccountRatio.Name = "ToolStripMenuItemAccountRatio"
        Me.ToolStripMenuItemAccountRatio.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemAccountRatio.Text = "口座比率"
        '
        'ToolStripMenuItemItem1Ratio
        '
        Me.ToolStripMenuItemItem1Ratio.Image = CType(resources.GetObject("ToolStripMenuItemItem1Ratio.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemItem1Ratio.Name = "ToolStripMenuItemItem1Ratio"
        Me.ToolStripMenuItemItem1Ratio.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemItem1Ratio.Text = "費目比率"
        '
        'ToolStripMenuItemItem2Ratio
        '
        Me.ToolStripMenuItemItem2Ratio.Image = CType(resources.GetObject("ToolStripMenuItemItem2Ratio.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemItem2Ratio.Name = "ToolStripMenuItemItem2Ratio"
        Me.ToolStripMenuItemItem2Ratio.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemItem2Ratio.Text = "内訳比率"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItemItem1Comparison
        '
        Me.ToolStripMenuItemItem1Comparison.Image = CType(resources.GetObject("ToolStripMenuItemItem1Comparison.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemItem1Comparison.Name = "ToolStripMenuItemItem1Comparison"
        Me.ToolStripMenuItemItem1Comparison.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemItem1Comparison.Text = "前年費目比較"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(163, 6)
        '
        'ToolStripMenuItemChartHelp
        '
        Me.ToolStripMenuItemChartHelp.Image = CType(resources.GetObject("ToolStripMenuItemChartHelp.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemChartHelp.Name = "ToolStripMenuItemChartHelp"
        Me.ToolStripMenuItemChartHelp.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemChartHelp.Text = "グラフの種類について"
        '
        'ToolStripMenuItemAccountLayered100
        '
        Me.ToolStripMenuItemAccountLayered100.Image = CType(resources.GetObject("ToolStripMenuItemAccountLayered100.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAccountLayered100.Name = "ToolStripMenuItemAccountLayered100"
        Me.ToolStripMenuItemAccountLayered100.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuItemAccountLayered100.Text = "口座積層／百分率"
        Me.ToolStripMenuItemAccountLayered100.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelChart)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelSeparaterChart2)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelChart2)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelSeparaterAccount)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelAccount)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelSeparaterBalance)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelBalance)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelSeparaterItem1)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelItem1)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelSeparaterPeriod)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelPeriod)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelSeparaterOption)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelOption)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelSeparaterMonth)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabelMonth)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(491, 23)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'LabelSeparaterChart2
        '
        Me.LabelSeparaterChart2.AutoSize = True
        Me.LabelSeparaterChart2.Location = New System.Drawing.Point(43, 5)
        Me.LabelSeparaterChart2.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LabelSeparaterChart2.Name = "LabelSeparaterChart2"
        Me.LabelSeparaterChart2.Size = New System.Drawing.Size(11, 12)
        Me.LabelSeparaterChart2.TabIndex = 2
        Me.LabelSeparaterChart2.Text = ">"
        '
        'LinkLabelChart2
        '
        Me.LinkLabelChart2.AutoSize = True
        Me.LinkLabelChart2.Location = New System.Drawing.Point(59, 5)
        Me.LinkLabelChart2.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelChart2.Name = "LinkLabelChart2"
        Me.LinkLabelChart2.Size = New System.Drawing.Size(39, 12)
        Me.LinkLabelChart2.TabIndex = 0
        Me.LinkLabelChart2.TabStop = True
        Me.LinkLabelChart2.Text = "Chart2"
        '
        'LabelSeparaterAccount
        '
        Me.LabelSeparaterAccount.AutoSize = True
        Me.LabelSeparaterAccount.Location = New System.Drawing.Point(103, 5)
        Me.LabelSeparaterAccount.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LabelSeparaterAccount.Name = "LabelSeparaterAccount"
        Me.LabelSeparaterAccount.Size = New System.Drawing.Size(11, 12)
        Me.LabelSeparaterAccount.TabIndex = 2
        Me.LabelSeparaterAccount.Text = ">"
        '
        'LinkLabelAccount
        '
        Me.LinkLabelAccount.AutoSize = True
        Me.LinkLabelAccount.Location = New System.Drawing.Point(119, 5)
        Me.LinkLabelAccount.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelAccount.Name = "LinkLabelAccount"
        Me.LinkLabelAccount.Size = New System.Drawing.Size(47, 12)
        Me.LinkLabelAccount.TabIndex = 0
        Me.LinkLabelAccount.TabStop = True
        Me.LinkLabelAccount.Text = "Account"
        '
        'LabelSeparaterBalance
        '
        Me.LabelSeparaterBalance.AutoSize = True
        Me.LabelSeparaterBalance.Location = New System.Drawing.Point(171, 5)
        Me.LabelSeparaterBalance.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LabelSeparaterBalance.Name = "LabelSeparaterBalance"
        Me.LabelSeparaterBalance.Size = New System.Drawing.Size(11, 12)
        Me.LabelSeparaterBalance.TabIndex = 2
        Me.LabelSeparaterBalance.Text = ">"
        '
        'LinkLabelBalance
        '
        Me.LinkLabelBalance.AutoSize = True
        Me.LinkLabelBalance.Location = New System.Drawing.Point(187, 5)
        Me.LinkLabelBalance.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelBalance.Name = "LinkLabelBalance"
        Me.LinkLabelBalance.Size = New System.Drawing.Size(46, 12)
        Me.LinkLabelBalance.TabIndex = 0
        Me.LinkLabelBalance.TabStop = True
        Me.LinkLabelBalance.Text = "Balance"
        '
        'LabelSeparaterItem1
        '
        Me.LabelSeparaterItem1.AutoSize = True
        Me.LabelSeparaterItem1.Location = New System.Drawing.Point(238, 5)
        Me.LabelSeparaterItem1.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LabelSeparaterItem1.Name = "LabelSeparaterItem1"
        Me.LabelSeparaterItem1.Size = New System.Drawing.Size(11, 12)
        Me.LabelSeparaterItem1.TabIndex = 2
        Me.LabelSeparaterItem1.Text = ">"
        '
        'LinkLabelItem1
        '
        Me.LinkLabelItem1.AutoSize = True
        Me.LinkLabelItem1.Location = New System.Drawing.Point(254, 5)
        Me.LinkLabelItem1.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelItem1.Name = "LinkLabelItem1"
        Me.LinkLabelItem1.Size = New System.Drawing.Size(33, 12)
        Me.LinkLabelItem1.TabIndex = 0
        Me.LinkLabelItem1.TabStop = True
        Me.LinkLabelItem1.Text = "Item1"
        '
        'LabelSeparaterPeriod
        '
        Me.LabelSeparaterPeriod.AutoSize = True
        Me.LabelSeparaterPeriod.Location = New System.Drawing.Point(292, 5)
        Me.LabelSeparaterPeriod.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LabelSeparaterPeriod.Name = "LabelSeparaterPeriod"
        Me.LabelSeparaterPeriod.Size = New System.Drawing.Size(11, 12)
        Me.LabelSeparaterPeriod.TabIndex = 2
        Me.LabelSeparaterPeriod.Text = ">"
        '
        'LinkLabelPeriod
        '
        Me.LinkLabelPeriod.AutoSize = True
        Me.LinkLabelPeriod.Location = New System.Drawing.Point(308, 5)
        Me.LinkLabelPeriod.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelPeriod.Name = "LinkLabelPeriod"
        Me.LinkLabelPeriod.Size = New System.Drawing.Size(37, 12)
        Me.LinkLabelPeriod.TabIndex = 0
        Me.LinkLabelPeriod.TabStop = True
        Me.LinkLabelPeriod.Text = "Period"
        '
        'LabelSeparaterOption
        '
        Me.LabelSeparaterOption.AutoSize = True
        Me.LabelSeparaterOption.Location = New System.Drawing.Point(350, 5)
        Me.LabelSeparaterOption.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LabelSeparaterOption.Name = "LabelSeparaterOption"
        Me.LabelSeparaterOption.Size = New System.Drawing.Size(11, 12)
        Me.LabelSeparaterOption.TabIndex = 2
        Me.LabelSeparaterOption.Text = ">"
        '
        'LinkLabelOption
        '
        Me.LinkLabelOption.AutoSize = True
        Me.LinkLabelOption.Location = New System.Drawing.Point(366, 5)
        Me.LinkLabelOption.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelOption.Name = "LinkLabelOption"
        Me.LinkLabelOption.Size = New System.Drawing.Size(38, 12)
        Me.LinkLabelOption.TabIndex = 0
        Me.LinkLabelOption.TabStop = True
        Me.LinkLabelOption.Text = "Option"
        '
        'LabelSeparaterMonth
        '
        Me.LabelSeparaterMonth.AutoSize = True
        Me.LabelSeparaterMonth.Location = New System.Drawing.Point(409, 5)
        Me.LabelSeparaterMonth.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LabelSeparaterMonth.Name = "LabelSeparaterMonth"
        Me.LabelSeparaterMonth.Size = New System.Drawing.Size(11, 12)
        Me.LabelSeparaterMonth.TabIndex = 2
        Me.LabelSeparaterMonth.Text = ">"
        '
        'LinkLabelMonth
        '
        Me.LinkLabelMonth.AutoSize = True
        Me.LinkLabelMonth.Location = New System.Drawing.Point(425, 5)
        Me.LinkLabelMonth.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelMonth.Name = "LinkLabelMonth"
        Me.LinkLabelMonth.Size = New System.Drawing.Size(36, 12)
        Me.LinkLabelMonth.TabIndex = 0
        Me.LinkLabelMonth.TabStop = True
        Me.LinkLabelMonth.Text = "Month"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(681, 23)
        Me.Panel1.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LinkLabelChartFlagAccount)
        Me.Panel2.Controls.Add(Me.LinkLabelChartFlagItem)
        Me.Panel2.Controls.Add(Me.MarqueeProgressBarControlWait)
        Me.Panel2.Controls.Add(Me.LabelReflesh)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(491, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(190, 23)
        Me.Panel2.TabIndex = 2
        '
        'LinkLabelChartFlagAccount
        '
        Me.LinkLabelChartFlagAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelChartFlagAccount.AutoSize = True
        Me.LinkLabelChartFlagAccount.Location = New System.Drawing.Point(65, 5)
        Me.LinkLabelChartFlagAccount.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelChartFlagAccount.Name = "LinkLabelChartFlagAccount"
        Me.LinkLabelChartFlagAccount.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabelChartFlagAccount.TabIndex = 2
        Me.LinkLabelChartFlagAccount.TabStop = True
        Me.LinkLabelChartFlagAccount.Text = "口座"
        '
        'LinkLabelChartFlagItem
        '
        Me.LinkLabelChartFlagItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelChartFlagItem.AutoSize = True
        Me.LinkLabelChartFlagItem.Location = New System.Drawing.Point(99, 5)
        Me.LinkLabelChartFlagItem.Margin = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LinkLabelChartFlagItem.Name = "LinkLabelChartFlagItem"
        Me.LinkLabelChartFlagItem.Size = New System.Drawing.Size(59, 12)
        Me.LinkLabelChartFlagItem.TabIndex = 2
        Me.LinkLabelChartFlagItem.TabStop = True
        Me.LinkLabelChartFlagItem.Text = "費目・内訳"
        '
        'MarqueeProgressBarControlWait
        '
        Me.MarqueeProgressBarControlWait.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MarqueeProgressBarControlWait.EditValue = 0
        Me.MarqueeProgressBarControlWait.Location = New System.Drawing.Point(6, 3)
        Me.MarqueeProgressBarControlWait.Name = "MarqueeProgressBarControlWait"
        Me.MarqueeProgressBarControlWait.Size = New System.Drawing.Size(152, 18)
        Me.MarqueeProgressBarControlWait.TabIndex = 1
        '
        'LabelReflesh
        '
        Me.LabelReflesh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelReflesh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelReflesh.Image = CType(resources.GetObject("LabelReflesh.Image"), System.Drawing.Image)
        Me.LabelReflesh.Location = New System.Drawing.Point(164, 2)
        Me.LabelReflesh.Name = "LabelReflesh"
        Me.LabelReflesh.Size = New System.Drawing.Size(21, 21)
        Me.LabelReflesh.TabIndex = 0
        '
        'ContextMenuStripPeriod
        '
        Me.ContextMenuStripPeriod.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPeriod1, Me.ToolStripMenuItemPeriod3, Me.ToolStripMenuItemPeriod6, Me.ToolStripMenuItemPeriod12, Me.ToolStripMenuItem5, Me.ToolStripMenuItemPeriodAll})
        Me.ContextMenuStripPeriod.Name = "ContextMenuStripPeriod"
        Me.ContextMenuStripPeriod.Size = New System.Drawing.Size(126, 120)
        '
        'ToolStripMenuItemPeriod1
        '
        Me.ToolStripMenuItemPeriod1.Name = "ToolStripMenuItemPeriod1"
        Me.ToolStripMenuItemPeriod1.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemPeriod1.Text = "今月"
        '
        'ToolStripMenuItemPeriod3
        '
        Me.ToolStripMenuItemPeriod3.Name = "ToolStripMenuItemPeriod3"
        Me.ToolStripMenuItemPeriod3.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemPeriod3.Text = "過去3ヶ月"
        '
        'ToolStripMenuItemPeriod6
        '
        Me.ToolStripMenuItemPeriod6.Name = "ToolStripMenuItemPeriod6"
        Me.ToolStripMenuItemPeriod6.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemPeriod6.Text = "過去6ヶ月"
        '
        'ToolStripMenuItemPeriod12
        '
        Me.ToolStripMenuItemPeriod12.Name = "ToolStripMenuItemPeriod12"
        Me.ToolStripMenuItemPeriod12.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemPeriod12.Text = "過去1ヵ年"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(122, 6)
        Me.ToolStripMenuItem5.Visible = False
        '
        'ToolStripMenuItemPeriodAll
        '
        Me.ToolStripMenuItemPeriodAll.Name = "ToolStripMenuItemPeriodAll"
        Me.ToolStripMenuItemPeriodAll.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemPeriodAll.Text = "全ての期間"
        Me.ToolStripMenuItemPeriodAll.Visible = False
        '
        'ChartControlMain
        '
        Me.ChartControlMain.CacheToMemory = True
        Me.ChartControlMain.ContextMenuStrip = Me.ContextMenuStripMain
        Me.ChartControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControlMain.Location = New System.Drawing.Point(0, 23)
        Me.ChartControlMain.Name = "ChartControlMain"
        Me.ChartControlMain.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ChartControlMain.Size = New System.Drawing.Size(681, 321)
        Me.ChartControlMain.TabIndex = 4
        '
        'ContextMenuStripMain
        '
        Me.ContextMenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemType, Me.ToolStripMenuItemPalette, Me.ToolStripMenuItemLegend})
        Me.ContextMenuStripMain.Name = "ContextMenuStripMain"
        Me.ContextMenuStripMain.Size = New System.Drawing.Size(123, 70)
        '
        'ToolStripMenuItemType
        '
        Me.ToolStripMenuItemType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2D, Me.ToolStripMenuItem3D})
        Me.ToolStripMenuItemType.Name = "ToolStripMenuItemType"
        Me.ToolStripMenuItemType.Size = New System.Drawing.Size(122, 22)
        Me.ToolStripMenuItemType.Text = "グラフタイプ"
        '
        'ToolStripMenuItem2D
        '
        Me.ToolStripMenuItem2D.Name = "ToolStripMenuItem2D"
        Me.ToolStripMenuItem2D.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem2D.Text = "2D"
        '
        'ToolStripMenuItem3D
        '
        Me.ToolStripMenuItem3D.Name = "ToolStripMenuItem3D"
        Me.ToolStripMenuItem3D.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem3D.Text = "3D"
        '
        'ToolStripMenuItemPalette
        '
        Me.ToolStripMenuItemPalette.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPalette_Apex, Me.ToolStripMenuItemPalette_Aspect, Me.ToolStripMenuItemPalette_BlackAndWhite, Me.ToolStripMenuItemPalette_Chameleon, Me.ToolStripMenuItemPalette_Civic, Me.ToolStripMenuItemPalette_Concourse, Me.ToolStripMenuItemPalette_Equity, Me.ToolStripMenuItemPalette_Flow, Me.ToolStripMenuItemPalette_Foundry, Me.ToolStripMenuItemPalette_Grayscale, Me.ToolStripMenuItemPalette_InAFog, Me.ToolStripMenuItemPalette_Median, Me.ToolStripMenuItemPalette_Metro, Me.ToolStripMenuItemPalette_Mixed, Me.ToolStripMenuItemPalette_Module, Me.ToolStripMenuItemPalette_NatureColors, Me.ToolStripMenuItemPalette_NorthernLights, Me.ToolStripMenuItemPalette_Office, Me.ToolStripMenuItemPalette_Opulents, Me.ToolStripMenuItemPalette_Origin, Me.ToolStripMenuItemPalette_Paper, Me.ToolStripMenuItemPalette_PastelKit, Me.ToolStripMenuItemPalette_Solstice, Me.ToolStripMenuItemPalette_Technic, Me.ToolStripMenuItemPalette_TerracottaPie, Me.ToolStripMenuItemPalette_TheTrees, Me.ToolStripMenuItemPalette_Trek, Me.ToolStripMenuItemPalette_Urban, Me.ToolStripMenuItemPalette_Verve})
        Me.ToolStripMenuItemPalette.Name = "ToolStripMenuItemPalette"
        Me.ToolStripMenuItemPalette.Size = New System.Drawing.Size(122, 22)
        Me.ToolStripMenuItemPalette.Text = "グラフカラー"
        '
        'ToolStripMenuItemPalette_Apex
        '
        Me.ToolStripMenuItemPalette_Apex.Name = "ToolStripMenuItemPalette_Apex"
        Me.ToolStripMenuItemPalette_Apex.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Apex.Text = "Apex"
        '
        'ToolStripMenuItemPalette_Aspect
        '
        Me.ToolStripMenuItemPalette_Aspect.Name = "ToolStripMenuItemPalette_Aspect"
        Me.ToolStripMenuItemPalette_Aspect.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Aspect.Text = "Aspect"
        '
        'ToolStripMenuItemPalette_BlackAndWhite
        '
        Me.ToolStripMenuItemPalette_BlackAndWhite.Name = "ToolStripMenuItemPalette_BlackAndWhite"
        Me.ToolStripMenuItemPalette_BlackAndWhite.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_BlackAndWhite.Text = "BlackAndWhite"
        '
        'ToolStripMenuItemPalette_Chameleon
        '
        Me.ToolStripMenuItemPalette_Chameleon.Name = "ToolStripMenuItemPalette_Chameleon"
        Me.ToolStripMenuItemPalette_Chameleon.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Chameleon.Text = "Chameleon"
        '
        'ToolStripMenuItemPalette_Civic
        '
        Me.ToolStripMenuItemPalette_Civic.Name = "ToolStripMenuItemPalette_Civic"
        Me.ToolStripMenuItemPalette_Civic.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Civic.Text = "Civic"
        '
        'ToolStripMenuItemPalette_Concourse
        '
        Me.ToolStripMenuItemPalette_Concourse.Name = "ToolStripMenuItemPalette_Concourse"
        Me.ToolStripMenuItemPalette_Concourse.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Concourse.Text = "Concourse"
        '
        'ToolStripMenuItemPalette_Equity
        '
        Me.ToolStripMenuItemPalette_Equity.Name = "ToolStripMenuItemPalette_Equity"
        Me.ToolStripMenuItemPalette_Equity.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Equity.Text = "Equity"
        '
        'ToolStripMenuItemPalette_Flow
        '
        Me.ToolStripMenuItemPalette_Flow.Name = "ToolStripMenuItemPalette_Flow"
        Me.ToolStripMenuItemPalette_Flow.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Flow.Text = "Flow"
        '
        'ToolStripMenuItemPalette_Foundry
        '
        Me.ToolStripMenuItemPalette_Foundry.Name = "ToolStripMenuItemPalette_Foundry"
        Me.ToolStripMenuItemPalette_Foundry.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Foundry.Text = "Foundry"
        '
        'ToolStripMenuItemPalette_Grayscale
        '
        Me.ToolStripMenuItemPalette_Grayscale.Name = "ToolStripMenuItemPalette_Grayscale"
        Me.ToolStripMenuItemPalette_Grayscale.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Grayscale.Text = "Grayscale"
        '
        'ToolStripMenuItemPalette_InAFog
        '
        Me.ToolStripMenuItemPalette_InAFog.Name = "ToolStripMenuItemPalette_InAFog"
        Me.ToolStripMenuItemPalette_InAFog.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_InAFog.Text = "InAFog"
        '
        'ToolStripMenuItemPalette_Median
        '
        Me.ToolStripMenuItemPalette_Median.Name = "ToolStripMenuItemPalette_Median"
        Me.ToolStripMenuItemPalette_Median.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Median.Text = "Median"
        '
        'ToolStripMenuItemPalette_Metro
        '
        Me.ToolStripMenuItemPalette_Metro.Name = "ToolStripMenuItemPalette_Metro"
        Me.ToolStripMenuItemPalette_Metro.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Metro.Text = "Metro"
        '
        'ToolStripMenuItemPalette_Mixed
        '
        Me.ToolStripMenuItemPalette_Mixed.Name = "ToolStripMenuItemPalette_Mixed"
        Me.ToolStripMenuItemPalette_Mixed.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Mixed.Text = "Mixed"
        '
        'ToolStripMenuItemPalette_Module
        '
        Me.ToolStripMenuItemPalette_Module.Name = "ToolStripMenuItemPalette_Module"
        Me.ToolStripMenuItemPalette_Module.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Module.Text = "Module"
        '
        'ToolStripMenuItemPalette_NatureColors
        '
        Me.ToolStripMenuItemPalette_NatureColors.Name = "ToolStripMenuItemPalette_NatureColors"
        Me.ToolStripMenuItemPalette_NatureColors.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_NatureColors.Text = "NatureColors"
        '
        'ToolStripMenuItemPalette_NorthernLights
        '
        Me.ToolStripMenuItemPalette_NorthernLights.Name = "ToolStripMenuItemPalette_NorthernLights"
        Me.ToolStripMenuItemPalette_NorthernLights.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_NorthernLights.Text = "NorthernLights"
        '
        'ToolStripMenuItemPalette_Office
        '
        Me.ToolStripMenuItemPalette_Office.Name = "ToolStripMenuItemPalette_Office"
        Me.ToolStripMenuItemPalette_Office.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Office.Text = "Office"
        '
        'ToolStripMenuItemPalette_Opulents
        '
        Me.ToolStripMenuItemPalette_Opulents.Name = "ToolStripMenuItemPalette_Opulents"
        Me.ToolStripMenuItemPalette_Opulents.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Opulents.Text = "Opulent"
        '
        'ToolStripMenuItemPalette_Origin
        '
        Me.ToolStripMenuItemPalette_Origin.Name = "ToolStripMenuItemPalette_Origin"
        Me.ToolStripMenuItemPalette_Origin.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Origin.Text = "Origin"
        '
        'ToolStripMenuItemPalette_Paper
        '
        Me.ToolStripMenuItemPalette_Paper.Name = "ToolStripMenuItemPalette_Paper"
        Me.ToolStripMenuItemPalette_Paper.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Paper.Text = "Paper"
        '
        'ToolStripMenuItemPalette_PastelKit
        '
        Me.ToolStripMenuItemPalette_PastelKit.Name = "ToolStripMenuItemPalette_PastelKit"
        Me.ToolStripMenuItemPalette_PastelKit.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_PastelKit.Text = "PastelKit"
        '
        'ToolStripMenuItemPalette_Solstice
        '
        Me.ToolStripMenuItemPalette_Solstice.Name = "ToolStripMenuItemPalette_Solstice"
        Me.ToolStripMenuItemPalette_Solstice.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Solstice.Text = "Solstice"
        '
        'ToolStripMenuItemPalette_Technic
        '
        Me.ToolStripMenuItemPalette_Technic.Name = "ToolStripMenuItemPalette_Technic"
        Me.ToolStripMenuItemPalette_Technic.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Technic.Text = "Technic"
        '
        'ToolStripMenuItemPalette_TerracottaPie
        '
        Me.ToolStripMenuItemPalette_TerracottaPie.Name = "ToolStripMenuItemPalette_TerracottaPie"
        Me.ToolStripMenuItemPalette_TerracottaPie.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_TerracottaPie.Text = "TerracottaPie"
        '
        'ToolStripMenuItemPalette_TheTrees
        '
        Me.ToolStripMenuItemPalette_TheTrees.Name = "ToolStripMenuItemPalette_TheTrees"
        Me.ToolStripMenuItemPalette_TheTrees.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_TheTrees.Text = "TheTrees"
        '
        'ToolStripMenuItemPalette_Trek
        '
        Me.ToolStripMenuItemPalette_Trek.Name = "ToolStripMenuItemPalette_Trek"
        Me.ToolStripMenuItemPalette_Trek.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Trek.Text = "Trek"
        '
        'ToolStripMenuItemPalette_Urban
        '
        Me.ToolStripMenuItemPalette_Urban.Name = "ToolStripMenuItemPalette_Urban"
        Me.ToolStripMenuItemPalette_Urban.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Urban.Text = "Urban"
        '
        'ToolStripMenuItemPalette_Verve
        '
        Me.ToolStripMenuItemPalette_Verve.Name = "ToolStripMenuItemPalette_Verve"
        Me.ToolStripMenuItemPalette_Verve.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPalette_Verve.Text = "Verve"
        '
        'ToolStripMenuItemLegend
        '
        Me.ToolStripMenuItemLegend.Name = "ToolStripMenuItemLegend"
        Me.ToolStripMenuItemLegend.Size = New System.Drawing.Size(122, 22)
        Me.ToolStripMenuItemLegend.Text = "判例表示"
        '
        'ContextMenuStripOption
        '
        Me.ContextMenuStripOption.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOption_AccountAll, Me.ToolStripMenuItem7, Me.ToolStripMenuItemOption_AccountPlus, Me.ToolStripMenuItemOption_AccountMinus})
        Me.ContextMenuStripOption.Name = "ContextMenuStripOption"
        Me.ContextMenuStripOption.Size = New System.Drawing.Size(203, 76)
        '
        'ToolStripMenuItemOption_AccountAll
        '
        Me.ToolStripMenuItemOption_AccountAll.Name = "ToolStripMenuItemOption_AccountAll"
        Me.ToolStripMenuItemOption_AccountAll.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItemOption_AccountAll.Text = "全ての口座"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(199, 6)
        '
        'ToolStripMenuItemOption_AccountPlus
        '
        Me.ToolStripMenuItemOption_AccountPlus.Name = "ToolStripMenuItemOption_AccountPlus"
        Me.ToolStripMenuItemOption_AccountPlus.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItemOption_AccountPlus.Text = "残高がマイナスの口座を除く"
        '
        'ToolStripMenuItemOption_AccountMinus
        '
        Me.ToolStripMenuItemOption_AccountMinus.Name = "ToolStripMenuItemOption_AccountMinus"
        Me.ToolStripMenuItemOption_AccountMinus.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItemOption_AccountMinus.Text = "残高がマイナスの口座のみ"
        '
        'ContextMenuStripBalance
        '
        Me.ContextMenuStripBalance.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemBalanceAll, Me.ToolStripMenuItem6, Me.ToolStripMenuItemBalanceSyunyu, Me.ToolStripMenuItemBalanceSisyutu, Me.ToolStripMenuItemBalanceMove})
        Me.ContextMenuStripBalance.Name = "ContextMenuStripBalance"
        Me.ContextMenuStripBalance.Size = New System.Drawing.Size(126, 98)
        '
        'ToolStripMenuItemBalanceAll
        '
        Me.ToolStripMenuItemBalanceAll.Name = "ToolStripMenuItemBalanceAll"
        Me.ToolStripMenuItemBalanceAll.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemBalanceAll.Text = "全ての費目"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(122, 6)
        '
        'ToolStripMenuItemBalanceSyunyu
        '
        Me.ToolStripMenuItemBalanceSyunyu.Name = "ToolStripMenuItemBalanceSyunyu"
        Me.ToolStripMenuItemBalanceSyunyu.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemBalanceSyunyu.Text = "収入費目"
        '
        'ToolStripMenuItemBalanceSisyutu
        '
        Me.ToolStripMenuItemBalanceSisyutu.Name = "ToolStripMenuItemBalanceSisyutu"
        Me.ToolStripMenuItemBalanceSisyutu.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemBalanceSisyutu.Text = "支出費目"
        '
        'ToolStripMenuItemBalanceMove
        '
        Me.ToolStripMenuItemBalanceMove.Name = "ToolStripMenuItemBalanceMove"
        Me.ToolStripMenuItemBalanceMove.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItemBalanceMove.Text = "移動費目"
        '
        'ContextMenuStripAccount
        '
        Me.ContextMenuStripAccount.Name = "ContextMenuStripAccount"
        Me.ContextMenuStripAccount.Size = New System.Drawing.Size(61, 4)
        '
        'ContextMenuStripItem1
        '
        Me.ContextMenuStripItem1.Name = "ContextMenuStripItem1"
        Me.ContextMenuStripItem1.Size = New System.Drawing.Size(61, 4)
        '
        'ContextMenuStripChart2
        '
        Me.ContextMenuStripChart2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemStackedSplineArea, Me.ToolStripMenuItemStackedBar, Me.ToolStripMenuItemSeparater1, Me.ToolStripMenuItemFullStackedSplineArea, Me.ToolStripMenuItemFullStackedBar, Me.ToolStripMenuItemPie, Me.ToolStripMenuItemSeparater2, Me.ToolStripMenuItemSpline, Me.ToolStripMenuItemSeparater3, Me.ToolStripMenuItemRadarLine})
        Me.ContextMenuStripChart2.Name = "ContextMenuStripChart2"
        Me.ContextMenuStripChart2.Size = New System.Drawing.Size(148, 154)
        '
        'ToolStripMenuItemStackedSplineArea
        '
        Me.ToolStripMenuItemStackedSplineArea.Name = "ToolStripMenuItemStackedSplineArea"
        Me.ToolStripMenuItemStackedSplineArea.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemStackedSplineArea.Text = "積層 面グラフ"
        '
        'ToolStripMenuItemStackedBar
        '
        Me.ToolStripMenuItemStackedBar.Name = "ToolStripMenuItemStackedBar"
        Me.ToolStripMenuItemStackedBar.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemStackedBar.Text = "積層 棒グラフ"
        '
        'ToolStripMenuItemSeparater1
        '
        Me.ToolStripMenuItemSeparater1.Name = "ToolStripMenuItemSeparater1"
        Me.ToolStripMenuItemSeparater1.Size = New System.Drawing.Size(144, 6)
        '
        'ToolStripMenuItemFullStackedSplineArea
        '
        Me.ToolStripMenuItemFullStackedSplineArea.Name = "ToolStripMenuItemFullStackedSplineArea"
        Me.ToolStripMenuItemFullStackedSplineArea.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemFullStackedSplineArea.Text = "百分率 面グラフ"
        '
        'ToolStripMenuItemFullStackedBar
        '
        Me.ToolStripMenuItemFullStackedBar.Name = "ToolStripMenuItemFullStackedBar"
        Me.ToolStripMenuItemFullStackedBar.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemFullStackedBar.Text = "百分率 棒グラフ"
        '
        'ToolStripMenuItemSeparater2
        '
        Me.ToolStripMenuItemSeparater2.Name = "ToolStripMenuItemSeparater2"
        Me.ToolStripMenuItemSeparater2.Size = New System.Drawing.Size(144, 6)
        '
        'ToolStripMenuItemSpline
        '
        Me.ToolStripMenuItemSpline.Name = "ToolStripMenuItemSpline"
        Me.ToolStripMenuItemSpline.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemSpline.Text = "スプライングラフ"
        '
        'ToolStripMenuItemSeparater3
        '
        Me.ToolStripMenuItemSeparater3.Name = "ToolStripMenuItemSeparater3"
        Me.ToolStripMenuItemSeparater3.Size = New System.Drawing.Size(144, 6)
        '
        'ToolStripMenuItemRadarLine
        '
        Me.ToolStripMenuItemRadarLine.Name = "ToolStripMenuItemRadarLine"
        Me.ToolStripMenuItemRadarLine.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemRadarLine.Text = "レーダーチャート"
        '
        'ToolStripMenuItemPie
        '
        Me.ToolStripMenuItemPie.Name = "ToolStripMenuItemPie"
        Me.ToolStripMenuItemPie.Size = New System.Drawing.Size(147, 22)
        Me.ToolStripMenuItemPie.Text = "円グラフ"
        '
        'FormChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(681, 344)
        Me.Controls.Add(Me.ChartControlMain)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormChart"
        Me.Text = "グラフ - Telroro LifePlus"
        Me.ContextMenuStripChart.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.MarqueeProgressBarControlWait.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripPeriod.ResumeLayout(False)
        CType(Me.ChartControlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripMain.ResumeLayout(False)
        Me.ContextMenuStripOption.ResumeLayout(False)
        Me.ContextMenuStripBalance.ResumeLayout(False)
        Me.ContextMenuStripChart2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
