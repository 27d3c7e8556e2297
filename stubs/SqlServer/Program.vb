' Stand-in for SQL Server, which can't be had on this machine: listens on 127.0.0.1:1433 for the
' TDS protocol that System.Data.SqlClient speaks (PRELOGIN without encryption, LOGIN7, SQL batches,
' RPC sp_executesql) and hands every statement to one in-memory SQLite database.
' CREATE SCHEMA X attaches a database named X, so X.Table names work as written.
' Usage: SqlServer script.sql [more.sql ...]  (scripts run at start, batches split on GO lines)

Module Program
    Private ReadOnly Database As New SqliteConnection("Data Source=:memory:")
    Private ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Const PacketSize As Integer = 4096

    Sub Main(args As String())
        Database.Open()
        For Each script In args
            For Each batch In Regex.Split(File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim <> "" Then
                    Using command = NewCommand(batch)
                        command.ExecuteNonQuery()
                    End Using
                End If
            Next
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:1433")
        Do
            Dim client = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    Private Function NewCommand(sql As String) As SqliteCommand
        Dim command = Database.CreateCommand()
        command.CommandText = Regex.Replace(sql, "\bCREATE\s+SCHEMA\s+(\[?\w+\]?)", "ATTACH DATABASE ':memory:' AS $1", RegexOptions.IgnoreCase)
        Return command
    End Function

    Private Sub Serve(client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim message = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Dim reply As New MemoryStream
                    Dim writer As New BinaryWriter(reply, Encoding.Unicode)
                    Try
                        Select Case type
                            Case &H12 : WritePrelogin(writer)
                            Case &H10 : WriteLoginAck(writer)
                            Case &H1 : Execute(writer, Encoding.Unicode.GetString(message, SkipHeaders(message), message.Length - SkipHeaders(message)), Nothing)
                            Case &H3 : ExecuteRpc(writer, message)
                            ' Any other message type gets no reply here; real SQL Server answers
                            ' an attention message by sending a DONE token with its attention flag
                            ' set.
                            Case Else : Continue Do
                        End Select
                    Catch ex As NotSupportedException
                        reply.SetLength(0)
                        WriteError(writer, ex.Message, &HFD, 0)
                    End Try
                    WriteMessage(stream, reply.ToArray())
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    ' Reads the packets of one message; Nothing when the client has closed the connection.
    Private Function ReadMessage(stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(stream, header) Then Return Nothing
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(stream, body) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Function ReadFully(stream As Stream, buffer As Byte()) As Boolean
        Dim done = 0
        While done < buffer.Length
            Dim count = stream.Read(buffer, done, buffer.Length - done)
            If count = 0 Then Return False
            done += count
        End While
        Return True
    End Function

    Private Sub WriteMessage(stream As Stream, data As Byte())
        Dim offset = 0
        Dim packetId As Byte = 1
        Do
            Dim size = Math.Min(PacketSize - 8, data.Length - offset)
            Dim last = offset + size = data.Length
            Dim total = size + 8
            stream.Write({&H4, CByte(If(last, 1, 0)), CByte(total >> 8), CByte(total And &HFF), 0, 0, packetId, 0}, 0, 8)
            stream.Write(data, offset, size)
            offset += size
            packetId = CByte((packetId + 1) And &HFF)
        Loop Until offset = data.Length
    End Sub

    Private Sub WritePrelogin(w As BinaryWriter)
        ' Options VERSION, ENCRYPTION (NOT_SUP), INSTOPT, THREADID, MARS, then their data.
        Dim options = {({&H0, 6}), ({&H1, 1}), ({&H2, 1}), ({&H3, 0}), ({&H4, 1})}
        Dim offset = options.Length * 5 + 1
        For Each item In options
            w.Write(CByte(item(0))) : WriteBigEndian(w, offset) : WriteBigEndian(w, item(1))
            offset += item(1)
        Next
        w.Write(CByte(&HFF))
        w.Write(New Byte() {15, 0, 7, &HD0, 0, 0, 2, 0, 0})
    End Sub

    Private Sub WriteBigEndian(w As BinaryWriter, value As Integer)
        w.Write(CByte(value >> 8)) : w.Write(CByte(value And &HFF))
    End Sub

    ''' <summary>
    ''' Every LOGIN7 is accepted without checking the user name or password; real SQL Server checks
    ''' them and answers a failed login with an error.
    ''' </summary>
    Private Sub WriteLoginAck(w As BinaryWriter)
        ' The database reported back is this fixed name, whatever database the login asked for.
        WriteEnvChange(w, 1, "db9261")
        WriteEnvChange(w, 4, PacketSize.ToString)
        w.Write(CByte(&HE3)) : w.Write(CUShort(8)) : w.Write(CByte(7))
        w.Write(CByte(5)) : w.Write(Collation) : w.Write(CByte(0))
        Dim name = "Microsoft SQL Server"
        w.Write(CByte(&HAD)) : w.Write(CUShort(10 + name.Length * 2))
        w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, 4})
        WriteBVarChar(w, name)
        w.Write(New Byte() {15, 0, 7, &HD0})
        WriteDone(w, &HFD, 0, 0, 0)
    End Sub

    Private Sub WriteEnvChange(w As BinaryWriter, type As Byte, value As String)
        w.Write(CByte(&HE3)) : w.Write(CUShort(3 + value.Length * 4)) : w.Write(type)
        WriteBVarChar(w, value) : WriteBVarChar(w, value)
    End Sub

    Private Sub WriteBVarChar(w As BinaryWriter, value As String)
        w.Write(CByte(value.Length)) : w.Write(value.ToCharArray())
    End Sub

    Private Sub WriteDone(w As BinaryWriter, token As Byte, status As Integer, command As Integer, count As Long)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(command)) : w.Write(count)
    End Sub

    ' Length of ALL_HEADERS at the start of SQL batch and RPC requests.
    Private Function SkipHeaders(message As Byte()) As Integer
        Return BitConverter.ToInt32(message, 0)
    End Function

    ' sp_executesql: the statement, the declarations, then the named values.
    Private Sub ExecuteRpc(w As BinaryWriter, message As Byte())
        Dim r As New BinaryReader(New MemoryStream(message), Encoding.Unicode)
        r.BaseStream.Position = SkipHeaders(message)
        Dim nameLength = r.ReadUInt16()
        If nameLength = &HFFFF Then r.ReadUInt16() Else r.ReadChars(nameLength)
        r.ReadUInt16()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While r.BaseStream.Position < message.Length
            Dim name As New String(r.ReadChars(r.ReadByte()))
            r.ReadByte()
            values.Add(New KeyValuePair(Of String, Object)(name, ReadValue(r)))
        End While
        Execute(w, CStr(values(0).Value), values.Skip(2))
        w.Write(CByte(&H79)) : w.Write(0)
        WriteDone(w, &HFE, 0, 0, 0)
    End Sub

    Private Function ReadValue(r As BinaryReader) As Object
        Dim type = r.ReadByte()
        Select Case type
            Case &H26, &H68, &H6D ' INTN, BITN, FLTN
                r.ReadByte()
                Dim length = r.ReadByte()
                Dim data = r.ReadBytes(length)
                If length = 0 Then Return DBNull.Value
                If type = &H6D Then Return If(length = 8, BitConverter.ToDouble(data, 0), CDbl(BitConverter.ToSingle(data, 0)))
                Dim padded(7) As Byte
                Array.Copy(data, padded, length)
                Return BitConverter.ToInt64(padded, 0)
            Case &HE7, &HEF ' NVARCHAR, NCHAR
                Dim maximum = r.ReadUInt16()
                r.ReadBytes(5)
                If maximum <> &HFFFF Then
                    Dim length = r.ReadUInt16()
                    Return If(length = &HFFFF, DBNull.Value, Encoding.Unicode.GetString(r.ReadBytes(length)))
                End If
                If r.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
                Dim text As New MemoryStream
                Do
                    Dim chunk = r.ReadInt32()
                    If chunk = 0 Then Exit Do
                    text.Write(r.ReadBytes(chunk), 0, chunk)
                Loop
                Return Encoding.Unicode.GetString(text.ToArray())
            Case Else
                Throw New NotSupportedException("TDS type 0x" & type.ToString("X2"))
        End Select
    End Function

    ' Runs a batch and writes its result sets, the rows it changed, or its error.
    Private Sub Execute(w As BinaryWriter, sql As String, values As IEnumerable(Of KeyValuePair(Of String, Object)))
        Dim inRpc = values IsNot Nothing
        Dim more = If(inRpc, &H1, &H0)
        Try
            ' Every connection runs against this one in-memory database, one statement batch at a
            ' time, where real SQL Server runs connections concurrently.
            SyncLock Database
                Using command = NewCommand(sql)
                    If inRpc Then
                        For Each value In values
                            command.Parameters.AddWithValue(value.Key, value.Value)
                        Next
                    End If
                    Using reader = command.ExecuteReader()
                        Do
                            If reader.FieldCount > 0 Then WriteResultSet(w, reader, inRpc)
                        Loop While reader.NextResult()
                        If reader.RecordsAffected >= 0 Then
                            WriteDone(w, If(inRpc, &HFF, &HFD), more Or &H10, &HC5, reader.RecordsAffected)
                        ElseIf Not inRpc Then
                            WriteDone(w, &HFD, 0, 0, 0)
                        End If
                    End Using
                End Using
            End SyncLock
        Catch ex As SqliteException
            WriteError(w, ex.Message, If(inRpc, &HFF, &HFD), more)
        End Try
    End Sub

    ' An ERROR token of class 16, which SqlClient raises as a SqlException, and its DONE.
    Private Sub WriteError(w As BinaryWriter, message As String, doneToken As Byte, doneStatus As Integer)
        w.Write(CByte(&HAA)) : w.Write(CUShort(14 + message.Length * 2))
        ' Every error is reported with number 50000, state 1 and class 16; real SQL Server gives
        ' each kind of error its own number.
        w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16))
        w.Write(CUShort(message.Length)) : w.Write(message.ToCharArray())
        w.Write(CByte(0)) : w.Write(CByte(0)) : w.Write(0)
        WriteDone(w, doneToken, doneStatus Or &H2, 0, 0)
    End Sub

    ' Columns are bigint, float or nvarchar(max), after the first value that is not null.
    Private Sub WriteResultSet(w As BinaryWriter, reader As SqliteDataReader, inRpc As Boolean)
        Dim rows As New List(Of Object())
        While reader.Read()
            Dim row(reader.FieldCount - 1) As Object
            reader.GetValues(row)
            rows.Add(row)
        End While
        Dim types(reader.FieldCount - 1) As Type
        w.Write(CByte(&H81)) : w.Write(CUShort(reader.FieldCount))
        For column = 0 To reader.FieldCount - 1
            Dim sample = rows.Select(Function(row) row(column)).FirstOrDefault(Function(value) value IsNot DBNull.Value)
            ' Column types come from the first non-null value, not from the declared type: a
            ' column whose values are all null is sent as nvarchar(max).
            types(column) = If(TypeOf sample Is Long OrElse TypeOf sample Is Double, sample.GetType(), GetType(String))
            w.Write(0) : w.Write(CUShort(1))
            If types(column) Is GetType(Long) Then
                w.Write(CByte(&H26)) : w.Write(CByte(8))
            ElseIf types(column) Is GetType(Double) Then
                w.Write(CByte(&H6D)) : w.Write(CByte(8))
            Else
                w.Write(CByte(&HE7)) : w.Write(CUShort(&HFFFF)) : w.Write(Collation)
            End If
            WriteBVarChar(w, reader.GetName(column))
        Next
        For Each row In rows
            w.Write(CByte(&HD1))
            For column = 0 To row.Length - 1
                Dim value = row(column)
                If types(column) Is GetType(String) Then
                    If value Is DBNull.Value Then
                        w.Write(ULong.MaxValue)
                    Else
                        Dim data = Encoding.Unicode.GetBytes(Convert.ToString(value))
                        w.Write(CULng(data.Length)) : w.Write(data.Length)
                        w.Write(data) : If data.Length > 0 Then w.Write(0)
                    End If
                ElseIf value Is DBNull.Value Then
                    w.Write(CByte(0))
                ElseIf types(column) Is GetType(Long) Then
                    w.Write(CByte(8)) : w.Write(Convert.ToInt64(value))
                Else
                    w.Write(CByte(8)) : w.Write(Convert.ToDouble(value))
                End If
            Next
        Next
        WriteDone(w, If(inRpc, &HFF, &HFD), &H11, &HC1, rows.Count)
    End Sub
End Module
