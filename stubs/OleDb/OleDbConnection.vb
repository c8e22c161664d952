' Stand-in for System.Data.OleDb.OleDbConnection: Jet's OLE DB provider (the .mdb engine) can't be had
' here and Mono's System.Data.OleDb throws NotImplementedException, so a book (.mdb) is an SQLite file
' and the work is handed to SQLite through Mono.Data.Sqlite. Only the members the program calls.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Implements IDisposable

        Friend Sqlite As SqliteConnection
        ''' <summary>The transaction begun and not yet committed or rolled back, else Nothing.</summary>
        Friend CurrentTransaction As OleDbTransaction

        ''' <summary>
        ''' The Jet connection string. Only "Data Source=" is used; provider, password and mode are
        ''' ignored (an SQLite book has no password).
        ''' </summary>
        Public Property ConnectionString As String

        ''' <summary>
        ''' Opens the file named by Data Source. A missing file, or one that is not a database, throws
        ''' OleDbException (as Jet does), and no empty file is made.
        ''' </summary>
        Public Sub Open()
            Dim strFile As String = mFncDataSource()
            Dim builder As New SqliteConnectionStringBuilder()

            If strFile = "" OrElse Not IO.File.Exists(strFile) Then
                Throw New OleDbException("Could not find file '" & strFile & "'.", Nothing)
            End If
            builder.DataSource = strFile
            builder.FailIfMissing = True
            Try
                Sqlite = New SqliteConnection(builder.ConnectionString)
                Sqlite.Open()
                ' SQLite reads the file only when asked: one read here tells a non-database at once.
                Execute("select count(*) from sqlite_master")
            Catch ex As Exception
                If Sqlite IsNot Nothing Then Sqlite.Dispose()
                Sqlite = Nothing
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        ''' <summary>Closes the file. A transaction still open is rolled back.</summary>
        Public Sub Close()
            CurrentTransaction = Nothing
            If Sqlite IsNot Nothing Then
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>
        ''' Begins a transaction; every command on this connection then runs in it, whichever
        ''' Transaction the command was given.
        ''' A transaction still open here was left so by a failed job (e.g. Control_FormMstItem_OK's
        ''' early exit): it is rolled back, so the book stays as it was before that job, and the new
        ''' one begins. (Jet would throw here and every later job on the connection would fail; SQLite
        ''' can't nest.)
        ''' </summary>
        Public Function BeginTransaction() As OleDbTransaction
            If Sqlite Is Nothing Then
                Throw New InvalidOperationException("The connection is not open.")
            End If
            If CurrentTransaction IsNot Nothing Then
                CurrentTransaction.Rollback()
            End If
            Execute("BEGIN IMMEDIATE")
            CurrentTransaction = New OleDbTransaction(Me)
            Return CurrentTransaction
        End Function

        ''' <summary>Runs one statement of SQLite's own without parameters.</summary>
        Friend Sub Execute(ByVal Sql As String)
            Using cmd As New SqliteCommand(Sql, Sqlite)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>The Data Source value, with the backslashes of the program's paths as "/" off Windows.</summary>
        Private Function mFncDataSource() As String
            For Each strPart As String In If(ConnectionString, "").Split(";"c)
                Dim intEq As Integer = strPart.IndexOf("="c)
                If intEq > 0 AndAlso String.Compare(strPart.Substring(0, intEq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) = 0 Then
                    Return strPart.Substring(intEq + 1).Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
                End If
            Next
            Return ""
        End Function

    End Class

End Namespace
