'PLACEHOLDER: this screen is being written
Public Class FormInputAuto
    Inherits System.Windows.Forms.Form

End Class
