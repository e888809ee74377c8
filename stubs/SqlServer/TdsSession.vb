' Stand-in for SQL Server: one client connection, speaking TDS 7.x as System.Data.SqlClient uses it (pre-login without
' encryption, login, SQL batches, sp_executesql RPCs with typed parameters, transaction requests, attention) and running
' each statement on its own MariaDB connection. Result columns go back with the SQL Server types the .NET types map to.
Public Class TdsSession

    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}   ' SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly Day0 As New DateTime(1900, 1, 1)
    Private ReadOnly _client As TcpClient
    Private ReadOnly _stream As NetworkStream
    Private ReadOnly _out As New MemoryStream
    Private ReadOnly _w As BinaryWriter
    Private _packetSize As Integer = 4096
    Private _db As Maria
    Private _noCount As Boolean
    Private _transactionId As Long

    Private Class Column
        Public Name As String
        Public Type As Byte      ' TDS type: INTN, BITN, MONEYN, DECIMALN, FLTN, DATETIMN, GUID, NVARCHAR or BIGVARBINARY
        Public Size As Integer   ' byte length; &HFFFF for the (MAX) kinds
        Public Precision As Byte
        Public Scale As Byte
    End Class

    Public Sub New(client As TcpClient)
        _client = client
        _stream = client.GetStream()
        _w = New BinaryWriter(_out)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim message = ReadMessage(type, status)
                If message Is Nothing Then Exit Do
                If (status And &H18) <> 0 AndAlso _db IsNot Nothing Then   ' connection reset by the client's pool
                    _db.Finish(False)
                    _noCount = False
                End If
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : Login(message)
                    Case &H1 : Batch(message)
                    Case &H3 : Rpc(message)
                    Case &HE : TransactionRequest(message)
                    ' Nothing is cancelled here, since each answer is already sent in full; SQL
                    ' Server stops the running request on attention.
                    Case &H6 : Done(&HFD, &H20, 0, 0)   ' attention: the answer was already sent whole
                End Select
                Flush()
            Loop
        Catch ex As Exception
            If Not TypeOf ex Is IOException Then Console.WriteLine(ex.ToString())
        Finally
            If _db IsNot Nothing Then _db.Dispose()
            _client.Close()
        End Try
    End Sub

    ' ---- messages ----

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim body As New MemoryStream
        Do
            Dim header = ReadBytes(8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            status = If(body.Length = 0, header(1), status)
            Dim data = ReadBytes((CInt(header(2)) << 8 Or header(3)) - 8)
            If data Is Nothing Then Return Nothing
            body.Write(data, 0, data.Length)
            If (header(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadBytes(count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done = 0
        While done < count
            Dim n = _stream.Read(buffer, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        End While
        Return buffer
    End Function

    ' Sends what was written as type-4 (tabular result) packets of the agreed size.
    Private Sub Flush()
        Dim data = _out.ToArray()
        _out.SetLength(0)
        Dim offset = 0
        Dim id As Byte = 1
        Do
            Dim n = Math.Min(_packetSize - 8, data.Length - offset)
            Dim last = offset + n = data.Length
            Dim header As Byte() = {4, If(last, CByte(1), CByte(0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, id, 0}
            _stream.Write(header, 0, 8)
            _stream.Write(data, offset, n)
            offset += n
            id = CByte((id + 1) Mod 256)
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' The client's PRELOGIN options are never read and the reply is always the same, with
    ''' encryption not supported, where SQL Server negotiates encryption with the client.
    ''' </summary>
    Private Sub PreLogin()
        ' VERSION, ENCRYPTION = ENCRYPT_NOT_SUP, INSTOPT = 0, MARS = off
        _w.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                             11, 0, 8, &H34, 0, 0, 2, 0, 0})
    End Sub

    Private Sub Login(m As Byte())
        ' User name and password are never read, so any login succeeds once the database opens,
        ' unlike SQL Server, which authenticates it.
        Dim size = BitConverter.ToInt32(m, 8)
        Dim database = Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, 68), BitConverter.ToUInt16(m, 70) * 2)
        Try
            _db = New Maria(database)
        Catch ex As Exception
            ErrorToken(4060, "Cannot open database """ & database & """ requested by the login. " & ex.Message)
            Done(&HFD, 2, 0, 0)
            Return
        End Try
        EnvChange(1, BVarChar(database), BVarChar("master"))
        EnvChange(7, BVarByte(Collation), {0})
        Dim name = BVarChar("Microsoft SQL Server")
        _w.Write(CByte(&HAD))
        _w.Write(CUShort(1 + 4 + name.Length + 4))
        _w.Write(CByte(1))
        _w.Write(New Byte() {m(7), m(6), m(5), m(4)})   ' the client's TDS version, high byte first
        _w.Write(name)
        _w.Write(New Byte() {11, 0, 8, &H34})
        If size >= 512 AndAlso size <= 32767 Then
            EnvChange(4, BVarChar(size.ToString()), BVarChar(_packetSize.ToString()))
            _packetSize = size
        End If
        Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub Batch(m As Byte())
        Dim headers = BitConverter.ToInt32(m, 0)
        Execute(Encoding.Unicode.GetString(m, headers, m.Length - headers), Nothing, False)
    End Sub

    ' sp_executesql: the statement, its parameter declarations, then the parameters by name.
    Private Sub Rpc(m As Byte())
        Dim r As New BinaryReader(New MemoryStream(m))
        r.BaseStream.Position = BitConverter.ToInt32(m, 0)
        Dim nameLength = r.ReadUInt16()
        Dim proc = If(nameLength = &HFFFF, "#" & r.ReadUInt16(), Encoding.Unicode.GetString(r.ReadBytes(nameLength * 2)))
        r.ReadUInt16()
        Dim values As New List(Of Object)
        Dim parameters As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Try
            While r.BaseStream.Position < m.Length
                Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
                ' The parameter status byte is skipped, so OUTPUT parameters get no value back,
                ' unlike SQL Server, which returns them to the client.
                r.ReadByte()
                Dim value = ReadValue(r)
                If values.Count >= 2 Then parameters(name) = value
                values.Add(value)
            End While
            ' Only sp_executesql, by name or as procedure id 10, runs here; any other procedure
            ' fails as if missing, where SQL Server would run it.
            If proc <> "#10" AndAlso proc.ToLowerInvariant() <> "sp_executesql" Then Throw New NotSupportedException("Could not find stored procedure '" & proc & "'.")
        Catch ex As Exception
            ErrorToken(50000, ex.Message)
            Done(&HFE, 2, 0, 0)
            Return
        End Try
        Execute(CStr(values(0)), parameters, True)
    End Sub

    Private Sub TransactionRequest(m As Byte())
        Dim kind = BitConverter.ToUInt16(m, BitConverter.ToInt32(m, 0))
        Dim descriptor = BVarByte(BitConverter.GetBytes(_transactionId))
        Try
            Select Case kind
                Case 5   ' TM_BEGIN_XACT
                    _db.Begin()
                    _transactionId += 1
                    EnvChange(8, BVarByte(BitConverter.GetBytes(_transactionId)), {0})
                Case 7, 8   ' TM_COMMIT_XACT, TM_ROLLBACK_XACT
                    _db.Finish(kind = 7)
                    EnvChange(CByte(If(kind = 7, 9, 10)), {0}, descriptor)
                ' Save points and the other transaction requests are refused here, while SQL
                ' Server carries them out.
                Case Else
                    Throw New NotSupportedException("Transaction request " & kind & " is not supported.")
            End Select
            Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            ErrorToken(ErrorNumber(ex), ex.Message)
            Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    ' ---- statements ----

    ' Runs the statements of a batch one by one, each ending in a DONE (DONEINPROC inside an RPC); stops at the first error.
    Private Sub Execute(sql As String, parameters As Dictionary(Of String, Object), rpc As Boolean)
        Dim token = If(rpc, &HFF, &HFD)
        Dim statements = TSql.Split(sql, False)
        Dim failed = False
        For k = 0 To statements.Count - 1
            Dim more = If(rpc OrElse k < statements.Count - 1, 1, 0)
            Dim mark = _out.Position
            Try
                Statement(statements(k), parameters, token, more)
            Catch ex As Exception
                Console.WriteLine(ex.Message & vbLf & "  " & statements(k))
                _out.SetLength(mark)
                ErrorToken(ErrorNumber(ex), ex.Message)
                Done(token, 2 Or If(rpc, 1, 0), 0, 0)
                failed = True
                Exit For
            End Try
        Next
        If statements.Count = 0 AndAlso Not rpc Then Done(&HFD, 0, 0, 0)
        If rpc Then
            _w.Write(CByte(&H79))
            _w.Write(If(failed, 1, 0))
            Done(&HFE, If(failed, 2, 0), 0, 0)
        End If
    End Sub

    Private Sub Statement(sql As String, parameters As Dictionary(Of String, Object), token As Integer, more As Integer)
        Dim setting = TSql.SetOption(sql)
        If setting IsNot Nothing Then
            ' Apart from NOCOUNT, every SET option, IDENTITY_INSERT included, only gets a DONE
            ' here and has no effect, while SQL Server applies it.
            If setting.StartsWith("NOCOUNT ") Then _noCount = setting.EndsWith(" ON")
            Done(token, more, 0, 0)
            Return
        End If
        Dim isText = Function(name As String) If(name.StartsWith("@"),
            parameters IsNot Nothing AndAlso parameters.ContainsKey(name) AndAlso TypeOf parameters(name) Is String, _db.IsTextColumn(name))
        Dim count = If(_noCount, 0, &H10)
        Using r = _db.Run(TSql.Translate(sql, isText), parameters)
            If r.FieldCount > 0 Then
                Dim columns = MetaData(r)
                Dim rows = 0L
                While r.Read()
                    _w.Write(CByte(&HD1))
                    For i = 0 To columns.Count - 1
                        WriteValue(columns(i), r.GetValue(i))
                    Next
                    rows += 1
                End While
                Done(token, more Or count, &HC1, rows)
            Else
                ' DONE's command: INSERT C3, DELETE C4, UPDATE C5 (their row count goes back); 0 for the rest
                Dim command = Array.IndexOf({"INSERT", "DELETE", "UPDATE"}, Regex.Match(sql, "^\w+").Value.ToUpperInvariant())
                Done(token, more Or If(command >= 0, count, 0), If(command >= 0, &HC3 + command, 0), Math.Max(r.RecordsAffected, 0))
            End If
        End Using
    End Sub

    ' COLMETADATA: each column with the SQL Server type that its .NET type maps to.
    Private Function MetaData(r As MySqlDataReader) As List(Of Column)
        Dim columns As New List(Of Column)
        For Each s As DataRow In r.GetSchemaTable().Rows
            Dim size = If(IsDBNull(s("ColumnSize")), 0, CLng(s("ColumnSize")))
            Dim c As New Column With {.Name = CStr(s("ColumnName")), .Type = &H26}
            Select Case CType(s("DataType"), Type).Name
                Case "Boolean" : c.Type = &H68 : c.Size = 1
                Case "Byte", "SByte" : c.Size = 1
                Case "Int16" : c.Size = 2
                Case "UInt16", "Int32" : c.Size = 4
                Case "UInt32", "Int64", "UInt64" : c.Size = 8
                Case "Single" : c.Type = &H6D : c.Size = 4
                Case "Double" : c.Type = &H6D : c.Size = 8
                ' Every date and time column goes out as DATETIME, rounded to 1/300 second, even
                ' where SQL Server would send datetime2 or date with their own precision.
                Case "DateTime" : c.Type = &H6F : c.Size = 8
                Case "Guid" : c.Type = &H24 : c.Size = 16
                Case "Byte[]" : c.Type = &HA5 : c.Size = If(size > 0 AndAlso size <= 8000, CInt(size), &HFFFF)
                Case "Decimal"
                    c.Precision = CByte(Math.Min(38, CInt(s("NumericPrecision"))))
                    c.Scale = CByte(Math.Min(c.Precision, CInt(s("NumericScale"))))
                    If c.Precision = 19 AndAlso c.Scale = 4 Then c.Type = &H6E : c.Size = 8 Else c.Type = &H6A : c.Size = 17
                Case Else : c.Type = &HE7 : c.Size = If(size > 0 AndAlso size <= 4000, CInt(size) * 2, &HFFFF)
            End Select
            columns.Add(c)
        Next
        _w.Write(CByte(&H81))
        _w.Write(CUShort(columns.Count))
        For Each c In columns
            _w.Write(0)               ' user type
            ' Every column is reported nullable here, whatever its definition, where SQL Server
            ' reports each column's own nullability.
            _w.Write(CUShort(&H9))    ' nullable, updateable unknown
            _w.Write(c.Type)
            Select Case c.Type
                Case &HE7 : _w.Write(CUShort(c.Size)) : _w.Write(Collation)
                Case &HA5 : _w.Write(CUShort(c.Size))
                Case &H6A : _w.Write(CByte(17)) : _w.Write(c.Precision) : _w.Write(c.Scale)
                Case Else : _w.Write(CByte(c.Size))
            End Select
            _w.Write(BVarChar(c.Name))
        Next
        Return columns
    End Function

    Private Sub WriteValue(c As Column, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        If c.Type <> &HE7 AndAlso c.Type <> &HA5 Then   ' a length byte, then the value
            If isNull Then _w.Write(CByte(0)) : Return
            Dim b As Byte()
            Select Case c.Type
                Case &H68 : b = {If(Convert.ToBoolean(v), CByte(1), CByte(0))}
                Case &H6D : b = If(c.Size = 4, BitConverter.GetBytes(Convert.ToSingle(v)), BitConverter.GetBytes(Convert.ToDouble(v)))
                Case &H24 : b = If(TypeOf v Is Guid, CType(v, Guid), New Guid(v.ToString())).ToByteArray()
                Case &H6E
                    Dim money = CLng(Decimal.Round(Convert.ToDecimal(v) * 10000D))
                    b = BitConverter.GetBytes(CInt(money >> 32)).Concat(BitConverter.GetBytes(CUInt(money And &HFFFFFFFFL))).ToArray()
                Case &H6F
                    Dim d = CDate(v)
                    Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks * 3 / 100000.0))   ' 1/300 s
                    b = BitConverter.GetBytes((d.Date - Day0).Days + CInt(ticks \ 25920000)).Concat(BitConverter.GetBytes(CInt(ticks Mod 25920000))).ToArray()
                Case &H6A
                    Dim d = Decimal.Round(Convert.ToDecimal(v), Math.Min(c.Scale, 28))
                    Dim bits = Decimal.GetBits(d)
                    Dim mantissa As New BigInteger(BitConverter.GetBytes(bits(0)).Concat(BitConverter.GetBytes(bits(1))).Concat(BitConverter.GetBytes(bits(2))).Concat({CByte(0)}).ToArray())
                    mantissa *= BigInteger.Pow(10, c.Scale - ((bits(3) >> 16) And &HFF))
                    b = {If(d < 0, CByte(0), CByte(1))}.Concat(mantissa.ToByteArray()).Concat(New Byte(16) {}).Take(17).ToArray()
                Case Else : b = BitConverter.GetBytes(Convert.ToInt64(v)).Take(c.Size).ToArray()
            End Select
            _w.Write(CByte(b.Length))
            _w.Write(b)
            Return
        End If
        Dim data As Byte() = Nothing
        If Not isNull Then data = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture)))
        If c.Size <> &HFFFF Then
            _w.Write(If(isNull, UShort.MaxValue, CUShort(data.Length)))
            If Not isNull Then _w.Write(data)
        ElseIf isNull Then
            _w.Write(ULong.MaxValue)
        Else   ' PLP: total length, one chunk, terminator
            _w.Write(CLng(data.Length))
            If data.Length > 0 Then _w.Write(data.Length) : _w.Write(data)
            _w.Write(0)
        End If
    End Sub

    ' One RPC parameter: its TYPE_INFO, then its value (DBNull for NULL).
    Private Function ReadValue(r As BinaryReader) As Object
        Dim type = r.ReadByte()
        Select Case type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24   ' INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                r.ReadByte()
                Dim length = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim b = r.ReadBytes(length)
                Select Case type
                    Case &H68 : Return b(0) <> 0
                    Case &H24 : Return New Guid(b)
                    Case &H6D : Return If(length = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6E : Return If(length = 4, BitConverter.ToInt32(b, 0), CLng(BitConverter.ToInt32(b, 0)) << 32 Or BitConverter.ToUInt32(b, 4)) / 10000D
                    Case &H6F
                        If length = 4 Then Return Day0.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return Day0.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                End Select
                Select Case length
                    Case 1 : Return b(0)
                    Case 2 : Return BitConverter.ToInt16(b, 0)
                    Case 4 : Return BitConverter.ToInt32(b, 0)
                End Select
                Return BitConverter.ToInt64(b, 0)
            Case &H6A, &H6C   ' DECIMALN, NUMERICN
                r.ReadBytes(2)
                Dim scale = r.ReadByte()
                Dim length = r.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim positive = r.ReadByte() = 1
                Dim b = r.ReadBytes(length - 1).Concat(New Byte(15) {}).ToArray()
                Return New Decimal(BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 4), BitConverter.ToInt32(b, 8), Not positive, scale)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD   ' NVARCHAR, NCHAR, VARCHAR, CHAR, VARBINARY, BINARY
                Dim max = r.ReadUInt16()
                If type <> &HA5 AndAlso type <> &HAD Then r.ReadBytes(5)
                If max = &HFFFF Then Return Plp(r, type)
                Dim length = r.ReadUInt16()
                Return If(length = &HFFFF, DBNull.Value, Decode(type, r.ReadBytes(length)))
            Case &H63, &H23, &H22   ' NTEXT, TEXT, IMAGE
                r.ReadInt32()
                If type <> &H22 Then r.ReadBytes(5)
                Dim length = r.ReadInt32()
                Return If(length = -1, DBNull.Value, Decode(type, r.ReadBytes(length)))
        End Select
        Throw New NotSupportedException("Parameter type 0x" & Hex(type) & " is not supported.")
    End Function

    Private Function Plp(r As BinaryReader, type As Byte) As Object
        If r.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
        Dim data As New MemoryStream
        Do
            Dim chunk = r.ReadInt32()
            If chunk = 0 Then Return Decode(type, data.ToArray())
            data.Write(r.ReadBytes(chunk), 0, chunk)
        Loop
    End Function

    Private Function Decode(type As Byte, b As Byte()) As Object
        Select Case type
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(b)
            Case &HA7, &HAF, &H23 : Return Encoding.GetEncoding(1252).GetString(b)
        End Select
        Return b
    End Function

    ' ---- tokens ----

    Private Sub Done(token As Integer, status As Integer, command As Integer, count As Long)
        _w.Write(CByte(token))
        _w.Write(CUShort(status))
        _w.Write(CUShort(command))
        _w.Write(count)
    End Sub

    Private Sub ErrorToken(number As Integer, message As String)
        Dim text = Encoding.Unicode.GetBytes(message)
        Dim server = BVarChar("127.0.0.1")
        _w.Write(CByte(&HAA))
        _w.Write(CUShort(4 + 1 + 1 + 2 + text.Length + server.Length + 1 + 4))
        _w.Write(number)
        _w.Write(CByte(1))
        _w.Write(CByte(16))
        _w.Write(CUShort(message.Length))
        _w.Write(text)
        _w.Write(server)
        _w.Write(CByte(0))
        _w.Write(1)
    End Sub

    Private Function ErrorNumber(ex As Exception) As Integer
        ' MariaDB's error numbers are passed through as they are, so they differ from the numbers
        ' SQL Server gives for the same failure.
        Return If(TypeOf ex Is MySqlException, CType(ex, MySqlException).Number, 50000)
    End Function

    Private Sub EnvChange(kind As Byte, newValue As Byte(), oldValue As Byte())
        _w.Write(CByte(&HE3))
        _w.Write(CUShort(1 + newValue.Length + oldValue.Length))
        _w.Write(kind)
        _w.Write(newValue)
        _w.Write(oldValue)
    End Sub

    Private Shared Function BVarChar(s As String) As Byte()
        Return {CByte(s.Length)}.Concat(Encoding.Unicode.GetBytes(s)).ToArray()
    End Function

    Private Shared Function BVarByte(b As Byte()) As Byte()
        Return {CByte(b.Length)}.Concat(b).ToArray()
    End Function

End Class
