' Stand-in for System.Data.OleDb.OleDbTransaction: Jet's OLE DB provider can't be had here and Mono's
' System.Data.OleDb throws NotImplementedException; the transaction is SQLite's, on the connection
' (see OleDbConnection.BeginTransaction).

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbTransaction
        Implements IDisposable

        Private ReadOnly mConnection As OleDbConnection

        Friend Sub New(ByVal Connection As OleDbConnection)
            mConnection = Connection
        End Sub

        ''' <summary>A commit that fails (e.g. the file is locked) leaves the transaction open.</summary>
        Public Sub Commit()
            mSubCheckOpen()
            mSubExecute("COMMIT")
            mConnection.CurrentTransaction = Nothing
        End Sub

        Public Sub Rollback()
            mSubCheckOpen()
            mConnection.CurrentTransaction = Nothing
            mSubExecute("ROLLBACK")
        End Sub

        ''' <summary>Rolls back if still open (as ADO.NET does); after Commit or Rollback it does nothing.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If mConnection.CurrentTransaction Is Me Then
                Rollback()
            End If
        End Sub

        ' Like OleDb, a transaction that has already ended can't be committed or rolled back again.
        Private Sub mSubCheckOpen()
            If mConnection.CurrentTransaction IsNot Me Then
                Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            End If
        End Sub

        Private Sub mSubExecute(ByVal Sql As String)
            Try
                mConnection.Execute(Sql)
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

    End Class

End Namespace
