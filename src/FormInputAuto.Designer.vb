<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInputAuto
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.TabPageInput = New System.Windows.Forms.TabPage()
        Me.ListViewInput = New System.Windows.Forms.ListView()
        Me.TabPageInputMove = New System.Windows.Forms.TabPage()
        Me.ListViewInputMove = New System.Windows.Forms.ListView()
        Me.ButtonInsert = New System.Windows.Forms.Button()
        Me.ButtonUpdate = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageInput.SuspendLayout()
        Me.TabPageInputMove.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPageInput)
        Me.TabControlMain.Controls.Add(Me.TabPageInputMove)
        Me.TabControlMain.Location = New System.Drawing.Point(12, 12)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(676, 330)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPageInput
        '
        Me.TabPageInput.Controls.Add(Me.ListViewInput)
        Me.TabPageInput.Location = New System.Drawing.Point(4, 22)
        Me.TabPageInput.Name = "TabPageInput"
        Me.TabPageInput.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageInput.Size = New System.Drawing.Size(668, 304)
        Me.TabPageInput.TabIndex = 0
        Me.TabPageInput.Text = "収入・支出"
        Me.TabPageInput.UseVisualStyleBackColor = True
        '
        'ListViewInput
        '
        Me.ListViewInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewInput.FullRowSelect = True
        Me.ListViewInput.GridLines = True
        Me.ListViewInput.HideSelection = False
        Me.ListViewInput.Location = New System.Drawing.Point(3, 3)
        Me.ListViewInput.MultiSelect = False
        Me.ListViewInput.Name = "ListViewInput"
        Me.ListViewInput.Size = New System.Drawing.Size(662, 298)
        Me.ListViewInput.TabIndex = 0
        Me.ListViewInput.UseCompatibleStateImageBehavior = False
        Me.ListViewInput.View = System.Windows.Forms.View.Details
        '
        'TabPageInputMove
        '
        Me.TabPageInputMove.Controls.Add(Me.ListViewInputMove)
        Me.TabPageInputMove.Location = New System.Drawing.Point(4, 22)
        Me.TabPageInputMove.Name = "TabPageInputMove"
        Me.TabPageInputMove.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageInputMove.Size = New System.Drawing.Size(668, 304)
        Me.TabPageInputMove.TabIndex = 1
        Me.TabPageInputMove.Text = "資産移動"
        Me.TabPageInputMove.UseVisualStyleBackColor = True
        '
        'ListViewInputMove
        '
        Me.ListViewInputMove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewInputMove.FullRowSelect = True
        Me.ListViewInputMove.GridLines = True
        Me.ListViewInputMove.HideSelection = False
        Me.ListViewInputMove.Location = New System.Drawing.Point(3, 3)
        Me.ListViewInputMove.MultiSelect = False
        Me.ListViewInputMove.Name = "ListViewInputMove"
        Me.ListViewInputMove.Size = New System.Drawing.Size(662, 298)
        Me.ListViewInputMove.TabIndex = 0
        Me.ListViewInputMove.UseCompatibleStateImageBehavior = False
        Me.ListViewInputMove.View = System.Windows.Forms.View.Details
        '
        'ButtonInsert
        '
        Me.ButtonInsert.Location = New System.Drawing.Point(550, 348)
        Me.ButtonInsert.Name = "ButtonInsert"
        Me.ButtonInsert.Size = New System.Drawing.Size(42, 23)
        Me.ButtonInsert.TabIndex = 1
        Me.ButtonInsert.Text = "追加"
        Me.ButtonInsert.UseVisualStyleBackColor = True
        '
        'ButtonUpdate
        '
        Me.ButtonUpdate.Location = New System.Drawing.Point(598, 348)
        Me.ButtonUpdate.Name = "ButtonUpdate"
        Me.ButtonUpdate.Size = New System.Drawing.Size(42, 23)
        Me.ButtonUpdate.TabIndex = 2
        Me.ButtonUpdate.Text = "変更"
        Me.ButtonUpdate.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(646, 348)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(42, 23)
        Me.ButtonDelete.TabIndex = 3
        Me.ButtonDelete.Text = "削除"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(532, 385)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 4
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(613, 385)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.AutoSize = True
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Location = New System.Drawing.Point(10, 390)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(35, 12)
        Me.LinkLabelHelp.TabIndex = 6
        Me.LinkLabelHelp.TabStop = True
        Me.LinkLabelHelp.Text = "ヘルプ"
        '
        'FormInputAuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(700, 416)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.ButtonInsert)
        Me.Controls.Add(Me.ButtonUpdate)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormInputAuto"
        Me.ShowInTaskbar = False
        Me.Text = "自動記入の設定"
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageInput.ResumeLayout(False)
        Me.TabPageInputMove.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPageInput As System.Windows.Forms.TabPage
    Friend WithEvents ListViewInput As System.Windows.Forms.ListView
    Friend WithEvents TabPageInputMove As System.Windows.Forms.TabPage
    Friend WithEvents ListViewInputMove As System.Windows.Forms.ListView
    Friend WithEvents ButtonInsert As System.Windows.Forms.Button
    Friend WithEvents ButtonUpdate As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
End Class
