' Stand-in for Microsoft SQL Server, which can't be had here: a small server on this machine that
' speaks as much of the TDS protocol as Mono's SqlClient needs, and hands each statement with its
' parameters to SQLite. Each database is the SQLite file <name>.db in the data folder.
' Usage: mono SqlServer.exe LOGIN PASSWORD [PORT (1433)] [DATA_FOLDER (the current folder)]
Public Module SqlServer
    Private Const PRELOGIN As Byte = &H12, LOGIN7 As Byte = &H10, SQL_BATCH As Byte = 1, RPC As Byte = 3, ATTENTION As Byte = 6, REPLY As Byte = 4
    Private Const DONE_MORE As UShort = 1, DONE_ERROR As UShort = 2, DONE_COUNT As UShort = &H10, DONE_ATTN As UShort = &H20
    Private ReadOnly Collation As Byte() = {&H9, &H4, &HD0, 0, &H34}
    Private Login, Password, DataFolder As String

    Sub Main(ByVal args As String())
        Login = args(0)
        Password = args(1)
        Dim Port As Integer = If(args.Length > 2, CInt(args(2)), 1433)
        DataFolder = If(args.Length > 3, args(3), ".")
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & Port)
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient()
            Dim Session As New Thread(Sub() Serve(Client)) With {.IsBackground = True}
            Session.Start()
        Loop
    End Sub

    ''' <summary>Answers one client's messages until it goes</summary>
    Private Sub Serve(ByVal Client As TcpClient)
        Dim Stream As NetworkStream = Client.GetStream()
        Dim Db As SqliteConnection = Nothing
        Dim PacketSize As Integer = 4096
        Dim Type As Byte
        Try
            Do
                Dim Data As Byte() = ReadMessage(Stream, Type)
                If Data Is Nothing Then Exit Do
                Dim Answer As New BinaryWriter(New MemoryStream)
                Select Case Type
                    Case PRELOGIN
                        ' VERSION, then ENCRYPTION: not supported, so no TLS is started
                        Answer.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 11, 0, 0, 0, 0, 0, 2})
                    Case LOGIN7
                        ' The packet size asked for in LOGIN7 is used for replies without an
                        ' ENVCHANGE telling the client so, unlike SQL Server, which confirms the
                        ' size it grants.
                        PacketSize = BitConverter.ToInt32(Data, 8)
                        Db = DoLogin(Data, Answer)
                    Case SQL_BATCH
                        Dim Start As Integer = BitConverter.ToInt32(Data, 0)
                        Execute(Db, Encoding.Unicode.GetString(Data, Start, Data.Length - Start), New Dictionary(Of String, Object), Answer)
                    Case RPC
                        DoRpc(Db, Data, Answer)
                    Case ATTENTION
                        ' Only acknowledged: messages are handled one at a time, so no statement
                        ' is running to cancel, while SQL Server stops the running request.
                        WriteDone(Answer, DONE_ATTN, 0)
                    Case Else
                        WriteError(Answer, 40000, "Message type " & Type & " is not supported.")
                End Select
                WriteMessage(Stream, CType(Answer.BaseStream, MemoryStream).ToArray, PacketSize)
            Loop While Db IsNot Nothing OrElse Type = PRELOGIN
        Catch ex As IOException
        Finally
            If Db IsNot Nothing Then Db.Dispose()
            Client.Close()
        End Try
    End Sub

    ''' <summary>Checks LOGIN7's user and password and opens its database; Nothing when the login fails</summary>
    Private Function DoLogin(ByVal Data As Byte(), ByVal Answer As BinaryWriter) As SqliteConnection
        Dim Field = Function(Index As Integer) As Byte()
                        Dim Bytes(BitConverter.ToUInt16(Data, 38 + 4 * Index) * 2 - 1) As Byte
                        Array.Copy(Data, BitConverter.ToUInt16(Data, 36 + 4 * Index), Bytes, 0, Bytes.Length)
                        Return Bytes
                    End Function
        Dim User As String = Encoding.Unicode.GetString(Field(1))
        Dim PasswordBytes As Byte() = Field(2)
        For i As Integer = 0 To PasswordBytes.Length - 1
            Dim b As Integer = PasswordBytes(i) Xor &HA5
            PasswordBytes(i) = CByte(((b << 4) Or (b >> 4)) And &HFF)
        Next
        Dim Database As String = Encoding.Unicode.GetString(Field(8))
        Dim DbFile As String = Path.Combine(DataFolder, Database & ".db")
        ' Only the single login and password from the command line are accepted, for any database,
        ' unlike SQL Server with its own logins and per-database rights.
        If User <> Login OrElse Encoding.Unicode.GetString(PasswordBytes) <> Password Then
            WriteError(Answer, 18456, "Login failed for user '" & User & "'.", 14)
            Return Nothing
        ElseIf Database = "" OrElse Not File.Exists(DbFile) Then
            WriteError(Answer, 4060, "Cannot open database """ & Database & """ requested by the login. The login failed.", 11)
            Return Nothing
        End If
        Dim Db As New SqliteConnection("Data Source=" & DbFile)
        Db.Open()
        Answer.Write(CByte(&HE3))
        Answer.Write(CUShort(3 + 2 * Database.Length))
        Answer.Write(CByte(1))
        WriteBVarChar(Answer, Database)
        Answer.Write(CByte(0))
        Answer.Write(New Byte() {&HE3, 8, 0, 7, 5})
        Answer.Write(Collation)
        Answer.Write(CByte(0))
        Const ProgName As String = "SqlServer stand-in"
        Answer.Write(CByte(&HAD))
        Answer.Write(CUShort(10 + 2 * ProgName.Length))
        Answer.Write(New Byte() {1, &H74, 0, 0, 4})
        WriteBVarChar(Answer, ProgName)
        Answer.Write(New Byte() {11, 0, 0, 0})
        WriteDone(Answer, 0, 0)
        Return Db
    End Function

    ''' <summary>Runs an RPC call of sp_executesql: its statement, then its declarations, then the values</summary>
    Private Sub DoRpc(ByVal Db As SqliteConnection, ByVal Data As Byte(), ByVal Answer As BinaryWriter)
        Dim Pos As Integer = BitConverter.ToInt32(Data, 0)
        If BitConverter.ToUInt16(Data, Pos) <> &HFFFF OrElse BitConverter.ToUInt16(Data, Pos + 2) <> 10 Then
            WriteError(Answer, 2812, "Only sp_executesql is supported.")
            Return
        End If
        Pos += 6
        Dim Values As New List(Of KeyValuePair(Of String, Object))
        While Pos < Data.Length
            Dim Name As String = Encoding.Unicode.GetString(Data, Pos + 1, Data(Pos) * 2)
            Pos += 2 + Data(Pos) * 2
            If Data(Pos) <> &HE7 Then
                WriteError(Answer, 8016, "Parameter " & Name & ": only nvarchar is supported.")
                Return
            End If
            Dim Value As Object = DBNull.Value
            If BitConverter.ToUInt16(Data, Pos + 1) = &HFFFF Then
                ' nvarchar(max): total length, then chunks up to one of length 0
                Pos += 16
                If BitConverter.ToInt64(Data, Pos - 8) <> -1 Then
                    Dim Text As New StringBuilder
                    Do While BitConverter.ToInt32(Data, Pos) > 0
                        Text.Append(Encoding.Unicode.GetString(Data, Pos + 4, BitConverter.ToInt32(Data, Pos)))
                        Pos += 4 + BitConverter.ToInt32(Data, Pos)
                    Loop
                    Value = Text.ToString
                End If
                Pos += 4
            Else
                Dim Length As Integer = BitConverter.ToUInt16(Data, Pos + 8)
                Pos += 10
                If Length <> &HFFFF Then
                    Value = Encoding.Unicode.GetString(Data, Pos, Length)
                    Pos += Length
                End If
            End If
            Values.Add(New KeyValuePair(Of String, Object)(Name, Value))
        End While
        Execute(Db, CStr(Values(0).Value), Values.Skip(2).ToDictionary(Function(v) v.Key, Function(v) v.Value), Answer)
    End Sub

    ''' <summary>Hands a statement to SQLite and writes the columns and rows it gives, or its error</summary>
    Private Sub Execute(ByVal Db As SqliteConnection, ByVal Sql As String, ByVal Params As Dictionary(Of String, Object), ByVal Answer As BinaryWriter)
        Try
            Using Cmd As New SqliteCommand(Sql, Db)
                For Each Param In Params
                    Cmd.Parameters.AddWithValue(Param.Key, Param.Value)
                Next
                Using Reader As SqliteDataReader = Cmd.ExecuteReader()
                    Do
                        If Reader.FieldCount = 0 Then Continue Do
                        Answer.Write(CByte(&H81))
                        Answer.Write(CUShort(Reader.FieldCount))
                        For i As Integer = 0 To Reader.FieldCount - 1
                            ' every column as a nullable nvarchar(4000)
                            Answer.Write(New Byte() {0, 0, 0, 0, 1, 0, &HE7, &H40, &H1F})
                            Answer.Write(Collation)
                            WriteBVarChar(Answer, Reader.GetName(i))
                        Next
                        Dim Rows As Long = 0
                        While Reader.Read()
                            Answer.Write(CByte(&HD1))
                            For i As Integer = 0 To Reader.FieldCount - 1
                                If Reader.IsDBNull(i) Then
                                    Answer.Write(UShort.MaxValue)
                                Else
                                    ' A client therefore reads numbers and dates back as strings
                                    ' in invariant format, where SQL Server would send them in
                                    ' their own types.
                                    Dim Bytes As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(Reader.GetValue(i), Globalization.CultureInfo.InvariantCulture))
                                    Answer.Write(CUShort(Bytes.Length))
                                    Answer.Write(Bytes)
                                End If
                            Next
                            Rows += 1
                        End While
                        WriteDone(Answer, DONE_MORE Or DONE_COUNT, Rows)
                    Loop While Reader.NextResult()
                    WriteDone(Answer, If(Reader.RecordsAffected >= 0, DONE_COUNT, 0US), Math.Max(Reader.RecordsAffected, 0))
                End Using
            End Using
        Catch ex As SqliteException
            ' Every SQLite failure becomes error 50000 with SQLite's message, not the error
            ' numbers and texts SQL Server gives, so code matching on those sees other values.
            WriteError(Answer, 50000, ex.Message)
        End Try
    End Sub

    Private Sub WriteBVarChar(ByVal Answer As BinaryWriter, ByVal Text As String)
        Answer.Write(CByte(Text.Length))
        Answer.Write(Encoding.Unicode.GetBytes(Text))
    End Sub

    Private Sub WriteDone(ByVal Answer As BinaryWriter, ByVal Status As UShort, ByVal RowCount As Long)
        Answer.Write(CByte(&HFD))
        Answer.Write(Status)
        Answer.Write(CUShort(0))
        Answer.Write(RowCount)
    End Sub

    ''' <summary>Writes an ERROR token and the DONE that ends the answer with an error</summary>
    Private Sub WriteError(ByVal Answer As BinaryWriter, ByVal Number As Integer, ByVal Message As String, Optional ByVal Severity As Byte = 16)
        Answer.Write(CByte(&HAA))
        Answer.Write(CUShort(14 + 2 * Message.Length))
        Answer.Write(Number)
        Answer.Write(New Byte() {1, Severity})
        Answer.Write(CUShort(Message.Length))
        Answer.Write(Encoding.Unicode.GetBytes(Message))
        Answer.Write(New Byte() {0, 0})
        Answer.Write(1)
        WriteDone(Answer, DONE_ERROR, 0)
    End Sub

    ''' <summary>Reads the packets of one message up to the one marked end of message; Nothing when the client has gone</summary>
    Private Function ReadMessage(ByVal Stream As NetworkStream, ByRef Type As Byte) As Byte()
        Dim Message As New MemoryStream
        Dim Header(7) As Byte
        Do
            If Not ReadFully(Stream, Header) Then Return Nothing
            Type = Header(0)
            Dim Data(Header(2) * 256 + Header(3) - 9) As Byte
            If Not ReadFully(Stream, Data) Then Return Nothing
            Message.Write(Data, 0, Data.Length)
        Loop Until (Header(1) And 1) = 1
        Return Message.ToArray
    End Function

    Private Function ReadFully(ByVal Stream As NetworkStream, ByVal Buffer As Byte()) As Boolean
        Dim Done As Integer = 0
        While Done < Buffer.Length
            Dim Count As Integer = Stream.Read(Buffer, Done, Buffer.Length - Done)
            If Count = 0 Then Return False
            Done += Count
        End While
        Return True
    End Function

    ''' <summary>Sends a reply in packets no larger than the client's packet size</summary>
    Private Sub WriteMessage(ByVal Stream As NetworkStream, ByVal Data As Byte(), ByVal PacketSize As Integer)
        Dim Pos As Integer = 0
        Dim Id As Byte = 1
        Do
            Dim Length As Integer = Math.Min(PacketSize - 8, Data.Length - Pos)
            Dim Last As Byte = If(Pos + Length = Data.Length, CByte(1), CByte(0))
            Stream.Write(New Byte() {REPLY, Last, CByte((Length + 8) >> 8), CByte((Length + 8) And &HFF), 0, 0, Id, 0}, 0, 8)
            Stream.Write(Data, Pos, Length)
            Pos += Length
            Id = CByte((Id + 1) Mod 256)
        Loop While Pos < Data.Length
    End Sub
End Module
