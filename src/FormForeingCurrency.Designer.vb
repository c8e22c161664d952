<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormForeingCurrency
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormForeingCurrency))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TextBoxAmountTo = New System.Windows.Forms.TextBox
        Me.TextBoxAmountFrom = New System.Windows.Forms.TextBox
        Me.LabelAccountTo = New System.Windows.Forms.Label
        Me.LabelCurrencyTo = New System.Windows.Forms.Label
        Me.LabelCurrencyFrom = New System.Windows.Forms.Label
        Me.LabelAccountFrom = New System.Windows.Forms.Label
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.TextBoxAmountTo)
        Me.GroupBox1.Controls.Add(Me.TextBoxAmountFrom)
        Me.GroupBox1.Controls.Add(Me.LabelAccountTo)
        Me.GroupBox1.Controls.Add(Me.LabelCurrencyTo)
        Me.GroupBox1.Controls.Add(Me.LabelCurrencyFrom)
        Me.GroupBox1.Controls.Add(Me.LabelAccountFrom)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 91)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(150, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(21, 26)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'TextBoxAmountTo
        '
        Me.TextBoxAmountTo.Location = New System.Drawing.Point(205, 56)
        Me.TextBoxAmountTo.Name = "TextBoxAmountTo"
        Me.TextBoxAmountTo.Size = New System.Drawing.Size(72, 19)
        Me.TextBoxAmountTo.TabIndex = 1
        Me.TextBoxAmountTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxAmountFrom
        '
        Me.TextBoxAmountFrom.Location = New System.Drawing.Point(6, 56)
        Me.TextBoxAmountFrom.Name = "TextBoxAmountFrom"
        Me.TextBoxAmountFrom.Size = New System.Drawing.Size(72, 19)
        Me.TextBoxAmountFrom.TabIndex = 0
        Me.TextBoxAmountFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelAccountTo
        '
        Me.LabelAccountTo.AutoSize = True
        Me.LabelAccountTo.Location = New System.Drawing.Point(203, 15)
        Me.LabelAccountTo.Name = "LabelAccountTo"
        Me.LabelAccountTo.Size = New System.Drawing.Size(48, 12)
        Me.LabelAccountTo.TabIndex = 0
        Me.LabelAccountTo.Text = "ドル現金"
        '
        'LabelCurrencyTo
        '
        Me.LabelCurrencyTo.AutoSize = True
        Me.LabelCurrencyTo.Location = New System.Drawing.Point(203, 41)
        Me.LabelCurrencyTo.Name = "LabelCurrencyTo"
        Me.LabelCurrencyTo.Size = New System.Drawing.Size(57, 12)
        Me.LabelCurrencyTo.TabIndex = 0
        Me.LabelCurrencyTo.Text = "アメリカドル"
        '
        'LabelCurrencyFrom
        '
        Me.LabelCurrencyFrom.AutoSize = True
        Me.LabelCurrencyFrom.Location = New System.Drawing.Point(4, 41)
        Me.LabelCurrencyFrom.Name = "LabelCurrencyFrom"
        Me.LabelCurrencyFrom.Size = New System.Drawing.Size(41, 12)
        Me.LabelCurrencyFrom.TabIndex = 0
        Me.LabelCurrencyFrom.Text = "日本円"
        '
        'LabelAccountFrom
        '
        Me.LabelAccountFrom.AutoSize = True
        Me.LabelAccountFrom.Location = New System.Drawing.Point(6, 15)
        Me.LabelAccountFrom.Name = "LabelAccountFrom"
        Me.LabelAccountFrom.Size = New System.Drawing.Size(99, 12)
        Me.LabelAccountFrom.TabIndex = 0
        Me.LabelAccountFrom.Text = "東京三菱UFJ銀行"
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(10, 111)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 9
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(197, 109)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 1
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(278, 109)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormForeingCurrency
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(364, 139)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormForeingCurrency"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "資産移動（円⇔外貨）"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxAmountTo As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAmountFrom As System.Windows.Forms.TextBox
    Friend WithEvents LabelAccountFrom As System.Windows.Forms.Label
    Friend WithEvents LabelAccountTo As System.Windows.Forms.Label
    Friend WithEvents LabelCurrencyTo As System.Windows.Forms.Label
    Friend WithEvents LabelCurrencyFrom As System.Windows.Forms.Label
End Class
