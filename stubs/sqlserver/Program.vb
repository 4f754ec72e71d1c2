' A small stand-in for Microsoft SQL Server, for this project's runs and tests on a machine where no
' SQL Server can be had. It speaks as much TDS 7.4 as System.Data.SqlClient uses for the project's
' calls (no encryption, any login) and hands the SQL to SQLite: each database is one file
' DATA/NAME.sqlite. The host's stored procedures are the scripts in procedures/.
'
'   dotnet sqlserver.dll --port N --data DIR [--parent PID] [--load DATABASE SCRIPT.sql ...]
'
' It listens on 127.0.0.1 only (port 0: a free one) and prints "listening on 127.0.0.1:PORT" when it
' is ready; it stops on Ctrl+C or SIGTERM, and when the process PID ends.
Imports System.Net
Imports System.Net.Sockets

Public Module Program
    Public ReadOnly Gate As New Object()
    Public DataFolder As String
    Public ReadOnly ProceduresFolder As String = Path.Combine(AppContext.BaseDirectory, "procedures")

    Public Function Main(args As String()) As Integer
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim port = 0
        Dim parent = 0
        Dim scripts As New List(Of String())
        Dim i = 0
        While i < args.Length
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--data" : DataFolder = Path.GetFullPath(args(i + 1))
                Case "--parent" : parent = CInt(args(i + 1))
                Case "--load"
                    scripts.Add({args(i + 1), args(i + 2)})
                    i += 1
                Case Else
                    Console.Error.WriteLine("usage: sqlserver --port N --data DIR [--parent PID] [--load DATABASE SCRIPT.sql ...]")
                    Return 2
            End Select
            i += 2
        End While
        If DataFolder Is Nothing Then DataFolder = Path.GetFullPath("data")
        Directory.CreateDirectory(DataFolder)

        For Each script In scripts
            Using context As New SqlContext(DataFolder, script(0))
                For Each statement In TSql.Split(File.ReadAllText(script(1)))
                    Try
                        context.Run(statement, New Dictionary(Of String, Object))
                    Catch ex As Exception
                        Console.Error.WriteLine(script(1) & ": " & ex.Message & vbLf & statement)
                        Return 1
                    End Try
                Next
            End Using
        Next

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port)
        Dim accepting As New Threading.Thread(Sub()
                                                  Do
                                                      Dim client = listener.AcceptTcpClient()
                                                      Dim session As New Session(client)
                                                      Dim worker As New Threading.Thread(AddressOf session.Run) With {.IsBackground = True}
                                                      worker.Start()
                                                  Loop
                                              End Sub) With {.IsBackground = True}
        accepting.Start()

        If parent = 0 Then
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End If
        Do While Alive(parent)
            Threading.Thread.Sleep(500)
        Loop
        listener.Stop()
        Return 0
    End Function

    Private Function Alive(pid As Integer) As Boolean
        Try
            Return Not Diagnostics.Process.GetProcessById(pid).HasExited
        Catch ex As ArgumentException
            Return False
        End Try
    End Function
End Module
