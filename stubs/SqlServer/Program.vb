' Stand-in for SQL Server: SQL Server can't be had here. It speaks the part of TDS 7.4 that Mono's
' SqlClient uses for SPrint05's SQL Server mode, and hands the SQL on to SQLite.
' Use: dotnet SqlServer.dll PORT DATABASE-FILE. It listens on 127.0.0.1 and prints a line when ready.
Module Program
    Sub Main(ByVal args As String())
        Dim port = Integer.Parse(args(0))
        Dim file = Path.GetFullPath(args(1))
        Using db As New SqliteConnection("Data Source=" & file)
            db.Open()
            Using command = db.CreateCommand()
                command.CommandText = "PRAGMA journal_mode=WAL"
                command.ExecuteNonQuery()
            End Using
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in ready on 127.0.0.1," & port)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim session As New Session(client, file)
            Dim thread As New Threading.Thread(AddressOf session.Run) With {.IsBackground = True}
            thread.Start()
        Loop
    End Sub
End Module

' One client connection, with a SQLite connection of its own.
Class Session
    Private Const PacketSize = 4096
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly Client As TcpClient
    Private ReadOnly Stream As NetworkStream
    Private ReadOnly Db As SqliteConnection
    Private Transaction As SqliteTransaction
    Private TransactionId As Long
    Private Output As New BinaryWriter(New MemoryStream, Encoding.Unicode)

    Sub New(ByVal client As TcpClient, ByVal file As String)
        Me.Client = client
        client.NoDelay = True
        Stream = client.GetStream()
        Db = New SqliteConnection("Data Source=" & file)
    End Sub

    Sub Run()
        Try
            Db.Open()
            Using command = Db.CreateCommand()
                command.CommandText = "PRAGMA busy_timeout=10000"
                command.ExecuteNonQuery()
            End Using
            Do
                Dim type As Byte, status As Byte
                Dim payload = ReadMessage(type, status)
                If payload Is Nothing Then Exit Do
                If (status And &H18) <> 0 Then EndTransaction()
                Select Case type
                    Case &H12 : Prelogin()
                    ' The login request is not parsed: any user name, password and database are
                    ' accepted, and the reply always names master, where SQL Server checks the
                    ' credentials and switches to the database asked for.
                    Case &H10 : Login()
                    Case &H1 : Batch(payload)
                    Case &H3 : Rpc(payload)
                    Case &HE : TransactionRequest(payload)
                    Case &H6 : Done(&HFD, &H20, 0, 0)
                End Select
                Send()
            Loop
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        Finally
            EndTransaction()
            Db.Dispose()
            Client.Close()
        End Try
    End Sub

    ' A message may span several packets; the last has bit 0 of its status set.
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim payload As New MemoryStream
        Dim first = True
        Do
            Dim header = ReadExactly(8)
            If header Is Nothing Then Return Nothing
            If first Then type = header(0) : status = header(1) : first = False
            Dim body = ReadExactly((CInt(header(2)) << 8 Or header(3)) - 8)
            If body Is Nothing Then Return Nothing
            payload.Write(body, 0, body.Length)
            If (header(1) And 1) <> 0 Then Return payload.ToArray()
        Loop
    End Function

    Private Function ReadExactly(ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done = 0
        While done < count
            Dim n = Stream.Read(buffer, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        End While
        Return buffer
    End Function

    ' Sends the tokens written to Output as one tabular result, split into packets.
    Private Sub Send()
        Dim data = CType(Output.BaseStream, MemoryStream).ToArray()
        Output = New BinaryWriter(New MemoryStream, Encoding.Unicode)
        Dim offset = 0, packetId = 1
        Do
            Dim size = Math.Min(PacketSize - 8, data.Length - offset)
            Dim last = offset + size >= data.Length
            Dim header As Byte() = {&H4, CByte(If(last, 1, 0)), CByte((size + 8) >> 8), CByte((size + 8) And &HFF), 0, 0, CByte(packetId And &HFF), 0}
            Stream.Write(header, 0, 8)
            Stream.Write(data, offset, size)
            offset += size : packetId += 1
            If last Then Exit Do
        Loop
    End Sub

    Private Sub Prelogin()
        ' VERSION, ENCRYPTION (2: not supported), INSTOPT, THREADID, MARS, then the terminator.
        Dim options As Byte()() = {New Byte() {15, 0, &H7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset = options.Length * 5 + 1
        For i = 0 To options.Length - 1
            Output.Write(CByte(i))
            WriteBigEndian(offset) : WriteBigEndian(options(i).Length)
            offset += options(i).Length
        Next
        Output.Write(CByte(&HFF))
        For Each value In options
            Output.Write(value)
        Next
    End Sub

    Private Sub WriteBigEndian(ByVal value As Integer)
        Output.Write(CByte(value >> 8)) : Output.Write(CByte(value And &HFF))
    End Sub

    Private Sub Login()
        EnvChange(1, BVarChar("SPrint05"), BVarChar("master"))
        EnvChange(7, BVarByte(Collation), BVarByte({}))
        Dim name = BVarChar("SQL Server stand-in")
        Output.Write(CByte(&HAD))
        Output.Write(CUShort(1 + 4 + name.Length + 4))
        Output.Write(CByte(1))
        Output.Write(New Byte() {&H74, 0, 0, &H4})
        Output.Write(name)
        Output.Write(New Byte() {15, 0, &H7, &HD0})
        ' The packet size is fixed at 4096 whatever the client asked for, while SQL Server honours
        ' the size requested at login within its limits.
        EnvChange(4, BVarChar(CStr(PacketSize)), BVarChar(CStr(PacketSize)))
        Done(&HFD, 0, 0, 0)
    End Sub

    Private Sub EnvChange(ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
        Output.Write(CByte(&HE3))
        Output.Write(CUShort(1 + newValue.Length + oldValue.Length))
        Output.Write(type)
        Output.Write(newValue)
        Output.Write(oldValue)
    End Sub

    Private Shared Function BVarChar(ByVal text As String) As Byte()
        Return BVarByte(Encoding.Unicode.GetBytes(text), text.Length)
    End Function

    Private Shared Function BVarByte(ByVal data As Byte(), Optional ByVal length As Integer = -1) As Byte()
        Dim result(data.Length) As Byte
        result(0) = CByte(If(length < 0, data.Length, length))
        data.CopyTo(result, 1)
        Return result
    End Function

    Private Sub Done(ByVal token As Byte, ByVal status As Integer, ByVal command As Integer, ByVal count As Long)
        Output.Write(token)
        Output.Write(CUShort(status))
        Output.Write(CUShort(command))
        Output.Write(count)
    End Sub

    ' ALL_HEADERS opens every batch, RPC and transaction request; its first DWORD is its length.
    Private Shared Function AfterHeaders(ByVal payload As Byte()) As BinaryReader
        Dim reader As New BinaryReader(New MemoryStream(payload), Encoding.Unicode)
        reader.BaseStream.Position = reader.ReadUInt32()
        Return reader
    End Function

    Private Sub Batch(ByVal payload As Byte())
        Dim reader = AfterHeaders(payload)
        Dim start = CInt(reader.BaseStream.Position)
        Execute(Encoding.Unicode.GetString(payload, start, payload.Length - start), New List(Of SqliteParameter), False)
    End Sub

    ' Only sp_executesql is served: its statement, its declarations, then the values.
    Private Sub Rpc(ByVal payload As Byte())
        Dim reader = AfterHeaders(payload)
        Dim nameLength = reader.ReadUInt16()
        Dim procedure = If(nameLength = &HFFFF, CStr(reader.ReadUInt16()), Encoding.Unicode.GetString(reader.ReadBytes(nameLength * 2)))
        reader.ReadUInt16()
        Dim values As New List(Of SqliteParameter)
        While reader.BaseStream.Position < reader.BaseStream.Length
            Dim name = Encoding.Unicode.GetString(reader.ReadBytes(reader.ReadByte() * 2))
            reader.ReadByte()
            values.Add(New SqliteParameter(name, ReadValue(reader)))
        End While
        If procedure <> "10" And procedure.ToLowerInvariant() <> "sp_executesql" Then
            WriteError("The stand-in serves sp_executesql alone, not " & procedure)
            Done(&HFE, 2, 0, 0)
            Return
        End If
        ' The second parameter, the declarations, is dropped, so the declared types are neither
        ' checked nor applied as SQL Server would do.
        Execute(CStr(values(0).Value), values.Skip(2).ToList(), True)
    End Sub

    ' A parameter's TYPE_INFO and value, for the types SqlClient sends for SPrint05's values.
    Private Shared Function ReadValue(ByVal reader As BinaryReader) As Object
        Dim type = reader.ReadByte()
        Select Case type
            Case &HE7 ' NVARCHAR
                reader.ReadBytes(2 + 5)
                Dim length = reader.ReadUInt16()
                If length = &HFFFF Then Return DBNull.Value
                Return Encoding.Unicode.GetString(reader.ReadBytes(length))
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                reader.ReadBytes(2)
                Dim scale = reader.ReadByte()
                Dim length = reader.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim positive = reader.ReadByte() = 1
                Dim magnitude As New Numerics.BigInteger(reader.ReadBytes(length - 1).Concat({CByte(0)}).ToArray())
                ' DECIMAL and NUMERIC values become Double here, so digits beyond Double's
                ' precision are lost, unlike SQL Server's exact decimals.
                Dim value = CDbl(magnitude) / Math.Pow(10, scale)
                Return If(positive, value, -value)
            Case &H26, &H6F ' INTN, DATETIMN
                reader.ReadByte()
                Dim length = reader.ReadByte()
                If length = 0 Then Return DBNull.Value
                Dim data = reader.ReadBytes(length)
                If type = &H6F Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(data, 0)).AddMilliseconds(BitConverter.ToUInt32(data, 4) * 10 / 3.0)
                Select Case length
                    Case 1 : Return CLng(data(0))
                    Case 2 : Return CLng(BitConverter.ToInt16(data, 0))
                    Case 4 : Return CLng(BitConverter.ToInt32(data, 0))
                    Case Else : Return BitConverter.ToInt64(data, 0)
                End Select
            Case Else
                ' Any other type throws here, outside Execute's Try, so Run's Catch drops the
                ' whole connection, where SQL Server accepts the type.
                Throw New NotSupportedException("TDS type 0x" & type.ToString("X2"))
        End Select
    End Function

    ' Begin, commit and rollback of a SqlTransaction, each told back by ENVCHANGE 8, 9 or 10.
    Private Sub TransactionRequest(ByVal payload As Byte())
        Dim reader = AfterHeaders(payload)
        Dim request = reader.ReadUInt16()
        Dim descriptor = BVarByte(BitConverter.GetBytes(TransactionId))
        Try
            Select Case request
                Case 5
                    ' Microsoft.Data.Sqlite allows one transaction per connection, so a begin
                    ' while one is open fails and goes back as an error, where SQL Server nests
                    ' it.
                    Transaction = Db.BeginTransaction()
                    TransactionId += 1
                    EnvChange(8, BVarByte(BitConverter.GetBytes(TransactionId)), BVarByte({}))
                Case 7
                    Transaction.Commit()
                    Transaction = Nothing
                    EnvChange(9, BVarByte({}), descriptor)
                Case 8
                    EndTransaction()
                    EnvChange(10, BVarByte({}), descriptor)
            End Select
            Done(&HFD, 0, 0, 0)
        Catch ex As Exception When TypeOf ex Is SqliteException OrElse TypeOf ex Is InvalidOperationException
            WriteError(ex.Message)
            Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    Private Sub EndTransaction()
        If Transaction IsNot Nothing Then Transaction.Rollback() : Transaction = Nothing
    End Sub

    ' Runs the statements of a batch on SQLite; each result set goes back as COLMETADATA and ROWs.
    Private Sub Execute(ByVal sql As String, ByVal parameters As List(Of SqliteParameter), ByVal rpc As Boolean)
        Dim doneToken As Byte = If(rpc, &HFF, &HFD)
        Try
            Using command = Db.CreateCommand()
                command.CommandText = Translator.ToSqlite(sql)
                command.Transaction = Transaction
                command.Parameters.AddRange(parameters)
                Using reader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then
                            Dim rows As New List(Of Object())
                            While reader.Read()
                                Dim row(reader.FieldCount - 1) As Object
                                reader.GetValues(row)
                                rows.Add(row)
                            End While
                            WriteResult(reader, rows)
                            Done(doneToken, &H11, &HC1, rows.Count)
                        End If
                    Loop While reader.NextResult()
                    ' One count for the whole batch is sent at the end, where SQL Server sends a
                    ' count for each statement.
                    Dim affected = Math.Max(0, reader.RecordsAffected)
                    If rpc Then
                        If affected > 0 Then Done(&HFF, &H11, &HC3, affected)
                        Output.Write(CByte(&H79)) : Output.Write(0)
                        Done(&HFE, 0, &HE0, 0)
                    Else
                        Done(&HFD, &H10, &HC1, affected)
                    End If
                End Using
            End Using
        Catch ex As Exception
            WriteError(ex.Message)
            Done(If(rpc, &HFE, &HFD), 2, 0, 0)
        End Try
    End Sub

    ' Columns are typed from their values: whole numbers bigint, other numbers float, else nvarchar.
    Private Sub WriteResult(ByVal reader As SqliteDataReader, ByVal rows As List(Of Object()))
        Dim count = reader.FieldCount
        Dim kinds(count - 1) As Char
        Output.Write(CByte(&H81))
        Output.Write(CUShort(count))
        For i = 0 To count - 1
            Dim column = i
            Dim values = rows.Select(Function(r) r(column)).Where(Function(v) Not IsDBNull(v)).ToList()
            ' A column whose values are all null, or a result with no rows, is declared nvarchar,
            ' and dates or decimals held in SQLite come back as text or float, not as SQL Server's
            ' declared column types.
            If values.Count > 0 AndAlso values.All(Function(v) TypeOf v Is Long) Then
                kinds(i) = "i"c
            ElseIf values.Count > 0 AndAlso values.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
                kinds(i) = "f"c
            Else
                kinds(i) = "s"c
            End If
            Output.Write(0) ' UserType
            Output.Write(CUShort(1)) ' nullable
            Select Case kinds(i)
                Case "i"c : Output.Write(New Byte() {&H26, 8})
                Case "f"c : Output.Write(New Byte() {&H6D, 8})
                Case Else
                    Output.Write(CByte(&HE7))
                    Output.Write(CUShort(8000))
                    Output.Write(Collation)
            End Select
            Output.Write(BVarChar(reader.GetName(i)))
        Next
        For Each row In rows
            Output.Write(CByte(&HD1))
            For i = 0 To count - 1
                Dim value = row(i)
                If IsDBNull(value) Then
                    If kinds(i) = "s"c Then Output.Write(UShort.MaxValue) Else Output.Write(CByte(0))
                    Continue For
                End If
                Select Case kinds(i)
                    Case "i"c : Output.Write(CByte(8)) : Output.Write(CLng(value))
                    Case "f"c : Output.Write(CByte(8)) : Output.Write(Convert.ToDouble(value))
                    Case Else
                        Dim text = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                        Output.Write(CUShort(text.Length))
                        Output.Write(text)
                End Select
            Next
        Next
    End Sub

    Private Sub WriteError(ByVal message As String)
        Dim server = BVarChar("127.0.0.1")
        Output.Write(CByte(&HAA))
        Output.Write(CUShort(4 + 1 + 1 + 2 + message.Length * 2 + server.Length + 1 + 4))
        ' Every failure gets the same error number, class and state along with SQLite's message,
        ' rather than SQL Server's own error number and text.
        Output.Write(50000)
        Output.Write(CByte(1))
        Output.Write(CByte(16))
        Output.Write(CUShort(message.Length))
        Output.Write(Encoding.Unicode.GetBytes(message))
        Output.Write(server)
        Output.Write(CByte(0))
        Output.Write(1)
    End Sub
End Class
