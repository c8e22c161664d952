<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCalendar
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
        Me.MonthCalendarMain = New System.Windows.Forms.MonthCalendar()
        Me.SuspendLayout()
        '
        'MonthCalendarMain
        '
        Me.MonthCalendarMain.BackColor = System.Drawing.Color.WhiteSmoke
        ' Mono の MonthCalendar は既定のフォントでは日付の升が文字より低く、日付が描かれないため大きめのフォントにする
        Me.MonthCalendarMain.Font = New System.Drawing.Font("DejaVu Sans", 11.0!)
        Me.MonthCalendarMain.Location = New System.Drawing.Point(0, 0)
        Me.MonthCalendarMain.MaxSelectionCount = 1
        Me.MonthCalendarMain.Name = "MonthCalendarMain"
        Me.MonthCalendarMain.TabIndex = 0
        '
        'FormCalendar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(136, 145)
        Me.Controls.Add(Me.MonthCalendarMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "FormCalendar"
        Me.ShowInTaskbar = False
        Me.Text = "日付"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MonthCalendarMain As System.Windows.Forms.MonthCalendar
End Class
