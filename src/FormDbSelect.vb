''' <summary>
''' Lets the user pick, create, rename, delete, reorder, back up and restore the saved books, and
''' open one of them. At load the book list arrives as four parallel ArrayLists (ID, name, folder
''' path, show order), and every edit changes those lists and ListBoxDatabase together by index.
''' After each edit the whole set of lists and the auto-start ID are handed to a
''' Control_FormDbSelect_ function to be saved, and a failed save ends the program. Opening a book
''' sets the current-book globals, runs a check and a select step, then shows FormMain and hides
''' this form; a stored auto-start ID makes the load step open that book without user input.
''' </summary>
Public Class FormDbSelect

    '処理結果ステータス
    Private Const ConstStatus0 As Integer = 0                   '正常
    Private Const ConstStatus1 As Integer = 1                   'データベースのバージョンが古い
    Private Const ConstStatus9 As Integer = 9                   '異常


    ''' <summary>
    ''' The four lists are kept in step: index i in each of them and item i of ListBoxDatabase
    ''' describe the same book. Load, add, delete and move all change every list at the same index.
    ''' </summary>
    Private marrId As ArrayList
    Private marrDatabaseName As ArrayList
    Private marrFilePath As ArrayList
    Private marrShowOrder As ArrayList

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub FormDbSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '多重起動禁止処理
        If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 OrElse mbooFncMonoCopyRunning() Then
            ' UBound is the last index, so it is above 0 only when two or more processes share
            ' this name, the current one included; for example, two running copies give an array
            ' of length 2 and UBound 1. End then stops the program at once.
            gobjFncMessage("E904", "", "", "")
            End
        End If

        ' Only status 9 stops the load; any other status goes on to use the returned lists.
        Dim typCommon_FormDbSelect_Load As New TypeC_FormDbSelect_Load

        Dim intListIndex As Integer
        Dim intListMax As Integer

        'バージョン
        LabelVersion.Text = "1.8.0"

        'データベースから情報を取得
        typCommon_FormDbSelect_Load = Control_FormDbSelect_Load()
        If typCommon_FormDbSelect_Load.Status = ConstStatus9 Then
            End
        End If

        'マスタ
        marrId = typCommon_FormDbSelect_Load.Id
        ' The form keeps these lists for its lifetime, and every later save passes them back in
        ' full.
        marrDatabaseName = typCommon_FormDbSelect_Load.DatabaseName
        marrFilePath = typCommon_FormDbSelect_Load.FilePath
        marrShowOrder = typCommon_FormDbSelect_Load.ShowOrder

        '自動起動ID
        gintSettingAutoStartId = typCommon_FormDbSelect_Load.SettingAutoStart


        'グリッドに設定
        intListMax = marrId.Count - 1
        ' With no books Count is 0, intListMax is -1, and the loop does not run.
        For intListIndex = 0 To intListMax
            ' Names are added in list order, so the list box index equals the ArrayList index used
            ' by every handler.
            ListBoxDatabase.Items.Add(marrDatabaseName(intListIndex))
        Next

        '自動起動チェック
        If gintSettingAutoStartId = 0 Then
            ' An auto-start ID of 0 means no book is set to open automatically; any other value
            ' checks the box.
            CheckBoxAuto.Checked = False
        Else
            CheckBoxAuto.Checked = True
        End If

        '自動起動
        If ListBoxDatabase.Items.Count = 0 Then
            ' With no books there is nothing to open, so the window is brought to Normal for the
            ' user to create one.
            Me.WindowState = FormWindowState.Normal
        Else
            If CheckBoxAuto.Checked = True Then
                ' The stored ID is looked up in marrId and the result becomes the selection. If
                ' the lookup gives -1, nothing is selected.
                ListBoxDatabase.SelectedIndex = gintFncArrayListIndex(marrId, gintSettingAutoStartId)
                ' The ID is not among the loaded books, so the form stays open instead of starting
                ' a book.
                If ListBoxDatabase.SelectedIndex = -1 Then
                    Me.WindowState = FormWindowState.Normal
                Else
                    ' The OK handler is called directly; it ignores sender and e and opens the
                    ' selected book without a click.
                    ButtonOk_Click(Nothing, Nothing)
                End If
            Else
                ' With the box unchecked the user chooses, so the window is shown normally.
                Me.WindowState = FormWindowState.Normal
            End If
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Function ) 多重起動の確認（Mono）
    '------------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Under Mono only this process is named after its exe: every other Mono program's process is
    ''' named after the runtime ("mono-sgen"), so the name check above never finds another copy. True
    ''' when another Mono process has this exe's file name among its arguments (/proc/[id]/cmdline)
    ''' and the same HOME (/proc/[id]/environ), that is, keeps its books in the same folder.
    ''' </summary>
    Private Function mbooFncMonoCopyRunning() As Boolean

        ' Only the file name is kept, for example "/opt/app/Book.exe" gives "Book.exe", so it can
        ' match an argument given with any folder prefix.
        Dim strExe As String = System.IO.Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' Entries in /proc environ have the form NAME=value, so the prefix lets a whole-entry
        ' match stand for "same HOME value".
        Dim strHome As String = "HOME=" & Environment.GetEnvironmentVariable("HOME")

        ' Mono.Runtime resolves only under Mono. Elsewhere the function returns False here, and
        ' the /proc files are never read.
        If Type.GetType("Mono.Runtime") Is Nothing Then
            Return False
        End If

        For Each prc As Process In Process.GetProcesses()
            Try
                ' AndAlso short-circuits, so the /proc files are read only for processes other
                ' than this one whose name starts with "mono". Both files hold NUL-separated
                ' entries, hence the split on ChrW(0).
                If prc.Id <> Process.GetCurrentProcess.Id AndAlso prc.ProcessName.StartsWith("mono") AndAlso _
                   Array.Exists(System.IO.File.ReadAllText("/proc/" & prc.Id & "/cmdline").Split(ChrW(0)), Function(strArg) System.IO.Path.GetFileName(strArg) = strExe) AndAlso _
                   Array.IndexOf(System.IO.File.ReadAllText("/proc/" & prc.Id & "/environ").Split(ChrW(0)), strHome) >= 0 Then
                    ' One match is enough; the first qualifying process ends the search.
                    Return True
                End If
            Catch ex As Exception
                ' The process has ended meanwhile, or its /proc files can't be read.
            End Try
        Next

        ' No other Mono process matched both the exe name and the HOME value.
        Return False

    End Function

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        'アプリケーション終了
        End

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonReName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReName.Click

        Dim objFormDbName As FormDbName
        Dim strOldName As String

        Dim typCommon As New TypeC_Common
        Dim typCommon_FormDbSelect_ReName_In As New TypeC_FormDbSelect_ReName_In

        '未選択
        If ListBoxDatabase.SelectedIndex = -1 Then
            ' Renaming needs a selected book; with none the click does nothing.
            Exit Sub
        End If

        'データベース公開変数設定
        gtypCommonFormDbName.TitleName = "名前の変更"
        ' gtypCommonFormDbName carries values into FormDbName and back: the title and current name
        ' are set here, and Status and DatabaseName are read after the dialog closes.
        gtypCommonFormDbName.DatabaseName = CStr(marrDatabaseName.Item(ListBoxDatabase.SelectedIndex))

        'FormDbName
        objFormDbName = New FormDbName()
        ' ShowDialog blocks until FormDbName closes, so the global holds its result on the next
        ' line; the form is then disposed.
        objFormDbName.ShowDialog()
        objFormDbName.Dispose()

        '中止
        If gtypCommonFormDbName.Status = ConstStatus0 Then
        Else
            ' Any Status other than 0 cancels, and nothing has been changed yet.
            Exit Sub
        End If

        '旧名保存
        strOldName = CStr(marrDatabaseName.Item(ListBoxDatabase.SelectedIndex))

        'マスタ変更
        marrDatabaseName.Item(ListBoxDatabase.SelectedIndex) = gtypCommonFormDbName.DatabaseName

        'グリッドに設定
        ListBoxDatabase.Items.Item(ListBoxDatabase.SelectedIndex) = gtypCommonFormDbName.DatabaseName

        '引数セット
        typCommon_FormDbSelect_ReName_In.DatabaseName = marrDatabaseName
        typCommon_FormDbSelect_ReName_In.FilePath = marrFilePath
        typCommon_FormDbSelect_ReName_In.Id = marrId
        typCommon_FormDbSelect_ReName_In.SettingAutoStart = gintSettingAutoStartId
        typCommon_FormDbSelect_ReName_In.ShowOrder = marrShowOrder
        typCommon_FormDbSelect_ReName_In.ReNameId = CInt(marrId.Item(ListBoxDatabase.SelectedIndex))
        ' The old name is captured before marrDatabaseName is overwritten, because the save
        ' receives both it and the book's ID.
        typCommon_FormDbSelect_ReName_In.OldName = strOldName

        'データベースに保存
        typCommon = Control_FormDbSelect_ReName(typCommon_FormDbSelect_ReName_In)
        ' The list and list box already show the new name, so a failed save shows E903 and ends
        ' the program.
        If typCommon.Status = ConstStatus0 Then
        Else
            'メッセージ
            gobjFncMessage("E903", "Control_FormDbSelect_XMLWrite", "", "")
            'プログラム停止
            End
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click

        Dim intNewId As Integer
        Dim objFormDbName As FormDbName

        Dim typCommon As New TypeC_Common
        Dim typCommon_FormDbSelect_NewDataBase_In As New TypeC_FormDbSelect_NewDataBase_In

        'データベース公開変数設定
        gtypCommonFormDbName.TitleName = "新規作成"
        ' A new book starts with an empty name in the dialog.
        gtypCommonFormDbName.DatabaseName = ""

        'FormDbName
        objFormDbName = New FormDbName()
        objFormDbName.ShowDialog()
        objFormDbName.Dispose()

        '中止
        If gtypCommonFormDbName.Status = ConstStatus0 Then
        Else
            ' A cancelled dialog returns before any list is changed.
            Exit Sub
        End If

        'ID設定
        intNewId = gintFncArrayListMax(marrId) + 1

        'マスタ追加
        marrId.Add(intNewId)
        ' intNewId is one above the value gintFncArrayListMax gives for marrId; if that value is
        ' 5, the new book gets ID 6.
        marrDatabaseName.Add(gtypCommonFormDbName.DatabaseName)
        ' New books always go in the NormeTor folder under the user's Personal folder. The .mdb
        ' file name is built later as path\name.mdb.
        marrFilePath.Add(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\NormeTor")
        ' After the Add, Count includes the new ID, so with two books already present the new one
        ' gets show order 3 and sits at the end.
        marrShowOrder.Add(marrId.Count)

        '引数セット
        typCommon_FormDbSelect_NewDataBase_In.DatabaseName = marrDatabaseName
        typCommon_FormDbSelect_NewDataBase_In.FilePath = marrFilePath
        typCommon_FormDbSelect_NewDataBase_In.Id = marrId
        typCommon_FormDbSelect_NewDataBase_In.SettingAutoStart = gintSettingAutoStartId
        typCommon_FormDbSelect_NewDataBase_In.ShowOrder = marrShowOrder
        ' NewId tells the save step which entry in the full lists is the one just added.
        typCommon_FormDbSelect_NewDataBase_In.NewId = intNewId

        'データベースに保存
        typCommon = Control_FormDbSelect_NewDataBase(typCommon_FormDbSelect_NewDataBase_In)
        ' The list box is changed only after a successful save; a failure shows E903 and ends the
        ' program.
        If typCommon.Status = ConstStatus0 Then
        Else
            'メッセージ
            gobjFncMessage("E903", "Control_FormDbSelect_NewDataBase", "", "")
            'プログラム停止
            End
        End If

        'グリッドに追加
        ListBoxDatabase.Items.Add(gtypCommonFormDbName.DatabaseName)

        '新規追加を選択する
        ListBoxDatabase.SelectedIndex = ListBoxDatabase.Items.Count - 1

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click

        Dim strDeleteDatabaseName As String

        Dim typCommon As New TypeC_Common
        Dim typCommon_FormDbSelect_DeleteDatabase_In As New TypeC_FormDbSelect_DeleteDataBase_In

        '未選択
        If ListBoxDatabase.SelectedIndex = -1 Then
            ' Deleting needs a selected book.
            Exit Sub
        End If

        '確認
        If gobjFncMessage("Q107", CStr(marrDatabaseName(ListBoxDatabase.SelectedIndex)), "", "") = Windows.Forms.DialogResult.Yes Then
        Else
            ' Any answer other than Yes to Q107 cancels.
            Exit Sub
        End If

        '削除用変数設定
        strDeleteDatabaseName = CStr(marrDatabaseName(ListBoxDatabase.SelectedIndex))

        'マスタ削除
        marrId.RemoveAt(ListBoxDatabase.SelectedIndex)
        ' The list box is not changed until the end, so SelectedIndex keeps pointing at the
        ' deleted book while all four lists are cut at that index.
        marrDatabaseName.RemoveAt(ListBoxDatabase.SelectedIndex)
        marrFilePath.RemoveAt(ListBoxDatabase.SelectedIndex)
        marrShowOrder.RemoveAt(ListBoxDatabase.SelectedIndex)

        '自動起動無効
        If marrId.Count = 0 OrElse (gintSettingAutoStartId <> 0 AndAlso gintFncArrayListIndex(marrId, gintSettingAutoStartId) = -1) Then
            ' The auto-start ID is cleared when no books remain, or when it is nonzero and no
            ' longer in marrId, for example when the deleted book was the auto-start one.
            gintSettingAutoStartId = 0
            CheckBoxAuto.Checked = False
        End If

        'パラメータセット
        typCommon_FormDbSelect_DeleteDatabase_In.DatabaseName = marrDatabaseName
        ' The deleted name is passed on its own because it is no longer in marrDatabaseName.
        typCommon_FormDbSelect_DeleteDatabase_In.DeleteDatabaseName = strDeleteDatabaseName
        typCommon_FormDbSelect_DeleteDatabase_In.FilePath = marrFilePath
        typCommon_FormDbSelect_DeleteDatabase_In.Id = marrId
        typCommon_FormDbSelect_DeleteDatabase_In.SettingAutoStart = gintSettingAutoStartId
        typCommon_FormDbSelect_DeleteDatabase_In.ShowOrder = marrShowOrder

        'データベースに保存
        typCommon = Control_FormDbSelect_DeleteDataBase(typCommon_FormDbSelect_DeleteDatabase_In)
        ' A failed save shows E903 and ends the program; on success the row is then removed from
        ' the list box.
        If typCommon.Status = ConstStatus0 Then
        Else
            'メッセージ
            gobjFncMessage("E903", "Control_FormDbSelect_DeleteDataBase", "", "")
            'プログラム停止
            End
        End If

        'グリッドから削除
        ListBoxDatabase.Items.RemoveAt(ListBoxDatabase.SelectedIndex)

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click

        '未選択
        If ListBoxDatabase.SelectedIndex = -1 Then
            Exit Sub
        End If

        '1件
        If ListBoxDatabase.Items.Count = 1 Then
            ' A single book has nothing to swap with.
            Exit Sub
        End If

        '先頭
        If ListBoxDatabase.SelectedIndex = 0 Then
            ' The first row cannot move up; otherwise it swaps with the row above.
            Exit Sub
        End If

        'DatabaseShowOrderUpdate
        DatabaseShowOrderUpdate(ListBoxDatabase.SelectedIndex, ListBoxDatabase.SelectedIndex - 1)

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click

        '未選択
        If ListBoxDatabase.SelectedIndex = -1 Then
            Exit Sub
        End If

        '1件
        If ListBoxDatabase.Items.Count = 1 Then
            ' A single book has nothing to swap with.
            Exit Sub
        End If

        '最後尾
        If ListBoxDatabase.SelectedIndex = ListBoxDatabase.Items.Count - 1 Then
            ' The last row cannot move down; otherwise it swaps with the row below.
            Exit Sub
        End If

        'DatabaseShowOrderUpdate
        DatabaseShowOrderUpdate(ListBoxDatabase.SelectedIndex, ListBoxDatabase.SelectedIndex + 1)

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub DatabaseShowOrderUpdate(ByVal BaseIndex As Integer, ByVal ToIndex As Integer)

        ' Swaps the ID, name and path of two rows, renumbers the show order, saves, and moves the
        ' selection with the item.
        Dim intWorkId As Integer
        Dim strWorkDatabaseName As String
        Dim strWorkFilePath As String

        Dim typCommon As New TypeC_Common
        Dim typCommon_DatabaseShowOrderUpdate_In As New TypeC_FormDbSelect_DatabaseShowOrderUpdate_In

        '変数
        intWorkId = CInt(marrId(ToIndex))
        ' The ToIndex values are saved first because the next three lines overwrite them.
        strWorkDatabaseName = CStr(marrDatabaseName(ToIndex))
        strWorkFilePath = CStr(marrFilePath(ToIndex))

        marrId(ToIndex) = marrId(BaseIndex)
        marrDatabaseName(ToIndex) = marrDatabaseName(BaseIndex)
        marrFilePath(ToIndex) = marrFilePath(BaseIndex)

        marrId(BaseIndex) = intWorkId
        marrDatabaseName(BaseIndex) = strWorkDatabaseName
        marrFilePath(BaseIndex) = strWorkFilePath

        'マスタ洗替
        Dim intIndex As Integer
        ' Show order is not swapped but rewritten as 1..n from list position. For example, names
        ' [A,B,C] with BaseIndex 2 and ToIndex 1 become [A,C,B] with orders [1,2,3].
        For intIndex = 0 To marrId.Count - 1
            marrShowOrder(intIndex) = intIndex + 1
        Next

        'パラメータセット
        typCommon_DatabaseShowOrderUpdate_In.DatabaseName = marrDatabaseName
        typCommon_DatabaseShowOrderUpdate_In.FilePath = marrFilePath
        typCommon_DatabaseShowOrderUpdate_In.Id = marrId
        typCommon_DatabaseShowOrderUpdate_In.SettingAutoStart = gintSettingAutoStartId
        typCommon_DatabaseShowOrderUpdate_In.ShowOrder = marrShowOrder

        'データベースに保存
        typCommon = Control_FormDbSelect_DatabaseShowOrderUpdate(typCommon_DatabaseShowOrderUpdate_In)
        ' A failed save shows E903 and ends the program.
        If typCommon.Status = ConstStatus0 Then
        Else
            'メッセージ
            gobjFncMessage("E903", "Control_FormDbSelect_DatabaseShowOrderUpdate", "", "")
            'プログラム停止
            End
        End If

        'グリッドに設定
        ListBoxDatabase.Items.Item(ToIndex) = marrDatabaseName(ToIndex)
        ' Both affected list box rows are rewritten from the swapped lists.
        ListBoxDatabase.Items.Item(BaseIndex) = marrDatabaseName(BaseIndex)

        'フォーカス
        ListBoxDatabase.SelectedIndex = ToIndex

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRestore.Click

        '未選択
        If ListBoxDatabase.SelectedIndex = -1 Then
            '選択されていません
            gobjFncMessage("W143", "復元", "", "")
            ' W143 gets the action name as its argument; with no selection the handler stops.
            Exit Sub
        End If

        Dim typCommon As New TypeC_Common

        'データベース公開変数設定
        gstrCurrentDatabaseName = CStr(marrDatabaseName(ListBoxDatabase.SelectedIndex))
        ' The book file is path\name.mdb. For example, path "C:\Docs\NormeTor" with name "Home"
        ' gives "C:\Docs\NormeTor\Home.mdb". These globals are set before the confirmation, and
        ' Control_FormDbSelect_Restore receives only the chosen backup file name.
        gstrCurrentDatabaseFile = CStr(marrFilePath(ListBoxDatabase.SelectedIndex) & "\" & marrDatabaseName(ListBoxDatabase.SelectedIndex) & ".mdb")

        '確認
        If gobjFncMessage("Q108", gstrCurrentDatabaseName, "", "") = Windows.Forms.DialogResult.No Then
            ' Only No cancels; the globals set above stay in place either way.
            Exit Sub
        End If

        '復元ファイル選択
        'プロパティ設定
        OpenFileDialogMain.Title = "データの復元"
        OpenFileDialogMain.Filter = "すべてのファイル(*.*)|*.*|バックアップファイル(*.bak)|*.bak"
        ' FilterIndex is 1-based, so 2 picks the second filter entry, the *.bak one.
        OpenFileDialogMain.FilterIndex = 2
        ' The name field starts with the *.bak pattern.
        OpenFileDialogMain.FileName = "*.bak"

        'FileDialog
        If OpenFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
        Else
            '中止
            Exit Sub
        End If

        'モード(カーソル)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'バックアップの復元
        typCommon = Control_FormDbSelect_Restore(OpenFileDialogMain.FileName)

        'モード(カーソル)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' The cursor is reset before the status is checked, so it is Default on both the error and
        ' the success path.
        If typCommon.Status = ConstStatus0 Then
        Else
            'メッセージ
            gobjFncMessage("E902", "Control_FormDbSelect_Restore", "", "")
            ' A failed restore shows E902 and ends only this handler, not the program.
            Exit Sub
        End If

        'メッセージ
        gobjFncMessage("I102", "", "", "")

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        Dim typCommon As New TypeC_Common
        Dim typCommon_FormDbSelect_DatabaseSelect_In As New TypeC_FormDbSelect_DatabaseSelect_In

        '未選択
        If ListBoxDatabase.SelectedIndex = -1 Then
            ' OK is also reached from the auto-start, the timer and a double-click; with no
            ' selection it does nothing.
            Exit Sub
        End If

        'データベース公開変数設定
        gstrCurrentDatabaseName = CStr(marrDatabaseName(ListBoxDatabase.SelectedIndex))
        ' These globals name the chosen book for the steps that follow, including FormMain.
        gstrCurrentDatabaseFile = CStr(marrFilePath(ListBoxDatabase.SelectedIndex) & "\" & marrDatabaseName(ListBoxDatabase.SelectedIndex) & ".mdb")

        'チェック
        typCommon = Control_FormDbSelect_DatabaseSelect_Check(CStr(marrDatabaseName(ListBoxDatabase.SelectedIndex)), CStr(marrFilePath(ListBoxDatabase.SelectedIndex)))
        ' Status 0 goes on. Status 1 asks Q110, and only No returns to the normal window. Status 9
        ' shows E901, calls gSubEnd and ends. Any other value goes on like 0.
        Select Case typCommon.Status
            Case ConstStatus0
            Case ConstStatus1
                'データベースが存在しません
                If gobjFncMessage("Q110", "", "", "") = Windows.Forms.DialogResult.No Then
                    'キャンセル
                    Me.WindowState = FormWindowState.Normal
                    Exit Sub
                End If
            Case ConstStatus9
                'Database.xmlの参照でエラーが発生しました
                gobjFncMessage("E901", "Control_FormDbSelect_DatabaseSelect_Check", "", "")
                gSubEnd()
                End
        End Select

        'モード(カーソル)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'パラメータセット
        typCommon_FormDbSelect_DatabaseSelect_In.DatabaseName = marrDatabaseName
        typCommon_FormDbSelect_DatabaseSelect_In.FilePath = marrFilePath
        typCommon_FormDbSelect_DatabaseSelect_In.Id = marrId
        If CheckBoxAuto.Checked = True Then
            ' With the box checked, the selected book's ID is saved as the auto-start ID;
            ' unchecked saves 0.
            typCommon_FormDbSelect_DatabaseSelect_In.SettingAutoStart = CInt(marrId(ListBoxDatabase.SelectedIndex))
        Else
            typCommon_FormDbSelect_DatabaseSelect_In.SettingAutoStart = 0
        End If
        typCommon_FormDbSelect_DatabaseSelect_In.ShowOrder = marrShowOrder
        ' The selected index is passed so the select step can find the chosen entry in the full
        ' lists.
        typCommon_FormDbSelect_DatabaseSelect_In.SelectDatabaseIndex = ListBoxDatabase.SelectedIndex

        '家計簿の選択
        typCommon = Control_FormDbSelect_DatabaseSelect(typCommon_FormDbSelect_DatabaseSelect_In)

        'モード(カーソル)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' A failed select shows E902 and leaves this form open; the cursor is already reset.
        If typCommon.Status = ConstStatus0 Then
        Else
            'メッセージ
            gobjFncMessage("E902", "Control_FormDbSelect_DatabaseSelect", "", "")
            ' The auto-start ID is updated only after the select step succeeds.
            Exit Sub
        End If

        '自動起動ID
        gintSettingAutoStartId = typCommon_FormDbSelect_DatabaseSelect_In.SettingAutoStart

        'FormMain
        My.Forms.FormMain.Show()

        'Visible
        Me.Visible = False

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBackup.Click

        '未選択
        If ListBoxDatabase.SelectedIndex = -1 Then
            '選択されていません
            gobjFncMessage("W143", "バックアップ", "", "")
            ' W143 gets the action name as its argument; with no selection the handler stops.
            Exit Sub
        End If

        Dim typCommon As New TypeC_Common

        'データベース公開変数設定
        gstrCurrentDatabaseName = CStr(marrDatabaseName(ListBoxDatabase.SelectedIndex))
        ' The same path\name.mdb rule as the OK and restore handlers builds the current book file.
        gstrCurrentDatabaseFile = CStr(marrFilePath(ListBoxDatabase.SelectedIndex) & "\" & marrDatabaseName(ListBoxDatabase.SelectedIndex) & ".mdb")

        'FileDialog
        'プロパティ設定
        SaveFileDialogMain.Title = "データのバックアップ"
        ' The dialog asks before replacing an existing file.
        SaveFileDialogMain.OverwritePrompt = True
        ' The suggested name is the book name, an underscore, today's date as yyyyMMdd, and .bak.
        SaveFileDialogMain.FileName = gstrCurrentDatabaseName & "_" & Format(Today, "yyyyMMdd") & ".bak"
        SaveFileDialogMain.Filter = "すべてのファイル(*.*)|*.*|バックアップファイル(*.bak)|*.bak"
        SaveFileDialogMain.FilterIndex = 2
        ' DefaultExt adds .bak when the user types a name with no extension.
        SaveFileDialogMain.DefaultExt = "bak"

        'バックアップ先の選択
        If SaveFileDialogMain.ShowDialog = Windows.Forms.DialogResult.OK Then
        Else
            ' A cancelled dialog makes no backup.
            Exit Sub
        End If

        'バックアップの作成
        typCommon = Control_FormDbSelect_Backup(SaveFileDialogMain.FileName)
        ' A failed backup shows E101 and returns, and the program keeps running.
        If typCommon.Status = ConstStatus0 Then
        Else
            'メッセージ
            gobjFncMessage("E101", "", "", "")
            Exit Sub
        End If

        'メッセージ
        gobjFncMessage("I101", "", "", "")

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub TimerMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMain.Tick

        ' The timer is disabled first, so each enable gives one tick that selects the auto-start
        ' book and runs OK.
        Me.TimerMain.Enabled = False

        'フォーカス
        Me.ListBoxDatabase.SelectedIndex = gintFncArrayListIndex(Me.marrId, gintSettingAutoStartId)

        'ボタンオーク
        ButtonOk_Click(Nothing, Nothing)

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub ListBoxDatabase_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxDatabase.DoubleClick

        'ボタンオーク
        ButtonOk_Click(Nothing, Nothing)

    End Sub

    '------------------------------------------------------------------------------------------------------------------------------
    ' ( Sub ) 
    '------------------------------------------------------------------------------------------------------------------------------
    Private Sub LinkLabelHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHelp.Click

        ' Any exception from starting the help page is caught and ignored, so a failure leaves the
        ' form unchanged.
        Try
            Dim hProcess As New Process
            hProcess = System.Diagnostics.Process.Start("http://www.kakeibo-help.example/software/lifeplus_onlinehelp_11.htm")
        Catch exp As Exception

        End Try

    End Sub

End Class
