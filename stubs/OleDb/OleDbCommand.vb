' Stand-in for System.Data.OleDb.OleDbCommand, OleDbParameterCollection, OleDbParameter and
' OleDbType: Jet's OLE DB provider can't be had here and Mono's System.Data.OleDb throws
' NotImplementedException. The Jet SQL is turned into SQLite's (JetSql) and run through
' Mono.Data.Sqlite with the "?" parameters bound by position, as OleDb binds them.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        ''' <summary>
        ''' Kept but not used: the command runs in its connection's current transaction, if any (the
        ''' program also hands over transactions that are committed, disposed or of another connection).
        ''' </summary>
        Public Property Transaction As OleDbTransaction
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        ''' <summary>Runs the statement; the number of rows changed.</summary>
        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = mFncSqliteCommand()
                Try
                    Return cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw New OleDbException(ex.Message, ex)
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Runs the query and reads all its rows at once, so the reader outlives this command's
        ''' Dispose and holds no lock on the file.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using cmd As SqliteCommand = mFncSqliteCommand()
                Try
                    Using rdr As SqliteDataReader = cmd.ExecuteReader()
                        Return New OleDbDataReader(rdr)
                    End Using
                Catch ex As SqliteException
                    Throw New OleDbException(ex.Message, ex)
                End Try
            End Using
        End Function

        ''' <summary>Holds nothing to release: the command may be set up and run again afterwards.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function mFncSqliteCommand() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then
                Throw New InvalidOperationException("ExecuteReader/ExecuteNonQuery requires an open connection.")
            End If
            Dim cmd As New SqliteCommand(JetSql.Translate(CommandText), Connection.Sqlite)
            For Each p As OleDbParameter In Parameters.Items
                cmd.Parameters.Add(New SqliteParameter() With {.Value = JetSql.ParameterValue(p.Value)})
            Next
            Return cmd
        End Function

    End Class

    ''' <summary>The parameters of a command, bound in the order they are added (names are ignored).</summary>
    Public NotInheritable Class OleDbParameterCollection

        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal ParameterName As String, ByVal OleDbType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter
            Items.Add(p)
            Return p
        End Function

        Public Function AddWithValue(ByVal ParameterName As String, ByVal Value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.Value = Value}
            Items.Add(p)
            Return p
        End Function

    End Class

    Public NotInheritable Class OleDbParameter
        Public Property Value As Object
    End Class

    ''' <summary>The two types the program names; a value is bound by its own type.</summary>
    Public Enum OleDbType
        [Integer] = 3
        [Date] = 7
    End Enum

End Namespace
