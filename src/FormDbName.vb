''' <summary>
''' Collects a database name from the user and hands it back through the shared gtypCommonFormDbName
''' structure. On load, the form reads the title and starting name from that structure. Before
''' closing, it writes Status and, on success, DatabaseName back to it. Status is set to 1 on load
''' and becomes 0 only when the trimmed name passes the blank check, the gbooFncFileNameCheck test
''' and the existing-file test. The caller can therefore read Status after the form closes to tell a
''' confirmed name from a cancel or a close without OK.
''' </summary>
Public Class FormDbName

    '---------------------------------------------------------------------------------------
    ' Procedure : FormDbName_Load
    ' DateTime  : 09/01/2006 16:45
    ' Purpose   : Form Load処理
    '---------------------------------------------------------------------------------------
    Private Sub FormDbName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '初期値設定
        gtypCommonFormDbName.Status = 1

        Me.Text = gtypCommonFormDbName.TitleName
        ' Prefills the box with the name the caller stored in the shared structure.
        TextBoxName.Text = gtypCommonFormDbName.DatabaseName

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : ButtonOk_Click
    ' DateTime  : 09/01/2006 16:46
    ' Purpose   : Ok Button処理
    '---------------------------------------------------------------------------------------
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        '---------------------------------------------------
        '---1.  入力チェック処理
        '---------------------------------------------------
        '  --- Databse Nameチェックを行う
        If Trim(TextBoxName.Text) = "" Then

            '入力チェック処理（必須項目チェック）
            gobjFncMessage("W114", "家計簿名", "", "")
            Exit Sub

        End If

        If gbooFncFileNameCheck(Trim(TextBoxName.Text)) Then
            ' nothing to do.

        Else
            ' ファイル文字列チェックエラー
            gobjFncMessage("W144", "", "", "")
            Exit Sub

        End If

        ' The path is My Documents, then a fixed subfolder, then the trimmed name with .mdb
        ' appended. For example, " Home " is checked as ...\Home.mdb. A file already at that path
        ' rejects the name.
        If System.IO.File.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\NormeTor\" & Trim(TextBoxName.Text) & ".mdb") Then
            ' ファイルが存在している（ファイル名重複エラー）
            gobjFncMessage("W142", "", "", "")
            Exit Sub

        End If

        '-----------------------------------------------------------
        '---2.  共通変数に値を設定し、フォームのCloseを行う。
        '-----------------------------------------------------------
        gtypCommonFormDbName.DatabaseName = Trim(TextBoxName.Text)
        ' Reached only after every check passes. The name is stored trimmed, so the caller gets it
        ' without surrounding spaces.
        gtypCommonFormDbName.Status = 0

        ' フォームクローズ
        Me.Close()

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : ButtonCancel_Click
    ' DateTime  : 09/01/2006 18:26
    ' Purpose   : Cancel Button処理
    '---------------------------------------------------------------------------------------
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        '共通変数にStatusを設定する
        gtypCommonFormDbName.Status = 1

        ' フォームクローズ
        Me.Close()

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : LinkLabelHelp_Click
    ' DateTime  : 09/17/2006 14:11
    ' Purpose   : Help画面の表示を行う
    '---------------------------------------------------------------------------------------
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click
        ' Any failure to open the help page is caught and ignored, so the click then does nothing.
        Try
            Dim p1 As New Process
            p1 = Process.Start("http://www.help-site.example/software/onlinehelp_11.htm")
        Catch ex As Exception
            ' nothing to do
        End Try
    End Sub

End Class
