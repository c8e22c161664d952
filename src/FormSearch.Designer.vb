<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSearch
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSearch))
        Me.PanelKeyword = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLabelInputDate = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateTimePickerInputTo = New System.Windows.Forms.DateTimePicker()
        Me.TextBoxInputKeyword = New System.Windows.Forms.TextBox()
        Me.DateTimePickerInputFrom = New System.Windows.Forms.DateTimePicker()
        Me.ButtonInputSearch = New System.Windows.Forms.Button()
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.PanelResult = New System.Windows.Forms.Panel()
        Me.TabControlResult = New System.Windows.Forms.TabControl()
        Me.TabPageInput = New System.Windows.Forms.TabPage()
        Me.DataGridViewResultInput = New System.Windows.Forms.DataGridView()
        Me.TabPageMove = New System.Windows.Forms.TabPage()
        Me.DataGridViewResultMove = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelRowCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelTotalJPY = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ContextMenuStripInputDate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemLastMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemLastYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelKeyword.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelResult.SuspendLayout()
        Me.TabControlResult.SuspendLayout()
        Me.TabPageInput.SuspendLayout()
        CType(Me.DataGridViewResultInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageMove.SuspendLayout()
        CType(Me.DataGridViewResultMove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStripInputDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelKeyword
        '
        Me.PanelKeyword.Controls.Add(Me.GroupBox1)
        Me.PanelKeyword.Controls.Add(Me.ButtonCancel)
        Me.PanelKeyword.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelKeyword.Location = New System.Drawing.Point(0, 0)
        Me.PanelKeyword.Name = "PanelKeyword"
        Me.PanelKeyword.Size = New System.Drawing.Size(694, 80)
        Me.PanelKeyword.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.LinkLabelInputDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerInputTo)
        Me.GroupBox1.Controls.Add(Me.TextBoxInputKeyword)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerInputFrom)
        Me.GroupBox1.Controls.Add(Me.ButtonInputSearch)
        Me.GroupBox1.Controls.Add(Me.LinkLabelHelp)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(688, 74)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "キーワード"
        '
        'LinkLabelInputDate
        '
        Me.LinkLabelInputDate.AutoSize = True
        Me.LinkLabelInputDate.Location = New System.Drawing.Point(30, 49)
        Me.LinkLabelInputDate.Name = "LinkLabelInputDate"
        Me.LinkLabelInputDate.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabelInputDate.TabIndex = 2
        Me.LinkLabelInputDate.TabStop = True
        Me.LinkLabelInputDate.Text = "期間"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(182, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "～"
        '
        'DateTimePickerInputTo
        '
        ' Mono の MonthCalendar は既定のフォントでは日付の升が文字より低く、日付が描かれないため大きめのフォントにする
        Me.DateTimePickerInputTo.CalendarFont = New System.Drawing.Font("DejaVu Sans", 11.0!)
        Me.DateTimePickerInputTo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DateTimePickerInputTo.Location = New System.Drawing.Point(205, 46)
        Me.DateTimePickerInputTo.Name = "DateTimePickerInputTo"
        Me.DateTimePickerInputTo.Size = New System.Drawing.Size(111, 19)
        Me.DateTimePickerInputTo.TabIndex = 4
        '
        'TextBoxInputKeyword
        '
        Me.TextBoxInputKeyword.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxInputKeyword.Location = New System.Drawing.Point(65, 21)
        Me.TextBoxInputKeyword.MaxLength = 255
        Me.TextBoxInputKeyword.Name = "TextBoxInputKeyword"
        Me.TextBoxInputKeyword.Size = New System.Drawing.Size(251, 19)
        Me.TextBoxInputKeyword.TabIndex = 0
        '
        'DateTimePickerInputFrom
        '
        ' Mono の MonthCalendar は既定のフォントでは日付の升が文字より低く、日付が描かれないため大きめのフォントにする
        Me.DateTimePickerInputFrom.CalendarFont = New System.Drawing.Font("DejaVu Sans", 11.0!)
        Me.DateTimePickerInputFrom.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DateTimePickerInputFrom.Location = New System.Drawing.Point(65, 46)
        Me.DateTimePickerInputFrom.Name = "DateTimePickerInputFrom"
        Me.DateTimePickerInputFrom.Size = New System.Drawing.Size(111, 19)
        Me.DateTimePickerInputFrom.TabIndex = 3
        '
        'ButtonInputSearch
        '
        Me.ButtonInputSearch.Location = New System.Drawing.Point(322, 19)
        Me.ButtonInputSearch.Name = "ButtonInputSearch"
        Me.ButtonInputSearch.Size = New System.Drawing.Size(75, 23)
        Me.ButtonInputSearch.TabIndex = 1
        Me.ButtonInputSearch.Text = "検索"
        Me.ButtonInputSearch.UseVisualStyleBackColor = True
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(655, 15)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 5
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(35, 23)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(99, 29)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'PanelResult
        '
        Me.PanelResult.Controls.Add(Me.TabControlResult)
        Me.PanelResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelResult.Location = New System.Drawing.Point(0, 80)
        Me.PanelResult.Name = "PanelResult"
        Me.PanelResult.Size = New System.Drawing.Size(694, 391)
        Me.PanelResult.TabIndex = 1
        '
        'TabControlResult
        '
        Me.TabControlResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlResult.Controls.Add(Me.TabPageInput)
        Me.TabControlResult.Controls.Add(Me.TabPageMove)
        Me.TabControlResult.Location = New System.Drawing.Point(3, 0)
        Me.TabControlResult.Name = "TabControlResult"
        Me.TabControlResult.SelectedIndex = 0
        Me.TabControlResult.Size = New System.Drawing.Size(691, 391)
        Me.TabControlResult.TabIndex = 6
        '
        'TabPageInput
        '
        Me.TabPageInput.Controls.Add(Me.DataGridViewResultInput)
        Me.TabPageInput.Location = New System.Drawing.Point(4, 21)
        Me.TabPageInput.Name = "TabPageInput"
        Me.TabPageInput.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageInput.Size = New System.Drawing.Size(683, 366)
        Me.TabPageInput.TabIndex = 0
        Me.TabPageInput.Text = "収入・支出"
        Me.TabPageInput.UseVisualStyleBackColor = True
        '
        'DataGridViewResultInput
        '
        Me.DataGridViewResultInput.AllowUserToAddRows = False
        Me.DataGridViewResultInput.AllowUserToDeleteRows = False
        Me.DataGridViewResultInput.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewResultInput.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewResultInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewResultInput.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewResultInput.Margin = New System.Windows.Forms.Padding(5)
        Me.DataGridViewResultInput.MultiSelect = False
        Me.DataGridViewResultInput.Name = "DataGridViewResultInput"
        Me.DataGridViewResultInput.ReadOnly = True
        Me.DataGridViewResultInput.RowTemplate.Height = 21
        Me.DataGridViewResultInput.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewResultInput.ShowEditingIcon = False
        Me.DataGridViewResultInput.Size = New System.Drawing.Size(677, 360)
        Me.DataGridViewResultInput.TabIndex = 7
        Me.DataGridViewResultInput.TabStop = False
        '
        'TabPageMove
        '
        Me.TabPageMove.Controls.Add(Me.DataGridViewResultMove)
        Me.TabPageMove.Location = New System.Drawing.Point(4, 21)
        Me.TabPageMove.Name = "TabPageMove"
        Me.TabPageMove.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMove.Size = New System.Drawing.Size(683, 366)
        Me.TabPageMove.TabIndex = 1
        Me.TabPageMove.Text = "口座間移動"
        Me.TabPageMove.UseVisualStyleBackColor = True
        '
        'DataGridViewResultMove
        '
        Me.DataGridViewResultMove.AllowUserToAddRows = False
        Me.DataGridViewResultMove.AllowUserToDeleteRows = False
        Me.DataGridViewResultMove.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewResultMove.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewResultMove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewResultMove.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewResultMove.Margin = New System.Windows.Forms.Padding(5)
        Me.DataGridViewResultMove.MultiSelect = False
        Me.DataGridViewResultMove.Name = "DataGridViewResultMove"
        Me.DataGridViewResultMove.ReadOnly = True
        Me.DataGridViewResultMove.RowTemplate.Height = 21
        Me.DataGridViewResultMove.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewResultMove.ShowEditingIcon = False
        Me.DataGridViewResultMove.Size = New System.Drawing.Size(677, 360)
        Me.DataGridViewResultMove.TabIndex = 8
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelRowCount, Me.ToolStripStatusLabelTotalJPY})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 471)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.ShowItemToolTips = True
        Me.StatusStrip1.Size = New System.Drawing.Size(694, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelRowCount
        '
        Me.ToolStripStatusLabelRowCount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabelRowCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabelRowCount.Name = "ToolStripStatusLabelRowCount"
        Me.ToolStripStatusLabelRowCount.Size = New System.Drawing.Size(47, 17)
        Me.ToolStripStatusLabelRowCount.Text = "9,999件"
        '
        'ToolStripStatusLabelTotalJPY
        '
        Me.ToolStripStatusLabelTotalJPY.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabelTotalJPY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabelTotalJPY.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripStatusLabelTotalJPY.Name = "ToolStripStatusLabelTotalJPY"
        Me.ToolStripStatusLabelTotalJPY.Size = New System.Drawing.Size(81, 17)
        Me.ToolStripStatusLabelTotalJPY.Text = "\1,000,000,000"
        '
        'ContextMenuStripInputDate
        '
        Me.ContextMenuStripInputDate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemMonth, Me.ToolStripMenuItemLastMonth, Me.ToolStripMenuItem2, Me.ToolStripMenuItemYear, Me.ToolStripMenuItemLastYear, Me.ToolStripMenuItem1, Me.ToolStripMenuItemAll})
        Me.ContextMenuStripInputDate.Name = "ContextMenuStripInputDate"
        Me.ContextMenuStripInputDate.ShowImageMargin = False
        Me.ContextMenuStripInputDate.Size = New System.Drawing.Size(82, 126)
        '
        'ToolStripMenuItemMonth
        '
        Me.ToolStripMenuItemMonth.Name = "ToolStripMenuItemMonth"
        Me.ToolStripMenuItemMonth.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripMenuItemMonth.Text = "当月度"
        '
        'ToolStripMenuItemLastMonth
        '
        Me.ToolStripMenuItemLastMonth.Name = "ToolStripMenuItemLastMonth"
        Me.ToolStripMenuItemLastMonth.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripMenuItemLastMonth.Text = "前月度"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(78, 6)
        '
        'ToolStripMenuItemYear
        '
        Me.ToolStripMenuItemYear.Name = "ToolStripMenuItemYear"
        Me.ToolStripMenuItemYear.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripMenuItemYear.Text = "当年度"
        '
        'ToolStripMenuItemLastYear
        '
        Me.ToolStripMenuItemLastYear.Name = "ToolStripMenuItemLastYear"
        Me.ToolStripMenuItemLastYear.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripMenuItemLastYear.Text = "前年度"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(78, 6)
        '
        'ToolStripMenuItemAll
        '
        Me.ToolStripMenuItemAll.Name = "ToolStripMenuItemAll"
        Me.ToolStripMenuItemAll.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripMenuItemAll.Text = "全て"
        '
        'FormSearch
        '
        Me.AcceptButton = Me.ButtonInputSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(694, 493)
        Me.Controls.Add(Me.PanelResult)
        Me.Controls.Add(Me.PanelKeyword)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.Name = "FormSearch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "検索"
        Me.PanelKeyword.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelResult.ResumeLayout(False)
        Me.TabControlResult.ResumeLayout(False)
        Me.TabPageInput.ResumeLayout(False)
        CType(Me.DataGridViewResultInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageMove.ResumeLayout(False)
        CType(Me.DataGridViewResultMove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStripInputDate.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelKeyword As System.Windows.Forms.Panel
    Friend WithEvents PanelResult As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewResultInput As System.Windows.Forms.DataGridView
    Friend WithEvents DateTimePickerInputFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents ButtonInputSearch As System.Windows.Forms.Button
    Friend WithEvents TextBoxInputKeyword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelInputDate As System.Windows.Forms.LinkLabel
    Friend WithEvents DateTimePickerInputTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelRowCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelTotalJPY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStripInputDate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemLastYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemLastMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControlResult As System.Windows.Forms.TabControl
    Friend WithEvents TabPageInput As System.Windows.Forms.TabPage
    Friend WithEvents TabPageMove As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewResultMove As System.Windows.Forms.DataGridView
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
