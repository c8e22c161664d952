Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelInput As System.Windows.Forms.Panel
    Friend WithEvents PanelInputHeader As System.Windows.Forms.Panel
    Friend WithEvents SplitContainerInputDetail As System.Windows.Forms.SplitContainer
    Friend WithEvents ComboBoxAccount As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridViewTable As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewInput As System.Windows.Forms.DataGridView
    Friend WithEvents TabControlInput As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LinkLabelDate As System.Windows.Forms.LinkLabel
    Friend WithEvents RadioButtonMonth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonWeek As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridViewInputMove As System.Windows.Forms.DataGridView
    Friend WithEvents LinkLabelPreviousDate1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPreviousDate2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelNextDate2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelNextDate1 As System.Windows.Forms.LinkLabel

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAccount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemGoods As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemShop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOnlineHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuInput As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemInputDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuInputMove As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemInputMoveDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItemFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCsv = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCsvTable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCsvInput = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemInitialize = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemDbClose = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemShow = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExpandOpenAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExpandCloseAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemMaxShowTable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMaxShowInput = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemInputOrientation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemToolBar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemReport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemChart = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSchedule = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemAccount = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemGoods = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemShop = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemBudget = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemInputAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRate = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemOption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOnlineHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonMaxShowInput = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonMaxShowTable = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonInputOrientation = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonExpandOpenAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonExpandCloseAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonAccount = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonItem = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonGoods = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonShop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonBudget = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonAutoInput = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonChart = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSchedule = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSearch = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonOption = New System.Windows.Forms.ToolStripButton
        Me.PanelInput = New System.Windows.Forms.Panel
        Me.SplitContainerInputDetail = New System.Windows.Forms.SplitContainer
        Me.DataGridViewTable = New System.Windows.Forms.DataGridView
        Me.TabControlInput = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.DataGridViewInput = New System.Windows.Forms.DataGridView
        Me.ContextMenuInput = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemInputDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.DataGridViewInputMove = New System.Windows.Forms.DataGridView
        Me.ContextMenuInputMove = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemInputMoveDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelInputHeader = New System.Windows.Forms.Panel
        Me.LinkLabelPreviousDate2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelPreviousDate1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelDate = New System.Windows.Forms.LinkLabel
        Me.LinkLabelNextDate1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelNextDate2 = New System.Windows.Forms.LinkLabel
        Me.RadioButtonWeek = New System.Windows.Forms.RadioButton
        Me.RadioButtonMonth = New System.Windows.Forms.RadioButton
        Me.ComboBoxAccount = New System.Windows.Forms.ComboBox
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.ImageListMain = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialogMain = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialogMain = New System.Windows.Forms.OpenFileDialog
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.PanelInput.SuspendLayout()
        Me.SplitContainerInputDetail.Panel1.SuspendLayout()
        Me.SplitContainerInputDetail.Panel2.SuspendLayout()
        Me.SplitContainerInputDetail.SuspendLayout()
        CType(Me.DataGridViewTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlInput.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridViewInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuInput.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridViewInputMove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuInputMove.SuspendLayout()
        Me.PanelInputHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFile, Me.ToolStripMenuItemShow, Me.ToolStripMenuItemSetting, Me.ToolStripMenuItemHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(920, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItemFile
        '
        Me.ToolStripMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemBackup, Me.ToolStripMenuItemRestore, Me.ToolStripMenuItem4, Me.ToolStripMenuItemCsv, Me.ToolStripMenuItem1, Me.ToolStripMenuItemInitialize, Me.ToolStripMenuItem7, Me.ToolStripMenuItemDbClose, Me.ToolStripMenuItem10, Me.ToolStripMenuItemEnd})
        Me.ToolStripMenuItemFile.Name = "ToolStripMenuItemFile"
        Me.ToolStripMenuItemFile.Size = New System.Drawing.Size(66, 20)
        Me.ToolStripMenuItemFile.Text = "ファイル(&F)"
        '
        'ToolStripMenuItemBackup
        '
        Me.ToolStripMenuItemBackup.Name = "ToolStripMenuItemBackup"
        Me.ToolStripMenuItemBackup.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemBackup.Text = "バックアップ(&B)..."
        '
        'ToolStripMenuItemRestore
        '
        Me.ToolStripMenuItemRestore.Name = "ToolStripMenuItemRestore"
        Me.ToolStripMenuItemRestore.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemRestore.Text = "復元(&R)..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemCsv
        '
        Me.ToolStripMenuItemCsv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemCsvTable, Me.ToolStripMenuItemCsvInput})
        Me.ToolStripMenuItemCsv.Name = "ToolStripMenuItemCsv"
        Me.ToolStripMenuItemCsv.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemCsv.Text = "CSV出力(&C)"
        '
        'ToolStripMenuItemCsvTable
        '
        Me.ToolStripMenuItemCsvTable.Name = "ToolStripMenuItemCsvTable"
        Me.ToolStripMenuItemCsvTable.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemCsvTable.Text = "集計表(&T)..."
        '
        'ToolStripMenuItemCsvInput
        '
        Me.ToolStripMenuItemCsvInput.Name = "ToolStripMenuItemCsvInput"
        Me.ToolStripMenuItemCsvInput.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemCsvInput.Text = "入力明細(&I)..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemInitialize
        '
        Me.ToolStripMenuItemInitialize.Name = "ToolStripMenuItemInitialize"
        Me.ToolStripMenuItemInitialize.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemInitialize.Text = "データ初期化(&Z)..."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemDbClose
        '
        Me.ToolStripMenuItemDbClose.Name = "ToolStripMenuItemDbClose"
        Me.ToolStripMenuItemDbClose.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemDbClose.Text = "家計簿を閉じる(&L)"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemEnd
        '
        Me.ToolStripMenuItemEnd.Name = "ToolStripMenuItemEnd"
        Me.ToolStripMenuItemEnd.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemEnd.Text = "終了(&X)"
        '
        'ToolStripMenuItemShow
        '
        Me.ToolStripMenuItemShow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemExpandOpenAll, Me.ToolStripMenuItemExpandCloseAll, Me.ToolStripMenuItem5, Me.ToolStripMenuItemMaxShowTable, Me.ToolStripMenuItemMaxShowInput, Me.ToolStripMenuItemInputOrientation, Me.ToolStripMenuItem6, Me.ToolStripMenuItemToolBar, Me.ToolStripMenuItem8, Me.ToolStripMenuItemSearch, Me.ToolStripMenuItemReport, Me.ToolStripMenuItem11, Me.ToolStripMenuItemChart, Me.ToolStripMenuItemSchedule})
        Me.ToolStripMenuItemShow.Name = "ToolStripMenuItemShow"
        Me.ToolStripMenuItemShow.Size = New System.Drawing.Size(58, 20)
        Me.ToolStripMenuItemShow.Text = "表示(&V)"
        '
        'ToolStripMenuItemExpandOpenAll
        '
        Me.ToolStripMenuItemExpandOpenAll.Name = "ToolStripMenuItemExpandOpenAll"
        Me.ToolStripMenuItemExpandOpenAll.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemExpandOpenAll.Text = "すべて展開(&O)"
        '
        'ToolStripMenuItemExpandCloseAll
        '
        Me.ToolStripMenuItemExpandCloseAll.Name = "ToolStripMenuItemExpandCloseAll"
        Me.ToolStripMenuItemExpandCloseAll.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemExpandCloseAll.Text = "すべて折りたたむ(&C)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(197, 6)
        '
        'ToolStripMenuItemMaxShowTable
        '
        Me.ToolStripMenuItemMaxShowTable.Name = "ToolStripMenuItemMaxShowTable"
        Me.ToolStripMenuItemMaxShowTable.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemMaxShowTable.Text = "集計表を最大表示(&T)"
        '
        'ToolStripMenuItemMaxShowInput
        '
        Me.ToolStripMenuItemMaxShowInput.Name = "ToolStripMenuItemMaxShowInput"
        Me.ToolStripMenuItemMaxShowInput.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemMaxShowInput.Text = "入力欄を最大表示(&I)"
        '
        'ToolStripMenuItemInputOrientation
        '
        Me.ToolStripMenuItemInputOrientation.Name = "ToolStripMenuItemInputOrientation"
        Me.ToolStripMenuItemInputOrientation.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemInputOrientation.Text = "上下・左右の切替(&R)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(197, 6)
        '
        'ToolStripMenuItemToolBar
        '
        Me.ToolStripMenuItemToolBar.CheckOnClick = False
        Me.ToolStripMenuItemToolBar.Name = "ToolStripMenuItemToolBar"
        Me.ToolStripMenuItemToolBar.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemToolBar.Text = "ツールバー(&B)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(197, 6)
        '
        'ToolStripMenuItemSearch
        '
        Me.ToolStripMenuItemSearch.Name = "ToolStripMenuItemSearch"
        Me.ToolStripMenuItemSearch.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemSearch.Text = "検索(&S)..."
        '
        'ToolStripMenuItemReport
        '
        Me.ToolStripMenuItemReport.Name = "ToolStripMenuItemReport"
        Me.ToolStripMenuItemReport.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemReport.Text = "資産残高(&A)..."
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(197, 6)
        '
        'ToolStripMenuItemChart
        '
        Me.ToolStripMenuItemChart.Name = "ToolStripMenuItemChart"
        Me.ToolStripMenuItemChart.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemChart.Text = "グラフ(&G)..."
        '
        'ToolStripMenuItemSchedule
        '
        Me.ToolStripMenuItemSchedule.Name = "ToolStripMenuItemSchedule"
        Me.ToolStripMenuItemSchedule.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItemSchedule.Text = "カレンダー(&D)..."
        '
        'ToolStripMenuItemSetting
        '
        Me.ToolStripMenuItemSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAccount, Me.ToolStripMenuItemItem, Me.ToolStripMenuItemGoods, Me.ToolStripMenuItemShop, Me.ToolStripMenuItem2, Me.ToolStripMenuItemBudget, Me.ToolStripMenuItemInputAuto, Me.ToolStripMenuItemRate, Me.ToolStripMenuItem9, Me.ToolStripMenuItemOption})
        Me.ToolStripMenuItemSetting.Name = "ToolStripMenuItemSetting"
        Me.ToolStripMenuItemSetting.Size = New System.Drawing.Size(57, 20)
        Me.ToolStripMenuItemSetting.Text = "設定(&S)"
        '
        'ToolStripMenuItemAccount
        '
        Me.ToolStripMenuItemAccount.Name = "ToolStripMenuItemAccount"
        Me.ToolStripMenuItemAccount.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemAccount.Text = "口座(&A)..."
        '
        'ToolStripMenuItemItem
        '
        Me.ToolStripMenuItemItem.Name = "ToolStripMenuItemItem"
        Me.ToolStripMenuItemItem.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemItem.Text = "費目(&I)..."
        '
        'ToolStripMenuItemGoods
        '
        Me.ToolStripMenuItemGoods.Name = "ToolStripMenuItemGoods"
        Me.ToolStripMenuItemGoods.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemGoods.Text = "品名(&G)..."
        '
        'ToolStripMenuItemShop
        '
        Me.ToolStripMenuItemShop.Name = "ToolStripMenuItemShop"
        Me.ToolStripMenuItemShop.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemShop.Text = "お店(&S)..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemBudget
        '
        Me.ToolStripMenuItemBudget.Name = "ToolStripMenuItemBudget"
        Me.ToolStripMenuItemBudget.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemBudget.Text = "予算(&B)..."
        '
        'ToolStripMenuItemInputAuto
        '
        Me.ToolStripMenuItemInputAuto.Name = "ToolStripMenuItemInputAuto"
        Me.ToolStripMenuItemInputAuto.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemInputAuto.Text = "定期入力(&U)..."
        '
        'ToolStripMenuItemRate
        '
        Me.ToolStripMenuItemRate.Name = "ToolStripMenuItemRate"
        Me.ToolStripMenuItemRate.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemRate.Text = "為替レート(&R)..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemOption
        '
        Me.ToolStripMenuItemOption.Name = "ToolStripMenuItemOption"
        Me.ToolStripMenuItemOption.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemOption.Text = "オプション(&O)..."
        '
        'ToolStripMenuItemHelp
        '
        Me.ToolStripMenuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOnlineHelp, Me.ToolStripMenuItem3, Me.ToolStripMenuItemVersion})
        Me.ToolStripMenuItemHelp.Name = "ToolStripMenuItemHelp"
        Me.ToolStripMenuItemHelp.Size = New System.Drawing.Size(65, 20)
        Me.ToolStripMenuItemHelp.Text = "ヘルプ(&H)"
        '
        'ToolStripMenuItemOnlineHelp
        '
        Me.ToolStripMenuItemOnlineHelp.Name = "ToolStripMenuItemOnlineHelp"
        Me.ToolStripMenuItemOnlineHelp.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemOnlineHelp.Text = "オンラインヘルプ(&O)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItemVersion
        '
        Me.ToolStripMenuItemVersion.Name = "ToolStripMenuItemVersion"
        Me.ToolStripMenuItemVersion.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemVersion.Text = "バージョン情報(&A)..."
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PanelInput)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(920, 571)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 49)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(920, 571)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonMaxShowInput, Me.ToolStripButtonMaxShowTable, Me.ToolStripButtonInputOrientation, Me.ToolStripSeparator2, Me.ToolStripButtonExpandOpenAll, Me.ToolStripButtonExpandCloseAll, Me.ToolStripSeparator3, Me.ToolStripButtonAccount, Me.ToolStripButtonItem, Me.ToolStripButtonGoods, Me.ToolStripButtonShop, Me.ToolStripSeparator4, Me.ToolStripButtonBudget, Me.ToolStripButtonAutoInput, Me.ToolStripSeparator1, Me.ToolStripButtonChart, Me.ToolStripButtonSchedule, Me.ToolStripButtonSearch, Me.ToolStripSeparator5, Me.ToolStripButtonOption})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 24)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(920, 25)
        Me.ToolStripMain.TabIndex = 1
        '
        'ToolStripButtonMaxShowInput
        '
        Me.ToolStripButtonMaxShowInput.Name = "ToolStripButtonMaxShowInput"
        Me.ToolStripButtonMaxShowInput.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonMaxShowInput.Text = "入力欄"
        Me.ToolStripButtonMaxShowInput.ToolTipText = "入力欄を最大表示"
        '
        'ToolStripButtonMaxShowTable
        '
        Me.ToolStripButtonMaxShowTable.Name = "ToolStripButtonMaxShowTable"
        Me.ToolStripButtonMaxShowTable.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonMaxShowTable.Text = "集計表"
        Me.ToolStripButtonMaxShowTable.ToolTipText = "集計表を最大表示"
        '
        'ToolStripButtonInputOrientation
        '
        Me.ToolStripButtonInputOrientation.Name = "ToolStripButtonInputOrientation"
        Me.ToolStripButtonInputOrientation.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonInputOrientation.Text = "切替"
        Me.ToolStripButtonInputOrientation.ToolTipText = "上下・左右の切替"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonExpandOpenAll
        '
        Me.ToolStripButtonExpandOpenAll.Name = "ToolStripButtonExpandOpenAll"
        Me.ToolStripButtonExpandOpenAll.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonExpandOpenAll.Text = "展開"
        Me.ToolStripButtonExpandOpenAll.ToolTipText = "すべて展開"
        '
        'ToolStripButtonExpandCloseAll
        '
        Me.ToolStripButtonExpandCloseAll.Name = "ToolStripButtonExpandCloseAll"
        Me.ToolStripButtonExpandCloseAll.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonExpandCloseAll.Text = "折りたたむ"
        Me.ToolStripButtonExpandCloseAll.ToolTipText = "すべて折りたたむ"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAccount
        '
        Me.ToolStripButtonAccount.Name = "ToolStripButtonAccount"
        Me.ToolStripButtonAccount.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAccount.Text = "口座"
        '
        'ToolStripButtonItem
        '
        Me.ToolStripButtonItem.Name = "ToolStripButtonItem"
        Me.ToolStripButtonItem.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonItem.Text = "費目"
        '
        'ToolStripButtonGoods
        '
        Me.ToolStripButtonGoods.Name = "ToolStripButtonGoods"
        Me.ToolStripButtonGoods.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonGoods.Text = "品名"
        '
        'ToolStripButtonShop
        '
        Me.ToolStripButtonShop.Name = "ToolStripButtonShop"
        Me.ToolStripButtonShop.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonShop.Text = "お店"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonBudget
        '
        Me.ToolStripButtonBudget.Name = "ToolStripButtonBudget"
        Me.ToolStripButtonBudget.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonBudget.Text = "予算"
        '
        'ToolStripButtonAutoInput
        '
        Me.ToolStripButtonAutoInput.Name = "ToolStripButtonAutoInput"
        Me.ToolStripButtonAutoInput.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAutoInput.Text = "定期入力"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonChart
        '
        Me.ToolStripButtonChart.Name = "ToolStripButtonChart"
        Me.ToolStripButtonChart.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonChart.Text = "グラフ"
        '
        'ToolStripButtonSchedule
        '
        Me.ToolStripButtonSchedule.Name = "ToolStripButtonSchedule"
        Me.ToolStripButtonSchedule.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSchedule.Text = "カレンダー"
        '
        'ToolStripButtonSearch
        '
        Me.ToolStripButtonSearch.Name = "ToolStripButtonSearch"
        Me.ToolStripButtonSearch.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSearch.Text = "検索"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonOption
        '
        Me.ToolStripButtonOption.Name = "ToolStripButtonOption"
        Me.ToolStripButtonOption.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonOption.Text = "オプション"
        '
        'PanelInput
        '
        Me.PanelInput.Controls.Add(Me.SplitContainerInputDetail)
        Me.PanelInput.Controls.Add(Me.PanelInputHeader)
        Me.PanelInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInput.Location = New System.Drawing.Point(0, 0)
        Me.PanelInput.Name = "PanelInput"
        Me.PanelInput.Size = New System.Drawing.Size(920, 571)
        Me.PanelInput.TabIndex = 0
        '
        'SplitContainerInputDetail
        '
        Me.SplitContainerInputDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerInputDetail.Location = New System.Drawing.Point(0, 29)
        Me.SplitContainerInputDetail.Name = "SplitContainerInputDetail"
        Me.SplitContainerInputDetail.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerInputDetail.Panel1
        '
        Me.SplitContainerInputDetail.Panel1.Controls.Add(Me.DataGridViewTable)
        '
        'SplitContainerInputDetail.Panel2
        '
        Me.SplitContainerInputDetail.Panel2.Controls.Add(Me.TabControlInput)
        Me.SplitContainerInputDetail.Size = New System.Drawing.Size(920, 542)
        Me.SplitContainerInputDetail.SplitterDistance = 300
        Me.SplitContainerInputDetail.TabIndex = 1
        '
        'DataGridViewTable
        '
        Me.DataGridViewTable.AllowUserToAddRows = False
        Me.DataGridViewTable.AllowUserToDeleteRows = False
        Me.DataGridViewTable.AllowUserToResizeRows = False
        Me.DataGridViewTable.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewTable.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewTable.MultiSelect = False
        Me.DataGridViewTable.Name = "DataGridViewTable"
        Me.DataGridViewTable.ReadOnly = True
        Me.DataGridViewTable.RowHeadersVisible = False
        Me.DataGridViewTable.RowTemplate.Height = 18
        Me.DataGridViewTable.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewTable.Size = New System.Drawing.Size(920, 300)
        Me.DataGridViewTable.TabIndex = 0
        '
        'TabControlInput
        '
        Me.TabControlInput.Controls.Add(Me.TabPage1)
        Me.TabControlInput.Controls.Add(Me.TabPage2)
        Me.TabControlInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlInput.Location = New System.Drawing.Point(0, 0)
        Me.TabControlInput.Name = "TabControlInput"
        Me.TabControlInput.SelectedIndex = 0
        Me.TabControlInput.Size = New System.Drawing.Size(920, 238)
        Me.TabControlInput.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridViewInput)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(912, 213)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "収入・支出"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridViewInput
        '
        Me.DataGridViewInput.AllowUserToAddRows = False
        Me.DataGridViewInput.AllowUserToDeleteRows = False
        Me.DataGridViewInput.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewInput.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewInput.ContextMenuStrip = Me.ContextMenuInput
        Me.DataGridViewInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewInput.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewInput.Name = "DataGridViewInput"
        Me.DataGridViewInput.RowTemplate.Height = 21
        Me.DataGridViewInput.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewInput.Size = New System.Drawing.Size(912, 213)
        Me.DataGridViewInput.TabIndex = 0
        '
        'ContextMenuInput
        '
        Me.ContextMenuInput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemInputDelete})
        Me.ContextMenuInput.Name = "ContextMenuInput"
        Me.ContextMenuInput.Size = New System.Drawing.Size(95, 26)
        '
        'ToolStripMenuItemInputDelete
        '
        Me.ToolStripMenuItemInputDelete.Name = "ToolStripMenuItemInputDelete"
        Me.ToolStripMenuItemInputDelete.Size = New System.Drawing.Size(94, 22)
        Me.ToolStripMenuItemInputDelete.Text = "削除"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DataGridViewInputMove)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(912, 213)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "口座間移動"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DataGridViewInputMove
        '
        Me.DataGridViewInputMove.AllowUserToAddRows = False
        Me.DataGridViewInputMove.AllowUserToDeleteRows = False
        Me.DataGridViewInputMove.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewInputMove.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewInputMove.ContextMenuStrip = Me.ContextMenuInputMove
        Me.DataGridViewInputMove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewInputMove.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewInputMove.Name = "DataGridViewInputMove"
        Me.DataGridViewInputMove.RowTemplate.Height = 21
        Me.DataGridViewInputMove.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewInputMove.Size = New System.Drawing.Size(912, 213)
        Me.DataGridViewInputMove.TabIndex = 0
        '
        'ContextMenuInputMove
        '
        Me.ContextMenuInputMove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemInputMoveDelete})
        Me.ContextMenuInputMove.Name = "ContextMenuInputMove"
        Me.ContextMenuInputMove.Size = New System.Drawing.Size(95, 26)
        '
        'ToolStripMenuItemInputMoveDelete
        '
        Me.ToolStripMenuItemInputMoveDelete.Name = "ToolStripMenuItemInputMoveDelete"
        Me.ToolStripMenuItemInputMoveDelete.Size = New System.Drawing.Size(94, 22)
        Me.ToolStripMenuItemInputMoveDelete.Text = "削除"
        '
        'PanelInputHeader
        '
        Me.PanelInputHeader.Controls.Add(Me.LinkLabelPreviousDate2)
        Me.PanelInputHeader.Controls.Add(Me.LinkLabelPreviousDate1)
        Me.PanelInputHeader.Controls.Add(Me.LinkLabelDate)
        Me.PanelInputHeader.Controls.Add(Me.LinkLabelNextDate1)
        Me.PanelInputHeader.Controls.Add(Me.LinkLabelNextDate2)
        Me.PanelInputHeader.Controls.Add(Me.RadioButtonWeek)
        Me.PanelInputHeader.Controls.Add(Me.RadioButtonMonth)
        Me.PanelInputHeader.Controls.Add(Me.ComboBoxAccount)
        Me.PanelInputHeader.Controls.Add(Me.LinkLabelHelp)
        Me.PanelInputHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInputHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelInputHeader.Name = "PanelInputHeader"
        Me.PanelInputHeader.Size = New System.Drawing.Size(920, 29)
        Me.PanelInputHeader.TabIndex = 0
        '
        'LinkLabelPreviousDate2
        '
        Me.LinkLabelPreviousDate2.AutoSize = True
        Me.LinkLabelPreviousDate2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelPreviousDate2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelPreviousDate2.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelPreviousDate2.Location = New System.Drawing.Point(8, 8)
        Me.LinkLabelPreviousDate2.Name = "LinkLabelPreviousDate2"
        Me.LinkLabelPreviousDate2.Size = New System.Drawing.Size(20, 13)
        Me.LinkLabelPreviousDate2.TabIndex = 0
        Me.LinkLabelPreviousDate2.Text = "<<"
        '
        'LinkLabelPreviousDate1
        '
        Me.LinkLabelPreviousDate1.AutoSize = True
        Me.LinkLabelPreviousDate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelPreviousDate1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelPreviousDate1.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelPreviousDate1.Location = New System.Drawing.Point(30, 8)
        Me.LinkLabelPreviousDate1.Name = "LinkLabelPreviousDate1"
        Me.LinkLabelPreviousDate1.Size = New System.Drawing.Size(20, 13)
        Me.LinkLabelPreviousDate1.TabIndex = 1
        Me.LinkLabelPreviousDate1.Text = "<"
        '
        'LinkLabelDate
        '
        Me.LinkLabelDate.AutoSize = True
        Me.LinkLabelDate.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelDate.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelDate.LinkColor = System.Drawing.Color.SteelBlue
        Me.LinkLabelDate.Location = New System.Drawing.Point(48, 8)
        Me.LinkLabelDate.Name = "LinkLabelDate"
        Me.LinkLabelDate.Size = New System.Drawing.Size(90, 13)
        Me.LinkLabelDate.TabIndex = 2
        Me.LinkLabelDate.TabStop = True
        Me.LinkLabelDate.Text = "2008/12/01"
        '
        'LinkLabelNextDate1
        '
        Me.LinkLabelNextDate1.AutoSize = True
        Me.LinkLabelNextDate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelNextDate1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelNextDate1.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelNextDate1.Location = New System.Drawing.Point(140, 8)
        Me.LinkLabelNextDate1.Name = "LinkLabelNextDate1"
        Me.LinkLabelNextDate1.Size = New System.Drawing.Size(20, 13)
        Me.LinkLabelNextDate1.TabIndex = 3
        Me.LinkLabelNextDate1.Text = ">"
        '
        'LinkLabelNextDate2
        '
        Me.LinkLabelNextDate2.AutoSize = True
        Me.LinkLabelNextDate2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelNextDate2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelNextDate2.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelNextDate2.Location = New System.Drawing.Point(160, 8)
        Me.LinkLabelNextDate2.Name = "LinkLabelNextDate2"
        Me.LinkLabelNextDate2.Size = New System.Drawing.Size(20, 13)
        Me.LinkLabelNextDate2.TabIndex = 4
        Me.LinkLabelNextDate2.Text = ">>"
        '
        'RadioButtonWeek
        '
        Me.RadioButtonWeek.AutoSize = True
        Me.RadioButtonWeek.Location = New System.Drawing.Point(200, 6)
        Me.RadioButtonWeek.Name = "RadioButtonWeek"
        Me.RadioButtonWeek.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonWeek.TabIndex = 5
        Me.RadioButtonWeek.Text = "週間"
        Me.RadioButtonWeek.UseVisualStyleBackColor = True
        '
        'RadioButtonMonth
        '
        Me.RadioButtonMonth.AutoSize = True
        Me.RadioButtonMonth.Location = New System.Drawing.Point(253, 6)
        Me.RadioButtonMonth.Name = "RadioButtonMonth"
        Me.RadioButtonMonth.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonMonth.TabIndex = 6
        Me.RadioButtonMonth.Text = "月間"
        Me.RadioButtonMonth.UseVisualStyleBackColor = True
        '
        'ComboBoxAccount
        '
        Me.ComboBoxAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAccount.FormattingEnabled = True
        Me.ComboBoxAccount.Location = New System.Drawing.Point(316, 4)
        Me.ComboBoxAccount.Name = "ComboBoxAccount"
        Me.ComboBoxAccount.Size = New System.Drawing.Size(180, 20)
        Me.ComboBoxAccount.TabIndex = 7
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelHelp.AutoSize = True
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Location = New System.Drawing.Point(870, 8)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(41, 12)
        Me.LinkLabelHelp.TabIndex = 8
        Me.LinkLabelHelp.TabStop = True
        Me.LinkLabelHelp.Text = "ヘルプ"
        '
        'ImageListMain
        '
        Me.ImageListMain.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListMain.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListMain.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListMain.Images.Add("MaxShowTableHorizontal", CType(resources.GetObject("ImageListMain.MaxShowTableHorizontal"), System.Drawing.Image))
        Me.ImageListMain.Images.Add("MaxShowInputHorizontal", CType(resources.GetObject("ImageListMain.MaxShowInputHorizontal"), System.Drawing.Image))
        Me.ImageListMain.Images.Add("MaxShowTableVertical", CType(resources.GetObject("ImageListMain.MaxShowTableVertical"), System.Drawing.Image))
        Me.ImageListMain.Images.Add("MaxShowInputVertical", CType(resources.GetObject("ImageListMain.MaxShowInputVertical"), System.Drawing.Image))
        Me.ImageListMain.Images.Add("InputOrientationHorizontal", CType(resources.GetObject("ImageListMain.InputOrientationHorizontal"), System.Drawing.Image))
        Me.ImageListMain.Images.Add("InputOrientationVertical", CType(resources.GetObject("ImageListMain.InputOrientationVertical"), System.Drawing.Image))
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 620)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormMain"
        Me.Text = "FormMain"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.PanelInput.ResumeLayout(False)
        Me.SplitContainerInputDetail.Panel1.ResumeLayout(False)
        Me.SplitContainerInputDetail.Panel2.ResumeLayout(False)
        Me.SplitContainerInputDetail.ResumeLayout(False)
        CType(Me.DataGridViewTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlInput.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridViewInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuInput.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridViewInputMove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuInputMove.ResumeLayout(False)
        Me.PanelInputHeader.ResumeLayout(False)
        Me.PanelInputHeader.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
