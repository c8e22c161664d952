'PLACEHOLDER: this screen is being written
Public Class FormMstShop
    Inherits System.Windows.Forms.Form

End Class
