''' <summary>
''' Splash form that shows a fixed version label when it loads and hides itself when its panel is
''' clicked.
''' </summary>
Public Class FormStart

    Private Sub FormStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVer.Text = "Version 1.8.0"
    End Sub

    Private Sub Panel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.Click
        Me.Visible = False
    End Sub
End Class
