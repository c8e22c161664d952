Partial Class FormSchedule
    Inherits System.Windows.Forms.Form

    'メモ:  以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSchedule))
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel
        Me.DateEditMain = New DevExpress.XtraEditors.DateEdit
        Me.LinkLabelNextDate1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabelPreviousDate1 = New System.Windows.Forms.LinkLabel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TextBoxMemo = New System.Windows.Forms.TextBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel
        Me.PanelDay38 = New System.Windows.Forms.Panel
        Me.LabelMemo38 = New System.Windows.Forms.Label
        Me.LabelDay38 = New System.Windows.Forms.Label
        Me.PanelDay37 = New System.Windows.Forms.Panel
        Me.LabelMemo37 = New System.Windows.Forms.Label
        Me.LabelDay37 = New System.Windows.Forms.Label
        Me.PanelDay36 = New System.Windows.Forms.Panel
        Me.LabelMemo36 = New System.Windows.Forms.Label
        Me.LabelDay36 = New System.Windows.Forms.Label
        Me.PanelDay39 = New System.Windows.Forms.Panel
        Me.LabelMemo39 = New System.Windows.Forms.Label
        Me.LabelDay39 = New System.Windows.Forms.Label
        Me.PanelDay42 = New System.Windows.Forms.Panel
        Me.LabelMemo42 = New System.Windows.Forms.Label
        Me.LabelDay42 = New System.Windows.Forms.Label
        Me.PanelDay41 = New System.Windows.Forms.Panel
        Me.LabelMemo41 = New System.Windows.Forms.Label
        Me.LabelDay41 = New System.Windows.Forms.Label
        Me.PanelDay40 = New System.Windows.Forms.Panel
        Me.LabelMemo40 = New System.Windows.Forms.Label
        Me.LabelDay40 = New System.Windows.Forms.Label
        Me.PanelDay35 = New System.Windows.Forms.Panel
        Me.LabelMemo35 = New System.Windows.Forms.Label
        Me.LabelDay35 = New System.Windows.Forms.Label
        Me.PanelDay34 = New System.Windows.Forms.Panel
        Me.LabelMemo34 = New System.Windows.Forms.Label
        Me.LabelDay34 = New System.Windows.Forms.Label
        Me.PanelDay33 = New System.Windows.Forms.Panel
        Me.LabelMemo33 = New System.Windows.Forms.Label
        Me.LabelDay33 = New System.Windows.Forms.Label
        Me.PanelDay32 = New System.Windows.Forms.Panel
        Me.LabelMemo32 = New System.Windows.Forms.Label
        Me.LabelDay32 = New System.Windows.Forms.Label
        Me.PanelDay31 = New System.Windows.Forms.Panel
        Me.LabelMemo31 = New System.Windows.Forms.Label
        Me.LabelDay31 = New System.Windows.Forms.Label
        Me.PanelDay30 = New System.Windows.Forms.Panel
        Me.LabelMemo30 = New System.Windows.Forms.Label
        Me.LabelDay30 = New System.Windows.Forms.Label
        Me.PanelDay29 = New System.Windows.Forms.Panel
        Me.LabelMemo29 = New System.Windows.Forms.Label
        Me.LabelDay29 = New System.Windows.Forms.Label
        Me.PanelDay28 = New System.Windows.Forms.Panel
        Me.LabelMemo28 = New System.Windows.Forms.Label
        Me.LabelDay28 = New System.Windows.Forms.Label
        Me.PanelDay27 = New System.Windows.Forms.Panel
        Me.LabelMemo27 = New System.Windows.Forms.Label
        Me.LabelDay27 = New System.Windows.Forms.Label
        Me.PanelDay26 = New System.Windows.Forms.Panel
        Me.LabelMemo26 = New System.Windows.Forms.Label
        Me.LabelDay26 = New System.Windows.Forms.Label
        Me.PanelDay25 = New System.Windows.Forms.Panel
        Me.LabelMemo25 = New System.Windows.Forms.Label
        Me.LabelDay25 = New System.Windows.Forms.Label
        Me.PanelDay24 = New System.Windows.Forms.Panel
        Me.LabelMemo24 = New System.Windows.Forms.Label
        Me.LabelDay24 = New System.Windows.Forms.Label
        Me.PanelDay23 = New System.Windows.Forms.Panel
        Me.LabelMemo23 = New System.Windows.Forms.Label
        Me.LabelDay23 = New System.Windows.Forms.Label
        Me.PanelDay22 = New System.Windows.Forms.Panel
        Me.LabelMemo22 = New System.Windows.Forms.Label
        Me.LabelDay22 = New System.Windows.Forms.Label
        Me.PanelDay21 = New System.Windows.Forms.Panel
        Me.LabelMemo21 = New System.Windows.Forms.Label
        Me.LabelDay21 = New System.Windows.Forms.Label
        Me.PanelDay20 = New System.Windows.Forms.Panel
        Me.LabelMemo20 = New System.Windows.Forms.Label
        Me.LabelDay20 = New System.Windows.Forms.Label
        Me.PanelDay19 = New System.Windows.Forms.Panel
        Me.LabelMemo19 = New System.Windows.Forms.Label
        Me.LabelDay19 = New System.Windows.Forms.Label
        Me.PanelDay18 = New System.Windows.Forms.Panel
        Me.LabelMemo18 = New System.Windows.Forms.Label
        Me.LabelDay18 = New System.Windows.Forms.Label
        Me.PanelDay17 = New System.Windows.Forms.Panel
        Me.LabelMemo17 = New System.Windows.Forms.Label
        Me.LabelDay17 = New System.Windows.Forms.Label
        Me.PanelDay16 = New System.Windows.Forms.Panel
        Me.LabelMemo16 = New System.Windows.Forms.Label
        Me.LabelDay16 = New System.Windows.Forms.Label
        Me.PanelDay15 = New System.Windows.Forms.Panel
        Me.LabelMemo15 = New System.Windows.Forms.Label
        Me.LabelDay15 = New System.Windows.Forms.Label
        Me.PanelDay14 = New System.Windows.Forms.Panel
        Me.LabelMemo14 = New System.Windows.Forms.Label
        Me.LabelDay14 = New System.Windows.Forms.Label
        Me.PanelDay13 = New System.Windows.Forms.Panel
        Me.LabelMemo13 = New System.Windows.Forms.Label
        Me.LabelDay13 = New System.Windows.Forms.Label
        Me.PanelDay12 = New System.Windows.Forms.Panel
        Me.LabelMemo12 = New System.Windows.Forms.Label
        Me.LabelDay12 = New System.Windows.Forms.Label
        Me.PanelDay11 = New System.Windows.Forms.Panel
        Me.LabelMemo11 = New System.Windows.Forms.Label
        Me.LabelDay11 = New System.Windows.Forms.Label
        Me.PanelDay10 = New System.Windows.Forms.Panel
        Me.LabelMemo10 = New System.Windows.Forms.Label
        Me.LabelDay10 = New System.Windows.Forms.Label
        Me.PanelDay9 = New System.Windows.Forms.Panel
        Me.LabelMemo9 = New System.Windows.Forms.Label
        Me.LabelDay9 = New System.Windows.Forms.Label
        Me.PanelDay8 = New System.Windows.Forms.Panel
        Me.LabelMemo8 = New System.Windows.Forms.Label
        Me.LabelDay8 = New System.Windows.Forms.Label
        Me.PanelDay7 = New System.Windows.Forms.Panel
        Me.LabelMemo7 = New System.Windows.Forms.Label
        Me.LabelDay7 = New System.Windows.Forms.Label
        Me.PanelDay6 = New System.Windows.Forms.Panel
        Me.LabelMemo6 = New System.Windows.Forms.Label
        Me.LabelDay6 = New System.Windows.Forms.Label
        Me.PanelDay5 = New System.Windows.Forms.Panel
        Me.LabelMemo5 = New System.Windows.Forms.Label
        Me.LabelDay5 = New System.Windows.Forms.Label
        Me.PanelDay4 = New System.Windows.Forms.Panel
        Me.LabelMemo4 = New System.Windows.Forms.Label
        Me.LabelDay4 = New System.Windows.Forms.Label
        Me.PanelDay3 = New System.Windows.Forms.Panel
        Me.LabelMemo3 = New System.Windows.Forms.Label
        Me.LabelDay3 = New System.Windows.Forms.Label
        Me.PanelDay2 = New System.Windows.Forms.Panel
        Me.LabelMemo2 = New System.Windows.Forms.Label
        Me.LabelDay2 = New System.Windows.Forms.Label
        Me.PanelDay1 = New System.Windows.Forms.Panel
        Me.LabelMemo1 = New System.Windows.Forms.Label
        Me.LabelDay1 = New System.Windows.Forms.Label
        Me.LabelWeek7 = New System.Windows.Forms.Label
        Me.LabelWeek6 = New System.Windows.Forms.Label
        Me.LabelWeek5 = New System.Windows.Forms.Label
        Me.LabelWeek4 = New System.Windows.Forms.Label
        Me.LabelWeek3 = New System.Windows.Forms.Label
        Me.LabelWeek2 = New System.Windows.Forms.Label
        Me.LabelWeek1 = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.PanelTop.SuspendLayout()
        CType(Me.DateEditMain.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditMain.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.PanelDay38.SuspendLayout()
        Me.PanelDay37.SuspendLayout()
        Me.PanelDay36.SuspendLayout()
        Me.PanelDay39.SuspendLayout()
        Me.PanelDay42.SuspendLayout()
        Me.PanelDay41.SuspendLayout()
        Me.PanelDay40.SuspendLayout()
        Me.PanelDay35.SuspendLayout()
        Me.PanelDay34.SuspendLayout()
        Me.PanelDay33.SuspendLayout()
        Me.PanelDay32.SuspendLayout()
        Me.PanelDay31.SuspendLayout()
        Me.PanelDay30.SuspendLayout()
        Me.PanelDay29.SuspendLayout()
        Me.PanelDay28.SuspendLayout()
        Me.PanelDay27.SuspendLayout()
        Me.PanelDay26.SuspendLayout()
        Me.PanelDay25.SuspendLayout()
        Me.PanelDay24.SuspendLayout()
        Me.PanelDay23.SuspendLayout()
        Me.PanelDay22.SuspendLayout()
        Me.PanelDay21.SuspendLayout()
        Me.PanelDay20.SuspendLayout()
        Me.PanelDay19.SuspendLayout()
        Me.PanelDay18.SuspendLayout()
        Me.PanelDay17.SuspendLayout()
        Me.PanelDay16.SuspendLayout()
        Me.PanelDay15.SuspendLayout()
        Me.PanelDay14.SuspendLayout()
        Me.PanelDay13.SuspendLayout()
        Me.PanelDay12.SuspendLayout()
        Me.PanelDay11.SuspendLayout()
        Me.PanelDay10.SuspendLayout()
        Me.PanelDay9.SuspendLayout()
        Me.PanelDay8.SuspendLayout()
        Me.PanelDay7.SuspendLayout()
        Me.PanelDay6.SuspendLayout()
        Me.PanelDay5.SuspendLayout()
        Me.PanelDay4.SuspendLayout()
        Me.PanelDay3.SuspendLayout()
        Me.PanelDay2.SuspendLayout()
        Me.PanelDay1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.ButtonCancel)
        Me.PanelTop.Controls.Add(Me.LinkLabelHelp)
        Me.PanelTop.Controls.Add(Me.DateEditMain)
        Me.PanelTop.Controls.Add(Me.LinkLabelNextDate1)
        Me.PanelTop.Controls.Add(Me.LinkLabelPreviousDate1)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(658, 28)
        Me.PanelTop.TabIndex = 0
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelHelp.Image = CType(resources.GetObject("LinkLabelHelp.Image"), System.Drawing.Image)
        Me.LinkLabelHelp.Location = New System.Drawing.Point(627, 3)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(24, 21)
        Me.LinkLabelHelp.TabIndex = 10
        '
        'DateEditMain
        '
        Me.DateEditMain.EditValue = Nothing
        Me.DateEditMain.Location = New System.Drawing.Point(29, 5)
        Me.DateEditMain.Name = "DateEditMain"
        Me.DateEditMain.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.DateEditMain.Properties.Appearance.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.DateEditMain.Properties.Appearance.Options.UseFont = True
        Me.DateEditMain.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditMain.Properties.DisplayFormat.FormatString = "yyyy年MM月"
        Me.DateEditMain.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditMain.Properties.EditFormat.FormatString = "yyyy年MM月"
        Me.DateEditMain.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEditMain.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.DateEditMain.Properties.LookAndFeel.UseWindowsXPTheme = True
        Me.DateEditMain.Properties.Mask.EditMask = "yyyy年MM月"
        Me.DateEditMain.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateEditMain.Size = New System.Drawing.Size(83, 18)
        Me.DateEditMain.TabIndex = 7
        '
        'LinkLabelNextDate1
        '
        Me.LinkLabelNextDate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelNextDate1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelNextDate1.Image = CType(resources.GetObject("LinkLabelNextDate1.Image"), System.Drawing.Image)
        Me.LinkLabelNextDate1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelNextDate1.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelNextDate1.Location = New System.Drawing.Point(117, 4)
        Me.LinkLabelNextDate1.Name = "LinkLabelNextDate1"
        Me.LinkLabelNextDate1.Size = New System.Drawing.Size(20, 20)
        Me.LinkLabelNextDate1.TabIndex = 4
        '
        'LinkLabelPreviousDate1
        '
        Me.LinkLabelPreviousDate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelPreviousDate1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabelPreviousDate1.Image = CType(resources.GetObject("LinkLabelPreviousDate1.Image"), System.Drawing.Image)
        Me.LinkLabelPreviousDate1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelPreviousDate1.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkLabelPreviousDate1.Location = New System.Drawing.Point(5, 4)
        Me.LinkLabelPreviousDate1.Name = "LinkLabelPreviousDate1"
        Me.LinkLabelPreviousDate1.Size = New System.Drawing.Size(20, 20)
        Me.LinkLabelPreviousDate1.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(658, 182)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBoxMemo)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(650, 157)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "予定・日記"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TextBoxMemo
        '
        Me.TextBoxMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxMemo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBoxMemo.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxMemo.Multiline = True
        Me.TextBoxMemo.Name = "TextBoxMemo"
        Me.TextBoxMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxMemo.Size = New System.Drawing.Size(644, 151)
        Me.TextBoxMemo.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.CadetBlue
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanelMain)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(658, 506)
        Me.SplitContainer1.SplitterDistance = 320
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanelMain
        '
        Me.TableLayoutPanelMain.ColumnCount = 7
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28143!))
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.29143!))
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28143!))
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.29143!))
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28143!))
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.29143!))
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28143!))
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay38, 2, 6)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay37, 1, 6)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay36, 0, 6)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay39, 3, 6)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay42, 6, 6)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay41, 5, 6)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay40, 4, 6)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay35, 6, 5)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay34, 5, 5)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay33, 4, 5)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay32, 3, 5)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay31, 2, 5)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay30, 1, 5)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay29, 0, 5)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay28, 6, 4)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay27, 5, 4)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay26, 4, 4)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay25, 3, 4)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay24, 2, 4)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay23, 1, 4)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay22, 0, 4)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay21, 6, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay20, 5, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay19, 4, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay18, 3, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay17, 2, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay16, 1, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay15, 0, 3)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay14, 6, 2)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay13, 5, 2)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay12, 4, 2)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay11, 3, 2)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay10, 2, 2)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay9, 1, 2)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay8, 0, 2)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay7, 6, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay6, 5, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay5, 4, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay4, 3, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay3, 2, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay2, 1, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelDay1, 0, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.LabelWeek7, 6, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.LabelWeek6, 5, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.LabelWeek5, 4, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.LabelWeek4, 3, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.LabelWeek3, 2, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.LabelWeek2, 1, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.LabelWeek1, 0, 0)
        Me.TableLayoutPanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMain.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelMain.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        Me.TableLayoutPanelMain.RowCount = 7
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanelMain.Size = New System.Drawing.Size(658, 320)
        Me.TableLayoutPanelMain.TabIndex = 0
        '
        'PanelDay38
        '
        Me.PanelDay38.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay38.Controls.Add(Me.LabelMemo38)
        Me.PanelDay38.Controls.Add(Me.LabelDay38)
        Me.PanelDay38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay38.Location = New System.Drawing.Point(187, 265)
        Me.PanelDay38.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay38.Name = "PanelDay38"
        Me.PanelDay38.Size = New System.Drawing.Size(92, 54)
        Me.PanelDay38.TabIndex = 100
        '
        'LabelMemo38
        '
        Me.LabelMemo38.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo38.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo38.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo38.Name = "LabelMemo38"
        Me.LabelMemo38.Size = New System.Drawing.Size(92, 40)
        Me.LabelMemo38.TabIndex = 3
        Me.LabelMemo38.Tag = "37"
        '
        'LabelDay38
        '
        Me.LabelDay38.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay38.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay38.Name = "LabelDay38"
        Me.LabelDay38.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay38.TabIndex = 1
        Me.LabelDay38.Text = "26"
        '
        'PanelDay37
        '
        Me.PanelDay37.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay37.Controls.Add(Me.LabelMemo37)
        Me.PanelDay37.Controls.Add(Me.LabelDay37)
        Me.PanelDay37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay37.Location = New System.Drawing.Point(93, 265)
        Me.PanelDay37.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay37.Name = "PanelDay37"
        Me.PanelDay37.Size = New System.Drawing.Size(93, 54)
        Me.PanelDay37.TabIndex = 99
        '
        'LabelMemo37
        '
        Me.LabelMemo37.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo37.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo37.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo37.Name = "LabelMemo37"
        Me.LabelMemo37.Size = New System.Drawing.Size(93, 40)
        Me.LabelMemo37.TabIndex = 3
        Me.LabelMemo37.Tag = "36"
        '
        'LabelDay37
        '
        Me.LabelDay37.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay37.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay37.Name = "LabelDay37"
        Me.LabelDay37.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay37.TabIndex = 1
        Me.LabelDay37.Text = "26"
        '
        'PanelDay36
        '
        Me.PanelDay36.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay36.Controls.Add(Me.LabelMemo36)
        Me.PanelDay36.Controls.Add(Me.LabelDay36)
        Me.PanelDay36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay36.Location = New System.Drawing.Point(1, 265)
        Me.PanelDay36.Margin = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.PanelDay36.Name = "PanelDay36"
        Me.PanelDay36.Size = New System.Drawing.Size(91, 54)
        Me.PanelDay36.TabIndex = 98
        '
        'LabelMemo36
        '
        Me.LabelMemo36.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo36.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo36.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo36.Name = "LabelMemo36"
        Me.LabelMemo36.Size = New System.Drawing.Size(91, 40)
        Me.LabelMemo36.TabIndex = 3
        Me.LabelMemo36.Tag = "35"
        '
        'LabelDay36
        '
        Me.LabelDay36.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay36.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay36.Name = "LabelDay36"
        Me.LabelDay36.Size = New System.Drawing.Size(91, 14)
        Me.LabelDay36.TabIndex = 1
        Me.LabelDay36.Text = "26"
        '
        'PanelDay39
        '
        Me.PanelDay39.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay39.Controls.Add(Me.LabelMemo39)
        Me.PanelDay39.Controls.Add(Me.LabelDay39)
        Me.PanelDay39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay39.Location = New System.Drawing.Point(280, 265)
        Me.PanelDay39.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay39.Name = "PanelDay39"
        Me.PanelDay39.Size = New System.Drawing.Size(93, 54)
        Me.PanelDay39.TabIndex = 97
        '
        'LabelMemo39
        '
        Me.LabelMemo39.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo39.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo39.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo39.Name = "LabelMemo39"
        Me.LabelMemo39.Size = New System.Drawing.Size(93, 40)
        Me.LabelMemo39.TabIndex = 3
        Me.LabelMemo39.Tag = "38"
        '
        'LabelDay39
        '
        Me.LabelDay39.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay39.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay39.Name = "LabelDay39"
        Me.LabelDay39.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay39.TabIndex = 1
        Me.LabelDay39.Text = "26"
        '
        'PanelDay42
        '
        Me.PanelDay42.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay42.Controls.Add(Me.LabelMemo42)
        Me.PanelDay42.Controls.Add(Me.LabelDay42)
        Me.PanelDay42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay42.Location = New System.Drawing.Point(561, 265)
        Me.PanelDay42.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay42.Name = "PanelDay42"
        Me.PanelDay42.Size = New System.Drawing.Size(96, 54)
        Me.PanelDay42.TabIndex = 96
        '
        'LabelMemo42
        '
        Me.LabelMemo42.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo42.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo42.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo42.Name = "LabelMemo42"
        Me.LabelMemo42.Size = New System.Drawing.Size(96, 40)
        Me.LabelMemo42.TabIndex = 3
        Me.LabelMemo42.Tag = "41"
        '
        'LabelDay42
        '
        Me.LabelDay42.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay42.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay42.Name = "LabelDay42"
        Me.LabelDay42.Size = New System.Drawing.Size(96, 14)
        Me.LabelDay42.TabIndex = 1
        Me.LabelDay42.Text = "26"
        '
        'PanelDay41
        '
        Me.PanelDay41.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay41.Controls.Add(Me.LabelMemo41)
        Me.PanelDay41.Controls.Add(Me.LabelDay41)
        Me.PanelDay41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay41.Location = New System.Drawing.Point(467, 265)
        Me.PanelDay41.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay41.Name = "PanelDay41"
        Me.PanelDay41.Size = New System.Drawing.Size(93, 54)
        Me.PanelDay41.TabIndex = 95
        '
        'LabelMemo41
        '
        Me.LabelMemo41.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo41.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo41.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo41.Name = "LabelMemo41"
        Me.LabelMemo41.Size = New System.Drawing.Size(93, 40)
        Me.LabelMemo41.TabIndex = 3
        Me.LabelMemo41.Tag = "40"
        '
        'LabelDay41
        '
        Me.LabelDay41.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay41.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay41.Name = "LabelDay41"
        Me.LabelDay41.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay41.TabIndex = 1
        Me.LabelDay41.Text = "26"
        '
        'PanelDay40
        '
        Me.PanelDay40.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay40.Controls.Add(Me.LabelMemo40)
        Me.PanelDay40.Controls.Add(Me.LabelDay40)
        Me.PanelDay40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay40.Location = New System.Drawing.Point(374, 265)
        Me.PanelDay40.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay40.Name = "PanelDay40"
        Me.PanelDay40.Size = New System.Drawing.Size(92, 54)
        Me.PanelDay40.TabIndex = 94
        '
        'LabelMemo40
        '
        Me.LabelMemo40.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo40.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo40.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo40.Name = "LabelMemo40"
        Me.LabelMemo40.Size = New System.Drawing.Size(92, 40)
        Me.LabelMemo40.TabIndex = 3
        Me.LabelMemo40.Tag = "39"
        '
        'LabelDay40
        '
        Me.LabelDay40.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay40.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay40.Name = "LabelDay40"
        Me.LabelDay40.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay40.TabIndex = 1
        Me.LabelDay40.Text = "26"
        '
        'PanelDay35
        '
        Me.PanelDay35.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay35.Controls.Add(Me.LabelMemo35)
        Me.PanelDay35.Controls.Add(Me.LabelDay35)
        Me.PanelDay35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay35.Location = New System.Drawing.Point(561, 216)
        Me.PanelDay35.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay35.Name = "PanelDay35"
        Me.PanelDay35.Size = New System.Drawing.Size(96, 48)
        Me.PanelDay35.TabIndex = 93
        '
        'LabelMemo35
        '
        Me.LabelMemo35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo35.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo35.Name = "LabelMemo35"
        Me.LabelMemo35.Size = New System.Drawing.Size(96, 34)
        Me.LabelMemo35.TabIndex = 3
        Me.LabelMemo35.Tag = "34"
        '
        'LabelDay35
        '
        Me.LabelDay35.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay35.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay35.Name = "LabelDay35"
        Me.LabelDay35.Size = New System.Drawing.Size(96, 14)
        Me.LabelDay35.TabIndex = 1
        Me.LabelDay35.Text = "26"
        '
        'PanelDay34
        '
        Me.PanelDay34.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay34.Controls.Add(Me.LabelMemo34)
        Me.PanelDay34.Controls.Add(Me.LabelDay34)
        Me.PanelDay34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay34.Location = New System.Drawing.Point(467, 216)
        Me.PanelDay34.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay34.Name = "PanelDay34"
        Me.PanelDay34.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay34.TabIndex = 92
        '
        'LabelMemo34
        '
        Me.LabelMemo34.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo34.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo34.Name = "LabelMemo34"
        Me.LabelMemo34.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo34.TabIndex = 3
        Me.LabelMemo34.Tag = "33"
        '
        'LabelDay34
        '
        Me.LabelDay34.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay34.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay34.Name = "LabelDay34"
        Me.LabelDay34.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay34.TabIndex = 1
        Me.LabelDay34.Text = "26"
        '
        'PanelDay33
        '
        Me.PanelDay33.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay33.Controls.Add(Me.LabelMemo33)
        Me.PanelDay33.Controls.Add(Me.LabelDay33)
        Me.PanelDay33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay33.Location = New System.Drawing.Point(374, 216)
        Me.PanelDay33.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay33.Name = "PanelDay33"
        Me.PanelDay33.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay33.TabIndex = 91
        '
        'LabelMemo33
        '
        Me.LabelMemo33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo33.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo33.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo33.Name = "LabelMemo33"
        Me.LabelMemo33.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo33.TabIndex = 3
        Me.LabelMemo33.Tag = "32"
        '
        'LabelDay33
        '
        Me.LabelDay33.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay33.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay33.Name = "LabelDay33"
        Me.LabelDay33.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay33.TabIndex = 1
        Me.LabelDay33.Text = "26"
        '
        'PanelDay32
        '
        Me.PanelDay32.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay32.Controls.Add(Me.LabelMemo32)
        Me.PanelDay32.Controls.Add(Me.LabelDay32)
        Me.PanelDay32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay32.Location = New System.Drawing.Point(280, 216)
        Me.PanelDay32.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay32.Name = "PanelDay32"
        Me.PanelDay32.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay32.TabIndex = 90
        '
        'LabelMemo32
        '
        Me.LabelMemo32.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo32.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo32.Name = "LabelMemo32"
        Me.LabelMemo32.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo32.TabIndex = 3
        Me.LabelMemo32.Tag = "31"
        '
        'LabelDay32
        '
        Me.LabelDay32.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay32.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay32.Name = "LabelDay32"
        Me.LabelDay32.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay32.TabIndex = 1
        Me.LabelDay32.Text = "26"
        '
        'PanelDay31
        '
        Me.PanelDay31.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay31.Controls.Add(Me.LabelMemo31)
        Me.PanelDay31.Controls.Add(Me.LabelDay31)
        Me.PanelDay31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay31.Location = New System.Drawing.Point(187, 216)
        Me.PanelDay31.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay31.Name = "PanelDay31"
        Me.PanelDay31.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay31.TabIndex = 89
        '
        'LabelMemo31
        '
        Me.LabelMemo31.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo31.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo31.Name = "LabelMemo31"
        Me.LabelMemo31.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo31.TabIndex = 3
        Me.LabelMemo31.Tag = "30"
        '
        'LabelDay31
        '
        Me.LabelDay31.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay31.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay31.Name = "LabelDay31"
        Me.LabelDay31.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay31.TabIndex = 1
        Me.LabelDay31.Text = "26"
        '
        'PanelDay30
        '
        Me.PanelDay30.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay30.Controls.Add(Me.LabelMemo30)
        Me.PanelDay30.Controls.Add(Me.LabelDay30)
        Me.PanelDay30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay30.Location = New System.Drawing.Point(93, 216)
        Me.PanelDay30.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay30.Name = "PanelDay30"
        Me.PanelDay30.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay30.TabIndex = 88
        '
        'LabelMemo30
        '
        Me.LabelMemo30.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo30.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo30.Name = "LabelMemo30"
        Me.LabelMemo30.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo30.TabIndex = 3
        Me.LabelMemo30.Tag = "29"
        '
        'LabelDay30
        '
        Me.LabelDay30.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay30.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay30.Name = "LabelDay30"
        Me.LabelDay30.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay30.TabIndex = 1
        Me.LabelDay30.Text = "26"
        '
        'PanelDay29
        '
        Me.PanelDay29.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay29.Controls.Add(Me.LabelMemo29)
        Me.PanelDay29.Controls.Add(Me.LabelDay29)
        Me.PanelDay29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay29.Location = New System.Drawing.Point(1, 216)
        Me.PanelDay29.Margin = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.PanelDay29.Name = "PanelDay29"
        Me.PanelDay29.Size = New System.Drawing.Size(91, 48)
        Me.PanelDay29.TabIndex = 87
        '
        'LabelMemo29
        '
        Me.LabelMemo29.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo29.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo29.Name = "LabelMemo29"
        Me.LabelMemo29.Size = New System.Drawing.Size(91, 34)
        Me.LabelMemo29.TabIndex = 3
        Me.LabelMemo29.Tag = "28"
        '
        'LabelDay29
        '
        Me.LabelDay29.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay29.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay29.Name = "LabelDay29"
        Me.LabelDay29.Size = New System.Drawing.Size(91, 14)
        Me.LabelDay29.TabIndex = 1
        Me.LabelDay29.Text = "26"
        '
        'PanelDay28
        '
        Me.PanelDay28.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay28.Controls.Add(Me.LabelMemo28)
        Me.PanelDay28.Controls.Add(Me.LabelDay28)
        Me.PanelDay28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay28.Location = New System.Drawing.Point(561, 167)
        Me.PanelDay28.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay28.Name = "PanelDay28"
        Me.PanelDay28.Size = New System.Drawing.Size(96, 48)
        Me.PanelDay28.TabIndex = 86
        '
        'LabelMemo28
        '
        Me.LabelMemo28.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo28.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo28.Name = "LabelMemo28"
        Me.LabelMemo28.Size = New System.Drawing.Size(96, 34)
        Me.LabelMemo28.TabIndex = 3
        Me.LabelMemo28.Tag = "27"
        '
        'LabelDay28
        '
        Me.LabelDay28.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay28.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay28.Name = "LabelDay28"
        Me.LabelDay28.Size = New System.Drawing.Size(96, 14)
        Me.LabelDay28.TabIndex = 1
        Me.LabelDay28.Text = "26"
        '
        'PanelDay27
        '
        Me.PanelDay27.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay27.Controls.Add(Me.LabelMemo27)
        Me.PanelDay27.Controls.Add(Me.LabelDay27)
        Me.PanelDay27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay27.Location = New System.Drawing.Point(467, 167)
        Me.PanelDay27.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay27.Name = "PanelDay27"
        Me.PanelDay27.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay27.TabIndex = 85
        '
        'LabelMemo27
        '
        Me.LabelMemo27.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo27.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo27.Name = "LabelMemo27"
        Me.LabelMemo27.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo27.TabIndex = 3
        Me.LabelMemo27.Tag = "26"
        '
        'LabelDay27
        '
        Me.LabelDay27.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay27.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay27.Name = "LabelDay27"
        Me.LabelDay27.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay27.TabIndex = 1
        Me.LabelDay27.Text = "26"
        '
        'PanelDay26
        '
        Me.PanelDay26.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay26.Controls.Add(Me.LabelMemo26)
        Me.PanelDay26.Controls.Add(Me.LabelDay26)
        Me.PanelDay26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay26.Location = New System.Drawing.Point(374, 167)
        Me.PanelDay26.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay26.Name = "PanelDay26"
        Me.PanelDay26.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay26.TabIndex = 84
        '
        'LabelMemo26
        '
        Me.LabelMemo26.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo26.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo26.Name = "LabelMemo26"
        Me.LabelMemo26.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo26.TabIndex = 3
        Me.LabelMemo26.Tag = "25"
        '
        'LabelDay26
        '
        Me.LabelDay26.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay26.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay26.Name = "LabelDay26"
        Me.LabelDay26.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay26.TabIndex = 1
        Me.LabelDay26.Text = "26"
        '
        'PanelDay25
        '
        Me.PanelDay25.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay25.Controls.Add(Me.LabelMemo25)
        Me.PanelDay25.Controls.Add(Me.LabelDay25)
        Me.PanelDay25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay25.Location = New System.Drawing.Point(280, 167)
        Me.PanelDay25.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay25.Name = "PanelDay25"
        Me.PanelDay25.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay25.TabIndex = 83
        '
        'LabelMemo25
        '
        Me.LabelMemo25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo25.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo25.Name = "LabelMemo25"
        Me.LabelMemo25.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo25.TabIndex = 3
        Me.LabelMemo25.Tag = "24"
        '
        'LabelDay25
        '
        Me.LabelDay25.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay25.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay25.Name = "LabelDay25"
        Me.LabelDay25.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay25.TabIndex = 1
        Me.LabelDay25.Text = "26"
        '
        'PanelDay24
        '
        Me.PanelDay24.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay24.Controls.Add(Me.LabelMemo24)
        Me.PanelDay24.Controls.Add(Me.LabelDay24)
        Me.PanelDay24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay24.Location = New System.Drawing.Point(187, 167)
        Me.PanelDay24.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay24.Name = "PanelDay24"
        Me.PanelDay24.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay24.TabIndex = 82
        '
        'LabelMemo24
        '
        Me.LabelMemo24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo24.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo24.Name = "LabelMemo24"
        Me.LabelMemo24.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo24.TabIndex = 3
        Me.LabelMemo24.Tag = "23"
        '
        'LabelDay24
        '
        Me.LabelDay24.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay24.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay24.Name = "LabelDay24"
        Me.LabelDay24.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay24.TabIndex = 1
        Me.LabelDay24.Text = "26"
        '
        'PanelDay23
        '
        Me.PanelDay23.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay23.Controls.Add(Me.LabelMemo23)
        Me.PanelDay23.Controls.Add(Me.LabelDay23)
        Me.PanelDay23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay23.Location = New System.Drawing.Point(93, 167)
        Me.PanelDay23.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay23.Name = "PanelDay23"
        Me.PanelDay23.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay23.TabIndex = 81
        '
        'LabelMemo23
        '
        Me.LabelMemo23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo23.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo23.Name = "LabelMemo23"
        Me.LabelMemo23.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo23.TabIndex = 3
        Me.LabelMemo23.Tag = "22"
        '
        'LabelDay23
        '
        Me.LabelDay23.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay23.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay23.Name = "LabelDay23"
        Me.LabelDay23.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay23.TabIndex = 1
        Me.LabelDay23.Text = "26"
        '
        'PanelDay22
        '
        Me.PanelDay22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay22.Controls.Add(Me.LabelMemo22)
        Me.PanelDay22.Controls.Add(Me.LabelDay22)
        Me.PanelDay22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay22.Location = New System.Drawing.Point(1, 167)
        Me.PanelDay22.Margin = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.PanelDay22.Name = "PanelDay22"
        Me.PanelDay22.Size = New System.Drawing.Size(91, 48)
        Me.PanelDay22.TabIndex = 80
        '
        'LabelMemo22
        '
        Me.LabelMemo22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo22.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo22.Name = "LabelMemo22"
        Me.LabelMemo22.Size = New System.Drawing.Size(91, 34)
        Me.LabelMemo22.TabIndex = 3
        Me.LabelMemo22.Tag = "21"
        '
        'LabelDay22
        '
        Me.LabelDay22.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay22.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay22.Name = "LabelDay22"
        Me.LabelDay22.Size = New System.Drawing.Size(91, 14)
        Me.LabelDay22.TabIndex = 1
        Me.LabelDay22.Text = "26"
        '
        'PanelDay21
        '
        Me.PanelDay21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay21.Controls.Add(Me.LabelMemo21)
        Me.PanelDay21.Controls.Add(Me.LabelDay21)
        Me.PanelDay21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay21.Location = New System.Drawing.Point(561, 118)
        Me.PanelDay21.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay21.Name = "PanelDay21"
        Me.PanelDay21.Size = New System.Drawing.Size(96, 48)
        Me.PanelDay21.TabIndex = 79
        '
        'LabelMemo21
        '
        Me.LabelMemo21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo21.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo21.Name = "LabelMemo21"
        Me.LabelMemo21.Size = New System.Drawing.Size(96, 34)
        Me.LabelMemo21.TabIndex = 3
        Me.LabelMemo21.Tag = "20"
        '
        'LabelDay21
        '
        Me.LabelDay21.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay21.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay21.Name = "LabelDay21"
        Me.LabelDay21.Size = New System.Drawing.Size(96, 14)
        Me.LabelDay21.TabIndex = 1
        Me.LabelDay21.Text = "26"
        '
        'PanelDay20
        '
        Me.PanelDay20.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay20.Controls.Add(Me.LabelMemo20)
        Me.PanelDay20.Controls.Add(Me.LabelDay20)
        Me.PanelDay20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay20.Location = New System.Drawing.Point(467, 118)
        Me.PanelDay20.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay20.Name = "PanelDay20"
        Me.PanelDay20.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay20.TabIndex = 78
        '
        'LabelMemo20
        '
        Me.LabelMemo20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo20.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo20.Name = "LabelMemo20"
        Me.LabelMemo20.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo20.TabIndex = 3
        Me.LabelMemo20.Tag = "19"
        '
        'LabelDay20
        '
        Me.LabelDay20.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay20.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay20.Name = "LabelDay20"
        Me.LabelDay20.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay20.TabIndex = 1
        Me.LabelDay20.Text = "26"
        '
        'PanelDay19
        '
        Me.PanelDay19.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay19.Controls.Add(Me.LabelMemo19)
        Me.PanelDay19.Controls.Add(Me.LabelDay19)
        Me.PanelDay19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay19.Location = New System.Drawing.Point(374, 118)
        Me.PanelDay19.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay19.Name = "PanelDay19"
        Me.PanelDay19.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay19.TabIndex = 77
        '
        'LabelMemo19
        '
        Me.LabelMemo19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo19.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo19.Name = "LabelMemo19"
        Me.LabelMemo19.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo19.TabIndex = 3
        Me.LabelMemo19.Tag = "18"
        '
        'LabelDay19
        '
        Me.LabelDay19.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay19.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay19.Name = "LabelDay19"
        Me.LabelDay19.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay19.TabIndex = 1
        Me.LabelDay19.Text = "26"
        '
        'PanelDay18
        '
        Me.PanelDay18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay18.Controls.Add(Me.LabelMemo18)
        Me.PanelDay18.Controls.Add(Me.LabelDay18)
        Me.PanelDay18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay18.Location = New System.Drawing.Point(280, 118)
        Me.PanelDay18.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay18.Name = "PanelDay18"
        Me.PanelDay18.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay18.TabIndex = 76
        '
        'LabelMemo18
        '
        Me.LabelMemo18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo18.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo18.Name = "LabelMemo18"
        Me.LabelMemo18.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo18.TabIndex = 3
        Me.LabelMemo18.Tag = "17"
        '
        'LabelDay18
        '
        Me.LabelDay18.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay18.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay18.Name = "LabelDay18"
        Me.LabelDay18.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay18.TabIndex = 1
        Me.LabelDay18.Text = "26"
        '
        'PanelDay17
        '
        Me.PanelDay17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay17.Controls.Add(Me.LabelMemo17)
        Me.PanelDay17.Controls.Add(Me.LabelDay17)
        Me.PanelDay17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay17.Location = New System.Drawing.Point(187, 118)
        Me.PanelDay17.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay17.Name = "PanelDay17"
        Me.PanelDay17.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay17.TabIndex = 75
        '
        'LabelMemo17
        '
        Me.LabelMemo17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo17.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo17.Name = "LabelMemo17"
        Me.LabelMemo17.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo17.TabIndex = 3
        Me.LabelMemo17.Tag = "16"
        '
        'LabelDay17
        '
        Me.LabelDay17.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay17.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay17.Name = "LabelDay17"
        Me.LabelDay17.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay17.TabIndex = 1
        Me.LabelDay17.Text = "26"
        '
        'PanelDay16
        '
        Me.PanelDay16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay16.Controls.Add(Me.LabelMemo16)
        Me.PanelDay16.Controls.Add(Me.LabelDay16)
        Me.PanelDay16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay16.Location = New System.Drawing.Point(93, 118)
        Me.PanelDay16.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay16.Name = "PanelDay16"
        Me.PanelDay16.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay16.TabIndex = 74
        '
        'LabelMemo16
        '
        Me.LabelMemo16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo16.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo16.Name = "LabelMemo16"
        Me.LabelMemo16.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo16.TabIndex = 3
        Me.LabelMemo16.Tag = "15"
        '
        'LabelDay16
        '
        Me.LabelDay16.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelDay16.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay16.Name = "LabelDay16"
        Me.LabelDay16.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay16.TabIndex = 1
        Me.LabelDay16.Text = "26"
        '
        'PanelDay15
        '
        Me.PanelDay15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay15.Controls.Add(Me.LabelMemo15)
        Me.PanelDay15.Controls.Add(Me.LabelDay15)
        Me.PanelDay15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay15.Location = New System.Drawing.Point(1, 118)
        Me.PanelDay15.Margin = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.PanelDay15.Name = "PanelDay15"
        Me.PanelDay15.Size = New System.Drawing.Size(91, 48)
        Me.PanelDay15.TabIndex = 73
        '
        'LabelMemo15
        '
        Me.LabelMemo15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo15.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo15.Name = "LabelMemo15"
        Me.LabelMemo15.Size = New System.Drawing.Size(91, 34)
        Me.LabelMemo15.TabIndex = 3
        Me.LabelMemo15.Tag = "14"
        '
        'LabelDay15
        '
        Me.LabelDay15.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay15.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay15.Name = "LabelDay15"
        Me.LabelDay15.Size = New System.Drawing.Size(91, 14)
        Me.LabelDay15.TabIndex = 1
        Me.LabelDay15.Text = "26"
        '
        'PanelDay14
        '
        Me.PanelDay14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay14.Controls.Add(Me.LabelMemo14)
        Me.PanelDay14.Controls.Add(Me.LabelDay14)
        Me.PanelDay14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay14.Location = New System.Drawing.Point(561, 69)
        Me.PanelDay14.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay14.Name = "PanelDay14"
        Me.PanelDay14.Size = New System.Drawing.Size(96, 48)
        Me.PanelDay14.TabIndex = 72
        '
        'LabelMemo14
        '
        Me.LabelMemo14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo14.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo14.Name = "LabelMemo14"
        Me.LabelMemo14.Size = New System.Drawing.Size(96, 34)
        Me.LabelMemo14.TabIndex = 3
        Me.LabelMemo14.Tag = "13"
        '
        'LabelDay14
        '
        Me.LabelDay14.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay14.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay14.Name = "LabelDay14"
        Me.LabelDay14.Size = New System.Drawing.Size(96, 14)
        Me.LabelDay14.TabIndex = 1
        Me.LabelDay14.Text = "26"
        '
        'PanelDay13
        '
        Me.PanelDay13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay13.Controls.Add(Me.LabelMemo13)
        Me.PanelDay13.Controls.Add(Me.LabelDay13)
        Me.PanelDay13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay13.Location = New System.Drawing.Point(467, 69)
        Me.PanelDay13.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay13.Name = "PanelDay13"
        Me.PanelDay13.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay13.TabIndex = 71
        '
        'LabelMemo13
        '
        Me.LabelMemo13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo13.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo13.Name = "LabelMemo13"
        Me.LabelMemo13.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo13.TabIndex = 3
        Me.LabelMemo13.Tag = "12"
        '
        'LabelDay13
        '
        Me.LabelDay13.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay13.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay13.Name = "LabelDay13"
        Me.LabelDay13.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay13.TabIndex = 1
        Me.LabelDay13.Text = "26"
        '
        'PanelDay12
        '
        Me.PanelDay12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay12.Controls.Add(Me.LabelMemo12)
        Me.PanelDay12.Controls.Add(Me.LabelDay12)
        Me.PanelDay12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay12.Location = New System.Drawing.Point(374, 69)
        Me.PanelDay12.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay12.Name = "PanelDay12"
        Me.PanelDay12.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay12.TabIndex = 70
        '
        'LabelMemo12
        '
        Me.LabelMemo12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo12.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo12.Name = "LabelMemo12"
        Me.LabelMemo12.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo12.TabIndex = 3
        Me.LabelMemo12.Tag = "11"
        '
        'LabelDay12
        '
        Me.LabelDay12.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay12.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay12.Name = "LabelDay12"
        Me.LabelDay12.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay12.TabIndex = 1
        Me.LabelDay12.Text = "26"
        '
        'PanelDay11
        '
        Me.PanelDay11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay11.Controls.Add(Me.LabelMemo11)
        Me.PanelDay11.Controls.Add(Me.LabelDay11)
        Me.PanelDay11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay11.Location = New System.Drawing.Point(280, 69)
        Me.PanelDay11.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay11.Name = "PanelDay11"
        Me.PanelDay11.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay11.TabIndex = 69
        '
        'LabelMemo11
        '
        Me.LabelMemo11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo11.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo11.Name = "LabelMemo11"
        Me.LabelMemo11.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo11.TabIndex = 3
        Me.LabelMemo11.Tag = "10"
        '
        'LabelDay11
        '
        Me.LabelDay11.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay11.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay11.Name = "LabelDay11"
        Me.LabelDay11.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay11.TabIndex = 1
        Me.LabelDay11.Text = "26"
        '
        'PanelDay10
        '
        Me.PanelDay10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay10.Controls.Add(Me.LabelMemo10)
        Me.PanelDay10.Controls.Add(Me.LabelDay10)
        Me.PanelDay10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay10.Location = New System.Drawing.Point(187, 69)
        Me.PanelDay10.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay10.Name = "PanelDay10"
        Me.PanelDay10.Size = New System.Drawing.Size(92, 48)
        Me.PanelDay10.TabIndex = 68
        '
        'LabelMemo10
        '
        Me.LabelMemo10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo10.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo10.Name = "LabelMemo10"
        Me.LabelMemo10.Size = New System.Drawing.Size(92, 34)
        Me.LabelMemo10.TabIndex = 3
        Me.LabelMemo10.Tag = "9"
        '
        'LabelDay10
        '
        Me.LabelDay10.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay10.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay10.Name = "LabelDay10"
        Me.LabelDay10.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay10.TabIndex = 1
        Me.LabelDay10.Text = "26"
        '
        'PanelDay9
        '
        Me.PanelDay9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay9.Controls.Add(Me.LabelMemo9)
        Me.PanelDay9.Controls.Add(Me.LabelDay9)
        Me.PanelDay9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay9.Location = New System.Drawing.Point(93, 69)
        Me.PanelDay9.Margin = New System.Windows.Forms.Padding(0, 0, 1, 1)
        Me.PanelDay9.Name = "PanelDay9"
        Me.PanelDay9.Size = New System.Drawing.Size(93, 48)
        Me.PanelDay9.TabIndex = 67
        '
        'LabelMemo9
        '
        Me.LabelMemo9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo9.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo9.Name = "LabelMemo9"
        Me.LabelMemo9.Size = New System.Drawing.Size(93, 34)
        Me.LabelMemo9.TabIndex = 3
        Me.LabelMemo9.Tag = "8"
        '
        'LabelDay9
        '
        Me.LabelDay9.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay9.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay9.Name = "LabelDay9"
        Me.LabelDay9.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay9.TabIndex = 1
        Me.LabelDay9.Text = "26"
        '
        'PanelDay8
        '
        Me.PanelDay8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay8.Controls.Add(Me.LabelMemo8)
        Me.PanelDay8.Controls.Add(Me.LabelDay8)
        Me.PanelDay8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay8.Location = New System.Drawing.Point(1, 69)
        Me.PanelDay8.Margin = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.PanelDay8.Name = "PanelDay8"
        Me.PanelDay8.Size = New System.Drawing.Size(91, 48)
        Me.PanelDay8.TabIndex = 66
        '
        'LabelMemo8
        '
        Me.LabelMemo8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo8.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo8.Name = "LabelMemo8"
        Me.LabelMemo8.Size = New System.Drawing.Size(91, 34)
        Me.LabelMemo8.TabIndex = 3
        Me.LabelMemo8.Tag = "7"
        '
        'LabelDay8
        '
        Me.LabelDay8.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay8.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay8.Name = "LabelDay8"
        Me.LabelDay8.Size = New System.Drawing.Size(91, 14)
        Me.LabelDay8.TabIndex = 1
        Me.LabelDay8.Text = "26"
        '
        'PanelDay7
        '
        Me.PanelDay7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay7.Controls.Add(Me.LabelMemo7)
        Me.PanelDay7.Controls.Add(Me.LabelDay7)
        Me.PanelDay7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay7.Location = New System.Drawing.Point(561, 21)
        Me.PanelDay7.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.PanelDay7.Name = "PanelDay7"
        Me.PanelDay7.Size = New System.Drawing.Size(96, 47)
        Me.PanelDay7.TabIndex = 65
        '
        'LabelMemo7
        '
        Me.LabelMemo7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo7.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo7.Name = "LabelMemo7"
        Me.LabelMemo7.Size = New System.Drawing.Size(96, 33)
        Me.LabelMemo7.TabIndex = 3
        Me.LabelMemo7.Tag = "6"
        '
        'LabelDay7
        '
        Me.LabelDay7.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay7.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay7.Name = "LabelDay7"
        Me.LabelDay7.Size = New System.Drawing.Size(96, 14)
        Me.LabelDay7.TabIndex = 1
        Me.LabelDay7.Text = "26"
        '
        'PanelDay6
        '
        Me.PanelDay6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay6.Controls.Add(Me.LabelMemo6)
        Me.PanelDay6.Controls.Add(Me.LabelDay6)
        Me.PanelDay6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay6.Location = New System.Drawing.Point(467, 21)
        Me.PanelDay6.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.PanelDay6.Name = "PanelDay6"
        Me.PanelDay6.Size = New System.Drawing.Size(93, 47)
        Me.PanelDay6.TabIndex = 64
        '
        'LabelMemo6
        '
        Me.LabelMemo6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo6.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo6.Name = "LabelMemo6"
        Me.LabelMemo6.Size = New System.Drawing.Size(93, 33)
        Me.LabelMemo6.TabIndex = 3
        Me.LabelMemo6.Tag = "5"
        '
        'LabelDay6
        '
        Me.LabelDay6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay6.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay6.Name = "LabelDay6"
        Me.LabelDay6.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay6.TabIndex = 1
        Me.LabelDay6.Text = "26"
        '
        'PanelDay5
        '
        Me.PanelDay5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay5.Controls.Add(Me.LabelMemo5)
        Me.PanelDay5.Controls.Add(Me.LabelDay5)
        Me.PanelDay5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay5.Location = New System.Drawing.Point(374, 21)
        Me.PanelDay5.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.PanelDay5.Name = "PanelDay5"
        Me.PanelDay5.Size = New System.Drawing.Size(92, 47)
        Me.PanelDay5.TabIndex = 63
        '
        'LabelMemo5
        '
        Me.LabelMemo5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo5.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo5.Name = "LabelMemo5"
        Me.LabelMemo5.Size = New System.Drawing.Size(92, 33)
        Me.LabelMemo5.TabIndex = 3
        Me.LabelMemo5.Tag = "4"
        '
        'LabelDay5
        '
        Me.LabelDay5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay5.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay5.Name = "LabelDay5"
        Me.LabelDay5.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay5.TabIndex = 1
        Me.LabelDay5.Text = "26"
        '
        'PanelDay4
        '
        Me.PanelDay4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay4.Controls.Add(Me.LabelMemo4)
        Me.PanelDay4.Controls.Add(Me.LabelDay4)
        Me.PanelDay4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay4.Location = New System.Drawing.Point(280, 21)
        Me.PanelDay4.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.PanelDay4.Name = "PanelDay4"
        Me.PanelDay4.Size = New System.Drawing.Size(93, 47)
        Me.PanelDay4.TabIndex = 62
        '
        'LabelMemo4
        '
        Me.LabelMemo4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo4.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo4.Name = "LabelMemo4"
        Me.LabelMemo4.Size = New System.Drawing.Size(93, 33)
        Me.LabelMemo4.TabIndex = 3
        Me.LabelMemo4.Tag = "3"
        '
        'LabelDay4
        '
        Me.LabelDay4.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay4.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay4.Name = "LabelDay4"
        Me.LabelDay4.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay4.TabIndex = 1
        Me.LabelDay4.Text = "26"
        '
        'PanelDay3
        '
        Me.PanelDay3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay3.Controls.Add(Me.LabelMemo3)
        Me.PanelDay3.Controls.Add(Me.LabelDay3)
        Me.PanelDay3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay3.Location = New System.Drawing.Point(187, 21)
        Me.PanelDay3.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.PanelDay3.Name = "PanelDay3"
        Me.PanelDay3.Size = New System.Drawing.Size(92, 47)
        Me.PanelDay3.TabIndex = 61
        '
        'LabelMemo3
        '
        Me.LabelMemo3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo3.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo3.Name = "LabelMemo3"
        Me.LabelMemo3.Size = New System.Drawing.Size(92, 33)
        Me.LabelMemo3.TabIndex = 3
        Me.LabelMemo3.Tag = "2"
        '
        'LabelDay3
        '
        Me.LabelDay3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay3.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay3.Name = "LabelDay3"
        Me.LabelDay3.Size = New System.Drawing.Size(92, 14)
        Me.LabelDay3.TabIndex = 1
        Me.LabelDay3.Text = "26"
        '
        'PanelDay2
        '
        Me.PanelDay2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay2.Controls.Add(Me.LabelMemo2)
        Me.PanelDay2.Controls.Add(Me.LabelDay2)
        Me.PanelDay2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay2.Location = New System.Drawing.Point(93, 21)
        Me.PanelDay2.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.PanelDay2.Name = "PanelDay2"
        Me.PanelDay2.Size = New System.Drawing.Size(93, 47)
        Me.PanelDay2.TabIndex = 60
        '
        'LabelMemo2
        '
        Me.LabelMemo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo2.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo2.Name = "LabelMemo2"
        Me.LabelMemo2.Size = New System.Drawing.Size(93, 33)
        Me.LabelMemo2.TabIndex = 3
        Me.LabelMemo2.Tag = "1"
        '
        'LabelDay2
        '
        Me.LabelDay2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelDay2.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay2.Name = "LabelDay2"
        Me.LabelDay2.Size = New System.Drawing.Size(93, 14)
        Me.LabelDay2.TabIndex = 1
        Me.LabelDay2.Text = "26"
        '
        'PanelDay1
        '
        Me.PanelDay1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDay1.Controls.Add(Me.LabelMemo1)
        Me.PanelDay1.Controls.Add(Me.LabelDay1)
        Me.PanelDay1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDay1.Location = New System.Drawing.Point(1, 21)
        Me.PanelDay1.Margin = New System.Windows.Forms.Padding(1)
        Me.PanelDay1.Name = "PanelDay1"
        Me.PanelDay1.Size = New System.Drawing.Size(91, 47)
        Me.PanelDay1.TabIndex = 59
        '
        'LabelMemo1
        '
        Me.LabelMemo1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelMemo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMemo1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo1.Location = New System.Drawing.Point(0, 14)
        Me.LabelMemo1.Name = "LabelMemo1"
        Me.LabelMemo1.Size = New System.Drawing.Size(91, 33)
        Me.LabelMemo1.TabIndex = 2
        Me.LabelMemo1.Tag = "0"
        '
        'LabelDay1
        '
        Me.LabelDay1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelDay1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelDay1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelDay1.Location = New System.Drawing.Point(0, 0)
        Me.LabelDay1.Name = "LabelDay1"
        Me.LabelDay1.Size = New System.Drawing.Size(91, 14)
        Me.LabelDay1.TabIndex = 1
        Me.LabelDay1.Text = "26"
        '
        'LabelWeek7
        '
        Me.LabelWeek7.BackColor = System.Drawing.Color.LightBlue
        Me.LabelWeek7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelWeek7.Location = New System.Drawing.Point(561, 1)
        Me.LabelWeek7.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
        Me.LabelWeek7.Name = "LabelWeek7"
        Me.LabelWeek7.Size = New System.Drawing.Size(96, 19)
        Me.LabelWeek7.TabIndex = 17
        Me.LabelWeek7.Text = "SAT"
        Me.LabelWeek7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWeek6
        '
        Me.LabelWeek6.BackColor = System.Drawing.Color.LightBlue
        Me.LabelWeek6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelWeek6.Location = New System.Drawing.Point(467, 1)
        Me.LabelWeek6.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
        Me.LabelWeek6.Name = "LabelWeek6"
        Me.LabelWeek6.Size = New System.Drawing.Size(93, 19)
        Me.LabelWeek6.TabIndex = 16
        Me.LabelWeek6.Text = "FRI"
        Me.LabelWeek6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWeek5
        '
        Me.LabelWeek5.BackColor = System.Drawing.Color.LightBlue
        Me.LabelWeek5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelWeek5.Location = New System.Drawing.Point(374, 1)
        Me.LabelWeek5.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
        Me.LabelWeek5.Name = "LabelWeek5"
        Me.LabelWeek5.Size = New System.Drawing.Size(92, 19)
        Me.LabelWeek5.TabIndex = 15
        Me.LabelWeek5.Text = "THU"
        Me.LabelWeek5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWeek4
        '
        Me.LabelWeek4.BackColor = System.Drawing.Color.LightBlue
        Me.LabelWeek4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelWeek4.Location = New System.Drawing.Point(280, 1)
        Me.LabelWeek4.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
        Me.LabelWeek4.Name = "LabelWeek4"
        Me.LabelWeek4.Size = New System.Drawing.Size(93, 19)
        Me.LabelWeek4.TabIndex = 14
        Me.LabelWeek4.Text = "WED"
        Me.LabelWeek4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWeek3
        '
        Me.LabelWeek3.BackColor = System.Drawing.Color.LightBlue
        Me.LabelWeek3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelWeek3.Location = New System.Drawing.Point(187, 1)
        Me.LabelWeek3.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
        Me.LabelWeek3.Name = "LabelWeek3"
        Me.LabelWeek3.Size = New System.Drawing.Size(92, 19)
        Me.LabelWeek3.TabIndex = 13
        Me.LabelWeek3.Text = "TUE"
        Me.LabelWeek3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWeek2
        '
        Me.LabelWeek2.BackColor = System.Drawing.Color.LightBlue
        Me.LabelWeek2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelWeek2.Location = New System.Drawing.Point(93, 1)
        Me.LabelWeek2.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
        Me.LabelWeek2.Name = "LabelWeek2"
        Me.LabelWeek2.Size = New System.Drawing.Size(93, 19)
        Me.LabelWeek2.TabIndex = 12
        Me.LabelWeek2.Text = "MON"
        Me.LabelWeek2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelWeek1
        '
        Me.LabelWeek1.BackColor = System.Drawing.Color.LightBlue
        Me.LabelWeek1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelWeek1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelWeek1.Location = New System.Drawing.Point(1, 1)
        Me.LabelWeek1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.LabelWeek1.Name = "LabelWeek1"
        Me.LabelWeek1.Size = New System.Drawing.Size(91, 19)
        Me.LabelWeek1.TabIndex = 11
        Me.LabelWeek1.Text = "SUN"
        Me.LabelWeek1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(-100, 0)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(84, 19)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(658, 534)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PanelTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormSchedule"
        Me.Text = "予定・日記"
        Me.PanelTop.ResumeLayout(False)
        CType(Me.DateEditMain.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditMain.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.PanelDay38.ResumeLayout(False)
        Me.PanelDay37.ResumeLayout(False)
        Me.PanelDay36.ResumeLayout(False)
        Me.PanelDay39.ResumeLayout(False)
        Me.PanelDay42.ResumeLayout(False)
        Me.PanelDay41.ResumeLayout(False)
        Me.PanelDay40.ResumeLayout(False)
        Me.PanelDay35.ResumeLayout(False)
        Me.PanelDay34.ResumeLayout(False)
        Me.PanelDay33.ResumeLayout(False)
        Me.PanelDay32.ResumeLayout(False)
        Me.PanelDay31.ResumeLayout(False)
        Me.PanelDay30.ResumeLayout(False)
        Me.PanelDay29.ResumeLayout(False)
        Me.PanelDay28.ResumeLayout(False)
        Me.PanelDay27.ResumeLayout(False)
        Me.PanelDay26.ResumeLayout(False)
        Me.PanelDay25.ResumeLayout(False)
        Me.PanelDay24.ResumeLayout(False)
        Me.PanelDay23.ResumeLayout(False)
        Me.PanelDay22.ResumeLayout(False)
        Me.PanelDay21.ResumeLayout(False)
        Me.PanelDay20.ResumeLayout(False)
        Me.PanelDay19.ResumeLayout(False)
        Me.PanelDay18.ResumeLayout(False)
        Me.PanelDay17.ResumeLayout(False)
        Me.PanelDay16.ResumeLayout(False)
        Me.PanelDay15.ResumeLayout(False)
        Me.PanelDay14.ResumeLayout(False)
        Me.PanelDay13.ResumeLayout(False)
        Me.PanelDay12.ResumeLayout(False)
        Me.PanelDay11.ResumeLayout(False)
        Me.PanelDay10.ResumeLayout(False)
        Me.PanelDay9.ResumeLayout(False)
        Me.PanelDay8.ResumeLayout(False)
        Me.PanelDay7.ResumeLayout(False)
        Me.PanelDay6.ResumeLayout(False)
        Me.PanelDay5.ResumeLayout(False)
        Me.PanelDay4.ResumeLayout(False)
        Me.PanelDay3.ResumeLayout(False)
        Me.PanelDay2.ResumeLayout(False)
        Me.PanelDay1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
