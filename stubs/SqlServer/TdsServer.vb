' Stands in for SQL Server, which these machines can't run: a TDS 7.4 listener on 127.0.0.1 that
' hands the SQL it receives to one SQLite database file. It speaks as much TDS as SqlClient uses
' here: PRELOGIN (no encryption), LOGIN7 (any user and password), SQL batches, and RPC calls to
' sp_executesql with nvarchar and int parameters. Only the T-SQL forms that the project's SQL uses
' and SQLite reads otherwise are rewritten: N'...' literals, + between strings, convert(type, expr).

Public Class TdsServer
    ' Latin1_General_CI_AS, sent with every nvarchar column and in the login reply.
    Private Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}
    Private Const PacketSize As Integer = 4096
    Private ReadOnly Listener As TcpListener
    Private ReadOnly Db As SqliteConnection

    ''' <summary>
    ''' Opens DbFile (a new file first gets the schema of Classes), runs each of Scripts, and listens
    ''' on Port (0: any free port; Port then tells which).
    ''' </summary>
    Public Sub New(ByVal Port As Integer, ByVal DbFile As String, ByVal ParamArray Scripts() As String)
        Dim IsNew As Boolean = Not File.Exists(DbFile)
        Db = New SqliteConnection("Data Source=" & DbFile)
        Db.Open()
        If IsNew Then RunScript(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql"))
        For Each Script As String In Scripts
            RunScript(Script)
        Next
        Listener = New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Dim Acceptor As New Threading.Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        Acceptor.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub RunScript(ByVal ScriptFile As String)
        Using Cmd As New SqliteCommand(Dialect(File.ReadAllText(ScriptFile)), Db)
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Shared Function Dialect(ByVal Sql As String) As String
        Sql = Regex.Replace(Sql, "(?<![\w'])N'", "'")
        Sql = Regex.Replace(Sql, "(?<='\s*)\+|\+(?=\s*N?')", "||")
        Return Regex.Replace(Sql, "convert\s*\(\s*(\w+(?:\s*\([^)]*\))?)\s*,\s*([^()]+?)\s*\)", "cast($2 as $1)", RegexOptions.IgnoreCase)
    End Function

    Private Sub AcceptLoop()
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient()
            Dim Worker As New Threading.Thread(Sub() Serve(Client)) With {.IsBackground = True}
            Worker.Start()
        Loop
    End Sub

    ''' <summary>Answers one connection's messages until the client closes it.</summary>
    Private Sub Serve(ByVal Client As TcpClient)
        Try
            Using Stream As NetworkStream = Client.GetStream()
                Dim Type As Byte, Msg As Byte() = Nothing
                While ReadMessage(Stream, Type, Msg)
                    Select Case Type
                        Case &H12 ' PRELOGIN: VERSION, ENCRYPTION (2: not supported), INSTOPT, THREADID, MARS
                            Send(Stream, New Byte() {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 4, 4, 0, 38, 0, 1, &HFF,
                                                     11, 0, 0, 0, 0, 0, 2, 0, 0, 0, 0, 0, 0})
                        Case &H10 ' LOGIN7
                            ' The LOGIN7 message is never read, so the database named in the
                            ' connection string is ignored and every connection works on the one
                            ' SQLite file; SQL Server switches to the named database and refuses
                            ' the login when it cannot.
                            Send(Stream, LoginReply())
                        Case 1 ' SQL batch: ALL_HEADERS, then the text
                            Dim Skip As Integer = BitConverter.ToInt32(Msg, 0)
                            Send(Stream, Execute(Encoding.Unicode.GetString(Msg, Skip, Msg.Length - Skip), New Dictionary(Of String, Object), False))
                        Case 3 ' RPC
                            Send(Stream, Rpc(Msg))
                    End Select
                End While
            End Using
        Catch ex As IOException
        End Try
    End Sub

    Private Shared Function ReadMessage(ByVal Stream As Stream, ByRef Type As Byte, ByRef Msg As Byte()) As Boolean
        Dim Data As New MemoryStream
        Dim Header(7) As Byte
        Do
            If Not ReadFully(Stream, Header) Then Return False
            Dim Payload(Header(2) * 256 + Header(3) - 9) As Byte
            If Not ReadFully(Stream, Payload) Then Return False
            Data.Write(Payload, 0, Payload.Length)
        Loop Until (Header(1) And 1) = 1
        Type = Header(0)
        Msg = Data.ToArray()
        Return True
    End Function

    Private Shared Function ReadFully(ByVal Stream As Stream, ByVal Buffer As Byte()) As Boolean
        Dim Got As Integer = 0
        While Got < Buffer.Length
            Dim N As Integer = Stream.Read(Buffer, Got, Buffer.Length - Got)
            If N = 0 Then Return False
            Got += N
        End While
        Return True
    End Function

    ''' <summary>Sends a reply as tabular-result packets of at most PacketSize bytes.</summary>
    Private Shared Sub Send(ByVal Stream As Stream, ByVal Data As Byte())
        Dim Offset As Integer = 0, Id As Byte = 1
        Do
            Dim Size As Integer = Math.Min(PacketSize - 8, Data.Length - Offset)
            Dim Last As Boolean = Offset + Size = Data.Length
            Dim Packet(Size + 7) As Byte
            Packet(0) = 4
            Packet(1) = If(Last, 1, 0)
            Packet(2) = (Size + 8) >> 8
            Packet(3) = (Size + 8) And &HFF
            Packet(6) = Id
            Array.Copy(Data, Offset, Packet, 8, Size)
            Stream.Write(Packet, 0, Packet.Length)
            Offset += Size
            Id = (Id + 1) And &HFF
            If Last Then Exit Do
        Loop
    End Sub

    Private Shared Function Build(ByVal Write As Action(Of BinaryWriter)) As Byte()
        Using Data As New MemoryStream, W As New BinaryWriter(Data, Encoding.Unicode)
            Write(W)
            W.Flush()
            Return Data.ToArray()
        End Using
    End Function

    ''' <summary>A token with a 2-byte length before its body.</summary>
    Private Shared Sub Token(ByVal W As BinaryWriter, ByVal Type As Byte, ByVal Body As Action(Of BinaryWriter))
        Dim Data As Byte() = Build(Body)
        W.Write(Type)
        W.Write(CUShort(Data.Length))
        W.Write(Data)
    End Sub

    Private Shared Sub BVarChar(ByVal W As BinaryWriter, ByVal Text As String)
        W.Write(CByte(Text.Length))
        W.Write(Encoding.Unicode.GetBytes(Text))
    End Sub

    Private Shared Sub Done(ByVal W As BinaryWriter, ByVal Type As Byte, ByVal Status As Integer, ByVal Count As Long)
        W.Write(Type)
        W.Write(CUShort(Status))
        W.Write(CUShort(0))
        W.Write(Count)
    End Sub

    Private Shared Function LoginReply() As Byte()
        Return Build(Sub(W)
                         Token(W, &HAD, Sub(B)
                                            B.Write(CByte(1))
                                            B.Write(New Byte() {&H74, 0, 0, 4})
                                            BVarChar(B, "SQL Server stand-in")
                                            B.Write(New Byte() {11, 0, 0, 0})
                                        End Sub)
                         Token(W, &HE3, Sub(B)
                                            B.Write(CByte(4))
                                            BVarChar(B, PacketSize.ToString)
                                            BVarChar(B, PacketSize.ToString)
                                        End Sub)
                         Token(W, &HE3, Sub(B)
                                            B.Write(CByte(7))
                                            B.Write(CByte(Collation.Length))
                                            B.Write(Collation)
                                            B.Write(CByte(0))
                                        End Sub)
                         Done(W, &HFD, 0, 0)
                     End Sub)
    End Function

    ''' <summary>An RPC to sp_executesql: @stmt, @params, then the values, bound by name.</summary>
    Private Function Rpc(ByVal Msg As Byte()) As Byte()
        Dim R As New BinaryReader(New MemoryStream(Msg))
        R.ReadBytes(R.ReadInt32() - 4)
        R.ReadBytes(6) ' &HFFFF, the procedure's id (10: sp_executesql) and the option flags
        Dim Sql As String = Nothing, Index As Integer = 0
        Dim Values As New Dictionary(Of String, Object)
        While R.BaseStream.Position < R.BaseStream.Length
            Dim Name As String = Encoding.Unicode.GetString(R.ReadBytes(R.ReadByte() * 2))
            R.ReadByte() ' status flags
            Dim Value As Object = ReadValue(R)
            ' Position 1 is the @params declaration, which this stub skips, so each value is bound
            ' with the type it arrived in; SQL Server converts each value to the type that
            ' declaration gives it.
            If Index = 0 Then Sql = Value
            If Index > 1 Then Values(Name) = Value
            Index += 1
        End While
        Return Execute(Sql, Values, True)
    End Function

    Private Shared Function ReadValue(ByVal R As BinaryReader) As Object
        Dim Type As Byte = R.ReadByte()
        Select Case Type
            Case &H26 ' INTN
                R.ReadByte()
                Select Case R.ReadByte()
                    Case 0 : Return DBNull.Value
                    Case 1 : Return R.ReadByte()
                    Case 2 : Return R.ReadInt16()
                    Case 4 : Return R.ReadInt32()
                    Case Else : Return R.ReadInt64()
                End Select
            Case &HE7 ' NVARCHAR
                Dim MaxLength As Integer = R.ReadUInt16()
                R.ReadBytes(5) ' collation
                If MaxLength = &HFFFF Then Return ReadPlp(R)
                Dim Length As Integer = R.ReadUInt16()
                If Length = &HFFFF Then Return DBNull.Value
                Return Encoding.Unicode.GetString(R.ReadBytes(Length))
            Case Else
                Throw New NotSupportedException("The SQL Server stand-in reads no parameter of type 0x" & Hex(Type))
        End Select
    End Function

    ''' <summary>A value sent in chunks (nvarchar(max)): its total length, then the chunks, then 0.</summary>
    Private Shared Function ReadPlp(ByVal R As BinaryReader) As Object
        If R.ReadUInt64() = UInt64.MaxValue Then Return DBNull.Value
        Dim Data As New MemoryStream
        Dim Chunk As Integer = R.ReadInt32()
        While Chunk > 0
            Data.Write(R.ReadBytes(Chunk), 0, Chunk)
            Chunk = R.ReadInt32()
        End While
        Return Encoding.Unicode.GetString(Data.ToArray())
    End Function

    ''' <summary>
    ''' Runs Sql on the database and gives the reply: each result set, and the rows affected; an
    ''' SQLite error comes back as an SQL Server error. Inside an RPC the reply ends the procedure.
    ''' </summary>
    Private Function Execute(ByVal Sql As String, ByVal Values As Dictionary(Of String, Object), ByVal InProc As Boolean) As Byte()
        Dim DoneType As Byte = If(InProc, &HFF, &HFD)
        Dim Reply As Byte()
        Try
            ' Every connection shares this one SQLite connection and they take turns on it, so all
            ' clients share one session; SQL Server gives each connection a session of its own.
            SyncLock Db
                Using Cmd As New SqliteCommand(Dialect(Sql), Db)
                    For Each Value As KeyValuePair(Of String, Object) In Values
                        Cmd.Parameters.AddWithValue(Value.Key, Value.Value)
                    Next
                    Using Rd As SqliteDataReader = Cmd.ExecuteReader()
                        Reply = Build(Sub(W)
                                          Do
                                              If Rd.FieldCount > 0 Then WriteResult(W, Rd, DoneType)
                                          Loop While Rd.NextResult()
                                          Done(W, DoneType, If(Rd.RecordsAffected >= 0, &H10, 0), Math.Max(Rd.RecordsAffected, 0))
                                      End Sub)
                    End Using
                End Using
            End SyncLock
        Catch ex As Exception
            Reply = Build(Sub(W)
                              Token(W, &HAA, Sub(B)
                                                 ' Every failure goes out as error number 50000,
                                                 ' state 1, class 16, carrying SQLite's message; SQL
                                                 ' Server gives each kind of error its own number and
                                                 ' text, so SqlException.Number reads 50000 here
                                                 ' whatever went wrong.
                                                 B.Write(50000)
                                                 B.Write(CByte(1))
                                                 B.Write(CByte(16))
                                                 B.Write(CUShort(ex.Message.Length))
                                                 B.Write(Encoding.Unicode.GetBytes(ex.Message))
                                                 BVarChar(B, "SqlServer")
                                                 BVarChar(B, "")
                                                 B.Write(1)
                                             End Sub)
                              Done(W, DoneType, 2, 0)
                          End Sub)
        End Try
        If Not InProc Then Return Reply
        Return Build(Sub(W)
                         W.Write(Reply)
                         W.Write(CByte(&H79))
                         W.Write(0)
                         Done(W, &HFE, 0, 0)
                     End Sub)
    End Function

    ' The column types sent, taken from the values: int, bigint, float, varbinary(max), nvarchar(max).
    Private Enum Kind
        None
        Int
        BigInt
        Float
        Binary
        Text
    End Enum

    Private Shared Function KindOf(ByVal Value As Object) As Kind
        Select Case Type.GetTypeCode(Value.GetType())
            Case TypeCode.DBNull : Return Kind.None
            Case TypeCode.Boolean, TypeCode.Byte, TypeCode.Int16, TypeCode.Int32 : Return Kind.Int
            Case TypeCode.Int64 : Return If(CLng(Value) >= Integer.MinValue AndAlso CLng(Value) <= Integer.MaxValue, Kind.Int, Kind.BigInt)
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal : Return Kind.Float
        End Select
        Return If(TypeOf Value Is Byte(), Kind.Binary, Kind.Text)
    End Function

    ''' <summary>One result set: COLMETADATA, a ROW each, and DONE with the row count.</summary>
    Private Shared Sub WriteResult(ByVal W As BinaryWriter, ByVal Rd As SqliteDataReader, ByVal DoneType As Byte)
        Dim Rows As New List(Of Object())
        While Rd.Read()
            Dim Row(Rd.FieldCount - 1) As Object
            Rd.GetValues(Row)
            Rows.Add(Row)
        End While
        ' Column types come from the values read, not from the schema: the widest kind seen wins,
        ' a column of nulls only, or a result with no rows, goes out as nvarchar(max), and
        ' integers go out as int unless one leaves its range; SQL Server sends each column's
        ' declared type whatever the rows hold.
        Dim Kinds(Rd.FieldCount - 1) As Kind
        For i As Integer = 0 To Kinds.Length - 1
            For Each Row As Object() In Rows
                Kinds(i) = CType(Math.Max(Kinds(i), KindOf(Row(i))), Kind)
            Next
            If Kinds(i) = Kind.None Then Kinds(i) = Kind.Text
        Next
        W.Write(CByte(&H81))
        W.Write(CUShort(Kinds.Length))
        For i As Integer = 0 To Kinds.Length - 1
            W.Write(0) ' user type
            W.Write(CUShort(1)) ' nullable
            Select Case Kinds(i)
                Case Kind.Int, Kind.BigInt : W.Write(New Byte() {&H26, If(Kinds(i) = Kind.Int, 4, 8)})
                Case Kind.Float : W.Write(New Byte() {&H6D, 8})
                Case Kind.Binary : W.Write(New Byte() {&HA5, &HFF, &HFF})
                Case Else
                    W.Write(New Byte() {&HE7, &HFF, &HFF})
                    W.Write(Collation)
            End Select
            BVarChar(W, Rd.GetName(i))
        Next
        For Each Row As Object() In Rows
            W.Write(CByte(&HD1))
            For i As Integer = 0 To Kinds.Length - 1
                Dim Value As Object = Row(i)
                If IsDBNull(Value) Then
                    If Kinds(i) >= Kind.Binary Then W.Write(UInt64.MaxValue) Else W.Write(CByte(0))
                    Continue For
                End If
                Select Case Kinds(i)
                    Case Kind.Int : W.Write(CByte(4)) : W.Write(Convert.ToInt32(Value))
                    Case Kind.BigInt : W.Write(CByte(8)) : W.Write(Convert.ToInt64(Value))
                    Case Kind.Float : W.Write(CByte(8)) : W.Write(Convert.ToDouble(Value))
                    Case Else
                        Dim Data As Byte() = If(Kinds(i) = Kind.Binary, Value, Encoding.Unicode.GetBytes(Convert.ToString(Value)))
                        W.Write(CULng(Data.Length))
                        If Data.Length > 0 Then
                            W.Write(Data.Length)
                            W.Write(Data)
                        End If
                        W.Write(0)
                End Select
            Next
        Next
        Done(W, DoneType, &H11, Rows.Count)
    End Sub
End Class
