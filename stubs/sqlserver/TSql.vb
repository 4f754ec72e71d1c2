' Part of the SQL Server stand-in (see Program.vb): turns the T-SQL forms that this project's SQL
' uses into SQLite's, and nothing more.
Imports System.Text.RegularExpressions

Public Module TSql

    Private Enum Kind
        Word
        Quoted
        Text
        Space
        Symbol
    End Enum

    Private Class Token
        Public Kind As Kind
        Public Value As String

        Public Function Is_(word As String) As Boolean
            Return (Kind = Kind.Word OrElse Kind = Kind.Quoted) AndAlso String.Equals(Name, word, StringComparison.OrdinalIgnoreCase)
        End Function

        Public ReadOnly Property Name As String
            Get
                Return If(Kind = Kind.Quoted AndAlso Value.Length >= 2, Value.Substring(1, Value.Length - 2), Value)
            End Get
        End Property
    End Class

    ''' <summary>Splits a script into statements at semicolons and GO lines; comments are dropped.</summary>
    Public Function Split(script As String) As List(Of String)
        Dim statements As New List(Of String)
        Dim current As New StringBuilder()
        ' Each statement runs on its own, whereas SQL Server runs everything between GO lines as
        ' one batch; GO is recognised only when it stands alone on its line.
        For Each t In Tokenize(Regex.Replace(script, "^\s*GO\s*$", ";", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            If t.Kind = Kind.Symbol AndAlso t.Value = ";" Then
                If current.ToString().Trim() <> "" Then statements.Add(current.ToString().Trim())
                current.Clear()
            Else
                current.Append(t.Value)
            End If
        Next
        If current.ToString().Trim() <> "" Then statements.Add(current.ToString().Trim())
        Return statements
    End Function

    ''' <summary>
    ''' Rewrites one statement: N'..' and [..], the dbo schema, Db.dbo.Table (attach is called with
    ''' Db, or it becomes main for the current database), TOP n, string + string, @name markers
    ''' (lower case, so that they bind without regard to case) and IDENTITY columns.
    ''' </summary>
    Public Function Rewrite(statement As String, currentDatabase As String, attach As Action(Of String)) As String
        Dim tokens = Tokenize(statement)
        Dim limit As String = Nothing
        Dim charCalls As New Stack(Of Boolean)
        Dim closedChar = False
        For i = 0 To tokens.Count - 1
            Dim t = tokens(i)
            If t.Kind = Kind.Word AndAlso t.Value.StartsWith("@") Then t.Value = t.Value.ToLowerInvariant()
            If t.Kind = Kind.Word AndAlso t.Value.Equals("N", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < tokens.Count AndAlso tokens(i + 1).Kind = Kind.Text Then t.Value = ""
            If t.Is_("dbo") AndAlso i + 2 < tokens.Count AndAlso tokens(i + 1).Value = "." Then
                If i >= 2 AndAlso tokens(i - 1).Value = "." AndAlso (tokens(i - 2).Kind = Kind.Word OrElse tokens(i - 2).Kind = Kind.Quoted) Then
                    Dim database = tokens(i - 2).Name
                    If database.Equals(currentDatabase, StringComparison.OrdinalIgnoreCase) Then
                        tokens(i - 2).Value = "main"
                    Else
                        attach(database)
                    End If
                    t.Value = ""
                    tokens(i - 1).Value = ""
                Else
                    t.Value = ""
                    tokens(i + 1).Value = ""
                End If
            End If
            If t.Is_("TOP") AndAlso t.Kind = Kind.Word Then
                Dim j = NextToken(tokens, i)
                Dim open = -1
                If j < tokens.Count AndAlso tokens(j).Value = "(" Then
                    open = j
                    j = NextToken(tokens, j)
                End If
                ' Only a literal digit count is rewritten: a variable or expression after TOP
                ' stays as written, and PERCENT or WITH TIES are not handled.
                If j < tokens.Count AndAlso Regex.IsMatch(tokens(j).Value, "^\d+$") Then
                    limit = tokens(j).Value
                    Dim close = If(open >= 0, NextToken(tokens, j), -1)
                    t.Value = ""
                    tokens(j).Value = ""
                    If open >= 0 Then
                        tokens(open).Value = ""
                        tokens(close).Value = ""
                    End If
                End If
            End If
            If t.Kind = Kind.Symbol Then
                Select Case t.Value
                    Case "("
                        Dim before = PreviousToken(tokens, i)
                        charCalls.Push(before >= 0 AndAlso (tokens(before).Is_("CHAR") OrElse tokens(before).Is_("NCHAR")))
                    Case ")"
                        closedChar = charCalls.Count > 0 AndAlso charCalls.Pop()
                        Continue For
                    Case "+"
                        Dim before = PreviousToken(tokens, i)
                        Dim after = NextToken(tokens, i)
                        Dim stringBefore = before >= 0 AndAlso (tokens(before).Kind = Kind.Text OrElse (tokens(before).Value = ")" AndAlso closedChar))
                        Dim stringAfter = after < tokens.Count AndAlso (tokens(after).Kind = Kind.Text OrElse tokens(after).Is_("CHAR") OrElse tokens(after).Is_("NCHAR") OrElse (tokens(after).Is_("N") AndAlso after + 1 < tokens.Count AndAlso tokens(after + 1).Kind = Kind.Text))
                        ' Only a + beside a string literal or a CHAR/NCHAR call becomes ||, while
                        ' SQL Server also concatenates two string columns or variables, which here
                        ' stay an addition.
                        If stringBefore OrElse stringAfter Then t.Value = "||"
                End Select
            End If
            If t.Kind <> Kind.Space Then closedChar = False
        Next
        Dim sql = String.Concat(tokens.Select(Function(t) t.Value)).Trim()
        ' The seed and step are dropped: SQLite gives the first row 1 and each later one more than
        ' the largest so far, unlike SQL Server, which starts at the seed and adds the increment.
        sql = Regex.Replace(sql, "\b(?:BIG|SMALL|TINY)?INT(?:EGER)?\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)(?:\s+NOT\s+NULL)?(?:\s+PRIMARY\s+KEY)?", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
        ' The LIMIT goes at the end of the whole statement and only the last TOP seen is kept,
        ' while SQL Server applies each TOP to its own SELECT.
        If limit IsNot Nothing Then sql &= " LIMIT " & limit
        Return sql
    End Function

    Private Function NextToken(tokens As List(Of Token), i As Integer) As Integer
        Do
            i += 1
        Loop While i < tokens.Count AndAlso (tokens(i).Kind = Kind.Space OrElse tokens(i).Value = "")
        Return i
    End Function

    Private Function PreviousToken(tokens As List(Of Token), i As Integer) As Integer
        Do
            i -= 1
        Loop While i >= 0 AndAlso (tokens(i).Kind = Kind.Space OrElse tokens(i).Value = "")
        Return i
    End Function

    Private Function Tokenize(sql As String) As List(Of Token)
        Dim tokens As New List(Of Token)
        Dim i = 0
        While i < sql.Length
            Dim c = sql(i)
            Dim start = i
            Dim kind As Kind
            If c = "'"c Then
                kind = Kind.Text
                i += 1
                While i < sql.Length
                    If sql(i) = "'"c Then
                        If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                            i += 1
                        Else
                            Exit While
                        End If
                    End If
                    i += 1
                End While
                i += 1
            ElseIf c = "["c OrElse c = """"c Then
                kind = Kind.Quoted
                i = sql.IndexOf(If(c = "["c, "]"c, """"c), i + 1) + 1
                If i = 0 Then i = sql.Length
                tokens.Add(New Token With {.Kind = kind, .Value = """" & sql.Substring(start + 1, i - start - 2) & """"})
                Continue While
            ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                i = sql.IndexOf(vbLf, i)
                If i < 0 Then i = sql.Length
                Continue While
            ElseIf c = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                i = sql.IndexOf("*/", i + 2)
                i = If(i < 0, sql.Length, i + 2)
                Continue While
            ElseIf Char.IsWhiteSpace(c) Then
                kind = Kind.Space
                While i < sql.Length AndAlso Char.IsWhiteSpace(sql(i))
                    i += 1
                End While
            ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                kind = Kind.Word
                While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c)
                    i += 1
                End While
            Else
                kind = Kind.Symbol
                i += 1
            End If
            tokens.Add(New Token With {.Kind = kind, .Value = sql.Substring(start, Math.Min(i, sql.Length) - start)})
        End While
        Return tokens
    End Function

End Module
