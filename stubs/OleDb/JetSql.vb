' Part of the stand-in for System.Data.OleDb (Jet's OLE DB provider can't be had here and Mono's
' System.Data.OleDb throws NotImplementedException): turns the Jet SQL that the program sends into
' SQLite's. Only the forms the program uses:
'   delete * from T                 -> delete from T
'   #date#  (written in the current culture; #100/1/1# = 0100-01-01; a time alone, e.g. #0:00:00#,
'            is on 1899-12-30 as Jet reads it)  -> 'yyyy-MM-dd HH:mm:ss', the form every date is stored in
'   a&b&c   (Null counts as '')     -> (COALESCE(a,'') || COALESCE(b,'') || COALESCE(c,''))
'   FORMAT(x,'yyyy/mm/dd')          -> strftime('%Y/%m/%d',x)
'   SELECT A.ID, ..., B.ID FROM ... -> the two columns named "A.ID" and "B.ID", as Jet names them
' IIF is SQLite's own (3.32+). Text in '...' is never changed. Dates and amounts as parameters:
' a Date is stored as text in the same form, a Decimal as a Double.
Imports System.Globalization

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Const mC_DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        ' One word (name or number), one '...' literal or one other character, with the white space before it.
        Private Class Token
            Public Lead As String
            Public Value As String
            Public IsWord As Boolean
            Public IsText As Boolean
        End Class

        Friend Shared Function Translate(ByVal Sql As String) As String
            Dim tokens As List(Of Token) = mFncTokens(If(Sql, ""))
            Dim result As New Text.StringBuilder

            mSubDeleteStar(tokens)
            mSubFormat(tokens)
            mSubConcat(tokens)
            mSubDuplicateNames(tokens)
            For Each t As Token In tokens
                result.Append(t.Lead).Append(t.Value)
            Next
            Return result.ToString()
        End Function

        ''' <summary>The value to bind for a parameter.</summary>
        Friend Shared Function ParameterValue(ByVal Value As Object) As Object
            If Value Is Nothing Then Return DBNull.Value
            If TypeOf Value Is Date Then Return CDate(Value).ToString(mC_DateFormat, CultureInfo.InvariantCulture)
            If TypeOf Value Is Decimal Then Return CDbl(Value)
            Return Value
        End Function

        Private Shared Function mFncTokens(ByVal Sql As String) As List(Of Token)
            Dim tokens As New List(Of Token)
            Dim strLead As String = ""
            Dim i As Integer = 0

            Do While i < Sql.Length
                Dim c As Char = Sql(i)
                Dim j As Integer = i + 1
                Dim t As New Token
                If Char.IsWhiteSpace(c) Then
                    Do While j < Sql.Length AndAlso Char.IsWhiteSpace(Sql(j))
                        j += 1
                    Loop
                    strLead &= Sql.Substring(i, j - i)
                    i = j
                    Continue Do
                End If
                If c = "'"c Then
                    ' up to the closing quote; '' inside is a quote
                    Do While j < Sql.Length
                        If Sql(j) = "'"c Then
                            If j + 1 < Sql.Length AndAlso Sql(j + 1) = "'"c Then
                                j += 1
                            Else
                                Exit Do
                            End If
                        End If
                        j += 1
                    Loop
                    j = Math.Min(j + 1, Sql.Length)
                    t.Value = Sql.Substring(i, j - i)
                    t.IsText = True
                ElseIf c = "#"c AndAlso Sql.IndexOf("#"c, j) > 0 Then
                    j = Sql.IndexOf("#"c, j)
                    t.Value = "'" & mFncJetDate(Sql.Substring(i + 1, j - i - 1)).ToString(mC_DateFormat, CultureInfo.InvariantCulture) & "'"
                    t.IsText = True
                    j += 1
                ElseIf mFncIsWordChar(c) Then
                    Do While j < Sql.Length AndAlso mFncIsWordChar(Sql(j))
                        j += 1
                    Loop
                    t.Value = Sql.Substring(i, j - i)
                    t.IsWord = True
                Else
                    t.Value = c
                End If
                t.Lead = strLead
                strLead = ""
                tokens.Add(t)
                i = j
            Loop
            If strLead <> "" Then tokens.Add(New Token With {.Lead = strLead, .Value = ""})
            Return tokens
        End Function

        Private Shared Function mFncIsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "."c
        End Function

        ' A #date# literal as Jet reads it, from the text the current culture wrote.
        Private Shared Function mFncJetDate(ByVal Literal As String) As Date
            Dim d As Date
            If Not Date.TryParse(Literal, CultureInfo.CurrentCulture, DateTimeStyles.NoCurrentDateDefault, d) Then
                d = Date.Parse(Literal, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault)
            End If
            If d.Date = Date.MinValue Then
                d = New Date(1899, 12, 30).Add(d.TimeOfDay)
            End If
            Return d
        End Function

        Private Shared Function mFncIs(ByVal t As Token, ByVal Word As String) As Boolean
            Return t.IsWord AndAlso String.Compare(t.Value, Word, StringComparison.OrdinalIgnoreCase) = 0
        End Function

        ' delete * from T
        Private Shared Sub mSubDeleteStar(ByVal t As List(Of Token))
            If t.Count >= 2 AndAlso mFncIs(t(0), "DELETE") AndAlso t(1).Value = "*" Then
                t.RemoveAt(1)
            End If
        End Sub

        ' FORMAT(x,'yyyy/mm/dd')
        Private Shared Sub mSubFormat(ByVal t As List(Of Token))
            For i As Integer = t.Count - 6 To 0 Step -1
                If mFncIs(t(i), "FORMAT") AndAlso t(i + 1).Value = "(" AndAlso t(i + 2).IsWord AndAlso t(i + 3).Value = "," _
                    AndAlso String.Compare(t(i + 4).Value, "'yyyy/mm/dd'", StringComparison.OrdinalIgnoreCase) = 0 AndAlso t(i + 5).Value = ")" Then
                    t(i).Value = "strftime('%Y/%m/%d'," & t(i + 2).Value & ")"
                    t.RemoveRange(i + 1, 5)
                End If
            Next
        End Sub

        ' a&b&c: each operand one name, literal or ?
        Private Shared Sub mSubConcat(ByVal t As List(Of Token))
            Dim i As Integer = 0
            Do While i + 2 < t.Count
                If mFncIsOperand(t(i)) AndAlso t(i + 1).Value = "&" AndAlso mFncIsOperand(t(i + 2)) Then
                    Dim parts As New List(Of String)
                    Dim j As Integer = i
                    parts.Add("COALESCE(" & t(i).Value & ",'')")
                    Do While j + 2 < t.Count AndAlso t(j + 1).Value = "&" AndAlso mFncIsOperand(t(j + 2))
                        parts.Add("COALESCE(" & t(j + 2).Value & ",'')")
                        j += 2
                    Loop
                    t(i).Value = "(" & String.Join(" || ", parts) & ")"
                    t.RemoveRange(i + 1, j - i)
                End If
                i += 1
            Loop
        End Sub

        Private Shared Function mFncIsOperand(ByVal t As Token) As Boolean
            Return t.IsWord OrElse t.IsText OrElse t.Value = "?"
        End Function

        ' In the outer select list, columns X.COL and Y.COL of one name are named "X.COL" and "Y.COL".
        Private Shared Sub mSubDuplicateNames(ByVal t As List(Of Token))
            Dim items As New List(Of Integer)       ' index of each item that is one qualified name
            Dim intStart As Integer = 1
            Dim intDepth As Integer = 0

            If t.Count = 0 OrElse Not mFncIs(t(0), "SELECT") Then Return
            For i As Integer = 1 To t.Count - 1
                If t(i).Value = "(" Then
                    intDepth += 1
                ElseIf t(i).Value = ")" Then
                    intDepth -= 1
                ElseIf intDepth = 0 AndAlso (t(i).Value = "," OrElse mFncIs(t(i), "FROM")) Then
                    If i = intStart + 1 AndAlso t(intStart).IsWord AndAlso t(intStart).Value.IndexOf("."c) > 0 Then
                        items.Add(intStart)
                    End If
                    intStart = i + 1
                    If mFncIs(t(i), "FROM") Then Exit For
                End If
            Next
            Dim names As List(Of String) = items.ConvertAll(Function(k) mFncColumnName(t(k).Value).ToUpperInvariant())
            For n As Integer = 0 To items.Count - 1
                If names.IndexOf(names(n)) <> names.LastIndexOf(names(n)) Then
                    t(items(n)).Value &= " AS """ & t(items(n)).Value & """"
                End If
            Next
        End Sub

        Private Shared Function mFncColumnName(ByVal QualifiedName As String) As String
            Return QualifiedName.Substring(QualifiedName.LastIndexOf("."c) + 1)
        End Function

    End Class

End Namespace
