<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOption))
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.TabControlMain = New System.Windows.Forms.TabControl
        Me.TabPageInput = New System.Windows.Forms.TabPage
        Me.ComboBoxSelectItem2Action = New System.Windows.Forms.ComboBox
        Me.ComboBoxSelectDefaultItem = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBoxDefaultAccount = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPageShow = New System.Windows.Forms.TabPage
        Me.ComboBoxMoveSumShowFlag = New System.Windows.Forms.ComboBox
        Me.ComboBoxMoveShowFlag = New System.Windows.Forms.ComboBox
        Me.ComboBoxFirstDayOfWeek = New System.Windows.Forms.ComboBox
        Me.ComboBoxFirstDayOfMonth = New System.Windows.Forms.ComboBox
        Me.ComboBoxFirstMonthOfYear = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPageTable = New System.Windows.Forms.TabPage
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ComboBoxColorProfit = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSisyutuMoveDetails = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSisyutuMove = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSisyutuDetails = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSisyutu = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSisyutuSum = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSyunyuMoveDetails = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSyunyuMove = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSyunyuDetails = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSyunyu = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSyunyuSum = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorZan = New System.Windows.Forms.ComboBox
        Me.TabPageTable2 = New System.Windows.Forms.TabPage
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxColorCreditInput = New System.Windows.Forms.ComboBox
        Me.ComboBoxColorSelectColum = New System.Windows.Forms.ComboBox
        Me.TabPageHoliday = New System.Windows.Forms.TabPage
        Me.LinkLabelDelete = New System.Windows.Forms.LinkLabel
        Me.LinkLabelUpdate = New System.Windows.Forms.LinkLabel
        Me.LinkLabelInsert = New System.Windows.Forms.LinkLabel
        Me.Label22 = New System.Windows.Forms.Label
        Me.ListBoxHoliday = New System.Windows.Forms.ListBox
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.TabControlMain.SuspendLayout()
        Me.TabPageInput.SuspendLayout()
        Me.TabPageShow.SuspendLayout()
        Me.TabPageTable.SuspendLayout()
        Me.TabPageTable2.SuspendLayout()
        Me.TabPageHoliday.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(262, 318)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 1
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(343, 318)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPageInput)
        Me.TabControlMain.Controls.Add(Me.TabPageShow)
        Me.TabControlMain.Controls.Add(Me.TabPageTable)
        Me.TabControlMain.Controls.Add(Me.TabPageTable2)
        Me.TabControlMain.Controls.Add(Me.TabPageHoliday)
        Me.TabControlMain.Location = New System.Drawing.Point(8, 8)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(410, 309)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPageInput
        '
        Me.TabPageInput.Controls.Add(Me.ComboBoxSelectItem2Action)
        Me.TabPageInput.Controls.Add(Me.ComboBoxSelectDefaultItem)
        Me.TabPageInput.Controls.Add(Me.Label7)
        Me.TabPageInput.Controls.Add(Me.Label6)
        Me.TabPageInput.Controls.Add(Me.ComboBoxDefaultAccount)
        Me.TabPageInput.Controls.Add(Me.Label1)
        Me.TabPageInput.Location = New System.Drawing.Point(4, 21)
        Me.TabPageInput.Name = "TabPageInput"
        Me.TabPageInput.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageInput.Size = New System.Drawing.Size(402, 284)
        Me.TabPageInput.TabIndex = 0
        Me.TabPageInput.Text = "入力設定"
        Me.TabPageInput.UseVisualStyleBackColor = True
        '
        'ComboBoxSelectItem2Action
        '
        Me.ComboBoxSelectItem2Action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSelectItem2Action.FormattingEnabled = True
        Me.ComboBoxSelectItem2Action.Location = New System.Drawing.Point(131, 44)
        Me.ComboBoxSelectItem2Action.Name = "ComboBoxSelectItem2Action"
        Me.ComboBoxSelectItem2Action.Size = New System.Drawing.Size(195, 20)
        Me.ComboBoxSelectItem2Action.TabIndex = 1
        '
        'ComboBoxSelectDefaultItem
        '
        Me.ComboBoxSelectDefaultItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSelectDefaultItem.FormattingEnabled = True
        Me.ComboBoxSelectDefaultItem.Location = New System.Drawing.Point(75, 258)
        Me.ComboBoxSelectDefaultItem.Name = "ComboBoxSelectDefaultItem"
        Me.ComboBoxSelectDefaultItem.Size = New System.Drawing.Size(195, 20)
        Me.ComboBoxSelectDefaultItem.TabIndex = 1
        Me.ComboBoxSelectDefaultItem.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "内訳の選択時の動作"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 261)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "費目の選択"
        Me.Label6.Visible = False
        '
        'ComboBoxDefaultAccount
        '
        Me.ComboBoxDefaultAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDefaultAccount.FormattingEnabled = True
        Me.ComboBoxDefaultAccount.Location = New System.Drawing.Point(131, 18)
        Me.ComboBoxDefaultAccount.Name = "ComboBoxDefaultAccount"
        Me.ComboBoxDefaultAccount.Size = New System.Drawing.Size(195, 20)
        Me.ComboBoxDefaultAccount.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "よく使う口座"
        '
        'TabPageShow
        '
        Me.TabPageShow.Controls.Add(Me.ComboBoxMoveSumShowFlag)
        Me.TabPageShow.Controls.Add(Me.ComboBoxMoveShowFlag)
        Me.TabPageShow.Controls.Add(Me.ComboBoxFirstDayOfWeek)
        Me.TabPageShow.Controls.Add(Me.ComboBoxFirstDayOfMonth)
        Me.TabPageShow.Controls.Add(Me.ComboBoxFirstMonthOfYear)
        Me.TabPageShow.Controls.Add(Me.Label21)
        Me.TabPageShow.Controls.Add(Me.Label20)
        Me.TabPageShow.Controls.Add(Me.Label5)
        Me.TabPageShow.Controls.Add(Me.Label4)
        Me.TabPageShow.Controls.Add(Me.Label3)
        Me.TabPageShow.Location = New System.Drawing.Point(4, 21)
        Me.TabPageShow.Name = "TabPageShow"
        Me.TabPageShow.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageShow.Size = New System.Drawing.Size(402, 284)
        Me.TabPageShow.TabIndex = 1
        Me.TabPageShow.Text = "表示設定"
        Me.TabPageShow.UseVisualStyleBackColor = True
        '
        'ComboBoxMoveSumShowFlag
        '
        Me.ComboBoxMoveSumShowFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMoveSumShowFlag.FormattingEnabled = True
        Me.ComboBoxMoveSumShowFlag.Location = New System.Drawing.Point(123, 122)
        Me.ComboBoxMoveSumShowFlag.Name = "ComboBoxMoveSumShowFlag"
        Me.ComboBoxMoveSumShowFlag.Size = New System.Drawing.Size(232, 20)
        Me.ComboBoxMoveSumShowFlag.TabIndex = 4
        Me.ComboBoxMoveSumShowFlag.Visible = False
        '
        'ComboBoxMoveShowFlag
        '
        Me.ComboBoxMoveShowFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMoveShowFlag.FormattingEnabled = True
        Me.ComboBoxMoveShowFlag.Location = New System.Drawing.Point(123, 96)
        Me.ComboBoxMoveShowFlag.Name = "ComboBoxMoveShowFlag"
        Me.ComboBoxMoveShowFlag.Size = New System.Drawing.Size(232, 20)
        Me.ComboBoxMoveShowFlag.TabIndex = 3
        Me.ComboBoxMoveShowFlag.Visible = False
        '
        'ComboBoxFirstDayOfWeek
        '
        Me.ComboBoxFirstDayOfWeek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFirstDayOfWeek.FormattingEnabled = True
        Me.ComboBoxFirstDayOfWeek.Location = New System.Drawing.Point(102, 70)
        Me.ComboBoxFirstDayOfWeek.Name = "ComboBoxFirstDayOfWeek"
        Me.ComboBoxFirstDayOfWeek.Size = New System.Drawing.Size(80, 20)
        Me.ComboBoxFirstDayOfWeek.TabIndex = 2
        '
        'ComboBoxFirstDayOfMonth
        '
        Me.ComboBoxFirstDayOfMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFirstDayOfMonth.FormattingEnabled = True
        Me.ComboBoxFirstDayOfMonth.Location = New System.Drawing.Point(102, 44)
        Me.ComboBoxFirstDayOfMonth.Name = "ComboBoxFirstDayOfMonth"
        Me.ComboBoxFirstDayOfMonth.Size = New System.Drawing.Size(80, 20)
        Me.ComboBoxFirstDayOfMonth.TabIndex = 1
        '
        'ComboBoxFirstMonthOfYear
        '
        Me.ComboBoxFirstMonthOfYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFirstMonthOfYear.FormattingEnabled = True
        Me.ComboBoxFirstMonthOfYear.Location = New System.Drawing.Point(102, 18)
        Me.ComboBoxFirstMonthOfYear.Name = "ComboBoxFirstMonthOfYear"
        Me.ComboBoxFirstMonthOfYear.Size = New System.Drawing.Size(80, 20)
        Me.ComboBoxFirstMonthOfYear.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 125)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(111, 12)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "移動資産金額の集計"
        Me.Label21.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 99)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(111, 12)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "移動資産金額の表示"
        Me.Label20.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "週の始まりの曜日"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "月の始まりの日"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "年の始まりの月"
        '
        'TabPageTable
        '
        Me.TabPageTable.Controls.Add(Me.Label15)
        Me.TabPageTable.Controls.Add(Me.Label19)
        Me.TabPageTable.Controls.Add(Me.Label18)
        Me.TabPageTable.Controls.Add(Me.Label14)
        Me.TabPageTable.Controls.Add(Me.Label13)
        Me.TabPageTable.Controls.Add(Me.Label12)
        Me.TabPageTable.Controls.Add(Me.Label17)
        Me.TabPageTable.Controls.Add(Me.Label16)
        Me.TabPageTable.Controls.Add(Me.Label11)
        Me.TabPageTable.Controls.Add(Me.Label10)
        Me.TabPageTable.Controls.Add(Me.Label9)
        Me.TabPageTable.Controls.Add(Me.Label8)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorProfit)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSisyutuMoveDetails)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSisyutuMove)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSisyutuDetails)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSisyutu)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSisyutuSum)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSyunyuMoveDetails)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSyunyuMove)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSyunyuDetails)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSyunyu)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorSyunyuSum)
        Me.TabPageTable.Controls.Add(Me.ComboBoxColorZan)
        Me.TabPageTable.Location = New System.Drawing.Point(4, 21)
        Me.TabPageTable.Name = "TabPageTable"
        Me.TabPageTable.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTable.Size = New System.Drawing.Size(402, 284)
        Me.TabPageTable.TabIndex = 2
        Me.TabPageTable.Text = "集計表色設定"
        Me.TabPageTable.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(42, 261)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "損益"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 239)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 12)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "移動出金先"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(18, 216)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "移動出金"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 193)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "支出内訳"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 170)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "支出費目"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(30, 147)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "支出計"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 124)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 12)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "移動入金元"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 101)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "移動入金"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "収入内訳"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "収入費目"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(30, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "収入計"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "前残・残高"
        '
        'ComboBoxColorProfit
        '
        Me.ComboBoxColorProfit.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorProfit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorProfit.FormattingEnabled = True
        Me.ComboBoxColorProfit.Location = New System.Drawing.Point(77, 258)
        Me.ComboBoxColorProfit.Name = "ComboBoxColorProfit"
        Me.ComboBoxColorProfit.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorProfit.TabIndex = 11
        '
        'ComboBoxColorSisyutuMoveDetails
        '
        Me.ComboBoxColorSisyutuMoveDetails.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSisyutuMoveDetails.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSisyutuMoveDetails.FormattingEnabled = True
        Me.ComboBoxColorSisyutuMoveDetails.Location = New System.Drawing.Point(77, 236)
        Me.ComboBoxColorSisyutuMoveDetails.Name = "ComboBoxColorSisyutuMoveDetails"
        Me.ComboBoxColorSisyutuMoveDetails.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSisyutuMoveDetails.TabIndex = 10
        '
        'ComboBoxColorSisyutuMove
        '
        Me.ComboBoxColorSisyutuMove.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSisyutuMove.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSisyutuMove.FormattingEnabled = True
        Me.ComboBoxColorSisyutuMove.Location = New System.Drawing.Point(77, 213)
        Me.ComboBoxColorSisyutuMove.Name = "ComboBoxColorSisyutuMove"
        Me.ComboBoxColorSisyutuMove.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSisyutuMove.TabIndex = 9
        '
        'ComboBoxColorSisyutuDetails
        '
        Me.ComboBoxColorSisyutuDetails.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSisyutuDetails.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSisyutuDetails.FormattingEnabled = True
        Me.ComboBoxColorSisyutuDetails.Location = New System.Drawing.Point(77, 190)
        Me.ComboBoxColorSisyutuDetails.Name = "ComboBoxColorSisyutuDetails"
        Me.ComboBoxColorSisyutuDetails.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSisyutuDetails.TabIndex = 8
        '
        'ComboBoxColorSisyutu
        '
        Me.ComboBoxColorSisyutu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSisyutu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSisyutu.FormattingEnabled = True
        Me.ComboBoxColorSisyutu.Location = New System.Drawing.Point(77, 167)
        Me.ComboBoxColorSisyutu.Name = "ComboBoxColorSisyutu"
        Me.ComboBoxColorSisyutu.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSisyutu.TabIndex = 7
        '
        'ComboBoxColorSisyutuSum
        '
        Me.ComboBoxColorSisyutuSum.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSisyutuSum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSisyutuSum.FormattingEnabled = True
        Me.ComboBoxColorSisyutuSum.Location = New System.Drawing.Point(77, 144)
        Me.ComboBoxColorSisyutuSum.Name = "ComboBoxColorSisyutuSum"
        Me.ComboBoxColorSisyutuSum.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSisyutuSum.TabIndex = 6
        '
        'ComboBoxColorSyunyuMoveDetails
        '
        Me.ComboBoxColorSyunyuMoveDetails.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSyunyuMoveDetails.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSyunyuMoveDetails.FormattingEnabled = True
        Me.ComboBoxColorSyunyuMoveDetails.Location = New System.Drawing.Point(77, 121)
        Me.ComboBoxColorSyunyuMoveDetails.Name = "ComboBoxColorSyunyuMoveDetails"
        Me.ComboBoxColorSyunyuMoveDetails.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSyunyuMoveDetails.TabIndex = 5
        '
        'ComboBoxColorSyunyuMove
        '
        Me.ComboBoxColorSyunyuMove.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSyunyuMove.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSyunyuMove.FormattingEnabled = True
        Me.ComboBoxColorSyunyuMove.Location = New System.Drawing.Point(77, 98)
        Me.ComboBoxColorSyunyuMove.Name = "ComboBoxColorSyunyuMove"
        Me.ComboBoxColorSyunyuMove.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSyunyuMove.TabIndex = 4
        '
        'ComboBoxColorSyunyuDetails
        '
        Me.ComboBoxColorSyunyuDetails.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSyunyuDetails.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSyunyuDetails.FormattingEnabled = True
        Me.ComboBoxColorSyunyuDetails.Location = New System.Drawing.Point(77, 75)
        Me.ComboBoxColorSyunyuDetails.Name = "ComboBoxColorSyunyuDetails"
        Me.ComboBoxColorSyunyuDetails.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSyunyuDetails.TabIndex = 3
        '
        'ComboBoxColorSyunyu
        '
        Me.ComboBoxColorSyunyu.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSyunyu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSyunyu.FormattingEnabled = True
        Me.ComboBoxColorSyunyu.Location = New System.Drawing.Point(77, 52)
        Me.ComboBoxColorSyunyu.Name = "ComboBoxColorSyunyu"
        Me.ComboBoxColorSyunyu.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSyunyu.TabIndex = 2
        '
        'ComboBoxColorSyunyuSum
        '
        Me.ComboBoxColorSyunyuSum.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSyunyuSum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSyunyuSum.FormattingEnabled = True
        Me.ComboBoxColorSyunyuSum.Location = New System.Drawing.Point(77, 29)
        Me.ComboBoxColorSyunyuSum.Name = "ComboBoxColorSyunyuSum"
        Me.ComboBoxColorSyunyuSum.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorSyunyuSum.TabIndex = 1
        '
        'ComboBoxColorZan
        '
        Me.ComboBoxColorZan.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorZan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorZan.FormattingEnabled = True
        Me.ComboBoxColorZan.Location = New System.Drawing.Point(77, 6)
        Me.ComboBoxColorZan.Name = "ComboBoxColorZan"
        Me.ComboBoxColorZan.Size = New System.Drawing.Size(196, 20)
        Me.ComboBoxColorZan.TabIndex = 0
        '
        'TabPageTable2
        '
        Me.TabPageTable2.Controls.Add(Me.Label23)
        Me.TabPageTable2.Controls.Add(Me.Label2)
        Me.TabPageTable2.Controls.Add(Me.ComboBoxColorCreditInput)
        Me.TabPageTable2.Controls.Add(Me.ComboBoxColorSelectColum)
        Me.TabPageTable2.Location = New System.Drawing.Point(4, 21)
        Me.TabPageTable2.Name = "TabPageTable2"
        Me.TabPageTable2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTable2.Size = New System.Drawing.Size(402, 284)
        Me.TabPageTable2.TabIndex = 4
        Me.TabPageTable2.Text = "その他の色設定"
        Me.TabPageTable2.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 35)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(127, 12)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "口座がクレジットの入力行"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "集計表選択列"
        '
        'ComboBoxColorCreditInput
        '
        Me.ComboBoxColorCreditInput.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorCreditInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorCreditInput.FormattingEnabled = True
        Me.ComboBoxColorCreditInput.Location = New System.Drawing.Point(139, 32)
        Me.ComboBoxColorCreditInput.Name = "ComboBoxColorCreditInput"
        Me.ComboBoxColorCreditInput.Size = New System.Drawing.Size(222, 20)
        Me.ComboBoxColorCreditInput.TabIndex = 2
        '
        'ComboBoxColorSelectColum
        '
        Me.ComboBoxColorSelectColum.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ComboBoxColorSelectColum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorSelectColum.FormattingEnabled = True
        Me.ComboBoxColorSelectColum.Location = New System.Drawing.Point(139, 6)
        Me.ComboBoxColorSelectColum.Name = "ComboBoxColorSelectColum"
        Me.ComboBoxColorSelectColum.Size = New System.Drawing.Size(222, 20)
        Me.ComboBoxColorSelectColum.TabIndex = 2
        '
        'TabPageHoliday
        '
        Me.TabPageHoliday.Controls.Add(Me.LinkLabelDelete)
        Me.TabPageHoliday.Controls.Add(Me.LinkLabelUpdate)
        Me.TabPageHoliday.Controls.Add(Me.LinkLabelInsert)
        Me.TabPageHoliday.Controls.Add(Me.Label22)
        Me.TabPageHoliday.Controls.Add(Me.ListBoxHoliday)
        Me.TabPageHoliday.Location = New System.Drawing.Point(4, 21)
        Me.TabPageHoliday.Name = "TabPageHoliday"
        Me.TabPageHoliday.Size = New System.Drawing.Size(402, 284)
        Me.TabPageHoliday.TabIndex = 3
        Me.TabPageHoliday.Text = "休日設定"
        Me.TabPageHoliday.UseVisualStyleBackColor = True
        '
        'LinkLabelDelete
        '
        Me.LinkLabelDelete.AutoSize = True
        Me.LinkLabelDelete.Location = New System.Drawing.Point(153, 264)
        Me.LinkLabelDelete.Name = "LinkLabelDelete"
        Me.LinkLabelDelete.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabelDelete.TabIndex = 3
        Me.LinkLabelDelete.TabStop = True
        Me.LinkLabelDelete.Text = "削除"
        '
        'LinkLabelUpdate
        '
        Me.LinkLabelUpdate.AutoSize = True
        Me.LinkLabelUpdate.Location = New System.Drawing.Point(118, 264)
        Me.LinkLabelUpdate.Name = "LinkLabelUpdate"
        Me.LinkLabelUpdate.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabelUpdate.TabIndex = 2
        Me.LinkLabelUpdate.TabStop = True
        Me.LinkLabelUpdate.Text = "変更"
        '
        'LinkLabelInsert
        '
        Me.LinkLabelInsert.AutoSize = True
        Me.LinkLabelInsert.Location = New System.Drawing.Point(83, 264)
        Me.LinkLabelInsert.Name = "LinkLabelInsert"
        Me.LinkLabelInsert.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabelInsert.TabIndex = 1
        Me.LinkLabelInsert.TabStop = True
        Me.LinkLabelInsert.Text = "追加"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 14)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(59, 12)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "休日・祝日"
        '
        'ListBoxHoliday
        '
        Me.ListBoxHoliday.FormattingEnabled = True
        Me.ListBoxHoliday.ItemHeight = 12
        Me.ListBoxHoliday.Location = New System.Drawing.Point(17, 29)
        Me.ListBoxHoliday.Name = "ListBoxHoliday"
        Me.ListBoxHoliday.Size = New System.Drawing.Size(165, 232)
        Me.ListBoxHoliday.TabIndex = 0
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(10, 320)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 12
        '
        'FormOption
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(426, 345)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOption"
        Me.ShowInTaskbar = False
        Me.Text = "オプション"
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageInput.ResumeLayout(False)
        Me.TabPageInput.PerformLayout()
        Me.TabPageShow.ResumeLayout(False)
        Me.TabPageShow.PerformLayout()
        Me.TabPageTable.ResumeLayout(False)
        Me.TabPageTable.PerformLayout()
        Me.TabPageTable2.ResumeLayout(False)
        Me.TabPageTable2.PerformLayout()
        Me.TabPageHoliday.ResumeLayout(False)
        Me.TabPageHoliday.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPageInput As System.Windows.Forms.TabPage
    Friend WithEvents TabPageShow As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDefaultAccount As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSelectDefaultItem As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFirstDayOfWeek As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFirstDayOfMonth As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFirstMonthOfYear As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSelectItem2Action As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPageTable As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxColorZan As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColorSyunyuSum As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColorSisyutu As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColorSisyutuSum As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColorSyunyuMoveDetails As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColorSyunyuMove As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColorSyunyuDetails As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColorSyunyu As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColorSisyutuDetails As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColorProfit As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColorSisyutuMoveDetails As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColorSisyutuMove As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMoveShowFlag As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMoveSumShowFlag As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TabPageHoliday As System.Windows.Forms.TabPage
    Friend WithEvents LinkLabelDelete As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelInsert As System.Windows.Forms.LinkLabel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ListBoxHoliday As System.Windows.Forms.ListBox
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPageTable2 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColorSelectColum As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColorCreditInput As System.Windows.Forms.ComboBox
End Class
