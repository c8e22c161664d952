' Stand-in for DevExpress.Utils (commercial, not available here): the enums and the small setting
' holders that the DateEdit properties in FormSchedule.Designer.vb use.
Imports System.Drawing

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum FormatType
        None
        DateTime
    End Enum

    Public Class FormatInfo
        Public Property FormatString As String = ""
        Public Property FormatType As FormatType = FormatType.None
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
    End Class

    Public Class AppearanceObject
        Public Property Font As Font
        Public ReadOnly Property Options As New AppearanceOptions
    End Class

End Namespace
