'PLACEHOLDER: this screen is being written
Public Class FormMstGoods
    Inherits System.Windows.Forms.Form

End Class
