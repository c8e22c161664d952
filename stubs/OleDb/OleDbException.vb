' Stand-in for System.Data.OleDb.OleDbException: Jet's OLE DB provider can't be had here and Mono's
' System.Data.OleDb throws NotImplementedException. Thrown for a book that can't be opened and for
' SQLite's errors, as OleDb throws it for the provider's.

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbException
        Inherits Common.DbException

        Friend Sub New(ByVal Message As String, ByVal Inner As Exception)
            MyBase.New(Message, Inner)
        End Sub

    End Class

End Namespace
