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

    'PLACEHOLDER: InitializeComponent is being written (issue 4)
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
    End Sub
End Class
