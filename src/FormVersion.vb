''' <summary>
''' Shows an about dialog that fills the version label on load, hands each link label's target to
''' the shell through Process.Start, and closes when OK is clicked.
''' </summary>
Public Class FormVersion
    Private Sub FormVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersion.Text = "1.8.0"
    End Sub

    Private Sub LinkLabelUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelUrl.LinkClicked
        Dim p As New Process
        Try
            ' The label's own text is the target, so changing the displayed text changes where the
            ' click goes; a launch failure is caught and ignored, and the dialog stays open.
            p = Process.Start(LinkLabelUrl.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabelIconLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelIconLicense.Click
        Dim p As New Process
        Try
            p = Process.Start("http://creativecommons.org/licenses/by/3.0/")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabelIconUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelIconUrl.Click
        Dim p As New Process
        Try
            p = Process.Start(LinkLabelIconUrl.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabelMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelMail.Click
        Dim p As New Process
        Try
            ' The mail scheme prefix makes the shell open the default mail client addressed to the
            ' label's text.
            p = Process.Start("Mailto:" & LinkLabelMail.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub
End Class
