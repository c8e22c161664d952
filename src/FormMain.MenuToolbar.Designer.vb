Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItemEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialogMain As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialogMain As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripMenuItemShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBudget As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpandOpenAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpandCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripMenuItemMaxShowTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMaxShowInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonMaxShowInput As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonMaxShowTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonExpandOpenAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonExpandCloseAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAccount As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemInitialize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemToolBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonBudget As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonGoods As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonShop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemCsv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCsvTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCsvInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemInputAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonAutoInput As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonChart As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSchedule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonSchedule As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRate As System.Windows.Forms.ToolStripMenuItem

End Class
