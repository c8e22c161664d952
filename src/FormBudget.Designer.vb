<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBudget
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
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBudget))
        Me.PanelHeader = New System.Windows.Forms.Panel
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.LinkLabelPreviousDate2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelNextDate2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelNextDate1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelPreviousDate1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelDate = New System.Windows.Forms.LinkLabel
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.TabControlMain = New System.Windows.Forms.TabControl
        Me.TabPageMonth = New System.Windows.Forms.TabPage
        Me.DataGridViewMonth = New System.Windows.Forms.DataGridView
        Me.TabPageYear = New System.Windows.Forms.TabPage
        Me.DataGridViewYear = New System.Windows.Forms.DataGridView
        Me.PanelFooter = New System.Windows.Forms.Panel
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.LinkLabelCopy = New System.Windows.Forms.LinkLabel
        Me.PanelHeader.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageMonth.SuspendLayout()
        CType(Me.DataGridViewMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageYear.SuspendLayout()
        CType(Me.DataGridViewYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFooter.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        Me.PanelHeader.Controls.Add(Me.LinkLabelHelp)
        Me.PanelHeader.Controls.Add(Me.LinkLabelPreviousDate2)
        Me.PanelHeader.Controls.Add(Me.LinkLabelNextDate2)
        Me.PanelHeader.Controls.Add(Me.LinkLabelNextDate1)
        Me.PanelHeader.Controls.Add(Me.LinkLabelPreviousDate1)
        Me.PanelHeader.Controls.Add(Me.LinkLabelDate)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(878, 29)
        Me.PanelHeader.TabIndex = 0
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(850, 5)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 7
        '
        'LinkLabelPreviousDate2
        '
        Me.LinkLabelPreviousDate2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelPreviousDate2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelPreviousDate2.Image = CType(resources.GetObject("LinkLabelPreviousDate2.Image"), System.Drawing.Image)
        Me.LinkLabelPreviousDate2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelPreviousDate2.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelPreviousDate2.Location = New System.Drawing.Point(13, 6)
        Me.LinkLabelPreviousDate2.Name = "LinkLabelPreviousDate2"
        Me.LinkLabelPreviousDate2.Size = New System.Drawing.Size(20, 20)
        Me.LinkLabelPreviousDate2.TabIndex = 5
        '
        'LinkLabelNextDate2
        '
        Me.LinkLabelNextDate2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelNextDate2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelNextDate2.Image = CType(resources.GetObject("LinkLabelNextDate2.Image"), System.Drawing.Image)
        Me.LinkLabelNextDate2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelNextDate2.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelNextDate2.Location = New System.Drawing.Point(172, 6)
        Me.LinkLabelNextDate2.Name = "LinkLabelNextDate2"
        Me.LinkLabelNextDate2.Size = New System.Drawing.Size(20, 20)
        Me.LinkLabelNextDate2.TabIndex = 6
        '
        'LinkLabelNextDate1
        '
        Me.LinkLabelNextDate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelNextDate1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelNextDate1.Image = CType(resources.GetObject("LinkLabelNextDate1.Image"), System.Drawing.Image)
        Me.LinkLabelNextDate1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelNextDate1.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelNextDate1.Location = New System.Drawing.Point(152, 6)
        Me.LinkLabelNextDate1.Name = "LinkLabelNextDate1"
        Me.LinkLabelNextDate1.Size = New System.Drawing.Size(20, 20)
        Me.LinkLabelNextDate1.TabIndex = 4
        '
        'LinkLabelPreviousDate1
        '
        Me.LinkLabelPreviousDate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelPreviousDate1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelPreviousDate1.Image = CType(resources.GetObject("LinkLabelPreviousDate1.Image"), System.Drawing.Image)
        Me.LinkLabelPreviousDate1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelPreviousDate1.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelPreviousDate1.Location = New System.Drawing.Point(33, 6)
        Me.LinkLabelPreviousDate1.Name = "LinkLabelPreviousDate1"
        Me.LinkLabelPreviousDate1.Size = New System.Drawing.Size(20, 20)
        Me.LinkLabelPreviousDate1.TabIndex = 2
        '
        'LinkLabelDate
        '
        ' Mono は文字より低いリンクラベルに何も描かず、中央寄せでは頭の文字を欠くため、主画面の日付と同じく文字に合わせる
        Me.LinkLabelDate.AutoSize = True
        Me.LinkLabelDate.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelDate.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelDate.LinkColor = System.Drawing.Color.SteelBlue
        Me.LinkLabelDate.Location = New System.Drawing.Point(53, 9)
        Me.LinkLabelDate.Name = "LinkLabelDate"
        Me.LinkLabelDate.Size = New System.Drawing.Size(97, 13)
        Me.LinkLabelDate.TabIndex = 3
        Me.LinkLabelDate.TabStop = True
        Me.LinkLabelDate.Text = "2008年12月度"
        Me.LinkLabelDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.TabControlMain)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 29)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(878, 486)
        Me.PanelMain.TabIndex = 1
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPageMonth)
        Me.TabControlMain.Controls.Add(Me.TabPageYear)
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(878, 486)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPageMonth
        '
        Me.TabPageMonth.Controls.Add(Me.DataGridViewMonth)
        Me.TabPageMonth.Location = New System.Drawing.Point(4, 21)
        Me.TabPageMonth.Name = "TabPageMonth"
        Me.TabPageMonth.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMonth.Size = New System.Drawing.Size(870, 461)
        Me.TabPageMonth.TabIndex = 0
        Me.TabPageMonth.Text = "月間"
        Me.TabPageMonth.UseVisualStyleBackColor = True
        '
        'DataGridViewMonth
        '
        Me.DataGridViewMonth.AllowUserToAddRows = False
        Me.DataGridViewMonth.AllowUserToDeleteRows = False
        Me.DataGridViewMonth.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewMonth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewMonth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewMonth.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewMonth.Name = "DataGridViewMonth"
        Me.DataGridViewMonth.RowTemplate.Height = 21
        Me.DataGridViewMonth.Size = New System.Drawing.Size(864, 455)
        Me.DataGridViewMonth.TabIndex = 0
        '
        'TabPageYear
        '
        Me.TabPageYear.Controls.Add(Me.DataGridViewYear)
        Me.TabPageYear.Location = New System.Drawing.Point(4, 21)
        Me.TabPageYear.Name = "TabPageYear"
        Me.TabPageYear.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageYear.Size = New System.Drawing.Size(870, 461)
        Me.TabPageYear.TabIndex = 1
        Me.TabPageYear.Text = "年間"
        Me.TabPageYear.UseVisualStyleBackColor = True
        '
        'DataGridViewYear
        '
        Me.DataGridViewYear.AllowUserToAddRows = False
        Me.DataGridViewYear.AllowUserToDeleteRows = False
        Me.DataGridViewYear.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewYear.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewYear.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewYear.Name = "DataGridViewYear"
        Me.DataGridViewYear.RowTemplate.Height = 21
        Me.DataGridViewYear.Size = New System.Drawing.Size(864, 455)
        Me.DataGridViewYear.TabIndex = 0
        '
        'PanelFooter
        '
        Me.PanelFooter.Controls.Add(Me.PanelButton)
        Me.PanelFooter.Controls.Add(Me.LinkLabelCopy)
        Me.PanelFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelFooter.Location = New System.Drawing.Point(0, 515)
        Me.PanelFooter.Name = "PanelFooter"
        Me.PanelFooter.Size = New System.Drawing.Size(878, 39)
        Me.PanelFooter.TabIndex = 1
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.ButtonOK)
        Me.PanelButton.Controls.Add(Me.ButtonCancel)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelButton.Location = New System.Drawing.Point(709, 0)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(169, 39)
        Me.PanelButton.TabIndex = 8
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(9, 7)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(90, 7)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LinkLabelCopy
        '
        Me.LinkLabelCopy.AutoSize = True
        Me.LinkLabelCopy.Location = New System.Drawing.Point(5, 12)
        Me.LinkLabelCopy.Name = "LinkLabelCopy"
        Me.LinkLabelCopy.Size = New System.Drawing.Size(99, 12)
        Me.LinkLabelCopy.TabIndex = 7
        Me.LinkLabelCopy.TabStop = True
        Me.LinkLabelCopy.Text = "前月の予算をコピー"
        '
        'FormBudget
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(878, 554)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.PanelFooter)
        Me.MinimizeBox = False
        Me.Name = "FormBudget"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "予算の設定"
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageMonth.ResumeLayout(False)
        CType(Me.DataGridViewMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageYear.ResumeLayout(False)
        CType(Me.DataGridViewYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFooter.ResumeLayout(False)
        Me.PanelFooter.PerformLayout()
        Me.PanelButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelFooter As System.Windows.Forms.Panel
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LinkLabelPreviousDate2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelNextDate2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelNextDate1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPreviousDate1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelDate As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPageMonth As System.Windows.Forms.TabPage
    Friend WithEvents TabPageYear As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewMonth As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewYear As System.Windows.Forms.DataGridView
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
End Class
