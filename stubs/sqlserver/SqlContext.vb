' Part of the SQL Server stand-in (see Program.vb): one client's databases in SQLite, the statements
' run on them and the stored procedures (procedures/NAME.sql).
Imports System.Text.RegularExpressions

''' <summary>What one statement gave: a result set (Names, Types, Rows) or a row count.</summary>
Public Class StatementResult
    Public Names As List(Of String)
    Public Types As List(Of TdsType)
    Public Rows As New List(Of Object())
    Public RowCount As Integer
    Public Counted As Boolean
End Class

''' <summary>An error that SQL Server itself would raise, with its number.</summary>
Public Class SqlServerError
    Inherits Exception
    Public ReadOnly Number As Integer

    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub

    ''' <summary>SQL Server's number and text for an error of SQLite.</summary>
    Public Shared Function [Of](ex As Exception) As SqlServerError
        If TypeOf ex Is SqlServerError Then Return CType(ex, SqlServerError)
        Dim m = Regex.Match(ex.Message, "no such (table|column): (?:\w+\.)?([^'\s]+)")
        If m.Success AndAlso m.Groups(1).Value = "table" Then Return New SqlServerError(208, "Invalid object name '" & m.Groups(2).Value & "'.")
        If m.Success Then Return New SqlServerError(207, "Invalid column name '" & m.Groups(2).Value & "'.")
        Return New SqlServerError(50000, ex.Message)
    End Function
End Class

''' <summary>
''' A stored procedure of the host. The script names its parameters in header lines
''' "-- parameters: @a, @b = NULL, @c OUTPUT" and its table-valued ones in "-- table @t: col1, col2";
''' a row that a SELECT of the script gives sets the parameters named like its columns, and a
''' column return_value sets the return status.
''' </summary>
Public Class Procedure
    Public Class Parameter
        Public Name As String
        Public IsOutput As Boolean
        Public DefaultSql As String
        Public TableColumns As String()
    End Class

    Public ReadOnly Name As String
    Public ReadOnly Parameters As New List(Of Parameter)
    Public ReadOnly Body As String

    Private Sub New(name As String, body As String)
        Me.Name = name
        Me.Body = body
        For Each line In body.Split(ChrW(10))
            Dim m = Regex.Match(line, "^--\s*parameters:(.*)$", RegexOptions.IgnoreCase)
            If m.Success Then
                For Each item In m.Groups(1).Value.Split(","c)
                    Dim p = Regex.Match(item, "^\s*@(\w+)\s*(?:=\s*(.+?))?\s*(OUTPUT)?\s*$", RegexOptions.IgnoreCase)
                    If p.Success Then Parameters.Add(New Parameter With {.Name = p.Groups(1).Value, .DefaultSql = If(p.Groups(2).Success, p.Groups(2).Value, Nothing), .IsOutput = p.Groups(3).Success})
                Next
            End If
            m = Regex.Match(line, "^--\s*table\s+@(\w+):(.*)$", RegexOptions.IgnoreCase)
            If m.Success Then Parameters.Add(New Parameter With {.Name = m.Groups(1).Value, .TableColumns = m.Groups(2).Value.Split(","c).Select(Function(c) c.Trim()).ToArray()})
        Next
    End Sub

    Public Shared Function Find(folder As String, name As String) As Procedure
        Dim bare = Regex.Replace(name.Replace("[", "").Replace("]", ""), "^dbo\.", "", RegexOptions.IgnoreCase)
        Dim file = Directory.GetFiles(folder, "*.sql").FirstOrDefault(Function(f) Path.GetFileNameWithoutExtension(f).Normalize().Equals(bare.Normalize(), StringComparison.OrdinalIgnoreCase))
        Return If(file Is Nothing, Nothing, New Procedure(bare, IO.File.ReadAllText(file)))
    End Function
End Class

''' <summary>One connection's view: the current database (DATA/NAME.sqlite) and those attached to it.</summary>
Public Class SqlContext
    Implements IDisposable

    Private Shared ReadOnly Invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
    Private ReadOnly dataFolder As String
    Private ReadOnly attached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private connection As SqliteConnection
    Public DatabaseName As String

    Public Sub New(dataFolder As String, database As String)
        Me.dataFolder = dataFolder
        Use(database)
    End Sub

    Private Function FileOf(database As String) As String
        Return Path.Combine(dataFolder, database & ".sqlite")
    End Function

    Public Sub Use(database As String)
        If connection IsNot Nothing Then connection.Dispose()
        attached.Clear()
        DatabaseName = database
        connection = New SqliteConnection("Data Source=" & FileOf(database) & ";Pooling=False")
        connection.Open()
        connection.CreateFunction("getdate", Function() Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff", Invariant))
    End Sub

    Private Sub Attach(database As String)
        If attached.Add(database) Then Execute("ATTACH DATABASE '" & FileOf(database).Replace("'", "''") & "' AS """ & database & """")
    End Sub

    Private Sub Execute(sql As String, ParamArray values As Object())
        Using command = connection.CreateCommand()
            command.CommandText = sql
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, ToSqlite(values(i)))
            Next
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function ToSqlite(value As Object) As Object
        If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd HH:mm:ss.fff", Invariant)
        If TypeOf value Is Decimal Then Return CDbl(value)
        If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
        If TypeOf value Is Guid Then Return value.ToString()
        Return If(value, DBNull.Value)
    End Function

    ''' <summary>Runs one T-SQL statement with the given parameters (names without @).</summary>
    Public Function Run(statement As String, parameters As IDictionary(Of String, Object)) As StatementResult
        Dim result As New StatementResult()
        Dim useMatch = Regex.Match(statement, "^USE\s+\[?(\w+)\]?$", RegexOptions.IgnoreCase)
        If useMatch.Success Then
            Use(useMatch.Groups(1).Value)
            Return result
        End If
        ' Each database is a file, made when it is first used.
        If Regex.IsMatch(statement, "^CREATE\s+DATABASE\b", RegexOptions.IgnoreCase) Then Return result
        Using command = connection.CreateCommand()
            command.CommandText = TSql.Rewrite(statement, DatabaseName, AddressOf Attach)
            For Each p In parameters.Where(Function(v) Not TypeOf v.Value Is List(Of Object()))
                command.Parameters.AddWithValue("@" & p.Key.ToLowerInvariant(), ToSqlite(p.Value))
            Next
            Using reader = command.ExecuteReader()
                If reader.FieldCount = 0 Then
                    result.RowCount = reader.RecordsAffected
                    result.Counted = Regex.IsMatch(statement, "^(INSERT|UPDATE|DELETE)\b", RegexOptions.IgnoreCase)
                    Return result
                End If
                result.Names = Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader.GetName(i)).ToList()
                Dim declared = Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader.GetDataTypeName(i)).ToList()
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    result.Rows.Add(values)
                End While
                result.Types = Enumerable.Range(0, declared.Count).Select(Function(i) ColumnType(declared(i), result.Rows.Select(Function(r) r(i)))).ToList()
            End Using
        End Using
        Return result
    End Function

    ''' <summary>The SQL Server type of a result column: from its declared type, else from its values.</summary>
    Private Shared Function ColumnType(declared As String, values As IEnumerable(Of Object)) As TdsType
        Dim d = If(declared, "").ToUpperInvariant()
        Dim present = values.Where(Function(v) Not IsDBNull(v)).ToList()
        Dim wide = present.Any(Function(v) TypeOf v Is Long AndAlso (CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue))
        If d.Contains("INT") Then Return New TdsType(TdsType.IntN, If(d.Contains("BIGINT") OrElse wide, 8, 4))
        If d = "BIT" OrElse d.StartsWith("BOOL") Then Return New TdsType(TdsType.BitN, 1)
        If d.Contains("DATE") OrElse d.Contains("TIME") Then Return New TdsType(TdsType.DateTimeN, 8)
        If d.Contains("DEC") OrElse d.Contains("NUM") OrElse d.Contains("MONEY") Then Return New TdsType(TdsType.MoneyN, 8)
        If d.Contains("REAL") OrElse d.Contains("FLOA") OrElse d.Contains("DOUB") Then Return New TdsType(TdsType.FloatN, 8)
        If d.Contains("CHAR") OrElse d.Contains("TEXT") OrElse d.Contains("CLOB") OrElse d.Contains("XML") Then Return New TdsType(TdsType.NVarChar, TdsType.Max)
        ' SQLite names a computed column whose first value is NULL "BLOB"; its other values decide.
        If (d.Contains("BLOB") OrElse d.Contains("BINARY")) AndAlso present.All(Function(v) TypeOf v Is Byte()) Then Return New TdsType(TdsType.VarBinary, TdsType.Max)
        Dim first = present.FirstOrDefault()
        If TypeOf first Is Long Then Return New TdsType(TdsType.IntN, If(wide, 8, 4))
        If TypeOf first Is Double Then Return New TdsType(TdsType.FloatN, 8)
        If TypeOf first Is Byte() Then Return New TdsType(TdsType.VarBinary, TdsType.Max)
        Return New TdsType(TdsType.NVarChar, TdsType.Max)
    End Function

    ''' <summary>
    ''' Runs a procedure in one transaction. values holds the parameters by name (without @); the
    ''' rows of a table-valued one are a temporary table of that name while the script runs.
    ''' Returns the return status; output parameters are updated in values.
    ''' </summary>
    Public Function RunProcedure(procedure As Procedure, values As Dictionary(Of String, Object)) As Integer
        Dim status = 0
        Dim tables = procedure.Parameters.Where(Function(p) p.TableColumns IsNot Nothing).ToList()
        Execute("BEGIN")
        Try
            For Each table In tables
                Execute("CREATE TEMP TABLE """ & table.Name & """ (" & String.Join(", ", table.TableColumns.Select(Function(c) """" & c & """")) & ")")
                Dim insert = "INSERT INTO temp.""" & table.Name & """ VALUES (" & String.Join(", ", table.TableColumns.Select(Function(c, i) "@p" & i)) & ")"
                For Each row In If(TryCast(values(table.Name), List(Of Object())), New List(Of Object()))
                    Execute(insert, row.Take(table.TableColumns.Length).ToArray())
                Next
            Next
            Dim scalars = values.Where(Function(v) Not TypeOf v.Value Is List(Of Object())).ToDictionary(Function(v) v.Key, Function(v) v.Value, StringComparer.OrdinalIgnoreCase)
            For Each statement In TSql.Split(procedure.Body)
                Dim result = Run(statement, scalars)
                If result.Rows.Count = 0 Then Continue For
                Dim last = result.Rows.Last()
                For c = 0 To result.Names.Count - 1
                    If result.Names(c).Equals("return_value", StringComparison.OrdinalIgnoreCase) Then
                        status = Convert.ToInt32(last(c))
                    ElseIf scalars.ContainsKey(result.Names(c)) Then
                        scalars(result.Names(c)) = last(c)
                        values(result.Names(c)) = last(c)
                    End If
                Next
            Next
            Execute("COMMIT")
        Catch
            Try
                Execute("ROLLBACK")
            Catch ex As SqliteException
            End Try
            Throw
        Finally
            For Each table In tables
                Execute("DROP TABLE IF EXISTS temp.""" & table.Name & """")
            Next
        End Try
        Return status
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        connection.Dispose()
    End Sub
End Class
