' Stand-in for System.Data.OleDb.OleDbDataReader: Jet's OLE DB provider can't be had here and Mono's
' System.Data.OleDb throws NotImplementedException. It holds the rows read at ExecuteReader, with
' values typed as Jet gives them: Integer (Jet's Long), Decimal (Currency), Date, String, DBNull.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader

        Private ReadOnly mColumns As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mRows As New List(Of Object())
        Private mintRow As Integer = -1

        Friend Sub New(ByVal Reader As SqliteDataReader)
            For i As Integer = 0 To Reader.FieldCount - 1
                ' A name that comes twice is found at its first column, as OleDb finds it.
                If Not mColumns.ContainsKey(Reader.GetName(i)) Then mColumns.Add(Reader.GetName(i), i)
            Next
            Do While Reader.Read()
                Dim row(Reader.FieldCount - 1) As Object
                For i As Integer = 0 To Reader.FieldCount - 1
                    row(i) = mFncJetValue(Reader.GetValue(i))
                Next
                mRows.Add(row)
            Loop
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return mRows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            If mintRow < mRows.Count Then mintRow += 1
            Return mintRow < mRows.Count
        End Function

        ''' <summary>The value of the named column (the name's case is ignored) in the current row.</summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As Object
            Get
                If mintRow < 0 OrElse mintRow >= mRows.Count Then
                    Throw New InvalidOperationException("No data exists for the row/column.")
                End If
                If Not mColumns.ContainsKey(Name) Then
                    Throw New IndexOutOfRangeException(Name)
                End If
                Return mRows(mintRow)(mColumns(Name))
            End Get
        End Property

        Public Sub Close()
        End Sub

        ' SQLite gives Int64 for INTEGER columns and computed whole numbers (COUNT, MAX, SUM, "1 as X"),
        ' Double for computed fractions: as Jet, these come back as Integer (Long) and Decimal.
        Private Shared Function mFncJetValue(ByVal Value As Object) As Object
            If TypeOf Value Is Long AndAlso CLng(Value) >= Integer.MinValue AndAlso CLng(Value) <= Integer.MaxValue Then
                Return CInt(Value)
            End If
            If TypeOf Value Is Double Then
                Return CDec(Value)
            End If
            Return Value
        End Function

    End Class

End Namespace
