'PLACEHOLDER: this screen is being written
Public Class FormMstAccount
    Inherits System.Windows.Forms.Form

End Class
