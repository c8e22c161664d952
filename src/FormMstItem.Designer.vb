<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMstItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMstItem))
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxMain = New System.Windows.Forms.GroupBox()
        Me.ButtonItem2Down = New System.Windows.Forms.Button()
        Me.ButtonItem2Up = New System.Windows.Forms.Button()
        Me.ButtonItem1Down = New System.Windows.Forms.Button()
        Me.ButtonItem1Up = New System.Windows.Forms.Button()
        Me.ButtonItem2Delete = New System.Windows.Forms.Button()
        Me.ButtonItem2Update = New System.Windows.Forms.Button()
        Me.ButtonItem1Delete = New System.Windows.Forms.Button()
        Me.ButtonItem2Insert = New System.Windows.Forms.Button()
        Me.ButtonItem1Update = New System.Windows.Forms.Button()
        Me.ButtonItem1Insert = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBoxItem2 = New System.Windows.Forms.ListBox()
        Me.ListBoxItem1 = New System.Windows.Forms.ListBox()
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel()
        Me.GroupBoxMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(365, 337)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 1
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(446, 337)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'GroupBoxMain
        '
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem2Down)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem2Up)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem1Down)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem1Up)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem2Delete)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem2Update)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem1Delete)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem2Insert)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem1Update)
        Me.GroupBoxMain.Controls.Add(Me.ButtonItem1Insert)
        Me.GroupBoxMain.Controls.Add(Me.Label2)
        Me.GroupBoxMain.Controls.Add(Me.Label1)
        Me.GroupBoxMain.Controls.Add(Me.ListBoxItem2)
        Me.GroupBoxMain.Controls.Add(Me.ListBoxItem1)
        Me.GroupBoxMain.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxMain.Name = "GroupBoxMain"
        Me.GroupBoxMain.Size = New System.Drawing.Size(509, 319)
        Me.GroupBoxMain.TabIndex = 0
        Me.GroupBoxMain.TabStop = False
        '
        'ButtonItem2Down
        '
        Me.ButtonItem2Down.Image = CType(resources.GetObject("ButtonItem2Down.Image"), System.Drawing.Image)
        Me.ButtonItem2Down.Location = New System.Drawing.Point(300, 280)
        Me.ButtonItem2Down.Name = "ButtonItem2Down"
        Me.ButtonItem2Down.Size = New System.Drawing.Size(26, 22)
        Me.ButtonItem2Down.TabIndex = 15
        Me.ButtonItem2Down.TabStop = False
        Me.ButtonItem2Down.Text = "↓"
        Me.ButtonItem2Down.UseVisualStyleBackColor = True
        '
        'ButtonItem2Up
        '
        Me.ButtonItem2Up.Image = CType(resources.GetObject("ButtonItem2Up.Image"), System.Drawing.Image)
        Me.ButtonItem2Up.Location = New System.Drawing.Point(271, 280)
        Me.ButtonItem2Up.Name = "ButtonItem2Up"
        Me.ButtonItem2Up.Size = New System.Drawing.Size(26, 22)
        Me.ButtonItem2Up.TabIndex = 14
        Me.ButtonItem2Up.TabStop = False
        Me.ButtonItem2Up.Text = "↑"
        Me.ButtonItem2Up.UseVisualStyleBackColor = True
        '
        'ButtonItem1Down
        '
        Me.ButtonItem1Down.Image = CType(resources.GetObject("ButtonItem1Down.Image"), System.Drawing.Image)
        Me.ButtonItem1Down.Location = New System.Drawing.Point(37, 280)
        Me.ButtonItem1Down.Name = "ButtonItem1Down"
        Me.ButtonItem1Down.Size = New System.Drawing.Size(26, 22)
        Me.ButtonItem1Down.TabIndex = 13
        Me.ButtonItem1Down.TabStop = False
        Me.ButtonItem1Down.Text = "↓"
        Me.ButtonItem1Down.UseVisualStyleBackColor = True
        '
        'ButtonItem1Up
        '
        Me.ButtonItem1Up.Image = CType(resources.GetObject("ButtonItem1Up.Image"), System.Drawing.Image)
        Me.ButtonItem1Up.Location = New System.Drawing.Point(8, 280)
        Me.ButtonItem1Up.Name = "ButtonItem1Up"
        Me.ButtonItem1Up.Size = New System.Drawing.Size(26, 22)
        Me.ButtonItem1Up.TabIndex = 12
        Me.ButtonItem1Up.TabStop = False
        Me.ButtonItem1Up.Text = "↑"
        Me.ButtonItem1Up.UseVisualStyleBackColor = True
        '
        'ButtonItem2Delete
        '
        Me.ButtonItem2Delete.Location = New System.Drawing.Point(461, 280)
        Me.ButtonItem2Delete.Name = "ButtonItem2Delete"
        Me.ButtonItem2Delete.Size = New System.Drawing.Size(42, 23)
        Me.ButtonItem2Delete.TabIndex = 9
        Me.ButtonItem2Delete.Text = "削除"
        Me.ButtonItem2Delete.UseVisualStyleBackColor = True
        '
        'ButtonItem2Update
        '
        Me.ButtonItem2Update.Location = New System.Drawing.Point(413, 280)
        Me.ButtonItem2Update.Name = "ButtonItem2Update"
        Me.ButtonItem2Update.Size = New System.Drawing.Size(42, 23)
        Me.ButtonItem2Update.TabIndex = 8
        Me.ButtonItem2Update.Text = "変更"
        Me.ButtonItem2Update.UseVisualStyleBackColor = True
        '
        'ButtonItem1Delete
        '
        Me.ButtonItem1Delete.Location = New System.Drawing.Point(198, 280)
        Me.ButtonItem1Delete.Name = "ButtonItem1Delete"
        Me.ButtonItem1Delete.Size = New System.Drawing.Size(42, 23)
        Me.ButtonItem1Delete.TabIndex = 3
        Me.ButtonItem1Delete.Text = "削除"
        Me.ButtonItem1Delete.UseVisualStyleBackColor = True
        '
        'ButtonItem2Insert
        '
        Me.ButtonItem2Insert.Location = New System.Drawing.Point(365, 280)
        Me.ButtonItem2Insert.Name = "ButtonItem2Insert"
        Me.ButtonItem2Insert.Size = New System.Drawing.Size(42, 23)
        Me.ButtonItem2Insert.TabIndex = 7
        Me.ButtonItem2Insert.Text = "追加"
        Me.ButtonItem2Insert.UseVisualStyleBackColor = True
        '
        'ButtonItem1Update
        '
        Me.ButtonItem1Update.Location = New System.Drawing.Point(150, 280)
        Me.ButtonItem1Update.Name = "ButtonItem1Update"
        Me.ButtonItem1Update.Size = New System.Drawing.Size(42, 23)
        Me.ButtonItem1Update.TabIndex = 2
        Me.ButtonItem1Update.Text = "変更"
        Me.ButtonItem1Update.UseVisualStyleBackColor = True
        '
        'ButtonItem1Insert
        '
        Me.ButtonItem1Insert.Location = New System.Drawing.Point(102, 280)
        Me.ButtonItem1Insert.Name = "ButtonItem1Insert"
        Me.ButtonItem1Insert.Size = New System.Drawing.Size(42, 23)
        Me.ButtonItem1Insert.TabIndex = 1
        Me.ButtonItem1Insert.Text = "追加"
        Me.ButtonItem1Insert.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(269, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "内訳"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "費目"
        '
        'ListBoxItem2
        '
        Me.ListBoxItem2.FormattingEnabled = True
        Me.ListBoxItem2.ItemHeight = 12
        Me.ListBoxItem2.Location = New System.Drawing.Point(271, 30)
        Me.ListBoxItem2.Name = "ListBoxItem2"
        Me.ListBoxItem2.Size = New System.Drawing.Size(232, 244)
        Me.ListBoxItem2.TabIndex = 6
        '
        'ListBoxItem1
        '
        Me.ListBoxItem1.FormattingEnabled = True
        Me.ListBoxItem1.ItemHeight = 12
        Me.ListBoxItem1.Location = New System.Drawing.Point(8, 30)
        Me.ListBoxItem1.Name = "ListBoxItem1"
        Me.ListBoxItem1.Size = New System.Drawing.Size(232, 244)
        Me.ListBoxItem1.TabIndex = 0
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(10, 339)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 11
        '
        'FormMstItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(534, 368)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.GroupBoxMain)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMstItem"
        Me.ShowInTaskbar = False
        Me.Text = "費目の設定"
        Me.GroupBoxMain.ResumeLayout(False)
        Me.GroupBoxMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxMain As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBoxItem2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxItem1 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonItem1Insert As System.Windows.Forms.Button
    Friend WithEvents ButtonItem1Delete As System.Windows.Forms.Button
    Friend WithEvents ButtonItem1Update As System.Windows.Forms.Button
    Friend WithEvents ButtonItem2Delete As System.Windows.Forms.Button
    Friend WithEvents ButtonItem2Update As System.Windows.Forms.Button
    Friend WithEvents ButtonItem2Insert As System.Windows.Forms.Button
    Friend WithEvents ButtonItem1Down As System.Windows.Forms.Button
    Friend WithEvents ButtonItem1Up As System.Windows.Forms.Button
    Friend WithEvents ButtonItem2Down As System.Windows.Forms.Button
    Friend WithEvents ButtonItem2Up As System.Windows.Forms.Button
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
End Class
