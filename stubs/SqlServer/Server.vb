' Stand-in for Microsoft SQL Server, which can't be had on these machines. It listens on 127.0.0.1
' at the port given first on its command line and speaks as much TDS 7.4 as Mono's SqlClient uses:
' prelogin and login (no encryption), SQL batches, RPC sp_executesql with named parameters, result
' sets, row counts and errors. SQLite, in memory, does the real work of each statement. It runs the
' .sql files named after the port when it starts: mono SqlServer.exe PORT schema.sql [data.sql ...]
Module Server
    Private ReadOnly db As New SqliteConnection("Data Source=:memory:")
    ' Latin1_General_CI_AS; strings travel as UTF-16 NVARCHAR, so SqlClient needs it only to be there.
    Private ReadOnly collation As Byte() = {9, 4, &HD0, 0, &H34}

    Sub Main(args As String())
        db.Open()
        For Each f In args.Skip(1)
            Using cmd As New SqliteCommand(Translate(File.ReadAllText(f)), db)
                cmd.ExecuteNonQuery()
            End Using
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1," & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Dim t As New Threading.Thread(Sub() Serve(client)) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Using client
            client.NoDelay = True
            Dim s = client.GetStream()
            Dim type As Byte, msg As Byte()
            Try
                msg = ReadMessage(s, type)
                While msg IsNot Nothing
                    Select Case type
                        Case &H12 : Send(s, PreloginReply())
                        Case &H10 : Send(s, LoginReply(msg))
                        Case &H1, &H3 : Send(s, Execute(msg, type = &H3))
                    End Select
                    msg = ReadMessage(s, type)
                End While
            Catch ex As IOException
            End Try
        End Using
    End Sub

    ' A message is one or more packets: an 8-byte header (type, status, big-endian length...), the
    ' last one with status bit 1.
    Private Function ReadMessage(s As Stream, ByRef type As Byte) As Byte()
        Dim msg As New MemoryStream
        Dim head(7) As Byte
        Do
            If Not ReadFull(s, head) Then Return Nothing
            type = head(0)
            Dim body(head(2) * 256 + head(3) - 9) As Byte
            If Not ReadFull(s, body) Then Return Nothing
            msg.Write(body, 0, body.Length)
        Loop Until (head(1) And 1) = 1
        Return msg.ToArray()
    End Function

    Private Function ReadFull(s As Stream, buf As Byte()) As Boolean
        Dim n = 0
        While n < buf.Length
            Dim r = s.Read(buf, n, buf.Length - n)
            If r = 0 Then Return False
            n += r
        End While
        Return True
    End Function

    ' Replies go as tabular results (type 4) in packets of 4096 bytes at most.
    Private Sub Send(s As Stream, data As Byte())
        Dim pos = 0, last As Boolean
        Do
            Dim n = Math.Min(4088, data.Length - pos)
            last = pos + n = data.Length
            s.Write(New Byte() {4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, 1, 0}, 0, 8)
            s.Write(data, pos, n)
            pos += n
        Loop Until last
    End Sub

    ' Options VERSION (offset 11, 6 bytes) and ENCRYPTION (offset 17, 1 byte) = 2, not supported, so
    ' the whole exchange stays plain.
    Private Function PreloginReply() As Byte()
        Return New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2}
    End Function

    Private Function LoginReply(login As Byte()) As Byte()
        Dim ms As New MemoryStream, w As New BinaryWriter(ms)
        ' ENVCHANGE 7, the collation: SqlClient needs it before it sends parameters.
        Token(w, &HE3, Sub(b)
                           b.Write(CByte(7)) : b.Write(CByte(5)) : b.Write(collation) : b.Write(CByte(0))
                       End Sub)
        ' LOGINACK with the client's own TDS version, sent high byte first.
        Token(w, &HAD, Sub(b)
                           b.Write(CByte(1)) : b.Write(New Byte() {login(7), login(6), login(5), login(4)})
                           BVarchar(b, "SqlServer stand-in") : b.Write(New Byte() {15, 0, 7, &HD0})
                       End Sub)
        Done(w, 0, 0, 0)
        Return ms.ToArray()
    End Function

    Private Function Execute(msg As Byte(), rpc As Boolean) As Byte()
        Dim r As New BinaryReader(New MemoryStream(msg))
        r.ReadBytes(r.ReadInt32() - 4)   ' ALL_HEADERS
        Dim ms As New MemoryStream, w As New BinaryWriter(ms)
        Try
            Using cmd As New SqliteCommand(db)
                If rpc Then
                    ' sp_executesql by id (&HFFFF, id) or by name, option flags, then the statement,
                    ' its parameter list, and the named values.
                    Dim id = r.ReadUInt16()
                    r.ReadBytes(If(id = &HFFFF, 2, id * 2))
                    r.ReadUInt16()
                    cmd.CommandText = Translate(ReadParam(r).Value)
                    ReadParam(r)
                    While r.BaseStream.Position < msg.Length
                        cmd.Parameters.Add(ReadParam(r))
                    End While
                Else
                    cmd.CommandText = Translate(Encoding.Unicode.GetString(msg, CInt(r.BaseStream.Position), msg.Length - CInt(r.BaseStream.Position)))
                End If
                SyncLock db
                    Using rd = cmd.ExecuteReader()
                        Do
                            If rd.FieldCount > 0 Then WriteResult(w, rd)
                        Loop While rd.NextResult()
                        rd.Close()
                        Done(w, &H10, 0, Math.Max(rd.RecordsAffected, 0))
                    End Using
                End SyncLock
            End Using
        Catch ex As Exception
            ' ERROR (number, state, class 16, message, server, procedure, line), then DONE with the
            ' error bit: SqlClient throws SqlException.
            ms.SetLength(0)
            Token(w, &HAA, Sub(b)
                               b.Write(50000) : b.Write(CByte(1)) : b.Write(CByte(16))
                               b.Write(CUShort(ex.Message.Length)) : b.Write(Encoding.Unicode.GetBytes(ex.Message))
                               BVarchar(b, "") : BVarchar(b, "") : b.Write(1)
                           End Sub)
            Done(w, 2, 0, 0)
        End Try
        Return ms.ToArray()
    End Function

    ' One RPC parameter: name, status, TYPE_INFO and value, for the types SqlClient sends for
    ' integers and strings: INTN, NVARCHAR and NCHAR.
    Private Function ReadParam(r As BinaryReader) As SqliteParameter
        Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
        r.ReadByte()
        Dim type = r.ReadByte()
        Dim value As Object = DBNull.Value
        Select Case type
            Case &H26
                r.ReadByte()
                Dim b = r.ReadBytes(r.ReadByte())
                Select Case b.Length
                    Case 1 : value = b(0)
                    Case 2 : value = BitConverter.ToInt16(b, 0)
                    Case 4 : value = BitConverter.ToInt32(b, 0)
                    Case 8 : value = BitConverter.ToInt64(b, 0)
                End Select
            Case &HE7, &HEF
                Dim max = r.ReadUInt16()
                r.ReadBytes(5)
                If max <> &HFFFF Then
                    Dim n = r.ReadUInt16()
                    If n <> &HFFFF Then value = Encoding.Unicode.GetString(r.ReadBytes(n))
                ElseIf r.ReadUInt64() <> &HFFFFFFFFFFFFFFFFUL Then
                    ' PLP (nvarchar(max)): chunks, each after its length, up to a zero length.
                    Dim text As New MemoryStream
                    Dim n = r.ReadInt32()
                    While n > 0
                        text.Write(r.ReadBytes(n), 0, n)
                        n = r.ReadInt32()
                    End While
                    value = Encoding.Unicode.GetString(text.ToArray())
                End If
            Case Else
                Throw New NotSupportedException("The stand-in takes no parameter of TDS type " & type)
        End Select
        Return New SqliteParameter(name, value)
    End Function

    ' COLMETADATA, ROWs and DONE. A column of integers goes as INT where they all fit, else as
    ' BIGINT; any other column as NVARCHAR.
    Private Sub WriteResult(w As BinaryWriter, rd As SqliteDataReader)
        Dim rows As New List(Of Object())
        While rd.Read()
            Dim v(rd.FieldCount - 1) As Object
            rd.GetValues(v)
            rows.Add(v)
        End While
        ' sizes: 4 (INT) or 8 (BIGINT) for a column of integers, 0 for NVARCHAR
        Dim sizes(rd.FieldCount - 1) As Byte
        w.Write(CByte(&H81)) : w.Write(CUShort(rd.FieldCount))
        For c = 0 To rd.FieldCount - 1
            Dim col = c
            Dim values = rows.Select(Function(x) x(col)).Where(Function(x) Not IsDBNull(x)).ToList()
            If values.Count > 0 AndAlso values.All(Function(x) TypeOf x Is Long OrElse TypeOf x Is Integer OrElse TypeOf x Is Short OrElse TypeOf x Is Byte) Then
                sizes(c) = If(values.All(Function(x) CLng(x) >= Integer.MinValue AndAlso CLng(x) <= Integer.MaxValue), 4, 8)
            End If
            w.Write(0UI) : w.Write(CUShort(1))
            If sizes(c) = 0 Then
                w.Write(CByte(&HE7)) : w.Write(CUShort(8000)) : w.Write(collation)
            Else
                w.Write(CByte(&H26)) : w.Write(sizes(c))
            End If
            BVarchar(w, rd.GetName(c))
        Next
        For Each row In rows
            w.Write(CByte(&HD1))
            For c = 0 To row.Length - 1
                If sizes(c) = 0 Then
                    Dim b = If(IsDBNull(row(c)), Nothing, Encoding.Unicode.GetBytes(CStr(row(c))))
                    w.Write(If(b Is Nothing, &HFFFFUS, CUShort(b.Length)))
                    If b IsNot Nothing Then w.Write(b)
                ElseIf IsDBNull(row(c)) Then
                    w.Write(CByte(0))
                ElseIf sizes(c) = 4 Then
                    w.Write(sizes(c)) : w.Write(CInt(row(c)))
                Else
                    w.Write(sizes(c)) : w.Write(CLng(row(c)))
                End If
            Next
        Next
        Done(w, &H11, &HC1, rows.Count)
    End Sub

    ' T-SQL that SQLite reads otherwise: ISNULL(a, b) is IFNULL there, and + beside a string
    ' literal concatenates (||). Literals are matched whole, so nothing inside them changes.
    Private Function Translate(sql As String) As String
        Return Regex.Replace(sql, "'(?:[^']|'')*'(?:\s*\+)?|\+(?=\s*')|\bISNULL(?=\s*\()",
            Function(m) If(m.Value.EndsWith("+"), m.Value.TrimEnd("+"c) & "||",
                           If(m.Value.StartsWith("'"), m.Value, "IFNULL")), RegexOptions.IgnoreCase)
    End Function

    Private Sub Token(w As BinaryWriter, type As Byte, body As Action(Of BinaryWriter))
        Dim ms As New MemoryStream
        body(New BinaryWriter(ms))
        w.Write(type) : w.Write(CUShort(ms.Length)) : w.Write(ms.ToArray())
    End Sub

    Private Sub BVarchar(w As BinaryWriter, s As String)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ' DONE: status (&H1 more, &H2 error, &H10 count valid), current command, row count.
    Private Sub Done(w As BinaryWriter, status As UShort, curcmd As UShort, count As Long)
        w.Write(CByte(&HFD)) : w.Write(status) : w.Write(curcmd) : w.Write(count)
    End Sub
End Module
