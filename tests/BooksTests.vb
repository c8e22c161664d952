Imports Mono.Data.Sqlite

''' <summary>
''' 家計簿の選択（FormDbSelect・FormDbName）の仕事：新規作成・名前の変更・削除・並べ替え・開く・次回自動で開く・
''' バックアップと復元（古い版の取り込み・開くときの版上げ）と、それらが頼る名前の検査。FormDbSelect が
''' するとおりに一覧（Id・名前・パス・表示順）を組んで Control_FormDbSelect_* に渡す。
''' </summary>
Public Class BooksTests

    ''' <summary>
    ''' The book folder ("My Documents" is $HOME under Mono, fixed when the runtime starts).
    ''' </summary>
    Friend Shared Function BookFolder() As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "NormeTor")
    End Function

    ''' <summary>
    ''' A first start (Control_FormDbSelect_Load) on an empty book folder. A folder already there is
    ''' moved aside, never deleted.
    ''' </summary>
    Friend Shared Function FirstStart() As TypeC_FormDbSelect_Load
        If gadoConnection IsNot Nothing Then gSubEnd()
        If IO.Directory.Exists(BookFolder()) Then IO.Directory.Move(BookFolder(), BookFolder() & "." & Guid.NewGuid().ToString("N"))
        Return Control_FormDbSelect_Load()
    End Function

    ''' <summary>ButtonNew_Click: the new book goes last in the lists, then is made and the list saved.</summary>
    Private Shared Function NewBook(ByVal typList As TypeC_FormDbSelect_Load, ByVal Name As String) As TypeC_Common
        Dim typIn As New TypeC_FormDbSelect_NewDataBase_In
        typIn.NewId = gintFncArrayListMax(typList.Id) + 1
        typList.Id.Add(typIn.NewId)
        typList.DatabaseName.Add(Name)
        typList.FilePath.Add(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\NormeTor")
        typList.ShowOrder.Add(typList.Id.Count)
        typIn.Id = typList.Id
        typIn.DatabaseName = typList.DatabaseName
        typIn.FilePath = typList.FilePath
        typIn.ShowOrder = typList.ShowOrder
        typIn.SettingAutoStart = typList.SettingAutoStart
        Return Control_FormDbSelect_NewDataBase(typIn)
    End Function

    ''' <summary>ButtonOk_Click: the chosen book becomes the current one and is checked, then opened.</summary>
    Private Shared Function OpenBook(ByVal typList As TypeC_FormDbSelect_Load, ByVal Index As Integer, ByVal AutoStart As Boolean) As Integer
        gstrCurrentDatabaseName = CStr(typList.DatabaseName(Index))
        gstrCurrentDatabaseFile = CStr(typList.FilePath(Index) & "\" & typList.DatabaseName(Index) & ".mdb")
        Dim intCheck As Integer = Control_FormDbSelect_DatabaseSelect_Check(gstrCurrentDatabaseName, CStr(typList.FilePath(Index))).Status
        Dim typIn As New TypeC_FormDbSelect_DatabaseSelect_In
        typIn.Id = typList.Id
        typIn.DatabaseName = typList.DatabaseName
        typIn.FilePath = typList.FilePath
        typIn.ShowOrder = typList.ShowOrder
        typIn.SettingAutoStart = If(AutoStart, CInt(typList.Id(Index)), 0)
        typIn.SelectDatabaseIndex = Index
        Assert.Equal(0, Control_FormDbSelect_DatabaseSelect(typIn).Status)
        Return intCheck
    End Function

    ''' <summary>The rows of a query on a book file, as "a:b" joined with ",".</summary>
    Friend Shared Function Rows(ByVal File As String, ByVal Sql As String) As String
        Dim list As New List(Of String)
        Using con As New SqliteConnection("Data Source=" & File.Replace("\"c, "/"c))
            con.Open()
            Using cmd As New SqliteCommand(Sql, con), rdr As SqliteDataReader = cmd.ExecuteReader()
                Do While rdr.Read()
                    list.Add(String.Join(":", Enumerable.Range(0, rdr.FieldCount).Select(Function(i) Convert.ToString(rdr.GetValue(i)))))
                Loop
            End Using
        End Using
        Return String.Join(",", list)
    End Function

    ''' <summary>
    ''' A version-2 book as the restore code reads it: no CURRENCYID in MSTASSETS, one AMOUNT in
    ''' TRNAUTOINPUTMOVE, no CHARTFLAG, TRNCALENDAR or TRNCURRENCY, no currencies and no colours 321/322;
    ''' shops numbered 20 and 5, one expense and one monthly transfer.
    ''' </summary>
    Private Shared Function OldBook() As String
        Dim strFile As String = IO.Path.Combine(Book.ScratchFolder(), "old.bak")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, gC_DataBaseFileName_Standard), strFile)
        Using con As New SqliteConnection("Data Source=" & strFile)
            con.Open()
            Using cmd As New SqliteCommand(
                "UPDATE MSTGENERAL SET DATAN1 = 2 WHERE GENERALCODE = 'VERSION';" &
                "DELETE FROM MSTGENERAL WHERE GENERALCODE = 'CURRENCYID' OR (GENERALCODE = 'OPTION' AND KBNID IN (321, 322));" &
                "DROP TABLE TRNCURRENCY; DROP TABLE TRNCALENDAR; ALTER TABLE MSTASSETS DROP COLUMN CURRENCYID;" &
                "ALTER TABLE MSTACCOUNT DROP COLUMN CHARTFLAG; ALTER TABLE MSTITEM1 DROP COLUMN CHARTFLAG; ALTER TABLE MSTITEM2 DROP COLUMN CHARTFLAG;" &
                "ALTER TABLE TRNAUTOINPUTMOVE RENAME COLUMN AMOUNTFROM TO AMOUNT; ALTER TABLE TRNAUTOINPUTMOVE DROP COLUMN AMOUNTTO;" &
                "INSERT INTO MSTSHOP (ID, SHOPNM, SHOWORDER) VALUES (1, '八百屋', 20), (2, '本屋', 5);" &
                "INSERT INTO TRNBALANCE (ID, BALANCEDATE, BALANCEKBN, ITEM1ID, SHOPID, AMOUNT, ACCOUNTIDFROM, COMMENT)" &
                "  SELECT 1, '2010-04-01 00:00:00', 50, MIN(ID), 2, 1200, 1, '古い' FROM MSTITEM1 WHERE BALANCEKBN = 50;" &
                "INSERT INTO TRNAUTOINPUTMOVE (AUTOINPUTMOVEID, NEXTDATE, AMOUNT, ACCOUNTIDFROM, ACCOUNTIDTO, CYCLEKBN) VALUES (1, '2030-01-10 00:00:00', 10000, 1, 1, 1);", con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return strFile
    End Function

    ''' <summary>What the version steps of Model_CommonRestore make of OldBook in File.</summary>
    Private Shared Sub AssertUpgraded(ByVal File As String)
        Assert.Equal("7", Rows(File, "SELECT DATAN1 FROM MSTGENERAL WHERE GENERALCODE = 'VERSION'"))
        Assert.Equal("9:9", Rows(File, "SELECT COUNT(*), (SELECT COUNT(*) FROM TRNCURRENCY) FROM MSTGENERAL WHERE GENERALCODE = 'CURRENCYID'"))
        Assert.Equal("321:107,322:88", Rows(File, "SELECT KBNID, DATAN1 FROM MSTGENERAL WHERE GENERALCODE = 'OPTION' AND KBNID > 320 ORDER BY KBNID"))
        Assert.Equal("1:0", Rows(File, "SELECT ID, CURRENCYID FROM MSTASSETS"))
        Assert.Equal("本屋:1,八百屋:2", Rows(File, "SELECT SHOPNM, SHOWORDER FROM MSTSHOP ORDER BY SHOWORDER"))
        Assert.Equal("1:古い:1200", Rows(File, "SELECT ID, COMMENT, AMOUNT FROM TRNBALANCE"))
        Assert.Equal("10000:10000", Rows(File, "SELECT AMOUNTFROM, AMOUNTTO FROM TRNAUTOINPUTMOVE"))
        Assert.Equal("0", Rows(File, "SELECT (SELECT COUNT(*) FROM MSTACCOUNT WHERE CHARTFLAG <> 1) + (SELECT COUNT(*) FROM MSTITEM1 WHERE CHARTFLAG <> 1)"))
        ' The program opens it: every setting it needs is there.
        gstrCurrentDatabaseFile = File
        Book.ReadSettings()
    End Sub

    <Fact>
    Public Sub NameCheckRefusesWhatCannotBeAFileName()
        Assert.True(gbooFncFileNameCheck("家計簿 2010"))
        Assert.False(gbooFncFileNameCheck("a/b"))
        ' Off Windows only "/" is refused by the platform, but every path is joined with "\".
        Assert.False(gbooFncFileNameCheck("a\b"))
    End Sub

    <Fact>
    Public Sub NewBookIsCopiedFromTheTemplateAndListedLast()
        Dim typList As TypeC_FormDbSelect_Load = FirstStart()
        Assert.Equal(0, NewBook(typList, "家計簿2").Status)

        Dim typRead As TypeC_FormDbSelect_Load = Control_FormDbSelect_Load()
        Assert.Equal(New Object() {"マイ家計簿", "家計簿2"}, typRead.DatabaseName.ToArray())
        Assert.Equal(New Object() {"1", "2"}, typRead.Id.ToArray())
        Assert.Equal("0", Rows(BookFolder() & "/家計簿2.mdb", "SELECT DATAN1 FROM MSTGENERAL WHERE GENERALCODE = 'INITIALIZE'"))

        ' A name whose file exists is refused (1) and the list is not written.
        Assert.Equal(1, NewBook(Control_FormDbSelect_Load(), "家計簿2").Status)
        Assert.Equal(2, Control_FormDbSelect_Load().Id.Count)
    End Sub

    <Fact>
    Public Sub RenameMovesTheFile()
        Dim typList As TypeC_FormDbSelect_Load = FirstStart()
        Assert.Equal(0, NewBook(typList, "旧名").Status)
        Dim typIn As New TypeC_FormDbSelect_ReName_In
        typIn.Id = typList.Id
        typIn.FilePath = typList.FilePath
        typIn.ShowOrder = typList.ShowOrder
        typIn.DatabaseName = typList.DatabaseName
        typIn.ReNameId = 2
        typIn.OldName = "旧名"

        typList.DatabaseName(1) = "新名"
        Assert.Equal(0, Control_FormDbSelect_ReName(typIn).Status)
        Assert.True(IO.File.Exists(BookFolder() & "/新名.mdb"))
        Assert.False(IO.File.Exists(BookFolder() & "/旧名.mdb"))
        Assert.Equal("新名", Control_FormDbSelect_Load().DatabaseName(1))

        ' Onto a name that is taken: nothing moves and the list stays as it was.
        typList.DatabaseName(1) = "マイ家計簿"
        typIn.OldName = "新名"
        Assert.Equal(9, Control_FormDbSelect_ReName(typIn).Status)
        Assert.Equal("新名", Control_FormDbSelect_Load().DatabaseName(1))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheFileAndTheRow()
        Dim typList As TypeC_FormDbSelect_Load = FirstStart()
        Assert.Equal(0, NewBook(typList, "消す").Status)
        For Each list As ArrayList In {typList.Id, typList.DatabaseName, typList.FilePath, typList.ShowOrder}
            list.RemoveAt(1)
        Next
        Dim typIn As New TypeC_FormDbSelect_DeleteDataBase_In
        typIn.Id = typList.Id
        typIn.DatabaseName = typList.DatabaseName
        typIn.FilePath = typList.FilePath
        typIn.ShowOrder = typList.ShowOrder
        typIn.SettingAutoStart = typList.SettingAutoStart
        typIn.DeleteDatabaseName = "消す"

        Assert.Equal(0, Control_FormDbSelect_DeleteDataBase(typIn).Status)
        Assert.False(IO.File.Exists(BookFolder() & "/消す.mdb"))
        Assert.Equal(New Object() {"マイ家計簿"}, Control_FormDbSelect_Load().DatabaseName.ToArray())
    End Sub

    <Fact>
    Public Sub ReorderIsKeptInTheListFile()
        Dim typList As TypeC_FormDbSelect_Load = FirstStart()
        Assert.Equal(0, NewBook(typList, "二").Status)
        Assert.Equal(0, NewBook(typList, "三").Status)
        ' DatabaseShowOrderUpdate: the last book moved up one, positions renumbered 1..n.
        For Each list As ArrayList In {typList.Id, typList.DatabaseName, typList.FilePath}
            Dim objWork As Object = list(2)
            list(2) = list(1)
            list(1) = objWork
        Next
        Dim typIn As New TypeC_FormDbSelect_DatabaseShowOrderUpdate_In
        typIn.Id = typList.Id
        typIn.DatabaseName = typList.DatabaseName
        typIn.FilePath = typList.FilePath
        typIn.ShowOrder = New ArrayList({1, 2, 3})
        typIn.SettingAutoStart = typList.SettingAutoStart

        Assert.Equal(0, Control_FormDbSelect_DatabaseShowOrderUpdate(typIn).Status)
        Dim typRead As TypeC_FormDbSelect_Load = Control_FormDbSelect_Load()
        Assert.Equal(New Object() {"マイ家計簿", "三", "二"}, typRead.DatabaseName.ToArray())
        Assert.Equal(New Object() {"1", "3", "2"}, typRead.Id.ToArray())
    End Sub

    <Fact>
    Public Sub OpenedBookWithTheBoxTickedOpensAtTheNextStart()
        Dim typList As TypeC_FormDbSelect_Load = FirstStart()
        Assert.Equal(0, NewBook(typList, "二").Status)

        Assert.Equal(0, OpenBook(typList, 1, True))
        Book.ReadSettings()
        ' FormDbSelect_Load selects the saved id's row and opens it.
        Dim typNext As TypeC_FormDbSelect_Load = Control_FormDbSelect_Load()
        Assert.Equal(1, gintFncArrayListIndex(typNext.Id, typNext.SettingAutoStart))

        ' Opened with the box clear: the next start shows the list.
        OpenBook(typList, 0, False)
        Assert.Equal(0, Control_FormDbSelect_Load().SettingAutoStart)
    End Sub

    <Fact>
    Public Sub OlderBookIsUpgradedWhenOpened()
        Dim typList As TypeC_FormDbSelect_Load = FirstStart()
        Assert.Equal(0, NewBook(typList, "古い").Status)
        IO.File.Copy(OldBook(), BookFolder() & "/古い.mdb", True)

        ' 1: FormDbSelect asks Q110 first; on Yes the book is copied aside, upgraded, and the copy deleted.
        Assert.Equal(1, OpenBook(typList, 1, False))
        Assert.Equal(New String() {"lifeplus.xml", "マイ家計簿.mdb", "古い.mdb"}, IO.Directory.GetFiles(BookFolder()).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray())
        AssertUpgraded(BookFolder() & "/古い.mdb")
    End Sub

    <Fact>
    Public Sub BackupIsRestoredAsItWas()
        Book.OpenBook()
        Dim strBak As String = IO.Path.Combine(Book.ScratchFolder(), "Test_20260101.bak")
        Assert.Equal(0, Control_FormDbSelect_Backup(strBak).Status)
        Assert.Equal(0, Control_FormSchedule_CommentUpdate(#12/24/2026#, "後から").Status)

        Assert.Equal(0, Control_FormDbSelect_Restore(strBak).Status)
        Assert.Equal("0", Rows(gstrCurrentDatabaseFile, "SELECT COUNT(*) FROM TRNCALENDAR"))
    End Sub

    <Fact>
    Public Sub OlderBackupIsRestoredIntoTheCurrentSchema()
        Book.OpenBook()
        gSubEnd()
        Assert.Equal(0, Control_FormDbSelect_Restore(OldBook()).Status)
        AssertUpgraded(gstrCurrentDatabaseFile)
    End Sub

    <Fact>
    Public Sub FailedRestoreLeavesTheBookUnlocked()
        Book.OpenBook()
        gSubEnd()
        Rows(gstrCurrentDatabaseFile, "DROP TABLE TRNBUDGET")

        ' Emptying the tables fails part way (a damaged book): nothing is kept, and the book is not
        ' left locked for the next open (FormDbSelect opens a new connection without closing this one).
        Assert.Equal(9, Control_FormDbSelect_Restore(OldBook()).Status)
        Model_CommonConnectionOpenPassword(gC_DBPassword, False)
        gadoConnection.BeginTransaction().Rollback()
        Assert.Equal("現金", Rows(gstrCurrentDatabaseFile, "SELECT ACCOUNTNM FROM MSTACCOUNT"))
    End Sub

End Class
