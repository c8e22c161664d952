<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMstAccountDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMstAccountDetails))
        Me.ComboBoxAccountKbn = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxAccountName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxComment = New System.Windows.Forms.TextBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxZanAmount = New System.Windows.Forms.TextBox
        Me.ComboBoxCloseDay = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CheckBoxAuto = New System.Windows.Forms.CheckBox
        Me.ComboBoxDebitAccount = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBoxDebitMonth = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBoxDebitDay = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ComboBoxDebitHoliday = New System.Windows.Forms.ComboBox
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBoxCurrency = New System.Windows.Forms.ComboBox
        Me.CheckBoxChartFlag = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBoxAccountKbn
        '
        Me.ComboBoxAccountKbn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAccountKbn.FormattingEnabled = True
        Me.ComboBoxAccountKbn.Location = New System.Drawing.Point(91, 18)
        Me.ComboBoxAccountKbn.Name = "ComboBoxAccountKbn"
        Me.ComboBoxAccountKbn.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxAccountKbn.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "口座の種類"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "口座名"
        '
        'TextBoxAccountName
        '
        Me.TextBoxAccountName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxAccountName.Location = New System.Drawing.Point(91, 44)
        Me.TextBoxAccountName.MaxLength = 50
        Me.TextBoxAccountName.Name = "TextBoxAccountName"
        Me.TextBoxAccountName.Size = New System.Drawing.Size(168, 19)
        Me.TextBoxAccountName.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(47, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "コメント"
        '
        'TextBoxComment
        '
        Me.TextBoxComment.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxComment.Location = New System.Drawing.Point(91, 123)
        Me.TextBoxComment.MaxLength = 255
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(329, 19)
        Me.TextBoxComment.TabIndex = 10
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(368, 297)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(287, 297)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "初期残高"
        '
        'TextBoxZanAmount
        '
        Me.TextBoxZanAmount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxZanAmount.Location = New System.Drawing.Point(91, 95)
        Me.TextBoxZanAmount.MaxLength = 255
        Me.TextBoxZanAmount.Name = "TextBoxZanAmount"
        Me.TextBoxZanAmount.Size = New System.Drawing.Size(72, 19)
        Me.TextBoxZanAmount.TabIndex = 8
        Me.TextBoxZanAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboBoxCloseDay
        '
        Me.ComboBoxCloseDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCloseDay.FormattingEnabled = True
        Me.ComboBoxCloseDay.Location = New System.Drawing.Point(91, 178)
        Me.ComboBoxCloseDay.Name = "ComboBoxCloseDay"
        Me.ComboBoxCloseDay.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxCloseDay.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(56, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "締日"
        '
        'CheckBoxAuto
        '
        Me.CheckBoxAuto.AutoSize = True
        Me.CheckBoxAuto.Location = New System.Drawing.Point(91, 156)
        Me.CheckBoxAuto.Name = "CheckBoxAuto"
        Me.CheckBoxAuto.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxAuto.TabIndex = 11
        Me.CheckBoxAuto.Text = "自動入力"
        Me.CheckBoxAuto.UseVisualStyleBackColor = True
        '
        'ComboBoxDebitAccount
        '
        Me.ComboBoxDebitAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDebitAccount.FormattingEnabled = True
        Me.ComboBoxDebitAccount.Location = New System.Drawing.Point(91, 204)
        Me.ComboBoxDebitAccount.Name = "ComboBoxDebitAccount"
        Me.ComboBoxDebitAccount.Size = New System.Drawing.Size(186, 20)
        Me.ComboBoxDebitAccount.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 207)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "引落口座"
        '
        'ComboBoxDebitMonth
        '
        Me.ComboBoxDebitMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDebitMonth.FormattingEnabled = True
        Me.ComboBoxDebitMonth.Location = New System.Drawing.Point(91, 230)
        Me.ComboBoxDebitMonth.Name = "ComboBoxDebitMonth"
        Me.ComboBoxDebitMonth.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxDebitMonth.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(44, 233)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "引落日"
        '
        'ComboBoxDebitDay
        '
        Me.ComboBoxDebitDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDebitDay.FormattingEnabled = True
        Me.ComboBoxDebitDay.Location = New System.Drawing.Point(169, 230)
        Me.ComboBoxDebitDay.Name = "ComboBoxDebitDay"
        Me.ComboBoxDebitDay.Size = New System.Drawing.Size(72, 20)
        Me.ComboBoxDebitDay.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 259)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "休日の引落日"
        '
        'ComboBoxDebitHoliday
        '
        Me.ComboBoxDebitHoliday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDebitHoliday.FormattingEnabled = True
        Me.ComboBoxDebitHoliday.Location = New System.Drawing.Point(91, 256)
        Me.ComboBoxDebitHoliday.Name = "ComboBoxDebitHoliday"
        Me.ComboBoxDebitHoliday.Size = New System.Drawing.Size(152, 20)
        Me.ComboBoxDebitHoliday.TabIndex = 20
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(8, 299)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ComboBoxAccountKbn)
        Me.GroupBox1.Controls.Add(Me.ComboBoxDebitMonth)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxDebitHoliday)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCurrency)
        Me.GroupBox1.Controls.Add(Me.ComboBoxDebitAccount)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CheckBoxChartFlag)
        Me.GroupBox1.Controls.Add(Me.CheckBoxAuto)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ComboBoxDebitDay)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCloseDay)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TextBoxAccountName)
        Me.GroupBox1.Controls.Add(Me.TextBoxComment)
        Me.GroupBox1.Controls.Add(Me.TextBoxZanAmount)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(433, 286)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'ComboBoxCurrency
        '
        Me.ComboBoxCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCurrency.FormattingEnabled = True
        Me.ComboBoxCurrency.Location = New System.Drawing.Point(91, 69)
        Me.ComboBoxCurrency.Name = "ComboBoxCurrency"
        Me.ComboBoxCurrency.Size = New System.Drawing.Size(168, 20)
        Me.ComboBoxCurrency.TabIndex = 6
        '
        'CheckBoxChartFlag
        '
        Me.CheckBoxChartFlag.AutoSize = True
        Me.CheckBoxChartFlag.Location = New System.Drawing.Point(347, 20)
        Me.CheckBoxChartFlag.Name = "CheckBoxChartFlag"
        Me.CheckBoxChartFlag.Size = New System.Drawing.Size(73, 16)
        Me.CheckBoxChartFlag.TabIndex = 2
        Me.CheckBoxChartFlag.TabStop = False
        Me.CheckBoxChartFlag.Text = "グラフ表示"
        Me.CheckBoxChartFlag.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(56, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "通貨"
        '
        'FormMstAccountDetails
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(455, 327)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMstAccountDetails"
        Me.ShowInTaskbar = False
        Me.Text = "口座の設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxAccountKbn As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAccountName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxZanAmount As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxCloseDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAuto As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxDebitAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDebitMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDebitDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDebitHoliday As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxChartFlag As System.Windows.Forms.CheckBox
End Class
