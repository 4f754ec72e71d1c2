''' <summary>
''' Starts the SQL Server stand-in (stubs/sqlserver) on a free port of 127.0.0.1 with a fresh data
''' folder and the ERP tables in the database "erp", and stops it when the tests are done.
''' </summary>
Public Class SqlServerFixture
    Implements IDisposable

    Public ReadOnly ConnectionString As String
    Private ReadOnly server As Process
    Private ReadOnly data As String = Path.Combine(Path.GetTempPath(), "sqlserver-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Me.New(New String() {})
    End Sub

    ''' <param name="scripts">More scripts to load, as pairs of database and path from the root.</param>
    Protected Sub New(scripts As String())
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(root, "stubs"))
            root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim stub = Path.Combine(root, "stubs", "sqlserver")
        Dim arguments = String.Format("""{0}"" --port 0 --data ""{1}"" --parent {2} --load erp ""{3}""",
                                      Path.Combine(stub, "bin", "Debug", "net10.0", "sqlserver.dll"), data,
                                      Process.GetCurrentProcess().Id, Path.Combine(stub, "erp.sql"))
        For i = 0 To scripts.Length - 1 Step 2
            arguments &= String.Format(" --load {0} ""{1}""", scripts(i), Path.Combine(root, scripts(i + 1)))
        Next
        server = Process.Start(New ProcessStartInfo("dotnet", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim line = server.StandardOutput.ReadLine()
        If line Is Nothing OrElse Not line.StartsWith("listening on 127.0.0.1:") Then Throw New InvalidOperationException("The SQL Server stand-in did not start.")
        ConnectionString = "Data Source=127.0.0.1," & line.Split(":"c)(1) & ";Initial Catalog=erp;User ID=kobra;Password=kobra"
    End Sub

    ''' <summary>Runs one statement of the test's own, with @p0, @p1 ... as parameters.</summary>
    Public Function Execute(sql As String, ParamArray values As Object()) As Object
        Using connection As New SqlClient.SqlConnection(ConnectionString)
            Using command As New SqlClient.SqlCommand(sql, connection)
                For i = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                connection.Open()
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        SqlClient.SqlConnection.ClearAllPools()
        server.Kill()
        server.WaitForExit()
        Directory.Delete(data, True)
    End Sub
End Class
