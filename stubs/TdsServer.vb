' Stand-in for SQL Server, which can't be had here: a small TDS endpoint on 127.0.0.1 that
' takes each SQL batch and runs it on the SQLite file named by the login's AttachDbFilename
' (the ".mdf" is really an SQLite database, opened with Mono.Data.Sqlite).
' Usage: Stubs.exe [port]   (default port 14330; serves until killed, one thread per client)
' Speaks just enough TDS 7.4 for System.Data.SqlClient with Encrypt=false and a SQL login:
' PRELOGIN (no encryption), LOGIN7, SQL batches (every column sent back as NVARCHAR), ATTENTION.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Mono.Data.Sqlite

Module TdsServer

    ' TDS packet types
    Const SqlBatch As Byte = 1, Reply As Byte = 4, Attention As Byte = 6, Login7 As Byte = &H10, PreLogin As Byte = &H12
    ' DONE status bits
    Const DoneMore As Integer = &H1, DoneError As Integer = &H2, DoneCount As Integer = &H10, DoneAttn As Integer = &H20
    Const PacketSize As Integer = 4096
    ' SQL_Latin1_General_CP1_CI_AS; every string travels as UTF-16 (NVARCHAR), so it is only nominal
    ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, Integer.Parse(args(0)), 14330)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("TDS stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(AddressOf Serve)
            worker.IsBackground = True
            worker.Start(client)
        Loop
    End Sub

    ''' <summary>Serves one client connection until it closes.</summary>
    Sub Serve(ByVal state As Object)
        Dim client As TcpClient = DirectCast(state, TcpClient)
        Dim db As SqliteConnection = Nothing
        Try
            client.NoDelay = True
            Dim stream As NetworkStream = client.GetStream()
            Do
                Dim type As Byte
                Dim message As Byte() = ReadMessage(stream, type)
                If message Is Nothing Then Exit Do
                Select Case type
                    Case PreLogin
                        Send(stream, PreLoginReply())
                    Case Login7
                        Dim ok As Boolean
                        Send(stream, LoginReply(message, db, ok))
                        If Not ok Then Exit Do
                    Case SqlBatch
                        Dim headers As Integer = BitConverter.ToInt32(message, 0)
                        Send(stream, RunBatch(db, Encoding.Unicode.GetString(message, headers, message.Length - headers)))
                    Case Attention
                        Dim w As New TokenWriter()
                        w.Done(DoneAttn, 0)
                        Send(stream, w.ToArray())
                    Case Else
                        Dim w As New TokenWriter()
                        w.ErrorToken("TDS stand-in: only SQL batches are supported (packet type " & type & ")")
                        w.Done(DoneError, 0)
                        Send(stream, w.ToArray())
                End Select
            Loop
        Catch ex As IOException
            ' the client went away
        Catch ex As Exception
            Console.Error.WriteLine("TDS stand-in: " & ex.ToString())
        Finally
            If db IsNot Nothing Then db.Dispose()
            client.Close()
        End Try
    End Sub

    ''' <summary>Reads one TDS message, joining its packets up to the one with the EOM bit.
    ''' Returns Nothing when the connection is closed.</summary>
    Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim body As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadFull(stream, header, 8) Then Return Nothing
            type = header(0)
            Dim length As Integer = header(2) * 256 + header(3) - 8
            Dim data(length - 1) As Byte
            If Not ReadFull(stream, data, length) Then Return Nothing
            body.Write(data, 0, length)
            ' status bit 0x01 = end of message; 0x08 (reset connection) is ignored
            If (header(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Function ReadFull(ByVal stream As Stream, ByVal buffer As Byte(), ByVal count As Integer) As Boolean
        Dim done As Integer = 0
        While done < count
            Dim n As Integer = stream.Read(buffer, done, count - done)
            If n <= 0 Then Return False
            done += n
        End While
        Return True
    End Function

    ''' <summary>Sends a reply message, split into packets of at most PacketSize bytes.</summary>
    Sub Send(ByVal stream As Stream, ByVal payload As Byte())
        Dim pos As Integer = 0, packetId As Integer = 1
        Do
            Dim n As Integer = Math.Min(PacketSize - 8, payload.Length - pos)
            Dim packet(n + 7) As Byte
            packet(0) = Reply
            packet(1) = If(pos + n >= payload.Length, CByte(1), CByte(0))
            packet(2) = CByte((n + 8) >> 8)
            packet(3) = CByte((n + 8) And &HFF)
            packet(6) = CByte(packetId And &HFF)
            Buffer.BlockCopy(payload, pos, packet, 8, n)
            stream.Write(packet, 0, packet.Length)
            pos += n
            packetId += 1
        Loop While pos < payload.Length
        stream.Flush()
    End Sub

    ''' <summary>PRELOGIN reply: VERSION and ENCRYPTION = 2 (not supported), so everything stays in clear.</summary>
    Function PreLoginReply() As Byte()
        Return New Byte() {
            0, 0, 11, 0, 6,    ' VERSION at offset 11, 6 bytes
            1, 0, 17, 0, 1,    ' ENCRYPTION at offset 17, 1 byte
            &HFF,
            12, 0, 0, 0, 0, 0, ' version 12.0.0.0
            2}                 ' ENCRYPT_NOT_SUP
    End Function

    ''' <summary>Answers LOGIN7: opens the SQLite file named by AttachDbFilename, or refuses the login.</summary>
    Function LoginReply(ByVal login As Byte(), ByRef db As SqliteConnection, ByRef ok As Boolean) As Byte()
        Dim w As New TokenWriter()
        ' AttachDbFilename: offset (bytes from the start of LOGIN7) and length (characters) at byte 82
        Dim offset As Integer = BitConverter.ToUInt16(login, 82)
        Dim chars As Integer = BitConverter.ToUInt16(login, 84)
        Dim path As String = Encoding.Unicode.GetString(login, offset, chars * 2).Replace("\"c, "/"c)
        ok = False
        If path = "" Then
            w.ErrorToken("TDS stand-in: the connection string has no AttachDbFilename", 4060)
        ElseIf Not File.Exists(path) Then
            w.ErrorToken("Cannot open database file """ & path & """: the file does not exist.", 4060)
        Else
            Try
                db = New SqliteConnection("Data Source=" & path & ";Version=3;FailIfMissing=True")
                db.Open()
                ok = True
            Catch ex As Exception
                w.ErrorToken("Cannot open database file """ & path & """: " & ex.Message, 4060)
            End Try
        End If
        If Not ok Then
            w.Done(DoneError, 0)
            Return w.ToArray()
        End If
        w.EnvChange(1, w.BVarChar(path), w.BVarChar("master"))                        ' database
        w.EnvChange(7, w.BVarByte(Collation), w.BVarByte(New Byte() {}))              ' collation
        w.EnvChange(4, w.BVarChar(CStr(PacketSize)), w.BVarChar(CStr(PacketSize)))    ' packet size
        Dim ack As New TokenWriter()
        ack.Bytes(New Byte() {1, &H74, 0, 0, 4})      ' interface SQL, TDS 7.4 (sent high byte first)
        ack.Bytes(ack.BVarChar("TDS stand-in (SQLite)"))
        ack.Bytes(New Byte() {12, 0, 0, 0})           ' program version 12.0.0.0
        w.Token(&HAD, ack.ToArray())                  ' LOGINACK
        w.Done(0, 0)
        Return w.ToArray()
    End Function

    ''' <summary>Runs one SQL batch on SQLite and returns the reply tokens: each result set
    ''' as COLMETADATA/ROW/DONE (all NVARCHAR), or a DONE with the rows affected, or an ERROR.</summary>
    Function RunBatch(ByVal db As SqliteConnection, ByVal sql As String) As Byte()
        Dim w As New TokenWriter()
        Try
            Using cmd As New SqliteCommand(sql, db)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Dim lastDone As Integer = -1
                    Do
                        If reader.FieldCount > 0 Then
                            w.ColumnMetadata(reader)
                            Dim rows As Long = 0
                            While reader.Read()
                                w.Row(reader)
                                rows += 1
                            End While
                            lastDone = w.Position
                            w.Done(DoneMore Or DoneCount, rows, &HC1)   ' current command: SELECT
                        End If
                    Loop While reader.NextResult()
                    reader.Close()
                    If lastDone < 0 Then
                        w.Done(DoneCount, Math.Max(reader.RecordsAffected, 0))
                    Else
                        w.ClearMore(lastDone)                           ' the last DONE ends the reply
                    End If
                End Using
            End Using
        Catch ex As Exception
            w = New TokenWriter()
            ' Mono.Data.Sqlite says "SQLite error" CR LF "<the SQLite message>": keep it on one line
            w.ErrorToken(String.Join(": ", ex.Message.Split(New Char() {ChrW(13), ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)))
            w.Done(DoneError, 0)
        End Try
        Return w.ToArray()
    End Function

    ''' <summary>Writes TDS tokens (little-endian) into a growing buffer.</summary>
    Class TokenWriter
        Private ReadOnly ms As New MemoryStream()
        Private ReadOnly w As New BinaryWriter(ms)

        ReadOnly Property Position As Integer
            Get
                Return CInt(ms.Position)
            End Get
        End Property

        Function ToArray() As Byte()
            w.Flush()
            Return ms.ToArray()
        End Function

        Sub Bytes(ByVal data As Byte())
            w.Write(data)
        End Sub

        ''' <summary>B_VARCHAR: 1-byte character count, UTF-16LE text.</summary>
        Function BVarChar(ByVal s As String) As Byte()
            Dim text As Byte() = Encoding.Unicode.GetBytes(s)
            Dim result(text.Length) As Byte
            result(0) = CByte(s.Length)
            Buffer.BlockCopy(text, 0, result, 1, text.Length)
            Return result
        End Function

        ''' <summary>B_VARBYTE: 1-byte length, bytes.</summary>
        Function BVarByte(ByVal data As Byte()) As Byte()
            Dim result(data.Length) As Byte
            result(0) = CByte(data.Length)
            Buffer.BlockCopy(data, 0, result, 1, data.Length)
            Return result
        End Function

        ''' <summary>A token with a 2-byte length before its body.</summary>
        Sub Token(ByVal tokenType As Byte, ByVal body As Byte())
            w.Write(tokenType)
            w.Write(CUShort(body.Length))
            w.Write(body)
        End Sub

        Sub EnvChange(ByVal changeType As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
            Dim body As New TokenWriter()
            body.Bytes(New Byte() {changeType})
            body.Bytes(newValue)
            body.Bytes(oldValue)
            Token(&HE3, body.ToArray())
        End Sub

        Sub Done(ByVal status As Integer, ByVal rowCount As Long, Optional ByVal curCmd As Integer = 0)
            w.Write(CByte(&HFD))
            w.Write(CUShort(status))
            w.Write(CUShort(curCmd))
            w.Write(rowCount)
        End Sub

        ''' <summary>Clears the DONE_MORE bit of the DONE token written at the given position.</summary>
        Sub ClearMore(ByVal donePosition As Integer)
            w.Flush()
            Dim buffer As Byte() = ms.GetBuffer()
            buffer(donePosition + 1) = CByte(buffer(donePosition + 1) And Not DoneMore)
        End Sub

        Sub ErrorToken(ByVal message As String, Optional ByVal number As Integer = 50000)
            Dim body As New TokenWriter()
            body.w.Write(number)
            body.Bytes(New Byte() {1, 16})             ' state 1, class 16
            body.w.Write(CUShort(message.Length))      ' US_VARCHAR message
            body.Bytes(Encoding.Unicode.GetBytes(message))
            body.Bytes(BVarChar("TDS stand-in"))       ' server name
            body.Bytes(BVarChar(""))                   ' procedure name
            body.w.Write(1)                            ' line number
            Token(&HAA, body.ToArray())
        End Sub

        ''' <summary>COLMETADATA: every column NVARCHAR(4000), nullable.</summary>
        Sub ColumnMetadata(ByVal reader As SqliteDataReader)
            w.Write(CByte(&H81))
            w.Write(CUShort(reader.FieldCount))
            For i As Integer = 0 To reader.FieldCount - 1
                w.Write(0)                                 ' user type
                w.Write(CUShort(1))                        ' flags: nullable
                w.Write(CByte(&HE7))                       ' NVARCHAR
                w.Write(CUShort(8000))                     ' max length in bytes
                w.Write(Collation)
                w.Write(BVarChar(reader.GetName(i)))
            Next
        End Sub

        ''' <summary>ROW: each value as its text, 0xFFFF for NULL.</summary>
        Sub Row(ByVal reader As SqliteDataReader)
            w.Write(CByte(&HD1))
            For i As Integer = 0 To reader.FieldCount - 1
                If reader.IsDBNull(i) Then
                    w.Write(CUShort(&HFFFF))
                Else
                    Dim text As Byte() = Encoding.Unicode.GetBytes(reader.GetValue(i).ToString())
                    w.Write(CUShort(text.Length))
                    w.Write(text)
                End If
            Next
        End Sub
    End Class

End Module
