' A stand-in for SQL Server, not SQL Server itself: it listens on localhost, speaks to System.Data.SqlClient the
' part of TDS that LOGINTableAdapter's calls need, hands every statement to SQLite and answers with SQLite's own
' result sets, row counts and errors. Start: mono SqlServer.exe [port, 1433] [database file, SBA.db]
Public Module Server
    Private ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}
    Private database As SqliteConnection

    Sub Main(args As String())
        Start(If(args.Length > 0, CInt(args(0)), 1433), If(args.Length > 1, args(1), "SBA.db"))
        Console.WriteLine("SQL Server stand-in listening on localhost")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ' Opens the database file (creating the LOGIN table when the file is new) and serves each client on a thread.
    Public Sub Start(port As Integer, file As String)
        Dim isNew = Not IO.File.Exists(file)
        ' Unlike SQL Server, where dbo is a schema, here the database file is attached under the
        ' name dbo to an in-memory SQLite connection, so a table qualified with dbo resolves to
        ' the file's table.
        database = New SqliteConnection("Data Source=:memory:")
        database.Open()
        Using command = database.CreateCommand()
            command.CommandText = "ATTACH DATABASE @file AS dbo"
            command.Parameters.AddWithValue("@file", file)
            command.ExecuteNonQuery()
            If isNew Then
                command.CommandText = IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LOGIN.sql"))
                command.ExecuteNonQuery()
            End If
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accept As New Thread(Sub()
                                     Do
                                         Dim client = listener.AcceptTcpClient()
                                         Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True}
                                         worker.Start()
                                     Loop
                                 End Sub) With {.IsBackground = True}
        accept.Start()
    End Sub

    Private Sub Serve(client As TcpClient)
        Try
            Using stream = client.GetStream()
                Dim reader As New BinaryReader(stream)
                Do
                    Dim type As Byte, request As New MemoryStream()
                    Dim header As Byte()
                    Do
                        header = reader.ReadBytes(8)
                        If header.Length < 8 Then Return
                        type = header(0)
                        Dim body = reader.ReadBytes(header(2) * 256 + header(3) - 8)
                        request.Write(body, 0, body.Length)
                    Loop Until (header(1) And 1) = 1
                    Select Case type
                        Case &H12 ' PRELOGIN: VERSION, ENCRYPTION not supported
                            Send(stream, New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 0, 0, 0, 0, 2})
                        Case &H10 ' LOGIN7: any login is accepted
                            Send(stream, Login())
                        Case 1 ' SQL batch
                            Dim text = request.ToArray()
                            Dim headers = BitConverter.ToInt32(text, 0)
                            Send(stream, Run(Encoding.Unicode.GetString(text, headers, text.Length - headers), {}, False))
                        Case 3 ' RPC: sp_executesql
                            Send(stream, ExecuteSql(request.ToArray()))
                    End Select
                Loop
            End Using
        Catch e As IOException
        End Try
    End Sub

    Private Sub Send(stream As Stream, answer As Byte())
        Dim offset = 0
        Do
            Dim size = Math.Min(answer.Length - offset, 4088)
            Dim header As Byte() = {4, If(offset + size = answer.Length, 1, 0), (size + 8) >> 8, (size + 8) And 255, 0, 0, 1, 0}
            stream.Write(header, 0, 8)
            stream.Write(answer, offset, size)
            offset += size
        Loop Until offset = answer.Length
    End Sub

    Private Function Login() As Byte()
        Dim answer As New MemoryStream(), w As New BinaryWriter(answer)
        w.Write(New Byte() {&HE3, 8, 0, 7, 5}) ' ENVCHANGE: SQL collation
        w.Write(Collation)
        w.Write(CByte(0))
        Dim name = Encoding.Unicode.GetBytes("SQLite")
        w.Write(CByte(&HAD)) ' LOGINACK
        w.Write(CShort(10 + name.Length))
        w.Write(New Byte() {1, &H74, 0, 0, 4, name.Length \ 2})
        w.Write(name)
        w.Write(New Byte() {15, 0, 0, 0})
        WriteDone(w, &HFD, 0, 0, 0)
        Return answer.ToArray()
    End Function

    ' Reads sp_executesql's parameters: the statement, the declarations, then one per @name, each NVARCHAR.
    Private Function ExecuteSql(request As Byte()) As Byte()
        Dim r As New BinaryReader(New MemoryStream(request))
        r.ReadBytes(r.ReadInt32() + 2) ' ALL_HEADERS, FF FF 0A 00 (sp_executesql) and the option flags
        Dim parameters As New List(Of SqliteParameter)
        Do While r.BaseStream.Position < request.Length
            Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadBytes(2) ' status, type 0xE7
            Dim max = r.ReadUInt16()
            r.ReadBytes(5) ' collation
            Dim value As Object = DBNull.Value
            If max = &HFFFF Then ' nvarchar(max): PLP chunks
                If r.ReadInt64() <> -1 Then
                    value = ""
                    Dim size As Integer
                    Do
                        size = r.ReadInt32()
                        value &= Encoding.Unicode.GetString(r.ReadBytes(size))
                    Loop Until size = 0
                End If
            Else
                Dim size = r.ReadUInt16()
                If size <> &HFFFF Then value = Encoding.Unicode.GetString(r.ReadBytes(size))
            End If
            parameters.Add(New SqliteParameter(name, value))
        Loop
        Return Run(CStr(parameters(0).Value), parameters.Skip(2), True)
    End Function

    ' Runs the statements in SQLite: a DONE with its count for each run of changes, each result set with its rows.
    Private Function Run(sql As String, parameters As IEnumerable(Of SqliteParameter), rpc As Boolean) As Byte()
        Dim answer As New MemoryStream(), w As New BinaryWriter(answer)
        Dim done = If(rpc, &HFF, &HFD), status = 0
        ' Every client shares this one SQLite connection and runs one batch at a time under this
        ' lock, whereas SQL Server gives each session its own connection and runs sessions
        ' concurrently.
        SyncLock database
            Try
                Using command = database.CreateCommand()
                    command.CommandText = sql
                    command.Parameters.AddRange(parameters)
                    Using reader = command.ExecuteReader()
                        Dim counted = -1
                        Do
                            counted = WriteChanges(w, done, reader.RecordsAffected, counted)
                            If reader.FieldCount > 0 Then WriteRows(w, done, reader)
                        Loop While reader.NextResult()
                        WriteChanges(w, done, reader.RecordsAffected, counted)
                    End Using
                End Using
            Catch e As SqliteException
                Dim message = Encoding.Unicode.GetBytes(e.Message)
                w.Write(CByte(&HAA)) ' ERROR, class 16
                w.Write(CShort(message.Length + 16))
                ' The error number sent is SQLite's error code, not a SQL Server message number,
                ' so SqlException.Number carries SQLite's values.
                w.Write(e.SqliteErrorCode)
                w.Write(New Byte() {1, 16})
                w.Write(CShort(message.Length \ 2))
                w.Write(message)
                w.Write(New Byte() {0, 0, 1, 0, 0, 0})
                status = 2
            End Try
        End SyncLock
        If rpc Then
            w.Write(CByte(&H79)) ' RETURNSTATUS
            ' The return status is 0 here even when the statement failed, while sp_executesql on
            ' SQL Server returns nonzero on failure.
            w.Write(0)
            done = &HFE
        End If
        WriteDone(w, done, status, 0, 0)
        Return answer.ToArray()
    End Function

    Private Function WriteChanges(w As BinaryWriter, done As Byte, affected As Integer, counted As Integer) As Integer
        If affected <> counted Then WriteDone(w, done, &H11, 0, affected - Math.Max(counted, 0))
        Return affected
    End Function

    Private Sub WriteRows(w As BinaryWriter, done As Byte, reader As SqliteDataReader)
        w.Write(CByte(&H81)) ' COLMETADATA: every column NVARCHAR
        w.Write(CShort(reader.FieldCount))
        For i = 0 To reader.FieldCount - 1
            Dim name = Encoding.Unicode.GetBytes(reader.GetName(i))
            w.Write(New Byte() {0, 0, 0, 0, 1, 0, &HE7, &H40, &H1F})
            w.Write(Collation)
            w.Write(CByte(name.Length \ 2))
            w.Write(name)
        Next
        Dim rows = 0
        Do While reader.Read()
            w.Write(CByte(&HD1)) ' ROW
            For i = 0 To reader.FieldCount - 1
                If reader.IsDBNull(i) Then
                    w.Write(CShort(-1))
                Else
                    Dim value = Encoding.Unicode.GetBytes(Convert.ToString(reader.GetValue(i), Globalization.CultureInfo.InvariantCulture))
                    w.Write(CShort(value.Length))
                    w.Write(value)
                End If
            Next
            rows += 1
        Loop
        WriteDone(w, done, &H11, &HC1, rows)
    End Sub

    Private Sub WriteDone(w As BinaryWriter, token As Byte, status As Short, command As Short, count As Long)
        w.Write(token)
        w.Write(status)
        w.Write(command)
        w.Write(count)
    End Sub
End Module
