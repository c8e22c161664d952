''' <summary>
''' 日付入力列（DataGridView）：セルの編集に日付ピッカーを使う。新しい行の既定値は
''' CalendarColumnDefaultValue。
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        ' Every cell the grid creates for this column is cloned from this template, so each one is
        ' a CalendarCell and edits through CalendarEditingControl.
        MyBase.New(New CalendarCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' The check passes when CalendarCell can be assigned to the given cell's type, so a
            ' CalendarCell is accepted, Nothing clears the template, and a cell of an unrelated
            ' type throws.
            If value IsNot Nothing AndAlso Not value.GetType().IsAssignableFrom(GetType(CalendarCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

End Class

''' <summary>
''' 日付入力セル
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Mono の DataGridViewTextBoxCell は編集コントロールを自分のテキストボックスに差し替えるので、
        ' Mono では基底を呼ばない（配置と設定は Mono の DataGridView.BeginEdit が行う）
        If Type.GetType("Mono.Runtime") Is Nothing Then
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        End If

        ' The cast holds because the grid builds its editing control from the type that EditType
        ' returns.
        Dim ctl As CalendarEditingControl = CType(DataGridView.EditingControl, CalendarEditingControl)
        ' IsDate accepts a Date or text that parses as a date. An empty or non-date cell therefore
        ' opens on DefaultNewRowValue instead.
        If IsDate(Me.Value) Then
            ctl.Value = CDate(Me.Value)
        Else
            ctl.Value = CType(Me.DefaultNewRowValue, Date)
        End If
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' The grid creates this control type for editing and can reuse it across cells of the
            ' column.
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' New rows start with this value, and InitializeEditingControl falls back to the same
            ' value.
            Return CalendarColumnDefaultValue
        End Get
    End Property

End Class

''' <summary>
''' 日付入力セルの編集コントロール
''' </summary>
Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    Private dataGridViewControl As DataGridView
    ''' <summary>
    ''' Set to True by OnValueChanged. The grid reads it and resets it through
    ''' EditingControlValueChanged.
    ''' </summary>
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer

    Public Sub New()
        ' Short format shows only the date part in the picker.
        Me.Format = DateTimePickerFormat.Short
    End Sub

    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The cell receives the picker's Date passed through gstrFncFormatDate8, not the Date
            ' itself. GetEditingControlFormattedValue returns the same result.
            Return gstrFncFormatDate8(Me.Value)
        End Get
        Set(ByVal value As Object)
            ' A value that is not a date is ignored, and the picker keeps its current date.
            If IsDate(value) Then
                Me.Value = CDate(value)
            End If
        End Set
    End Property

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return gstrFncFormatDate8(Me.Value)
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        ' Mono の MonthCalendar は既定のフォントでは日付の升が文字より低く日付が描かれないため、
        ' ドロップダウンには大きめのフォントを使う（Font を設定するとカレンダーのフォントも戻るので、その後で）
        Me.CalendarFont = New Font("DejaVu Sans", 11.0!)
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Masking with Keys.KeyCode drops the modifier bits, so Shift+Left still matches Left.
        Select Case key And Keys.KeyCode
            ' The picker keeps the navigation keys so it can move between its date fields. Any
            ' other key goes to the grid whenever the grid wants it.
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    ''' <summary>
    ''' Left empty because the picker has no text selection to prepare.
    ''' </summary>
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' The picker's size does not depend on its value, so the grid does not have to
            ' reposition it after each change.
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' セルの値が変わったことを DataGridView に通知する
        valueIsChanged = True
        ' Mono では InitializeEditingControl の後で DataGridView が渡される
        If Me.EditingControlDataGridView IsNot Nothing Then
            ' Marking the current cell dirty makes the grid treat the edit as pending, so the new
            ' date is committed when the cell is left.
            Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        End If
        MyBase.OnValueChanged(eventargs)
    End Sub

End Class
