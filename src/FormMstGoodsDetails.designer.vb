<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMstGoodsDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMstGoodsDetails))
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.TextBoxHighAmount = New System.Windows.Forms.TextBox
        Me.TextBoxBottomAmount = New System.Windows.Forms.TextBox
        Me.TextBoxAmount = New System.Windows.Forms.TextBox
        Me.TextBoxComment = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ComboBoxItem1 = New System.Windows.Forms.ComboBox
        Me.ComboBoxItem2 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(57, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "品名"
        '
        'TextBoxName
        '
        Me.TextBoxName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxName.Location = New System.Drawing.Point(91, 70)
        Me.TextBoxName.MaxLength = 50
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(176, 19)
        Me.TextBoxName.TabIndex = 2
        '
        'TextBoxHighAmount
        '
        Me.TextBoxHighAmount.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHighAmount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxHighAmount.Location = New System.Drawing.Point(91, 95)
        Me.TextBoxHighAmount.MaxLength = 255
        Me.TextBoxHighAmount.Name = "TextBoxHighAmount"
        Me.TextBoxHighAmount.Size = New System.Drawing.Size(72, 19)
        Me.TextBoxHighAmount.TabIndex = 3
        Me.TextBoxHighAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxBottomAmount
        '
        Me.TextBoxBottomAmount.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBottomAmount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxBottomAmount.Location = New System.Drawing.Point(91, 120)
        Me.TextBoxBottomAmount.MaxLength = 255
        Me.TextBoxBottomAmount.Name = "TextBoxBottomAmount"
        Me.TextBoxBottomAmount.Size = New System.Drawing.Size(72, 19)
        Me.TextBoxBottomAmount.TabIndex = 4
        Me.TextBoxBottomAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxAmount
        '
        Me.TextBoxAmount.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAmount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxAmount.Location = New System.Drawing.Point(91, 145)
        Me.TextBoxAmount.MaxLength = 255
        Me.TextBoxAmount.Name = "TextBoxAmount"
        Me.TextBoxAmount.Size = New System.Drawing.Size(72, 19)
        Me.TextBoxAmount.TabIndex = 5
        Me.TextBoxAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxComment
        '
        Me.TextBoxComment.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxComment.Location = New System.Drawing.Point(91, 170)
        Me.TextBoxComment.MaxLength = 255
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(329, 19)
        Me.TextBoxComment.TabIndex = 6
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(287, 218)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(368, 218)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(56, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "高値"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "底値"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "前回入力金額"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(47, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "コメント"
        '
        'ComboBoxItem1
        '
        Me.ComboBoxItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItem1.FormattingEnabled = True
        Me.ComboBoxItem1.Location = New System.Drawing.Point(91, 18)
        Me.ComboBoxItem1.Name = "ComboBoxItem1"
        Me.ComboBoxItem1.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxItem1.TabIndex = 0
        '
        'ComboBoxItem2
        '
        Me.ComboBoxItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItem2.FormattingEnabled = True
        Me.ComboBoxItem2.Location = New System.Drawing.Point(91, 44)
        Me.ComboBoxItem2.Name = "ComboBoxItem2"
        Me.ComboBoxItem2.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxItem2.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(56, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "費目"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(56, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "内訳"
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(8, 220)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxItem2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ComboBoxItem1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBoxAmount)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBoxBottomAmount)
        Me.GroupBox1.Controls.Add(Me.TextBoxName)
        Me.GroupBox1.Controls.Add(Me.TextBoxHighAmount)
        Me.GroupBox1.Controls.Add(Me.TextBoxComment)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(433, 207)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'FormMstGoodsDetails
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(455, 249)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMstGoodsDetails"
        Me.ShowInTaskbar = False
        Me.Text = "品名の設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHighAmount As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBottomAmount As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAmount As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxItem1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxItem2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
