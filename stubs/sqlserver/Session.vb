' Part of the SQL Server stand-in (see Program.vb): one client connection, from PRELOGIN and LOGIN7
' to SQL batches and RPC requests.
Imports System.Net.Sockets

''' <summary>
''' Run reads each message (ReadMessage joins its packets) and answers it by type, and Send splits
''' the reply into packets of the size that Login agreed. Login opens the SqlContext that later
''' batches and RPC calls run on, and Run disposes of it together with the stream.
''' </summary>
Public Class Session
    Private Class RpcParameter
        Public Name As String
        Public Status As Byte
        Public Type As TdsType
        Public Value As Object

        Public ReadOnly Property Bare As String
            Get
                Return Name.TrimStart("@"c)
            End Get
        End Property
    End Class

    Private ReadOnly stream As NetworkStream
    Private packetSize As Integer = 4096
    Private packetId As Integer
    Private context As SqlContext

    Public Sub New(client As TcpClient)
        stream = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte
                Dim payload = ReadMessage(type)
                If payload Is Nothing Then Exit Do
                ' Every session takes the same lock, so the requests of all connections run one
                ' after another, where SQL Server runs them side by side.
                SyncLock Program.Gate
                    Select Case type
                        Case &H12 : Send(Prelogin())
                        Case &H10 : Send(Login(payload))
                        Case &H1 : Send(Batch(payload))
                        Case &H3 : Send(Rpc(payload))
                        Case &H6
                            Dim w As New TdsWriter()
                            w.Done(&HFD, &H20, 0)
                            Send(w)
                        ' Other request types, such as transaction manager requests, get error
                        ' 50000 here, while SQL Server carries them out.
                        Case Else
                            Dim w As New TdsWriter()
                            w.Error(50000, "Request type 0x" & type.ToString("X2") & " is not supported.", "")
                            w.Done(&HFD, 2, 0)
                            Send(w)
                    End Select
                End SyncLock
            Loop
        Catch ex As Exception
            ' The client went away, or sent what the stand-in cannot take: its connection ends.
            If Not TypeOf ex Is IOException Then Console.Error.WriteLine(ex.Message)
        Finally
            stream.Dispose()
            If context IsNot Nothing Then context.Dispose()
        End Try
    End Sub

    ''' <summary>The payload of the next message (its packets up to the one marked last), or Nothing at the end.</summary>
    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream()
        Do
            Dim header = ReadExactly(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim length = (CInt(header(2)) << 8) Or header(3)
            Dim body = ReadExactly(length - 8)
            If body Is Nothing Then Return Nothing
            message.Write(body, 0, body.Length)
            ' Only the end-of-message bit of the status byte is read, so a reset-connection bit is
            ' ignored here, while SQL Server resets the session state on it.
            If (header(1) And 1) <> 0 Then Return message.ToArray()
        Loop
    End Function

    Private Function ReadExactly(count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done = 0
        While done < count
            Dim n = stream.Read(buffer, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        End While
        Return buffer
    End Function

    ''' <summary>Sends a response as tabular-result packets of the agreed size.</summary>
    Private Sub Send(w As TdsWriter)
        Dim data = w.ToArray()
        Dim offset = 0
        Do
            Dim size = Math.Min(packetSize - 8, data.Length - offset)
            Dim last = offset + size >= data.Length
            Dim total = size + 8
            packetId = (packetId + 1) And &HFF
            Dim header As Byte() = {4, CByte(If(last, 1, 0)), CByte(total >> 8), CByte(total And &HFF), 0, 0, CByte(packetId), 0}
            stream.Write(header, 0, 8)
            stream.Write(data, offset, size)
            offset += size
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>Version 16.0, encryption not supported, no instance, no MARS.</summary>
    Private Function Prelogin() As TdsWriter
        Dim options As Byte()() = {New Byte() {0, 16, 0, 0, 0, 0, 0}, New Byte() {1, 2}, New Byte() {2, 0}, New Byte() {4, 0}}
        Dim w As New TdsWriter()
        Dim offset = options.Length * 5 + 1
        For Each o In options
            w.WriteBytes({o(0), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(o.Length - 1)})
            offset += o.Length - 1
        Next
        w.WriteByte(&HFF)
        For Each o In options
            w.WriteBytes(o.Skip(1).ToArray())
        Next
        Return w
    End Function

    ''' <summary>Any user and password; the database from the login, master when it names none.</summary>
    Private Function Login(payload As Byte()) As TdsWriter
        Dim requested = BitConverter.ToInt32(payload, 8)
        If requested >= 512 Then packetSize = requested
        Dim r As New TdsReader(payload) With {.Position = 68}
        Dim offset = r.ReadUInt16()
        Dim length = r.ReadUInt16()
        r.Position = offset
        Dim database = r.ReadUnicode(length)
        If database = "" Then database = "master"
        context = New SqlContext(Program.DataFolder, database)

        Dim w As New TdsWriter()
        w.EnvChange(1, database, "master")
        Dim collation As New TdsWriter()
        collation.WriteByte(7)
        collation.WriteByte(5)
        collation.WriteBytes(TdsType.DefaultCollation)
        collation.WriteByte(0)
        w.WriteSized(&HE3, collation)
        Dim ack As New TdsWriter()
        ack.WriteByte(1)
        ack.WriteBytes({&H74, 0, 0, 4})
        ack.WriteBVarChar("Microsoft SQL Server")
        ack.WriteBytes({16, 0, 0, 0})
        w.WriteSized(&HAD, ack)
        w.EnvChange(4, packetSize.ToString(), "4096")
        w.Done(&HFD, 0, 0)
        Return w
    End Function

    Private Function Batch(payload As Byte()) As TdsWriter
        Dim r As New TdsReader(payload)
        r.SkipAllHeaders()
        Dim w As New TdsWriter()
        Try
            RunStatements(r.ReadUnicode((payload.Length - r.Position) \ 2), New Dictionary(Of String, Object), w, &HFD)
        Catch ex As Exception
            Dim e = SqlServerError.Of(ex)
            w.Error(e.Number, e.Message, "")
            w.Done(&HFD, 2, 0)
        End Try
        Return w
    End Function

    ''' <summary>Each statement's result set or row count, then DONE (more to come but after the last) or DONEINPROC.</summary>
    Private Sub RunStatements(sql As String, parameters As IDictionary(Of String, Object), w As TdsWriter, doneToken As Integer)
        Dim statements = TSql.Split(sql)
        If statements.Count = 0 AndAlso doneToken = &HFD Then w.Done(&HFD, 0, 0)
        For i = 0 To statements.Count - 1
            Dim result = context.Run(statements(i), parameters)
            Dim status = If(doneToken <> &HFD OrElse i < statements.Count - 1, 1, 0)
            If result.Names IsNot Nothing Then
                w.ColumnMetadata(result.Names, result.Types)
                For Each row In result.Rows
                    w.Row(result.Types, row)
                Next
                w.Done(doneToken, status Or &H10, result.Rows.Count)
            Else
                w.Done(doneToken, status Or If(result.Counted, &H10, 0), result.RowCount)
            End If
        Next
    End Sub

    Private Function Rpc(payload As Byte()) As TdsWriter
        Dim r As New TdsReader(payload)
        r.SkipAllHeaders()
        Dim nameLength = r.ReadUInt16()
        ' Of the well-known procedure ids, only 10 is recognised here, while SQL Server also takes
        ' others such as sp_prepare and sp_execute by id.
        Dim name = If(nameLength = &HFFFF, If(r.ReadUInt16() = 10, "sp_executesql", "?"), r.ReadUnicode(nameLength))
        r.ReadUInt16()
        Dim w As New TdsWriter()
        Try
            Dim parameters As New List(Of RpcParameter)
            While Not r.AtEnd
                Dim p As New RpcParameter With {.Name = r.ReadBVarChar(), .Status = r.ReadByte()}
                p.Type = TdsType.Read(r)
                p.Value = p.Type.ReadValue(r)
                parameters.Add(p)
            End While
            If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                ' The second parameter, the declaration list, is skipped and no output parameters
                ' are sent back, unlike SQL Server's sp_executesql, which declares, converts and
                ' returns them.
                Dim values = parameters.Skip(2).ToDictionary(Function(p) p.Bare, Function(p) p.Value, StringComparer.OrdinalIgnoreCase)
                RunStatements(CStr(parameters(0).Value), values, w, &HFF)
                w.ReturnStatus(0)
            Else
                RunProcedure(name, parameters, w)
            End If
            w.Done(&HFE, 0, 0)
        Catch ex As Exception
            Dim e = SqlServerError.Of(ex)
            w.Error(e.Number, e.Message, name)
            w.Done(&HFE, 2, 0)
        End Try
        Return w
    End Function

    ''' <summary>Binds the parameters by name as SQL Server does, runs the procedure, returns status and outputs.</summary>
    Private Sub RunProcedure(name As String, parameters As List(Of RpcParameter), w As TdsWriter)
        Dim procedure = SqlServerStandIn.Procedure.Find(Program.ProceduresFolder, name)
        If procedure Is Nothing Then Throw New SqlServerError(2812, "Could not find stored procedure '" & name & "'.")
        Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim supplied As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each p In parameters
            If Not procedure.Parameters.Any(Function(d) d.Name.Equals(p.Bare, StringComparison.OrdinalIgnoreCase)) Then
                Throw New SqlServerError(8145, "@" & p.Bare & " is not a parameter for procedure " & procedure.Name & ".")
            End If
            If Not supplied.Add(p.Bare) Then Throw New SqlServerError(8143, "Parameter '@" & p.Bare & "' was supplied multiple times.")
            ' A parameter sent as DEFAULT (a null Value in SqlClient) takes the procedure's default.
            If (p.Status And 2) = 0 Then values(p.Bare) = p.Value
        Next
        For Each declared In procedure.Parameters.Where(Function(d) Not values.ContainsKey(d.Name))
            If declared.DefaultSql Is Nothing AndAlso declared.TableColumns Is Nothing Then
                Throw New SqlServerError(201, "Procedure or function '" & procedure.Name & "' expects parameter '@" & declared.Name & "', which was not supplied.")
            End If
            values(declared.Name) = If(declared.TableColumns Is Nothing, context.Run("SELECT " & declared.DefaultSql, values).Rows(0)(0), Nothing)
        Next
        w.ReturnStatus(context.RunProcedure(procedure, values))
        For i = 0 To parameters.Count - 1
            If (parameters(i).Status And 1) <> 0 Then w.ReturnValue(i, "@" & parameters(i).Bare, parameters(i).Type, values(parameters(i).Bare))
        Next
    End Sub
End Class
