''' <summary>
''' Edits one shop record in a dialog and reports the outcome to its caller through the shared
''' gtypCommonFormMstShopDetails structure. The caller sets ShopId beforehand, and Status ends at 0
''' only after a successful save, 1 otherwise. Load fetches the record through
''' Control_FormMstShopDetails_Load and closes at once if that fails. OK checks the name and saves
''' through Control_FormMstShopDetails_OK, while Cancel only sets Status to 1.
''' </summary>
Public Class FormMstShopDetails

    Private Sub FormMstShopDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim TypeC_FormMstShopDetails_Load As TypeC_FormMstShopDetails_Load
        TypeC_FormMstShopDetails_Load = Nothing

        'クラス変数を一旦初期化
        gtypCommonFormMstShopDetails.Status = 1

        ' The load runs even when ShopId is 0, and a nonzero Status from it closes the dialog
        ' before any field is filled.
        TypeC_FormMstShopDetails_Load = Control_FormMstShopDetails_Load(gtypCommonFormMstShopDetails.ShopId)

        If TypeC_FormMstShopDetails_Load.Status = 0 Then

        Else

            'クラス変数を一旦初期化
            gtypCommonFormMstShopDetails.Status = 1
            Me.Close()
            Exit Sub
        End If

        ' A ShopId of 0 leaves both boxes empty, whatever the load returned.
        If gtypCommonFormMstShopDetails.ShopId = 0 Then
            Me.TextBoxName.Text = ""
            Me.TextBoxComment.Text = ""
        Else
            Me.TextBoxName.Text = TypeC_FormMstShopDetails_Load.Name
            Me.TextBoxComment.Text = TypeC_FormMstShopDetails_Load.Comment

        End If

    End Sub

    '取消ボタン
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        'クラス変数を一旦初期化
        gtypCommonFormMstShopDetails.Status = 1

        Me.Close()

    End Sub

    '確定ボタン
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim typOK As TypeC_FormMstShopDetails_OK
        typOK = Nothing
        Dim TypeC_Common As TypeC_Common
        TypeC_Common = Nothing

        ' An empty name shows a warning and keeps the dialog open, so nothing is saved and Status
        ' stays at 1 from Load.
        If Me.TextBoxName.Text = "" Then
            gobjFncMessage("W114", "店名", "", "")
            Me.TextBoxName.Focus()
        Else
            typOK.ShopId = gtypCommonFormMstShopDetails.ShopId
            typOK.Name = Me.TextBoxName.Text
            typOK.Comment = Me.TextBoxComment.Text

            TypeC_Common = Control_FormMstShopDetails_OK(typOK)

            ' This is the only path that sets Status to 0, telling the caller the save succeeded.
            If TypeC_Common.Status = 0 Then
                gtypCommonFormMstShopDetails.Status = 0
            Else
                Call gobjFncMessage("E902", "", "", "")
                gtypCommonFormMstShopDetails.Status = 1
            End If

            Me.Close()
        End If

    End Sub

    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click

        Try
            Dim proc As New System.Diagnostics.Process
            ' Any failure to open the help page is silently ignored.
            proc = System.Diagnostics.Process.Start("http://www.software-help.example/software/lifeplus_onlinehelp_04.htm#C04")

        Catch ex As Exception
        End Try

    End Sub


    Private Sub LinkLabelHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHelp.LinkClicked

    End Sub
End Class
