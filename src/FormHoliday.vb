'PLACEHOLDER: this screen is being written
Public Class FormHoliday
    Inherits System.Windows.Forms.Form

End Class
