<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDbSelect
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDbSelect))
        Me.ListBoxDatabase = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonDown = New System.Windows.Forms.Button
        Me.ButtonUp = New System.Windows.Forms.Button
        Me.ButtonBackup = New System.Windows.Forms.Button
        Me.ButtonReName = New System.Windows.Forms.Button
        Me.ButtonNew = New System.Windows.Forms.Button
        Me.ButtonRestore = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.OpenFileDialogMain = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialogMain = New System.Windows.Forms.SaveFileDialog
        Me.CheckBoxAuto = New System.Windows.Forms.CheckBox
        Me.TimerMain = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBoxDatabase
        '
        Me.ListBoxDatabase.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBoxDatabase.FormattingEnabled = True
        Me.ListBoxDatabase.ItemHeight = 16
        Me.ListBoxDatabase.Location = New System.Drawing.Point(6, 28)
        Me.ListBoxDatabase.Name = "ListBoxDatabase"
        Me.ListBoxDatabase.Size = New System.Drawing.Size(482, 132)
        Me.ListBoxDatabase.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "家計簿を選んでください"
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(12, 259)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 16
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(341, 257)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 1
        Me.ButtonOk.Text = "開く"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(422, 257)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "終了"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.LabelVersion)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(512, 48)
        Me.Panel1.TabIndex = 18
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.ForeColor = System.Drawing.Color.SteelBlue
        Me.LabelVersion.Location = New System.Drawing.Point(207, 15)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(27, 12)
        Me.LabelVersion.TabIndex = 2
        Me.LabelVersion.Text = "x.x.x"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label3.Location = New System.Drawing.Point(164, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Version"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label4.Location = New System.Drawing.Point(227, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(282, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Copyright(C) 2008-2009 Telroro. All rights reserved."
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 47)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(512, 1)
        Me.Panel2.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(5, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Telroro LifePlus"
        '
        'ButtonDown
        '
        Me.ButtonDown.Image = CType(resources.GetObject("ButtonDown.Image"), System.Drawing.Image)
        Me.ButtonDown.Location = New System.Drawing.Point(38, 165)
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(26, 22)
        Me.ButtonDown.TabIndex = 2
        Me.ButtonDown.TabStop = False
        Me.ButtonDown.UseVisualStyleBackColor = True
        '
        'ButtonUp
        '
        Me.ButtonUp.Image = CType(resources.GetObject("ButtonUp.Image"), System.Drawing.Image)
        Me.ButtonUp.Location = New System.Drawing.Point(6, 165)
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(26, 22)
        Me.ButtonUp.TabIndex = 1
        Me.ButtonUp.TabStop = False
        Me.ButtonUp.UseVisualStyleBackColor = True
        '
        'ButtonBackup
        '
        Me.ButtonBackup.Location = New System.Drawing.Point(158, 165)
        Me.ButtonBackup.Name = "ButtonBackup"
        Me.ButtonBackup.Size = New System.Drawing.Size(75, 23)
        Me.ButtonBackup.TabIndex = 4
        Me.ButtonBackup.TabStop = False
        Me.ButtonBackup.Text = "バックアップ"
        Me.ButtonBackup.UseVisualStyleBackColor = True
        '
        'ButtonReName
        '
        Me.ButtonReName.Location = New System.Drawing.Point(332, 165)
        Me.ButtonReName.Name = "ButtonReName"
        Me.ButtonReName.Size = New System.Drawing.Size(75, 23)
        Me.ButtonReName.TabIndex = 6
        Me.ButtonReName.TabStop = False
        Me.ButtonReName.Text = "名前の変更"
        Me.ButtonReName.UseVisualStyleBackColor = True
        '
        'ButtonNew
        '
        Me.ButtonNew.Location = New System.Drawing.Point(413, 165)
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(75, 23)
        Me.ButtonNew.TabIndex = 7
        Me.ButtonNew.TabStop = False
        Me.ButtonNew.Text = "新規作成"
        Me.ButtonNew.UseVisualStyleBackColor = True
        '
        'ButtonRestore
        '
        Me.ButtonRestore.Location = New System.Drawing.Point(77, 165)
        Me.ButtonRestore.Name = "ButtonRestore"
        Me.ButtonRestore.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRestore.TabIndex = 3
        Me.ButtonRestore.TabStop = False
        Me.ButtonRestore.Text = "復元"
        Me.ButtonRestore.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ListBoxDatabase)
        Me.GroupBox1.Controls.Add(Me.ButtonNew)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ButtonDelete)
        Me.GroupBox1.Controls.Add(Me.ButtonReName)
        Me.GroupBox1.Controls.Add(Me.ButtonRestore)
        Me.GroupBox1.Controls.Add(Me.ButtonUp)
        Me.GroupBox1.Controls.Add(Me.ButtonBackup)
        Me.GroupBox1.Controls.Add(Me.ButtonDown)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 200)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(251, 165)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDelete.TabIndex = 5
        Me.ButtonDelete.TabStop = False
        Me.ButtonDelete.Text = "削除"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'OpenFileDialogMain
        '
        Me.OpenFileDialogMain.FileName = "OpenFileDialog1"
        '
        'CheckBoxAuto
        '
        Me.CheckBoxAuto.AutoSize = True
        Me.CheckBoxAuto.Location = New System.Drawing.Point(86, 261)
        Me.CheckBoxAuto.Name = "CheckBoxAuto"
        Me.CheckBoxAuto.Size = New System.Drawing.Size(227, 16)
        Me.CheckBoxAuto.TabIndex = 3
        Me.CheckBoxAuto.TabStop = False
        Me.CheckBoxAuto.Text = "最後に開いた家計簿を次回から自動で開く"
        Me.CheckBoxAuto.UseVisualStyleBackColor = True
        '
        'TimerMain
        '
        Me.TimerMain.Interval = 500
        '
        'FormDbSelect
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(512, 285)
        Me.Controls.Add(Me.CheckBoxAuto)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDbSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Telroro LifePlus"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBoxDatabase As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ButtonBackup As System.Windows.Forms.Button
    Friend WithEvents ButtonReName As System.Windows.Forms.Button
    Friend WithEvents ButtonNew As System.Windows.Forms.Button
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialogMain As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialogMain As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckBoxAuto As System.Windows.Forms.CheckBox
    Friend WithEvents TimerMain As System.Windows.Forms.Timer
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
