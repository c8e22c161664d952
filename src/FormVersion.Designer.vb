<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormVersion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormVersion))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.LinkLabelUrl = New System.Windows.Forms.LinkLabel
        Me.LinkLabelMail = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LinkLabelIconUrl = New System.Windows.Forms.LinkLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabelIconLicense = New System.Windows.Forms.LinkLabel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Telroro LifePlus "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(74, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(286, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Copyright (C) 2008-2010 Telroro. All rights reserved."
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Location = New System.Drawing.Point(171, 9)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(27, 12)
        Me.LabelVersion.TabIndex = 0
        Me.LabelVersion.Text = "x.x.x"
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonOK.Location = New System.Drawing.Point(285, 207)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(119, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Version:"
        '
        'LinkLabelUrl
        '
        Me.LinkLabelUrl.AutoSize = True
        Me.LinkLabelUrl.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelUrl.Location = New System.Drawing.Point(63, 37)
        Me.LinkLabelUrl.Name = "LinkLabelUrl"
        Me.LinkLabelUrl.Size = New System.Drawing.Size(85, 12)
        Me.LinkLabelUrl.TabIndex = 1
        Me.LinkLabelUrl.TabStop = True
        Me.LinkLabelUrl.Text = "www.vendor.example"
        '
        'LinkLabelMail
        '
        Me.LinkLabelMail.AutoSize = True
        Me.LinkLabelMail.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelMail.Location = New System.Drawing.Point(63, 61)
        Me.LinkLabelMail.Name = "LinkLabelMail"
        Me.LinkLabelMail.Size = New System.Drawing.Size(113, 12)
        Me.LinkLabelMail.TabIndex = 2
        Me.LinkLabelMail.TabStop = True
        Me.LinkLabelMail.Text = "support@vendor.example"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "mail :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "url :"
        '
        'LinkLabelIconUrl
        '
        Me.LinkLabelIconUrl.AutoSize = True
        Me.LinkLabelIconUrl.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelIconUrl.Location = New System.Drawing.Point(63, 26)
        Me.LinkLabelIconUrl.Name = "LinkLabelIconUrl"
        Me.LinkLabelIconUrl.Size = New System.Drawing.Size(93, 12)
        Me.LinkLabelIconUrl.TabIndex = 0
        Me.LinkLabelIconUrl.TabStop = True
        Me.LinkLabelIconUrl.Text = "www.icons.example"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabelIconLicense)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.LinkLabelIconUrl)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 124)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(346, 77)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "アイコンの著作権は　Taro Yamada　にあります。"
        '
        'LinkLabelIconLicense
        '
        Me.LinkLabelIconLicense.AutoSize = True
        Me.LinkLabelIconLicense.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelIconLicense.Location = New System.Drawing.Point(63, 47)
        Me.LinkLabelIconLicense.Name = "LinkLabelIconLicense"
        Me.LinkLabelIconLicense.Size = New System.Drawing.Size(220, 12)
        Me.LinkLabelIconLicense.TabIndex = 1
        Me.LinkLabelIconLicense.TabStop = True
        Me.LinkLabelIconLicense.Text = "Creative Commons Attribution 3.0 license."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "license :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(33, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "url :"
        '
        'FormVersion
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonOK
        Me.ClientSize = New System.Drawing.Size(370, 238)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LinkLabelMail)
        Me.Controls.Add(Me.LinkLabelUrl)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormVersion"
        Me.ShowInTaskbar = False
        Me.Text = "Telroro LifePlus のバージョン情報"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelMail As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelIconUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabelIconLicense As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label

End Class
