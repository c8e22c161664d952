''' <summary>
''' Dialog that stores the user's startup choice in gtypCommonFormStartup.Status for whoever shows
''' it. Load sets Status to 1. OK passes the standard radio button state to Control_FormStartup_Ok
''' and sets Status to 0 on success or 9 on failure. Cancel just closes the form.
''' </summary>
Public Class FormStartup

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' If the help page cannot be opened, the error is ignored so the dialog stays usable.
        Try
            Dim ps As New System.Diagnostics.Process
            ps = System.Diagnostics.Process.Start("http://www.lifeplus-help.example/software/lifeplus_onlinehelp_01.htm#C01")
        Catch ex As Exception
            Return
        End Try
    End Sub
    Private Sub FormStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gtypCommonFormStartup.InitializeFlag = True Then
            Me.Text = "Telroro LifePlus データの初期化"
        End If

        ' Status stays 1 after Cancel or closing the window, so the caller can tell it apart from
        ' 0 and 9.
        gtypCommonFormStartup.Status = 1
    End Sub
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim typReturn As New TypeC_Common

        If gtypCommonFormStartup.InitializeFlag = True Then
            ' In initialize mode, any answer but Yes leaves Status at 1 and keeps the form open.
            If gobjFncMessage("Q103", "", "", "") <> System.Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        typReturn = Control_FormStartup_Ok(RadioButtonStandard.Checked)

        If typReturn.Status = 0 Then
            gtypCommonFormStartup.Status = 0
        Else
            gtypCommonFormStartup.Status = 9
            Call gobjFncMessage("E901", "Control_FormStartup_Ok", "", "")
        End If

        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
