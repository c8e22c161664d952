' Stand-in for DevExpress.XtraEditors (commercial, not available here): DateEdit on a
' DateTimePicker and MarqueeProgressBarControl on a ProgressBar, with the Properties that
' FormSchedule and FormChart set. The settings are kept; DateEdit shows its DisplayFormat and font.
Imports System.Windows.Forms

Namespace DevExpress.XtraEditors

#Region "Properties"
    ''' <summary>The Properties object of an editor (castable to ISupportInitialize).</summary>
    Public Class RepositoryItem
        Implements System.ComponentModel.ISupportInitialize

        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UserLookAndFeel
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
    End Class

    Public Class MaskProperties
        Public Property EditMask As String = ""
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItem
        Private ReadOnly mOwner As DateEdit

        Public Property AllowNullInput As Utils.DefaultBoolean = Utils.DefaultBoolean.Default
        Public ReadOnly Property Appearance As New Utils.AppearanceObject
        Public ReadOnly Property DisplayFormat As New Utils.FormatInfo
        Public ReadOnly Property EditFormat As New Utils.FormatInfo
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public ReadOnly Property Mask As New MaskProperties
        Public ReadOnly Property VistaTimeProperties As New RepositoryItem

        Friend Sub New(ByVal Owner As DateEdit)
            mOwner = Owner
        End Sub

        ''' <summary>Puts the font and the display format on the picker once the designer is done.</summary>
        Public Overrides Sub EndInit()
            If Appearance.Options.UseFont AndAlso Appearance.Font IsNot Nothing Then mOwner.Font = Appearance.Font
            ' Mono's MonthCalendar draws no day numbers with the default font (its day cells are lower
            ' than a line of text), so the drop-down gets a larger one; after Font, which resets it.
            mOwner.CalendarFont = New System.Drawing.Font("DejaVu Sans", 11.0!)
            If DisplayFormat.FormatString <> "" Then
                mOwner.Format = DateTimePickerFormat.Custom
                mOwner.CustomFormat = DisplayFormat.FormatString
            End If
        End Sub
    End Class
#End Region

#Region "DateEdit"
    Public Class DateEdit
        Inherits DateTimePicker

        ''' <summary>Raised whenever the date changes, by the user or by code.</summary>
        Public Event EditValueChanged As EventHandler

        Public ReadOnly Property Properties As RepositoryItemDateEdit

        Public Sub New()
            Properties = New RepositoryItemDateEdit(Me)
        End Sub

        Public Property DateTime As Date
            Get
                Return Value
            End Get
            Set(ByVal value As Date)
                Me.Value = value
            End Set
        End Property

        ''' <summary>Nothing leaves the date as it is (a DateTimePicker always holds one).</summary>
        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(ByVal value As Object)
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then Me.Value = CDate(value)
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
            MyBase.OnValueChanged(eventargs)
            RaiseEvent EditValueChanged(Me, eventargs)
        End Sub
    End Class
#End Region

#Region "MarqueeProgressBarControl"
    Public Class MarqueeProgressBarControl
        Inherits ProgressBar

        Public ReadOnly Property Properties As New RepositoryItem
        Public Property EditValue As Object

        Public Sub New()
            Style = ProgressBarStyle.Marquee
        End Sub
    End Class
#End Region

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Glyph
        Combo
    End Enum

    Public Class EditorButton
        Public Property Kind As ButtonPredefines = ButtonPredefines.Glyph

        Public Sub New()
        End Sub

        Public Sub New(ByVal Kind As ButtonPredefines)
            Me.Kind = Kind
        End Sub
    End Class

End Namespace
