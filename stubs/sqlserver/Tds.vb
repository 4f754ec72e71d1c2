' Part of the SQL Server stand-in (see Program.vb): the fields, data types and tokens of TDS 7.4
' that System.Data.SqlClient sends and reads for this project's calls.

''' <summary>Reads the little-endian fields of one client message.</summary>
Public Class TdsReader
    Private ReadOnly data As Byte()
    Public Position As Integer

    Public Sub New(data As Byte())
        Me.data = data
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Position >= data.Length
        End Get
    End Property

    Public Function ReadByte() As Byte
        Position += 1
        Return data(Position - 1)
    End Function

    Public Function ReadBytes(count As Integer) As Byte()
        Dim result(count - 1) As Byte
        Array.Copy(data, Position, result, 0, count)
        Position += count
        Return result
    End Function

    Public Function ReadUInt16() As Integer
        Position += 2
        Return BitConverter.ToUInt16(data, Position - 2)
    End Function

    Public Function ReadInt32() As Integer
        Position += 4
        Return BitConverter.ToInt32(data, Position - 4)
    End Function

    Public Function ReadUInt32() As UInteger
        Position += 4
        Return BitConverter.ToUInt32(data, Position - 4)
    End Function

    Public Function ReadInt64() As Long
        Position += 8
        Return BitConverter.ToInt64(data, Position - 8)
    End Function

    Public Function ReadUnicode(chars As Integer) As String
        Return Encoding.Unicode.GetString(ReadBytes(chars * 2))
    End Function

    Public Function ReadBVarChar() As String
        Return ReadUnicode(ReadByte())
    End Function

    Public Function ReadUsVarChar() As String
        Return ReadUnicode(ReadUInt16())
    End Function

    ''' <summary>Skips the ALL_HEADERS block that starts SQL batches and RPC requests.</summary>
    Public Sub SkipAllHeaders()
        ' The header fields, such as the transaction descriptor, are not read. TotalLength is used
        ' as an absolute position, so the block must start at offset 0 of data.
        Position = CInt(ReadUInt32())
    End Sub
End Class

''' <summary>Collects the tokens of one server response.</summary>
Public Class TdsWriter
    Private ReadOnly buffer As New MemoryStream()

    Public Sub WriteByte(value As Integer)
        buffer.WriteByte(CByte(value And &HFF))
    End Sub

    Public Sub WriteBytes(value As Byte())
        buffer.Write(value, 0, value.Length)
    End Sub

    Public Sub WriteUInt16(value As Integer)
        WriteBytes(BitConverter.GetBytes(CUShort(value And &HFFFF)))
    End Sub

    Public Sub WriteInt32(value As Integer)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteUInt32(value As UInteger)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteInt64(value As Long)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteBVarChar(value As String)
        WriteByte(value.Length)
        WriteBytes(Encoding.Unicode.GetBytes(value))
    End Sub

    Public Sub WriteUsVarChar(value As String)
        WriteUInt16(value.Length)
        WriteBytes(Encoding.Unicode.GetBytes(value))
    End Sub

    Public Function ToArray() As Byte()
        Return buffer.ToArray()
    End Function

    ''' <summary>Writes a token whose body starts with its USHORT length.</summary>
    Public Sub WriteSized(token As Integer, body As TdsWriter)
        Dim bytes = body.ToArray()
        WriteByte(token)
        WriteUInt16(bytes.Length)
        WriteBytes(bytes)
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        Dim body As New TdsWriter()
        body.WriteByte(type)
        body.WriteBVarChar(newValue)
        body.WriteBVarChar(oldValue)
        WriteSized(&HE3, body)
    End Sub

    ''' <summary>DONE (&amp;HFD), DONEPROC (&amp;HFE) or DONEINPROC (&amp;HFF).</summary>
    Public Sub Done(token As Integer, status As Integer, rowCount As Long)
        WriteByte(token)
        WriteUInt16(status)
        ' CurCmd is always 0 here, unlike SQL Server, which names the kind of statement that
        ' finished.
        WriteUInt16(0)
        WriteInt64(rowCount)
    End Sub

    Public Sub [Error](number As Integer, message As String, procedure As String)
        Dim body As New TdsWriter()
        body.WriteInt32(number)
        ' State is always 1, class always 16, the server name a fixed text and the line number 1,
        ' whatever the error, where SQL Server sends the real state, severity, server name and
        ' line.
        body.WriteByte(1)
        body.WriteByte(16)
        body.WriteUsVarChar(message)
        body.WriteBVarChar("sqlserver")
        body.WriteBVarChar(procedure)
        body.WriteInt32(1)
        WriteSized(&HAA, body)
    End Sub

    Public Sub ColumnMetadata(names As IList(Of String), types As IList(Of TdsType))
        WriteByte(&H81)
        WriteUInt16(names.Count)
        For i = 0 To names.Count - 1
            ' Every column is sent with user type 0 and flags 1 (nullable), whatever its source
            ' column allows.
            WriteUInt32(0)
            WriteUInt16(1)
            types(i).WriteTypeInfo(Me)
            WriteBVarChar(names(i))
        Next
    End Sub

    Public Sub Row(types As IList(Of TdsType), values As Object())
        WriteByte(&HD1)
        For i = 0 To types.Count - 1
            types(i).WriteValue(Me, values(i))
        Next
    End Sub

    Public Sub ReturnStatus(value As Integer)
        WriteByte(&H79)
        WriteInt32(value)
    End Sub

    Public Sub ReturnValue(ordinal As Integer, name As String, type As TdsType, value As Object)
        WriteByte(&HAC)
        WriteUInt16(ordinal)
        WriteBVarChar(name)
        ' Status 1 marks an output parameter. User type 0 and flags 1 are fixed for every returned
        ' value, where SQL Server reports the parameter's own.
        WriteByte(1)
        WriteUInt32(0)
        WriteUInt16(1)
        type.WriteTypeInfo(Me)
        type.WriteValue(Me, value)
    End Sub
End Class

''' <summary>One TDS data type (TYPE_INFO) with the reading and writing of its values.</summary>
Public Class TdsType
    Public Const IntN As Byte = &H26, BitN As Byte = &H68, FloatN As Byte = &H6D, MoneyN As Byte = &H6E
    Public Const DateTimeN As Byte = &H6F, DecimalN As Byte = &H6A, NumericN As Byte = &H6C
    Public Const NVarChar As Byte = &HE7, VarChar As Byte = &HA7, VarBinary As Byte = &HA5, Xml As Byte = &HF1
    Public Const Table As Byte = &HF3
    Public Const Max As Integer = &HFFFF

    ''' <summary>Latin1_General_CI_AS: code page 1252.</summary>
    Public Shared ReadOnly DefaultCollation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)
    Private Shared ReadOnly Epoch1900 As New Date(1900, 1, 1)

    Public Code As Byte
    Public Length As Integer
    Public Precision As Byte
    Public Scale As Byte
    Public Collation As Byte()
    Public IsDefault As Boolean
    Public Columns As New List(Of TdsType)

    Public Sub New(code As Byte, length As Integer)
        Me.Code = code
        Me.Length = length
        ' Every text type but XML gets this one collation, whatever the database's collation is.
        If IsText AndAlso code <> Xml Then Collation = DefaultCollation
    End Sub

    Private ReadOnly Property IsText As Boolean
        Get
            Return Code = NVarChar OrElse Code = &HEF OrElse Code = VarChar OrElse Code = &HAF OrElse Code = Xml
        End Get
    End Property

    Private ReadOnly Property HasUShortLength As Boolean
        Get
            Return Code = NVarChar OrElse Code = &HEF OrElse Code = VarChar OrElse Code = &HAF OrElse Code = VarBinary OrElse Code = &HAD
        End Get
    End Property

    Private ReadOnly Property IsPlp As Boolean
        Get
            Return Code = Xml OrElse (HasUShortLength AndAlso Length = Max)
        End Get
    End Property

    Public Shared Function Read(r As TdsReader) As TdsType
        Dim type As New TdsType(r.ReadByte(), 0)
        Select Case type.Code
            Case &H30, &H32 : type.Length = 1
            Case &H34 : type.Length = 2
            Case &H38, &H3B, &H3A, &H7A : type.Length = 4
            Case &H3C, &H3D, &H3E, &H7F : type.Length = 8
            Case IntN, BitN, FloatN, MoneyN, DateTimeN, &H24 : type.Length = r.ReadByte()
            Case DecimalN, NumericN
                type.Length = r.ReadByte()
                type.Precision = r.ReadByte()
                type.Scale = r.ReadByte()
            Case &H28 : type.Length = 3
            Case &H2A : type.Scale = r.ReadByte()
            Case Xml
                If r.ReadByte() <> 0 Then
                    r.ReadBVarChar()
                    r.ReadBVarChar()
                    r.ReadUsVarChar()
                End If
            Case Table
                r.ReadBVarChar()
                r.ReadBVarChar()
                r.ReadBVarChar()
                Dim count = r.ReadUInt16()
                If count <> Max Then
                    For i = 1 To count
                        r.ReadUInt32()
                        Dim flags = r.ReadUInt16()
                        Dim column = Read(r)
                        column.IsDefault = (flags And &H200) <> 0
                        r.ReadBVarChar()
                        type.Columns.Add(column)
                    Next
                End If
                Do
                    Select Case r.ReadByte()
                        Case 0 : Exit Do
                        Case &H10 : r.ReadBytes(r.ReadUInt16() * 3)
                        Case &H11 : r.ReadBytes(r.ReadUInt16() * 2)
                    End Select
                Loop
            Case Else
                ' Types with no case above, such as time (0x29) and datetimeoffset (0x2B), throw
                ' here although TDS defines them.
                If Not type.HasUShortLength Then Throw New NotSupportedException("TDS type 0x" & type.Code.ToString("X2") & " is not supported.")
                type.Length = r.ReadUInt16()
                If type.IsText Then type.Collation = r.ReadBytes(5)
        End Select
        Return type
    End Function

    Public Function ReadValue(r As TdsReader) As Object
        Select Case Code
            Case &H30 : Return r.ReadByte()
            Case &H32 : Return r.ReadByte() <> 0
            Case &H34 : Return CShort(r.ReadUInt16())
            Case &H38 : Return r.ReadInt32()
            Case &H7F : Return r.ReadInt64()
            Case &H3E : Return BitConverter.Int64BitsToDouble(r.ReadInt64())
            Case &H3D : Return ReadDateTime(r)
            Case Table
                Dim rows As New List(Of Object())
                Do While r.ReadByte() = 1
                    rows.Add(Columns.Select(Function(c) If(c.IsDefault, DBNull.Value, c.ReadValue(r))).ToArray())
                Loop
                Return rows
        End Select
        If IsPlp Then Return Decode(ReadPlp(r))
        If HasUShortLength Then
            Dim size = r.ReadUInt16()
            Return If(size = Max, DBNull.Value, Decode(r.ReadBytes(size)))
        End If
        Dim n = r.ReadByte()
        If n = 0 Then Return DBNull.Value
        Select Case Code
            Case IntN
                Select Case n
                    Case 1 : Return r.ReadByte()
                    Case 2 : Return CShort(r.ReadUInt16())
                    Case 4 : Return r.ReadInt32()
                    Case Else : Return r.ReadInt64()
                End Select
            Case BitN : Return r.ReadByte() <> 0
            Case FloatN : Return If(n = 4, CDbl(BitConverter.ToSingle(r.ReadBytes(4), 0)), BitConverter.Int64BitsToDouble(r.ReadInt64()))
            Case MoneyN
                If n = 4 Then Return r.ReadInt32() / 10000D
                Dim high As Long = r.ReadInt32()
                Return ((high << 32) Or r.ReadUInt32()) / 10000D
            Case DateTimeN
                If n = 8 Then Return ReadDateTime(r)
                Return Epoch1900.AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
            Case DecimalN, NumericN
                Dim positive = r.ReadByte() = 1
                Dim magnitude As New Numerics.BigInteger(r.ReadBytes(n - 1).Concat({CByte(0)}).ToArray())
                Dim value = CDec(magnitude) / CDec(Math.Pow(10, Scale))
                Return If(positive, value, -value)
            Case &H28 : Return Date.MinValue.AddDays(ReadDays(r))
            Case &H2A
                Dim time = r.ReadBytes(n - 3).Concat(New Byte(8 - (n - 3)) {}).ToArray()
                Dim ticks = BitConverter.ToInt64(time, 0) * CLng(Math.Pow(10, 7 - Scale))
                Return Date.MinValue.AddDays(ReadDays(r)).AddTicks(ticks)
            Case Else : Return New Guid(r.ReadBytes(n))
        End Select
    End Function

    Private Shared Function ReadDays(r As TdsReader) As Integer
        Dim b = r.ReadBytes(3)
        Return b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
    End Function

    Private Shared Function ReadDateTime(r As TdsReader) As Date
        Dim days = r.ReadInt32()
        Dim ticks = r.ReadUInt32()
        Return Epoch1900.AddDays(days).AddMilliseconds(Math.Round(ticks / 0.3))
    End Function

    Private Shared Function ReadPlp(r As TdsReader) As Byte()
        If r.ReadInt64() = -1 Then Return Nothing
        Dim all As New MemoryStream()
        Do
            Dim chunk = CInt(r.ReadUInt32())
            If chunk = 0 Then Exit Do
            all.Write(r.ReadBytes(chunk), 0, chunk)
        Loop
        Return all.ToArray()
    End Function

    Private Function Decode(bytes As Byte()) As Object
        If bytes Is Nothing Then Return DBNull.Value
        If Code = NVarChar OrElse Code = &HEF OrElse Code = Xml Then Return Encoding.Unicode.GetString(bytes)
        If IsText Then Return Ansi.GetString(bytes)
        Return bytes
    End Function

    Public Sub WriteTypeInfo(w As TdsWriter)
        w.WriteByte(Code)
        Select Case Code
            Case IntN, BitN, FloatN, MoneyN, DateTimeN : w.WriteByte(Length)
            Case DecimalN, NumericN
                w.WriteByte(Length)
                w.WriteByte(Precision)
                w.WriteByte(Scale)
            Case Xml : w.WriteByte(0)
            Case Else
                w.WriteUInt16(Length)
                If Collation IsNot Nothing Then w.WriteBytes(Collation)
        End Select
    End Sub

    ''' <summary>Writes a value of this type; a value that does not convert is sent as NULL.</summary>
    Public Sub WriteValue(w As TdsWriter, value As Object)
        Dim bytes As Byte() = Nothing
        If value IsNot Nothing AndAlso Not IsDBNull(value) Then
            Try
                bytes = Encode(value)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                bytes = Nothing
            End Try
        End If
        If IsPlp Then
            If bytes Is Nothing Then
                w.WriteInt64(-1)
            Else
                w.WriteInt64(bytes.Length)
                If bytes.Length > 0 Then
                    w.WriteInt32(bytes.Length)
                    w.WriteBytes(bytes)
                End If
                w.WriteInt32(0)
            End If
        ElseIf HasUShortLength Then
            w.WriteUInt16(If(bytes Is Nothing, Max, bytes.Length))
            If bytes IsNot Nothing Then w.WriteBytes(bytes)
        Else
            w.WriteByte(If(bytes Is Nothing, 0, bytes.Length))
            If bytes IsNot Nothing Then w.WriteBytes(bytes)
        End If
    End Sub

    Private Function Encode(value As Object) As Byte()
        Dim invariant = Globalization.CultureInfo.InvariantCulture
        Select Case Code
            Case IntN
                Dim number = Convert.ToInt64(value, invariant)
                Select Case Length
                    Case 1 : Return {CByte(number)}
                    Case 2 : Return BitConverter.GetBytes(CShort(number))
                    Case 4 : Return BitConverter.GetBytes(CInt(number))
                    Case Else : Return BitConverter.GetBytes(number)
                End Select
            Case BitN : Return {CByte(If(Convert.ToBoolean(value, invariant), 1, 0))}
            Case FloatN : Return BitConverter.GetBytes(Convert.ToDouble(value, invariant))
            Case MoneyN
                Dim units = CLng(Math.Round(Convert.ToDecimal(value, invariant) * 10000D))
                Return BitConverter.GetBytes(CInt(units >> 32)).Concat(BitConverter.GetBytes(CUInt(units And &HFFFFFFFFL))).ToArray()
            Case DateTimeN
                Dim moment = If(TypeOf value Is String, Date.Parse(CStr(value), invariant), Convert.ToDateTime(value, invariant))
                Dim ticks = CUInt(Math.Round(moment.TimeOfDay.TotalMilliseconds * 0.3))
                Return BitConverter.GetBytes((moment.Date - Epoch1900).Days).Concat(BitConverter.GetBytes(ticks)).ToArray()
            Case VarBinary
                Return CType(value, Byte())
        End Select
        Dim text = Convert.ToString(value, invariant)
        Dim bytes = If(Code = NVarChar OrElse Code = &HEF, Encoding.Unicode.GetBytes(text), Ansi.GetBytes(text))
        If Not IsPlp AndAlso bytes.Length > Length Then Array.Resize(bytes, Length)
        Return bytes
    End Function
End Class
