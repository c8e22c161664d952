<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInputAutoDetails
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
        Me.GroupBoxMain = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePickerNextDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxItem1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxItem2 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBoxGoods = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxShop = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxAccount = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxAmount = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxComment = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RadioButtonCycleNon = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCycleEveryMonth = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCycleSelectMonth = New System.Windows.Forms.RadioButton()
        Me.CheckBoxMonth1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth4 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth7 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth8 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth9 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth10 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth11 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMonth12 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBoxHoliday = New System.Windows.Forms.ComboBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxMain
        '
        Me.GroupBoxMain.Controls.Add(Me.Label1)
        Me.GroupBoxMain.Controls.Add(Me.DateTimePickerNextDate)
        Me.GroupBoxMain.Controls.Add(Me.Label2)
        Me.GroupBoxMain.Controls.Add(Me.ComboBoxItem1)
        Me.GroupBoxMain.Controls.Add(Me.Label3)
        Me.GroupBoxMain.Controls.Add(Me.ComboBoxItem2)
        Me.GroupBoxMain.Controls.Add(Me.Label4)
        Me.GroupBoxMain.Controls.Add(Me.ComboBoxGoods)
        Me.GroupBoxMain.Controls.Add(Me.Label5)
        Me.GroupBoxMain.Controls.Add(Me.ComboBoxShop)
        Me.GroupBoxMain.Controls.Add(Me.Label6)
        Me.GroupBoxMain.Controls.Add(Me.ComboBoxAccount)
        Me.GroupBoxMain.Controls.Add(Me.Label7)
        Me.GroupBoxMain.Controls.Add(Me.TextBoxAmount)
        Me.GroupBoxMain.Controls.Add(Me.Label8)
        Me.GroupBoxMain.Controls.Add(Me.TextBoxComment)
        Me.GroupBoxMain.Controls.Add(Me.Label9)
        Me.GroupBoxMain.Controls.Add(Me.RadioButtonCycleNon)
        Me.GroupBoxMain.Controls.Add(Me.RadioButtonCycleEveryMonth)
        Me.GroupBoxMain.Controls.Add(Me.RadioButtonCycleSelectMonth)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth1)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth2)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth3)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth4)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth5)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth6)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth7)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth8)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth9)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth10)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth11)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxMonth12)
        Me.GroupBoxMain.Controls.Add(Me.Label10)
        Me.GroupBoxMain.Controls.Add(Me.ComboBoxHoliday)
        Me.GroupBoxMain.Location = New System.Drawing.Point(12, 6)
        Me.GroupBoxMain.Name = "GroupBoxMain"
        Me.GroupBoxMain.Size = New System.Drawing.Size(396, 332)
        Me.GroupBoxMain.TabIndex = 0
        Me.GroupBoxMain.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "次回日付"
        '
        'DateTimePickerNextDate
        '
        ' Mono の MonthCalendar は既定のフォントでは日付の升が文字より低く、日付が描かれないため大きめのフォントにする
        Me.DateTimePickerNextDate.CalendarFont = New System.Drawing.Font("DejaVu Sans", 11.0!)
        Me.DateTimePickerNextDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerNextDate.Location = New System.Drawing.Point(90, 18)
        Me.DateTimePickerNextDate.Name = "DateTimePickerNextDate"
        Me.DateTimePickerNextDate.Size = New System.Drawing.Size(110, 19)
        Me.DateTimePickerNextDate.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "費目"
        '
        'ComboBoxItem1
        '
        Me.ComboBoxItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItem1.FormattingEnabled = True
        Me.ComboBoxItem1.Location = New System.Drawing.Point(90, 44)
        Me.ComboBoxItem1.Name = "ComboBoxItem1"
        Me.ComboBoxItem1.Size = New System.Drawing.Size(150, 20)
        Me.ComboBoxItem1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "内訳"
        '
        'ComboBoxItem2
        '
        Me.ComboBoxItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItem2.FormattingEnabled = True
        Me.ComboBoxItem2.Location = New System.Drawing.Point(90, 70)
        Me.ComboBoxItem2.Name = "ComboBoxItem2"
        Me.ComboBoxItem2.Size = New System.Drawing.Size(150, 20)
        Me.ComboBoxItem2.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "品名"
        '
        'ComboBoxGoods
        '
        Me.ComboBoxGoods.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ComboBoxGoods.FormattingEnabled = True
        Me.ComboBoxGoods.Location = New System.Drawing.Point(90, 96)
        Me.ComboBoxGoods.Name = "ComboBoxGoods"
        Me.ComboBoxGoods.Size = New System.Drawing.Size(200, 20)
        Me.ComboBoxGoods.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "お店"
        '
        'ComboBoxShop
        '
        Me.ComboBoxShop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ComboBoxShop.FormattingEnabled = True
        Me.ComboBoxShop.Location = New System.Drawing.Point(90, 122)
        Me.ComboBoxShop.Name = "ComboBoxShop"
        Me.ComboBoxShop.Size = New System.Drawing.Size(200, 20)
        Me.ComboBoxShop.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "口座"
        '
        'ComboBoxAccount
        '
        Me.ComboBoxAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAccount.FormattingEnabled = True
        Me.ComboBoxAccount.Location = New System.Drawing.Point(90, 148)
        Me.ComboBoxAccount.Name = "ComboBoxAccount"
        Me.ComboBoxAccount.Size = New System.Drawing.Size(150, 20)
        Me.ComboBoxAccount.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "金額"
        '
        'TextBoxAmount
        '
        Me.TextBoxAmount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxAmount.MaxLength = 255
        Me.TextBoxAmount.Location = New System.Drawing.Point(90, 174)
        Me.TextBoxAmount.Name = "TextBoxAmount"
        Me.TextBoxAmount.Size = New System.Drawing.Size(90, 19)
        Me.TextBoxAmount.TabIndex = 13
        Me.TextBoxAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 203)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "コメント"
        '
        'TextBoxComment
        '
        Me.TextBoxComment.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxComment.MaxLength = 255
        Me.TextBoxComment.Location = New System.Drawing.Point(90, 200)
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(290, 19)
        Me.TextBoxComment.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 229)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "周期"
        '
        'RadioButtonCycleNon
        '
        Me.RadioButtonCycleNon.AutoSize = True
        Me.RadioButtonCycleNon.Location = New System.Drawing.Point(90, 227)
        Me.RadioButtonCycleNon.Name = "RadioButtonCycleNon"
        Me.RadioButtonCycleNon.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonCycleNon.TabIndex = 17
        Me.RadioButtonCycleNon.TabStop = True
        Me.RadioButtonCycleNon.Text = "しない"
        Me.RadioButtonCycleNon.UseVisualStyleBackColor = True
        '
        'RadioButtonCycleEveryMonth
        '
        Me.RadioButtonCycleEveryMonth.AutoSize = True
        Me.RadioButtonCycleEveryMonth.Location = New System.Drawing.Point(160, 227)
        Me.RadioButtonCycleEveryMonth.Name = "RadioButtonCycleEveryMonth"
        Me.RadioButtonCycleEveryMonth.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonCycleEveryMonth.TabIndex = 18
        Me.RadioButtonCycleEveryMonth.TabStop = True
        Me.RadioButtonCycleEveryMonth.Text = "毎月"
        Me.RadioButtonCycleEveryMonth.UseVisualStyleBackColor = True
        '
        'RadioButtonCycleSelectMonth
        '
        Me.RadioButtonCycleSelectMonth.AutoSize = True
        Me.RadioButtonCycleSelectMonth.Location = New System.Drawing.Point(230, 227)
        Me.RadioButtonCycleSelectMonth.Name = "RadioButtonCycleSelectMonth"
        Me.RadioButtonCycleSelectMonth.Size = New System.Drawing.Size(71, 16)
        Me.RadioButtonCycleSelectMonth.TabIndex = 19
        Me.RadioButtonCycleSelectMonth.TabStop = True
        Me.RadioButtonCycleSelectMonth.Text = "月を選択"
        Me.RadioButtonCycleSelectMonth.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth1
        '
        Me.CheckBoxMonth1.AutoSize = True
        Me.CheckBoxMonth1.Location = New System.Drawing.Point(90, 250)
        Me.CheckBoxMonth1.Name = "CheckBoxMonth1"
        Me.CheckBoxMonth1.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth1.TabIndex = 20
        Me.CheckBoxMonth1.Text = "1月"
        Me.CheckBoxMonth1.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth2
        '
        Me.CheckBoxMonth2.AutoSize = True
        Me.CheckBoxMonth2.Location = New System.Drawing.Point(141, 250)
        Me.CheckBoxMonth2.Name = "CheckBoxMonth2"
        Me.CheckBoxMonth2.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth2.TabIndex = 21
        Me.CheckBoxMonth2.Text = "2月"
        Me.CheckBoxMonth2.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth3
        '
        Me.CheckBoxMonth3.AutoSize = True
        Me.CheckBoxMonth3.Location = New System.Drawing.Point(192, 250)
        Me.CheckBoxMonth3.Name = "CheckBoxMonth3"
        Me.CheckBoxMonth3.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth3.TabIndex = 22
        Me.CheckBoxMonth3.Text = "3月"
        Me.CheckBoxMonth3.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth4
        '
        Me.CheckBoxMonth4.AutoSize = True
        Me.CheckBoxMonth4.Location = New System.Drawing.Point(243, 250)
        Me.CheckBoxMonth4.Name = "CheckBoxMonth4"
        Me.CheckBoxMonth4.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth4.TabIndex = 23
        Me.CheckBoxMonth4.Text = "4月"
        Me.CheckBoxMonth4.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth5
        '
        Me.CheckBoxMonth5.AutoSize = True
        Me.CheckBoxMonth5.Location = New System.Drawing.Point(294, 250)
        Me.CheckBoxMonth5.Name = "CheckBoxMonth5"
        Me.CheckBoxMonth5.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth5.TabIndex = 24
        Me.CheckBoxMonth5.Text = "5月"
        Me.CheckBoxMonth5.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth6
        '
        Me.CheckBoxMonth6.AutoSize = True
        Me.CheckBoxMonth6.Location = New System.Drawing.Point(345, 250)
        Me.CheckBoxMonth6.Name = "CheckBoxMonth6"
        Me.CheckBoxMonth6.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth6.TabIndex = 25
        Me.CheckBoxMonth6.Text = "6月"
        Me.CheckBoxMonth6.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth7
        '
        Me.CheckBoxMonth7.AutoSize = True
        Me.CheckBoxMonth7.Location = New System.Drawing.Point(90, 272)
        Me.CheckBoxMonth7.Name = "CheckBoxMonth7"
        Me.CheckBoxMonth7.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth7.TabIndex = 26
        Me.CheckBoxMonth7.Text = "7月"
        Me.CheckBoxMonth7.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth8
        '
        Me.CheckBoxMonth8.AutoSize = True
        Me.CheckBoxMonth8.Location = New System.Drawing.Point(141, 272)
        Me.CheckBoxMonth8.Name = "CheckBoxMonth8"
        Me.CheckBoxMonth8.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth8.TabIndex = 27
        Me.CheckBoxMonth8.Text = "8月"
        Me.CheckBoxMonth8.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth9
        '
        Me.CheckBoxMonth9.AutoSize = True
        Me.CheckBoxMonth9.Location = New System.Drawing.Point(192, 272)
        Me.CheckBoxMonth9.Name = "CheckBoxMonth9"
        Me.CheckBoxMonth9.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxMonth9.TabIndex = 28
        Me.CheckBoxMonth9.Text = "9月"
        Me.CheckBoxMonth9.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth10
        '
        Me.CheckBoxMonth10.AutoSize = True
        Me.CheckBoxMonth10.Location = New System.Drawing.Point(243, 272)
        Me.CheckBoxMonth10.Name = "CheckBoxMonth10"
        Me.CheckBoxMonth10.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxMonth10.TabIndex = 29
        Me.CheckBoxMonth10.Text = "10月"
        Me.CheckBoxMonth10.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth11
        '
        Me.CheckBoxMonth11.AutoSize = True
        Me.CheckBoxMonth11.Location = New System.Drawing.Point(294, 272)
        Me.CheckBoxMonth11.Name = "CheckBoxMonth11"
        Me.CheckBoxMonth11.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxMonth11.TabIndex = 30
        Me.CheckBoxMonth11.Text = "11月"
        Me.CheckBoxMonth11.UseVisualStyleBackColor = True
        '
        'CheckBoxMonth12
        '
        Me.CheckBoxMonth12.AutoSize = True
        Me.CheckBoxMonth12.Location = New System.Drawing.Point(345, 272)
        Me.CheckBoxMonth12.Name = "CheckBoxMonth12"
        Me.CheckBoxMonth12.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxMonth12.TabIndex = 31
        Me.CheckBoxMonth12.Text = "12月"
        Me.CheckBoxMonth12.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 303)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "休日の場合"
        '
        'ComboBoxHoliday
        '
        Me.ComboBoxHoliday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHoliday.FormattingEnabled = True
        Me.ComboBoxHoliday.Location = New System.Drawing.Point(90, 300)
        Me.ComboBoxHoliday.Name = "ComboBoxHoliday"
        Me.ComboBoxHoliday.Size = New System.Drawing.Size(150, 20)
        Me.ComboBoxHoliday.TabIndex = 33
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(252, 347)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(333, 347)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormInputAutoDetails
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(420, 379)
        Me.Controls.Add(Me.GroupBoxMain)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormInputAutoDetails"
        Me.ShowInTaskbar = False
        Me.Text = "自動記入の設定（収入・支出）"
        Me.GroupBoxMain.ResumeLayout(False)
        Me.GroupBoxMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxMain As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerNextDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxItem1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxItem2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxGoods As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxShop As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCycleNon As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCycleEveryMonth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCycleSelectMonth As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxMonth1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMonth12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHoliday As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
