<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRate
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRate))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxFirstRate = New System.Windows.Forms.TextBox
        Me.DataGridViewInput = New System.Windows.Forms.DataGridView
        Me.ContextMenuStripInput = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBoxCurrency = New System.Windows.Forms.ComboBox
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridViewInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxFirstRate)
        Me.GroupBox1.Controls.Add(Me.DataGridViewInput)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCurrency)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(295, 337)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'TextBoxFirstRate
        '
        Me.TextBoxFirstRate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxFirstRate.Location = New System.Drawing.Point(68, 44)
        Me.TextBoxFirstRate.MaxLength = 255
        Me.TextBoxFirstRate.Name = "TextBoxFirstRate"
        Me.TextBoxFirstRate.Size = New System.Drawing.Size(72, 19)
        Me.TextBoxFirstRate.TabIndex = 1
        Me.TextBoxFirstRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DataGridViewInput
        '
        Me.DataGridViewInput.AllowUserToAddRows = False
        Me.DataGridViewInput.AllowUserToDeleteRows = False
        Me.DataGridViewInput.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridViewInput.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewInput.ContextMenuStrip = Me.ContextMenuStripInput
        Me.DataGridViewInput.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.DataGridViewInput.Location = New System.Drawing.Point(8, 87)
        Me.DataGridViewInput.Name = "DataGridViewInput"
        Me.DataGridViewInput.RowTemplate.Height = 21
        Me.DataGridViewInput.Size = New System.Drawing.Size(281, 244)
        Me.DataGridViewInput.TabIndex = 2
        '
        'ContextMenuStripInput
        '
        Me.ContextMenuStripInput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemDelete})
        Me.ContextMenuStripInput.Name = "ContextMenuStripInput"
        Me.ContextMenuStripInput.Size = New System.Drawing.Size(95, 26)
        '
        'ToolStripMenuItemDelete
        '
        Me.ToolStripMenuItemDelete.Image = CType(resources.GetObject("ToolStripMenuItemDelete.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        Me.ToolStripMenuItemDelete.Size = New System.Drawing.Size(94, 22)
        Me.ToolStripMenuItemDelete.Text = "削除"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "為替レート"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "初期レート"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "通貨"
        '
        'ComboBoxCurrency
        '
        Me.ComboBoxCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCurrency.FormattingEnabled = True
        Me.ComboBoxCurrency.Location = New System.Drawing.Point(68, 18)
        Me.ComboBoxCurrency.Name = "ComboBoxCurrency"
        Me.ComboBoxCurrency.Size = New System.Drawing.Size(146, 20)
        Me.ComboBoxCurrency.TabIndex = 0
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(151, 355)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 2
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(232, 355)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(10, 357)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 9
        '
        'FormRate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(319, 384)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "為替レート設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridViewInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripInput.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents DataGridViewInput As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBoxFirstRate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStripInput As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
End Class
