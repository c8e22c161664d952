' Keeps a per-user folder named NormeTor under the Personal folder, which holds .mdb database
' files and an index file, lifeplus.xml, that lists them. Every function returns a structure whose
' Status starts at 9 (system error) and becomes 0 only after the whole operation succeeds; caught
' exceptions return the 9 unchanged. Model_XML_LifePlusCheck finds the folder and index,
' Model_XML_FirstStartSetup seeds them with one database entry, Model_XML_LifePlusGet reads the
' index into parallel lists, and Model_XML_Write rebuilds it from such lists. The create, rename
' and delete functions act on the .mdb files in that folder.
Imports System.IO

Module ModuleModelXML

#Region "構造体"

    ''' <summary>
    ''' Result holder for the functions that report only success or failure.
    ''' </summary>
    Public Structure TypeM_XML_Common
        'ステータス      0:成功....9:システムエラー... 1:xxxx
        Dim Status As Integer
    End Structure

    ''' <summary>
    ''' Model_XML_LifePlusCheck sets the two check flags separately and derives Status from them: a
    ''' missing folder gives 1 whatever the file check says, and a present folder with no index
    ''' gives 2.
    ''' </summary>
    Public Structure TypeM_XML_LifePlusCheck
        'ステータス      0:成功....9:システムエラー...1:フォルダ無し...2:ファイル無し
        Dim Status As Integer
        'True:存在 / False:無効
        Dim FolderPathCheck As Boolean
        Dim FilePathCheck As Boolean
        'フォルダバス
        Dim FolderPath As String
        'ファイルバス
        Dim FilePath As String
    End Structure

    'Modelに必要なデータを持たせる
    Public Structure TypeM_XML_LifePlusGet
        'ステータス      0:成功....9:システムエラー...1:xxxx
        Dim Status As Integer
        ''' <summary>
        ''' Parallel lists: the same index in Id, DatabaseName, FilePath and ShowOrder describes one
        ''' row of the index's "file" table.
        ''' </summary>
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
    End Structure

    Public Structure TypeM_XML_Write_In
        ''' <summary>
        ''' Model_XML_Write loops over Id's positions, so DatabaseName, FilePath and ShowOrder need
        ''' at least as many items as Id.
        ''' </summary>
        Dim Id As ArrayList
        Dim DatabaseName As ArrayList
        Dim FilePath As ArrayList
        Dim ShowOrder As ArrayList
        Dim SettingAutoStart As Integer
    End Structure

#End Region



#Region "データベースの名前変更"
    ''' <summary>
    ''' FilePath is a folder, and ".mdb" is added to both names. For example, folder "C:\x" with
    ''' OldName "a" and NewName "b" moves C:\x\a.mdb to C:\x\b.mdb. A missing source file or an
    ''' existing target makes File.Move throw, which returns 9.
    ''' </summary>
    Public Function Model_XML_DatabaseReName(ByVal FilePath As String, ByVal OldName As String, _
             ByVal NewName As String) As TypeM_XML_Common

        Dim typReturn As TypeM_XML_Common
        ' Presetting 9 lets every catch block return the structure as it is.
        typReturn.Status = 9
        Try
            IO.File.Move(FilePath & "\" & OldName & ".mdb", FilePath & "\" & NewName & ".mdb")
        Catch ex As Exception
            Return typReturn
        End Try

        typReturn.Status = 0
        Return typReturn
    End Function
#End Region

#Region "データベースの作成"
    ''' <summary>
    ''' Copies the LifeData.mdb template beside the running assembly to NormeTor\NewName.mdb. An
    ''' existing file of that name returns 1 before any copy; a missing template or folder throws
    ''' and returns 9.
    ''' </summary>
    Public Function Model_XML_DatabaseCreate(ByVal NewName As String) As TypeM_XML_Common

        Dim typReturn As TypeM_XML_Common
        typReturn.Status = 9
        Try
            Dim db As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            'デバッグのときはここをコメントアウトする
            db = db & "\NormeTor"
            ' This check runs first because the copy below passes True for overwrite and would
            ' otherwise replace the existing database.
            If IO.File.Exists(db & "\" & NewName & ".mdb") = True Then
                'すでに同名のファイルが存在する場合
                typReturn.Status = 1
                Return typReturn
            End If
            '同フォルダにLifeDataがある前提
            System.IO.File.Copy( _
            System.IO.Path.GetDirectoryName( _
               System.Reflection.Assembly.GetExecutingAssembly().Location) & "\LifeData.mdb", _
               db & "\" & NewName & ".mdb", True)
        Catch ex As Exception
            Return typReturn
        End Try

        typReturn.Status = 0
        Return typReturn
    End Function
#End Region

#Region "データベースの削除"
    Public Function Model_XML_DatabaseDelete(ByVal DeleteName As String) As TypeM_XML_Common

        Dim typReturn As TypeM_XML_Common
        typReturn.Status = 9
        Try
            ' The file goes to the Recycle Bin rather than being removed outright. An error dialog
            ' or a cancel by the user ends as status 9. FileIO.FileSystem.DeleteFile is what
            ' My.Computer.FileSystem.DeleteFile forwards to; Mono's My.Computer one deletes a folder
            ' instead (so it throws), and Mono has no Recycle Bin: there the file is removed.
            Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\NormeTor" & "\" & DeleteName & ".mdb", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        Catch ex As Exception
            Return typReturn
        End Try
        typReturn.Status = 0
        Return typReturn
    End Function
#End Region


#Region "項目の情報を取得"
    ''' <summary>
    ''' A failed ReadXml returns 9 with four empty lists. ReadXml without a schema infers String
    ''' columns, so the lists hold text values, and autostartid is converted to the Integer field.
    ''' </summary>
    Public Function Model_XML_LifePlusGet(ByVal FilePath) As TypeM_XML_LifePlusGet

        Dim typReturn As TypeM_XML_LifePlusGet
        typReturn.Status = 9
        typReturn.Id = New ArrayList
        typReturn.DatabaseName = New ArrayList
        typReturn.FilePath = New ArrayList
        typReturn.ShowOrder = New ArrayList

        Dim ds As New DataSet
        '失敗
        Try
            ds.ReadXml(FilePath)
        Catch ex As Exception
            Return typReturn
        End Try

        '取得した中身を精査
        Dim tble As DataTable
        tble = ds.Tables("file")
        '存在しない場合もここにくる
        If IsNothing(tble) = True Then
        Else
            Dim row As DataRow
            For intCount As Integer = 0 To tble.Rows.Count - 1
                row = tble.Rows(intCount)
                typReturn.Id.Add(row.Item("id"))
                typReturn.DatabaseName.Add(row.Item("name"))
                typReturn.FilePath.Add(row.Item("path"))
                typReturn.ShowOrder.Add(row.Item("showorder"))
            Next
        End If
        Dim tbleSetting As DataTable = ds.Tables("setting")
        ' Only the first row of the setting table is read.
        Dim rowSetting As DataRow = tbleSetting.Rows(0)
        typReturn.SettingAutoStart = rowSetting.Item("autostartid")

        typReturn.Status = 0
        Return (typReturn)

    End Function
#End Region

#Region "XMLファイルの存在確認"
    Public Function Model_XML_LifePlusCheck() As TypeM_XML_LifePlusCheck

        Dim typReturn As TypeM_XML_LifePlusCheck
        typReturn.Status = 9
        Dim db As String
        Dim blnFlg As Boolean

        Try
            'フォルダ
            db = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            ' The file path below is built and checked even when the folder is missing, so both
            ' paths are always filled in.
            db = db & "\NormeTor"
            typReturn.FolderPath = db
            blnFlg = System.IO.Directory.Exists(db)
            '戻り値を設定
            If blnFlg = True Then
                '-->SUCCESS
                typReturn.FolderPathCheck = True
            Else
                '--->格納フォルダなし
                typReturn.FolderPathCheck = False
            End If

            'ファイル
            db = db & "\lifeplus.xml"
            typReturn.FilePath = db
            blnFlg = System.IO.File.Exists(db)
            If blnFlg = True Then
                '-->SUCCESS
                typReturn.FilePathCheck = True
            Else
                '--->xml無し
                typReturn.FilePathCheck = False
            End If

        Catch ex As Exception
            'システムエラー
            Return typReturn
        End Try

        '戻り値（ステータス）をセット
        If typReturn.FolderPathCheck = True Then
            If typReturn.FilePathCheck = True Then
                '成功
                typReturn.Status = 0
            Else
                '--->xml無し
                typReturn.Status = 2
            End If
        Else
            '--->格納フォルダなし
            typReturn.Status = 1
        End If

        'OK
        Return typReturn

    End Function
#End Region

#Region "XMLファイルの初回設定"
    ''' <summary>
    ''' Copies the database named by gstrFncDataBasePath into FolderPath as マイ家計簿.mdb, overwriting
    ''' any existing file, and then writes the index to FilePath. A failed copy returns 9 before any
    ''' XML is written.
    ''' </summary>
    Public Function Model_XML_FirstStartSetup(ByVal FolderPath As String, ByVal FilePath As String) As TypeM_XML_Common

        Dim typReturn As TypeM_XML_Common
        typReturn.Status = 9
        'ファイル登録
        Try
            '「マイ家計簿」がある前提
            System.IO.File.Copy(gstrFncDataBasePath, FolderPath & "\マイ家計簿.mdb", True)
        Catch ex As Exception
            'システムエラー
            Return typReturn
        End Try

        '保存領域の作成
        Dim ds As New DataSet("lifeplus")
        ' These table and column names must match those Model_XML_LifePlusGet reads and those
        ' Model_XML_Write produces.
        Dim tblFile As DataTable = ds.Tables.Add("file")
        tblFile.Columns.Add("id", System.Type.GetType("System.Decimal"))
        tblFile.Columns.Add("name", System.Type.GetType("System.String"))
        tblFile.Columns.Add("path", System.Type.GetType("System.String"))
        tblFile.Columns.Add("showorder", System.Type.GetType("System.Decimal"))
        Dim tblSetting As DataTable = ds.Tables.Add("setting")
        tblSetting.Columns.Add("autostartid", System.Type.GetType("System.Decimal"))


        '初期列（起動データベース）を登録
        Dim rowFile As DataRow = tblFile.NewRow
        rowFile.Item("id") = 1
        rowFile.Item("name") = "マイ家計簿"
        ' The path column holds the folder, not the file; the database file name is built from the
        ' folder and the name column, as Model_XML_DatabaseRename does.
        rowFile.Item("path") = FolderPath
        rowFile.Item("showorder") = 1
        tblFile.Rows.Add(rowFile)
        '自動起動IDを保存
        Dim rowSetFile As DataRow = tblSetting.NewRow
        ' The value 1 points at the id of the single row added above, so that row becomes the
        ' auto-start database.
        rowSetFile.Item("autostartid") = 1
        tblSetting.Rows.Add(rowSetFile)

        '失敗
        Try
            ds.WriteXml(FilePath)
        Catch ex As Exception
            Return typReturn
        End Try

        '成功
        typReturn.Status = 0
        Return typReturn
    End Function
#End Region


#Region "項目の情報を書き込み"
    ''' <summary>
    ''' Rebuilds the whole index from typArg and overwrites lifeplus.xml; nothing from the existing
    ''' file is kept. An empty Id list writes no file elements, which Model_XML_LifePlusGet then
    ''' reads as a missing "file" table.
    ''' </summary>
    Public Function Model_XML_Write(ByVal typArg As TypeM_XML_Write_In) As TypeM_XML_Common

        Dim typReturn As TypeM_XML_Common
        typReturn.Status = 9

        'ファイル登録

        '保存領域の作成
        Dim ds As New DataSet("lifeplus")
        Dim tblFile As DataTable = ds.Tables.Add("file")
        tblFile.Columns.Add("id", System.Type.GetType("System.Decimal"))
        tblFile.Columns.Add("name", System.Type.GetType("System.String"))
        tblFile.Columns.Add("path", System.Type.GetType("System.String"))
        tblFile.Columns.Add("showorder", System.Type.GetType("System.Decimal"))
        Dim tblSetting As DataTable = ds.Tables.Add("setting")
        tblSetting.Columns.Add("autostartid", System.Type.GetType("System.Decimal"))

        'ファイル
        For intCount As Integer = 0 To typArg.Id.Count - 1
            Dim rowFile As DataRow = tblFile.NewRow
            rowFile.Item("id") = typArg.Id(intCount)
            rowFile.Item("name") = typArg.DatabaseName(intCount)
            rowFile.Item("path") = typArg.FilePath(intCount)
            rowFile.Item("showorder") = typArg.ShowOrder(intCount)
            tblFile.Rows.Add(rowFile)
        Next

        '自動起動IDを保存
        Dim rowSetFile As DataRow = tblSetting.NewRow
        rowSetFile.Item("autostartid") = typArg.SettingAutoStart
        tblSetting.Rows.Add(rowSetFile)

        'XMLを書き込み
        Dim db As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        'デバッグのときはここをコメントアウトする
        db = db & "\NormeTor"
        ' This is the same path that Model_XML_LifePlusCheck builds and reports in FilePath.
        db = db & "\lifeplus.xml"

        '失敗
        Try
            ds.WriteXml(db)
        Catch ex As Exception
            Return typReturn
        End Try

        '成功
        typReturn.Status = 0
        Return typReturn
    End Function
#End Region


End Module
