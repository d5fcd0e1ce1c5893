' SQL Server stand-in for GARLEBEX Query. It is not Microsoft SQL Server: a small TDS 7.4 server
' that the program's System.Data.SqlClient talks to, keeping one SQLite file per database. Plain SQL
' that SQLite takes is its query language; beside that it knows USE, CREATE DATABASE, PRINT,
' sp_databases, sp_helpdb, @@SERVERNAME, @@SPID, SUSER_SNAME() and USER_NAME().
'
' Settings, on the command line:
'   --port N          port on 127.0.0.1 (default 1433)
'   --data DIR        folder of the database files, DIR/name.db (default ./data); master is made
'   --name NAME       the server's name, @@SERVERNAME (default the machine's name)
'   --version X.Y.Z   the version sent at login (default 15.0.2000); compatibility level X * 10
'   --login USER:PW   a SQL Server login, repeat for more; the first owns every database (dbo)
Module StandIn

    Public Port As Integer = 1433
    Public DataFolder As String = "data"
    Public ServerName As String = Environment.MachineName
    Public ServerVersion As New Version(15, 0, 2000)
    Public Logins As New List(Of KeyValuePair(Of String, String))
    Private NextSpid As Integer = 50

    Sub Main(ByVal Args As String())
        For i As Integer = 0 To Args.Length - 2 Step 2
            Select Case Args(i)
                Case "--port" : Port = CInt(Args(i + 1))
                Case "--data" : DataFolder = Args(i + 1)
                Case "--name" : ServerName = Args(i + 1)
                Case "--version" : ServerVersion = New Version(Args(i + 1))
                Case "--login"
                    Dim UserAndPassword As String() = Args(i + 1).Split(":"c, 2)
                    Logins.Add(New KeyValuePair(Of String, String)(UserAndPassword(0), UserAndPassword(1)))
            End Select
        Next
        Directory.CreateDirectory(DataFolder)
        Using Master As New SqliteConnection(ConnectionString("master"))
            Master.Open()
        End Using

        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("SQL Server stand-in " & ServerName & " listening on 127.0.0.1:" & Port)
        Do
            Dim Client As New Session(Listener.AcceptTcpClient(), Interlocked.Increment(NextSpid))
            Call New Thread(AddressOf Client.Run) With {.IsBackground = True}.Start()
        Loop
    End Sub

    Function ConnectionString(ByVal Database As String) As String
        Return "Data Source=" & Path.Combine(DataFolder, Database & ".db")
    End Function

    Function Databases() As List(Of String)
        Return Directory.GetFiles(DataFolder, "*.db").Select(Function(F) Path.GetFileNameWithoutExtension(F)).
            OrderBy(Function(N) N, StringComparer.OrdinalIgnoreCase).ToList()
    End Function

    ''' <summary>The stored name of a database, matched ignoring case; Nothing when there is none.</summary>
    Function FindDatabase(ByVal Name As String) As String
        Return Databases().FirstOrDefault(Function(D) String.Equals(D, Name, StringComparison.OrdinalIgnoreCase))
    End Function

End Module

''' <summary>An error that ends a batch, sent to the client as a TDS ERROR token.</summary>
Class TdsError
    Inherits Exception
    Public ReadOnly Number As Integer
    Sub New(ByVal Number As Integer, ByVal Message As String)
        MyBase.New(Message)
        Me.Number = Number
    End Sub
End Class

''' <summary>
''' One client connection. Its own thread reads the client's packets: pre-login and login first,
''' then each batch is queued for the worker thread, while an attention (cancel) stops the running
''' statement at once and is queued to be acknowledged in order.
''' </summary>
Class Session

    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}   ' SQL_Latin1_General_CP1_CI_AS
    Private ReadOnly Client As TcpClient
    Private ReadOnly Stream As NetworkStream
    Private ReadOnly Spid As Integer
    Private ReadOnly Queue As New BlockingCollection(Of Tuple(Of Byte, Byte()))
    Private Out As New MemoryStream
    Private PacketSize As Integer = 4096
    Private PacketId As Byte
    Private Login, LoginDatabase, Database As String
    Private Db As SqliteConnection
    Private Cancelled As Integer
    Private AcknowledgedEarly As Integer
    Private Line As Integer

    Sub New(ByVal Client As TcpClient, ByVal Spid As Integer)
        Me.Client = Client
        Me.Stream = Client.GetStream()
        Me.Spid = Spid
    End Sub

    Sub Run()
        Dim Worker As Thread = Nothing
        Try
            Dim Type As Byte, Status As Byte
            Dim Request As Byte() = ReadMessage(Type, Status)
            If Type = &H12 Then
                SendPreLogin()
                Request = ReadMessage(Type, Status)
            End If
            If Type <> &H10 OrElse Not SignIn(Request) Then Return
            Worker = New Thread(AddressOf Work) With {.IsBackground = True}
            Worker.Start()
            Do
                Request = ReadMessage(Type, Status)
                If Type = 6 Then
                    Interrupt()
                    Queue.Add(Tuple.Create(Type, CType(Nothing, Byte())))
                Else
                    ' Status 0x08 or 0x10: the connection pool resets the session before reuse.
                    If (Status And &H18) <> 0 Then Queue.Add(Tuple.Create(CByte(0), CType(Nothing, Byte())))
                    Queue.Add(Tuple.Create(Type, Request))
                End If
            Loop
        Catch ' the client has gone, and with it the statement it left running
            If Db IsNot Nothing Then Interrupt()
        Finally
            Queue.CompleteAdding()
            Worker?.Join()
            Db?.Dispose()
            Client.Close()
        End Try
    End Sub

    ''' <summary>Stops the statement that is running, on Attention or when the client has gone.</summary>
    Private Sub Interrupt()
        Interlocked.Exchange(Cancelled, 1)
        raw.sqlite3_interrupt(Db.Handle)
    End Sub

    Private Sub Work()
        Try
            For Each Item As Tuple(Of Byte, Byte()) In Queue.GetConsumingEnumerable()
                Select Case Item.Item1
                    Case 6
                        If AcknowledgedEarly > 0 Then
                            AcknowledgedEarly -= 1
                        Else
                            Interlocked.Exchange(Cancelled, 0)
                            Done(&H20, 0, 0)
                            Flush(True)
                        End If
                    Case 0
                        If Database <> LoginDatabase Then Open(LoginDatabase)
                    Case 1
                        RunBatch(Item.Item2)
                    Case Else
                        Error_(New TdsError(50000, "The SQL Server stand-in runs SQL batches only."))
                        Flush(True)
                End Select
            Next
        Catch ' the client has gone
        End Try
    End Sub

    '**** Packets

    Private Function ReadMessage(ByRef Type As Byte, ByRef Status As Byte) As Byte()
        Dim Message As New MemoryStream
        Dim Header(7) As Byte
        Do
            Stream.ReadExactly(Header, 0, 8)
            Type = Header(0)
            Status = If(Message.Length = 0, Header(1), Status)
            Dim Data((Header(2) * 256 + Header(3)) - 9) As Byte
            Stream.ReadExactly(Data, 0, Data.Length)
            Message.Write(Data, 0, Data.Length)
        Loop Until (Header(1) And 1) = 1
        Return Message.ToArray()
    End Function

    ''' <summary>Sends whole packets of what is written; Final sends the rest as the message's end.</summary>
    Private Sub Flush(ByVal Final As Boolean)
        Dim Data As Byte() = Out.ToArray()
        Dim Max As Integer = PacketSize - 8
        Dim Position As Integer = 0
        Do While Data.Length - Position > Max
            SendPacket(Data, Position, Max, 0)
            Position += Max
        Loop
        If Final Then
            SendPacket(Data, Position, Data.Length - Position, 1)
            Position = Data.Length
        End If
        Out = New MemoryStream
        Out.Write(Data, Position, Data.Length - Position)
    End Sub

    Private Sub SendPacket(ByVal Data As Byte(), ByVal Offset As Integer, ByVal Count As Integer, ByVal Status As Byte)
        Dim Length As Integer = Count + 8
        PacketId = CByte((PacketId + 1) And 255)
        Stream.Write({4, Status, CByte(Length >> 8), CByte(Length And 255), CByte(Spid >> 8), CByte(Spid And 255), PacketId, 0}, 0, 8)
        Stream.Write(Data, Offset, Count)
    End Sub

    '**** Token writing

    Private Sub PutShort(ByVal Value As Integer)
        Out.Write(BitConverter.GetBytes(CUShort(Value And &HFFFF)), 0, 2)
    End Sub

    Private Sub PutText(ByVal Value As String)
        Dim Bytes As Byte() = Encoding.Unicode.GetBytes(Value)
        Out.Write(Bytes, 0, Bytes.Length)
    End Sub

    ''' <summary>B_VARCHAR: a length byte, then the characters.</summary>
    Private Sub PutShortText(ByVal Value As String)
        Out.WriteByte(CByte(Value.Length))
        PutText(Value)
    End Sub

    Private Sub EnvChange(ByVal Type As Byte, ByVal NewValue As String, ByVal OldValue As String)
        Out.WriteByte(&HE3)
        PutShort(3 + 2 * (NewValue.Length + OldValue.Length))
        Out.WriteByte(Type)
        PutShortText(NewValue)
        PutShortText(OldValue)
    End Sub

    ''' <summary>An ERROR (0xAA) or INFO (0xAB) token.</summary>
    Private Sub Message(ByVal Token As Byte, ByVal Number As Integer, ByVal [Class] As Byte, ByVal Text As String)
        Out.WriteByte(Token)
        PutShort(14 + 2 * (Text.Length + ServerName.Length))
        Out.Write(BitConverter.GetBytes(Number), 0, 4)
        Out.WriteByte(1)
        Out.WriteByte([Class])
        PutShort(Text.Length)
        PutText(Text)
        PutShortText(ServerName)
        PutShortText("")
        Out.Write(BitConverter.GetBytes(Line), 0, 4)
    End Sub

    Private Sub Error_(ByVal E As TdsError)
        Message(&HAA, E.Number, 16, E.Message)
        Done(2, 0, 0)
    End Sub

    ''' <summary>DONE: status 1 more results follow, 2 error, 0x10 the count is valid, 0x20 attention.</summary>
    Private Sub Done(ByVal Status As Integer, ByVal Command As Integer, ByVal Count As Long)
        Out.WriteByte(&HFD)
        PutShort(Status)
        PutShort(Command)
        Out.Write(BitConverter.GetBytes(Count), 0, 8)
    End Sub

    Private Sub Columns(ByVal Names As IList(Of String))
        Out.WriteByte(&H81)
        PutShort(Names.Count)
        For Each Name As String In Names
            Out.Write({0, 0, 0, 0, 1, 0, &HE7, &H40, &H1F}, 0, 9)    ' nullable NVARCHAR(4000)
            Out.Write(Collation, 0, 5)
            PutShortText(If(Name.Length > 128, Name.Substring(0, 128), Name))
        Next
    End Sub

    Private Sub Row(ByVal Values As IList(Of String))
        Out.WriteByte(&HD1)
        For Each Value As String In Values
            If Value Is Nothing Then
                PutShort(&HFFFF)
            Else
                If Value.Length > 4000 Then Value = Value.Substring(0, 4000)
                PutShort(2 * Value.Length)
                PutText(Value)
            End If
        Next
    End Sub

    Private Sub Result(ByVal Names As String(), ByVal Rows As List(Of String()))
        Columns(Names)
        Rows.ForEach(AddressOf Row)
        Done(&H11, &HC1, Rows.Count)
    End Sub

    '**** Pre-login and login

    Private Sub SendPreLogin()
        ' VERSION, ENCRYPTION (2: not supported, so no TLS), INSTOPT, MARS, then their data.
        Out.Write({0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF}, 0, 21)
        Out.Write({CByte(ServerVersion.Major), CByte(ServerVersion.Minor), CByte(ServerVersion.Build >> 8), CByte(ServerVersion.Build And 255), 0, 0, 2, 0, 0}, 0, 9)
        Flush(True)
    End Sub

    Private Function SignIn(ByVal L As Byte()) As Boolean
        Dim Text As Func(Of Integer, String) = Function(At) Encoding.Unicode.GetString(L, BitConverter.ToUInt16(L, At), 2 * BitConverter.ToUInt16(L, At + 2))
        PacketSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(L, 8)))
        Login = Text(40)
        ' The password comes with each byte's nibbles swapped and then XORed with 0xA5.
        Dim Password As Byte() = L.Skip(BitConverter.ToUInt16(L, 44)).Take(2 * BitConverter.ToUInt16(L, 46)).
            Select(Function(B) CByte((((B Xor &HA5) << 4) Or ((B Xor &HA5) >> 4)) And 255)).ToArray()
        Dim Requested As String = If(Text(68) = "", "master", Text(68))
        LoginDatabase = FindDatabase(Requested)
        If Not Logins.Contains(New KeyValuePair(Of String, String)(Login, Encoding.Unicode.GetString(Password))) Then
            Message(&HAA, 18456, 14, "Login failed for user '" & Login & "'.")
        ElseIf LoginDatabase Is Nothing Then
            Message(&HAA, 4060, 11, "Cannot open database """ & Requested & """ requested by the login. The login failed.")
        Else
            Open(LoginDatabase)
            EnvChange(1, Database, "master")
            Out.Write({&HE3, 8, 0, 7, 5}, 0, 5)
            Out.Write(Collation, 0, 5)
            Out.WriteByte(0)
            Const Program As String = "SQL Server stand-in"
            Out.WriteByte(&HAD)
            PutShort(10 + 2 * Program.Length)
            Out.Write({1, &H74, 0, 0, 4}, 0, 5)
            PutShortText(Program)
            Out.Write({CByte(ServerVersion.Major), CByte(ServerVersion.Minor), CByte(ServerVersion.Build >> 8), CByte(ServerVersion.Build And 255)}, 0, 4)
            EnvChange(4, PacketSize.ToString, "4096")
            Done(0, 0, 0)
            Flush(True)
            Return True
        End If
        Done(2, 0, 0)
        Flush(True)
        Return False
    End Function

    ''' <summary>Makes Name the session's database, with the functions the program asks for.</summary>
    Private Sub Open(ByVal Name As String)
        Db?.Dispose()
        Db = New SqliteConnection(ConnectionString(Name))
        Db.Open()
        Db.CreateFunction(Of String)("SUSER_SNAME", Function() Login)
        ' The first login owns every database and is its dbo; other logins are users of their name.
        Db.CreateFunction(Of String)("USER_NAME", Function() If(String.Equals(Login, Logins(0).Key, StringComparison.OrdinalIgnoreCase), "dbo", Login))
        Database = Name
    End Sub

    '**** Batches

    Private Sub RunBatch(ByVal Payload As Byte())
        Dim Skip As Integer = BitConverter.ToInt32(Payload, 0)    ' ALL_HEADERS
        ' T-SQL's @@NAME globals become SQLite parameters, bound where a statement is run.
        Dim Sql As String = Encoding.Unicode.GetString(Payload, Skip, Payload.Length - Skip).Replace("@@", "@")
        Dim Position As Integer = 0
        Try
            Do
                Position += Regex.Match(Sql.Substring(Position), "^(\s|;|--[^\n]*|/\*[\s\S]*?\*/)*").Length
                If Position >= Sql.Length OrElse Cancelled = 1 Then Exit Do
                Line = 1 + Sql.Take(Position).Count(Function(C) C = vbLf)
                Position += RunStatement(Sql.Substring(Position))
            Loop
            If Cancelled = 0 Then Done(0, 0, 0)
        Catch E As Exception When Cancelled = 0
            Error_(If(TryCast(E, TdsError), New TdsError(50000, E.Message)))
        Catch
        End Try
        If Cancelled = 1 Then
            Interlocked.Exchange(Cancelled, 0)
            AcknowledgedEarly += 1
            Done(&H20, 0, 0)
        End If
        Flush(True)
    End Sub

    ''' <summary>Runs the statement that Text starts with; returns how many characters it took.</summary>
    Private Function RunStatement(ByVal Text As String) As Integer
        Const Name As String = "(?:\[(?<n>[^\]/\\]+)\]|'(?<n>[^'/\\]+)'|(?<n>\w+))"
        Dim M As Match = Regex.Match(Text, "^USE\s+" & Name, RegexOptions.IgnoreCase)
        If M.Success Then
            Dim Found As String = FindDatabase(M.Groups("n").Value)
            If Found Is Nothing Then Throw New TdsError(911, "Database '" & M.Groups("n").Value & "' does not exist. Make sure that the name is entered correctly.")
            Dim Old As String = Database
            Open(Found)
            EnvChange(1, Found, Old)
            Done(1, 0, 0)
            Return M.Length
        End If
        M = Regex.Match(Text, "^CREATE\s+DATABASE\s+" & Name, RegexOptions.IgnoreCase)
        If M.Success Then
            If FindDatabase(M.Groups("n").Value) IsNot Nothing Then Throw New TdsError(1801, "Database '" & M.Groups("n").Value & "' already exists. Choose a different database name.")
            Using Created As New SqliteConnection(ConnectionString(M.Groups("n").Value))
                Created.Open()
            End Using
            Done(1, 0, 0)
            Return M.Length
        End If
        M = Regex.Match(Text, "^(EXEC(UTE)?\s+)?sp_databases\b", RegexOptions.IgnoreCase)
        If M.Success Then
            Result({"DATABASE_NAME", "DATABASE_SIZE", "REMARKS"},
                   Databases().Select(Function(D) {D, (New FileInfo(Path.Combine(DataFolder, D & ".db")).Length \ 1024).ToString, Nothing}).ToList())
            Return M.Length
        End If
        M = Regex.Match(Text, "^(EXEC(UTE)?\s+)?sp_helpdb\s+" & Name, RegexOptions.IgnoreCase)
        If M.Success Then
            Dim All As List(Of String) = Databases()
            Dim Found As String = FindDatabase(M.Groups("n").Value)
            If Found Is Nothing Then Throw New TdsError(15010, "The database '" & M.Groups("n").Value & "' does not exist. Supply a valid database name.")
            Dim File As New FileInfo(Path.Combine(DataFolder, Found & ".db"))
            Result({"name", "db_size", "owner", "dbid", "created", "status", "compatibility_level"},
                   New List(Of String()) From {New String() {Found, (File.Length / 1048576).ToString("0.00") & " MB", Logins(0).Key, (All.IndexOf(Found) + 1).ToString,
                                                File.CreationTime.ToString("MMM d yyyy"), "Status=ONLINE", (ServerVersion.Major * 10).ToString}})
            Return M.Length
        End If
        M = Regex.Match(Text, "^PRINT\s+(?<e>[^;\r\n]*)", RegexOptions.IgnoreCase)
        If M.Success Then
            Dim Printed As String = Nothing
            Query("SELECT " & M.Groups("e").Value, Nothing, Sub(Values) Printed = Values(0))
            Message(&HAB, 0, 0, If(Printed, ""))
            Return M.Length
        End If
        Return Query(Text, AddressOf Columns, Sub(Values)
                                                   Row(Values)
                                                   Flush(False)
                                               End Sub)
    End Function

    ''' <summary>
    ''' Runs the first SQLite statement of Text, handing on its column names and rows, and writes its
    ''' DONE; returns how many characters of Text it took.
    ''' </summary>
    Private Function Query(ByVal Text As String, ByVal OnColumns As Action(Of IList(Of String)), ByVal OnRow As Action(Of IList(Of String))) As Integer
        Dim Statement As sqlite3_stmt = Nothing
        Dim Tail As String = Nothing
        If raw.sqlite3_prepare_v2(Db.Handle, Text, Statement, Tail) <> raw.SQLITE_OK Then Throw Failure()
        Using Statement
            If Statement Is Nothing OrElse Statement.IsInvalid Then Return Text.Length - Tail.Length
            For i As Integer = 1 To raw.sqlite3_bind_parameter_count(Statement)
                Select Case raw.sqlite3_bind_parameter_name(Statement, i).utf8_to_string().ToUpperInvariant()
                    Case "@SERVERNAME" : raw.sqlite3_bind_text(Statement, i, ServerName)
                    Case "@SPID" : raw.sqlite3_bind_int(Statement, i, Spid)
                End Select
            Next
            Dim Count As Integer = raw.sqlite3_column_count(Statement)
            If Count > 0 Then OnColumns?.Invoke(Enumerable.Range(0, Count).Select(Function(i) raw.sqlite3_column_name(Statement, i).utf8_to_string().Replace("@", "@@")).ToList())
            Dim Rows As Long = 0
            Do
                Dim Status As Integer = raw.sqlite3_step(Statement)
                If Status = raw.SQLITE_DONE OrElse Cancelled = 1 Then Exit Do
                If Status <> raw.SQLITE_ROW Then Throw Failure()
                OnRow(Enumerable.Range(0, Count).Select(Function(i) If(raw.sqlite3_column_type(Statement, i) = raw.SQLITE_NULL, Nothing, raw.sqlite3_column_text(Statement, i).utf8_to_string())).ToList())
                Rows += 1
            Loop
            ' INSERT, DELETE and UPDATE report their row counts under their own command codes.
            Select Case If(Count > 0, "SELECT", Regex.Match(Text, "^\w+").Value.ToUpperInvariant())
                Case "SELECT" : If OnColumns IsNot Nothing Then Done(&H11, &HC1, Rows)
                Case "INSERT", "REPLACE" : Done(&H11, &HC3, raw.sqlite3_changes(Db.Handle))
                Case "DELETE" : Done(&H11, &HC4, raw.sqlite3_changes(Db.Handle))
                Case "UPDATE" : Done(&H11, &HC5, raw.sqlite3_changes(Db.Handle))
                Case Else : Done(1, 0, 0)
            End Select
        End Using
        Return Text.Length - Tail.Length
    End Function

    Private Function Failure() As TdsError
        Dim Text As String = raw.sqlite3_errmsg(Db.Handle).utf8_to_string()
        Dim Number As Integer = 50000
        If Text.StartsWith("no such table") Then Number = 208
        If Text.StartsWith("no such column") Then Number = 207
        If Text.Contains("syntax error") Then Number = 102
        Return New TdsError(Number, Text)
    End Function

End Class
