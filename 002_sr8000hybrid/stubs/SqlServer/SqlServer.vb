' A stand-in for the SQL server, which can't run here. It speaks the part of the TDS protocol that
' System.Data.SqlClient uses (no encryption) on 127.0.0.1 and hands each statement to SQLite: one
' file NAME.db per database in a folder ("master" is made on first use). Only what the program's
' statements need is translated: varbinary(max), sys.databases, INFORMATION_SCHEMA.TABLES, CHAR
' columns compared ignoring trailing spaces and case, and sp_executesql's @name parameters.
' Run: mono SqlServer.exe [port] [folder]  (or env SQLSTANDIN_PORT, SQLSTANDIN_DIR; default 1433, sqldata)
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Module SqlServer
    Friend Folder As String
    Friend ReadOnly Collation As Byte() = {&H9, &H4, &HD0, 0, &H34} ' Latin1, code page 1252, case-insensitive
    Friend ReadOnly Databases As New Dictionary(Of String, SqliteConnection) ' one shared connection per file; requests run one at a time

    ''' <summary>
    ''' Takes the port from the first argument, else SQLSTANDIN_PORT, else 1433, and the folder from
    ''' the second argument, else SQLSTANDIN_DIR, else sqldata; then it accepts clients forever, one
    ''' thread each.
    ''' </summary>
    Sub Main(args As String())
        Dim port = If(args.Length > 0, args(0), If(Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "1433"))
        Folder = If(args.Length > 1, args(1), If(Environment.GetEnvironmentVariable("SQLSTANDIN_DIR"), "sqldata"))
        Directory.CreateDirectory(Folder)
        ' The SQLSERVER collation is registered before any connection opens, so every database
        ' file can use it in the COLLATE clauses that Execute adds to CREATE TABLE.
        SqliteFunction.RegisterFunction(GetType(CharCompare))
        ' Listens on the loopback address only; a port that is not numeric makes CInt throw before
        ' anything listens.
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(port))
        listener.Start()
        Console.WriteLine("SQL server stand-in on 127.0.0.1:" & port & ", databases in " & Path.GetFullPath(Folder))
        Do
            Dim s As New Session With {.Client = listener.AcceptTcpClient()}
            Dim t As New Threading.Thread(AddressOf s.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub
End Module

' CHAR values compare as the server does by default: trailing spaces and case are ignored.
<SqliteFunction(Name:="SQLSERVER", FuncType:=FunctionType.Collation)>
Class CharCompare
    Inherits SqliteFunction
    ''' <summary>
    ''' Trailing spaces are trimmed and case is folded, so "abc  " and "ABC" compare equal (0);
    ''' leading spaces still count.
    ''' </summary>
    Public Overrides Function Compare(a As String, b As String) As Integer
        Return String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase)
    End Function
End Class

Class Session
    Public Client As TcpClient
    Private Net As NetworkStream
    Private Db As SqliteConnection
    Private DbName As String
    ''' <summary>
    ''' Stays 4096 until Login replaces it with the client's request; Send cuts every reply into
    ''' packets of this size.
    ''' </summary>
    Private PacketSize As Integer = 4096
    ''' <summary>
    ''' Every token writer appends here, and Send empties it once the reply has gone out.
    ''' </summary>
    Private ReadOnly Out As New MemoryStream ' the reply being built

    Sub Run()
        Net = Client.GetStream()
        Try
            Do
                Dim type As Integer
                Dim msg = ReadMessage(type)
                If msg Is Nothing Then Exit Do
                ' Locking the shared dictionary makes each request from every session run alone,
                ' because sessions on one database share one SQLite connection.
                SyncLock Databases
                    Select Case type
                        Case &H12 : Prelogin()
                        Case &H10 : Login(msg)
                        Case 1 ' SQL batch: text after the ALL_HEADERS block
                            ' The first four bytes give the length of the ALL_HEADERS block, which
                            ' is skipped to reach the UTF-16 statement text.
                            Dim h = BitConverter.ToInt32(msg, 0)
                            Execute(Encoding.Unicode.GetString(msg, h, msg.Length - h), Nothing, &HFD)
                        Case 3 : Rpc(msg)
                        Case 6 : Done(&HFD, &H20, 0) ' attention
                    End Select
                End SyncLock
                ' Every message read gets a reply of packet type 4; a message of an unknown type
                ' gets one empty packet.
                Send(4)
            Loop
        Catch ex As Exception ' a closed connection, or a request this stand-in does not read
        Finally
            Client.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Gathers packets until one has bit 1 set in its status byte. Bytes 2 and 3 hold the
    ''' big-endian length including the 8-byte header, so a length of 0x0108 brings 256 body bytes.
    ''' Returns Nothing if the connection closes partway.
    ''' </summary>
    Private Function ReadMessage(ByRef type As Integer) As Byte()
        Dim body As New MemoryStream
        Do
            Dim head = ReadFull(8)
            If head Is Nothing Then Return Nothing
            type = head(0)
            Dim part = ReadFull(head(2) * 256 + head(3) - 8)
            If part Is Nothing Then Return Nothing
            body.Write(part, 0, part.Length)
            If (head(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    ''' <summary>
    ''' Loops because one network read may return fewer bytes than asked for; a read of zero bytes
    ''' means the peer closed.
    ''' </summary>
    Private Function ReadFull(n As Integer) As Byte()
        Dim b(n - 1) As Byte, got = 0
        While got < n
            Dim k = Net.Read(b, got, n - got)
            If k = 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    ''' <summary>
    ''' Example: with PacketSize 4096 and a 10000-byte reply, the packets carry 4088, 4088 and 1824
    ''' bytes, with status 4 on the first two, 1 on the last, and ids 1 to 3. An empty reply still
    ''' sends one 8-byte header.
    ''' </summary>
    Private Sub Send(type As Byte)
        Dim data = Out.ToArray(), pos = 0, id = 1
        Out.SetLength(0)
        Do
            Dim n = Math.Min(PacketSize - 8, data.Length - pos)
            Dim head As Byte() = {type, If(pos + n >= data.Length, 1, 4), (n + 8) >> 8, (n + 8) And 255, 0, 0, id And 255, 0}
            Net.Write(head, 0, 8)
            Net.Write(data, pos, n)
            pos += n : id += 1
        Loop While pos < data.Length
    End Sub

    Private Sub Prelogin() ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS
        Dim opts = {New Byte() {15, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        ' Each option entry takes five bytes and the 255 terminator one more, so the first
        ' option's data starts at offset 26 and each later one follows the one before.
        Dim off = opts.Length * 5 + 1
        For i = 0 To opts.Length - 1
            Out.Write({CByte(i), CByte(off >> 8), CByte(off And 255), 0, CByte(opts(i).Length)}, 0, 5)
            off += opts(i).Length
        Next
        Out.WriteByte(255)
        For Each o In opts : Out.Write(o, 0, o.Length) : Next
    End Sub

    Private Sub Login(m As Byte())
        ' Offset/length pairs from byte 36: host, user, password, app, server, extension, library, language, database
        DbName = Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, 68), BitConverter.ToUInt16(m, 70) * 2)
        If DbName = "" Then DbName = "master"
        Dim file = Path.Combine(Folder, DbName & ".db")
        ' Only master is made on demand, because opening SQLite creates the file; any other name
        ' must already exist as NAME.db.
        If DbName <> "master" AndAlso Not IO.File.Exists(file) Then
            Fail(4060, 11, "Cannot open database """ & DbName & """ requested by the login. The login failed.")
            Done(&HFD, 2, 0)
            Return
        End If
        ' The first session on a file opens it and attaches two in-memory schemas with empty
        ' sys.databases and INFORMATION_SCHEMA.TABLES tables, which Execute refills whenever a
        ' statement names them.
        If Not Databases.TryGetValue(DbName, Db) Then
            Db = New SqliteConnection("Data Source=" & file)
            Db.Open()
            Exec("ATTACH ':memory:' AS sys; CREATE TABLE sys.databases(name TEXT);" &
                 "ATTACH ':memory:' AS INFORMATION_SCHEMA; CREATE TABLE INFORMATION_SCHEMA.TABLES(TABLE_CATALOG TEXT, TABLE_SCHEMA TEXT, TABLE_NAME TEXT, TABLE_TYPE TEXT)")
            Databases(DbName) = Db
        End If
        EnvChange(1, DbName, "master")
        EnvChange(2, "us_english", "")
        Dim b As New MemoryStream
        b.Write({7, 5}, 0, 2) : b.Write(Collation, 0, 5) : b.WriteByte(0)
        Token(&HE3, b)
        ' The client's requested packet size from byte 8, capped at 32767, applies to every later
        ' reply, this login's reply included.
        PacketSize = Math.Min(BitConverter.ToInt32(m, 8), 32767)
        EnvChange(4, PacketSize.ToString(), "4096")
        b = New MemoryStream
        b.Write({1, &H74, 0, 0, 4}, 0, 5) : BText(b, "SQL server stand-in") : b.Write({15, 0, 0, 0}, 0, 4)
        Token(&HAD, b)
        Done(&HFD, 0, 0)
    End Sub

    ' A call of sp_executesql: statement, declarations, then the parameters with their names.
    Private Sub Rpc(m As Byte())
        ' Skips ALL_HEADERS. A name length of 0xFFFF means a two-byte procedure id takes the place
        ' of the name, and the last 2 bytes skipped are the option flags.
        Dim p = BitConverter.ToInt32(m, 0)
        Dim nameLen = BitConverter.ToUInt16(m, p)
        p += 4 + If(nameLen = &HFFFF, 2, nameLen * 2) ' procedure id or name, option flags
        Dim names As New List(Of String), values As New List(Of Object)
        While p < m.Length
            ' Each parameter starts with a one-byte character count and the UTF-16 name; the extra
            ' byte skipped is its status flags.
            names.Add(Encoding.Unicode.GetString(m, p + 1, m(p) * 2))
            p += 2 + m(p) * 2 ' name, status flags
            values.Add(ReadValue(m, p))
        End While
        Dim pars As New List(Of SqliteParameter)
        ' The first two values are the statement and its declaration list, so only the values from
        ' the third on become SQLite parameters, each keeping its @name.
        For i = 2 To values.Count - 1
            pars.Add(New SqliteParameter(names(i), values(i)))
        Next
        Execute(values(0), pars, &HFF)
    End Sub

    Private Function ReadValue(m As Byte(), ByRef p As Integer) As Object
        ' Moves p past the type info, then reads the value. A lenSize of 8 marks a value sent in
        ' chunks; 1, 2 or 4 give the width of a plain length prefix.
        Dim t = m(p), lenSize As Integer, len As Long ' lenSize 8: chunked
        Select Case t
            Case &HE7, &HEF, &HA7, &HAF : lenSize = If(BitConverter.ToUInt16(m, p + 1) = &HFFFF, 8, 2) : p += 8 ' max length, collation
            Case &HA5, &HAD : lenSize = If(BitConverter.ToUInt16(m, p + 1) = &HFFFF, 8, 2) : p += 3
            Case &H22, &H23, &H63 : lenSize = 4 : p += If(t = &H22, 5, 10) ' image, text, ntext: long length
            Case &H6F : lenSize = 1 : p += 2 ' datetime
            Case Else : Throw New NotSupportedException("parameter type " & t)
        End Select
        Dim data As New MemoryStream
        If lenSize = 8 Then
            ' A chunked value starts with an 8-byte total, where -1 means NULL, then chunks each
            ' led by a 4-byte length, until a zero-length chunk ends it.
            If BitConverter.ToInt64(m, p) = -1 Then p += 8 : Return DBNull.Value
            p += 8
            Do
                len = BitConverter.ToInt32(m, p) : p += 4
                data.Write(m, p, len) : p += len
            Loop While len > 0
        Else
            len = If(lenSize = 1, m(p), If(lenSize = 2, BitConverter.ToUInt16(m, p), BitConverter.ToInt32(m, p)))
            p += lenSize
            ' NULL is a zero one-byte length, 0xFFFF in a two-byte length, or -1 in a four-byte
            ' one.
            If (lenSize = 1 AndAlso len = 0) OrElse (lenSize = 2 AndAlso len = &HFFFF) OrElse len = -1 Then Return DBNull.Value
            data.Write(m, p, len) : p += len
        End If
        Dim d = data.ToArray()
        Select Case t
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(d)
            Case &HA7, &HAF, &H23 : Return Encoding.GetEncoding(1252).GetString(d)
            ' Days since 1900-01-01 plus the time in 1/300 s units: 300 units give 300*100000\3 =
            ' 10,000,000 ticks, which is one second.
            Case &H6F : Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(d, 0)).AddTicks(BitConverter.ToUInt32(d, 4) * 100000L \ 3)
            Case Else : Return d
        End Select
    End Function

    Private Sub Execute(sql As String, pars As List(Of SqliteParameter), doneTok As Byte)
        Try
            ' Just before any statement that names sys.databases, the table is rebuilt from the
            ' *.db files, with master first and the rest by name.
            If Regex.IsMatch(sql, "\bsys\.databases\b", RegexOptions.IgnoreCase) Then
                Exec("DELETE FROM sys.databases")
                For Each f In Directory.GetFiles(Folder, "*.db").Select(Function(x) Path.GetFileNameWithoutExtension(x)).OrderBy(Function(x) x <> "master").ThenBy(Function(x) x)
                    Exec("INSERT INTO sys.databases VALUES(@v)", f)
                Next
            End If
            If Regex.IsMatch(sql, "\bINFORMATION_SCHEMA\.TABLES\b", RegexOptions.IgnoreCase) Then
                ' Lists the current file's tables under the login's database name and schema dbo,
                ' also refreshed just before use.
                Exec("DELETE FROM INFORMATION_SCHEMA.TABLES; INSERT INTO INFORMATION_SCHEMA.TABLES SELECT @v, 'dbo', name, 'BASE TABLE' FROM main.sqlite_master WHERE type = 'table'", DbName)
            End If
            ' Dropping "(max)" turns varbinary(max) into varbinary, a type name SQLite accepts.
            sql = Regex.Replace(sql, "\(\s*max\s*\)", "", RegexOptions.IgnoreCase)
            If Regex.IsMatch(sql, "^\s*CREATE\s+TABLE", RegexOptions.IgnoreCase) Then
                ' A char, varchar, nchar or nvarchar type gets COLLATE SQLSERVER only when it
                ' comes directly before a comma or closing bracket, with or without a length: "Kod
                ' nchar(10))" becomes "Kod nchar(10) COLLATE SQLSERVER)", while a type followed by
                ' NOT NULL is left as it is.
                sql = Regex.Replace(sql, "\bn?(var)?char\b(\s*\(\s*\d+\s*\))?(?=\s*[,)])", "$0 COLLATE SQLSERVER", RegexOptions.IgnoreCase)
            End If
            Using cmd As New SqliteCommand(sql, Db)
                If pars IsNot Nothing Then pars.ForEach(Sub(x) cmd.Parameters.Add(x))
                Using r = cmd.ExecuteReader()
                    ' A statement with result columns sends rows. Any other sends only a done
                    ' token: status &H10 with the count when SQLite reports one, else status 0 and
                    ' count 0.
                    If r.FieldCount > 0 Then
                        SendRows(r, doneTok)
                    Else
                        Done(doneTok, If(r.RecordsAffected >= 0, &H10, 0), Math.Max(r.RecordsAffected, 0))
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' Any failure, SQLite's included, goes back as error 50000 at severity 16 with the
            ' exception's text, followed by a done token with status 2.
            Fail(50000, 16, ex.Message)
            Done(doneTok, 2, 0)
        End Try
        ' An RPC call also ends with a zero return status and a closing done token, even after an
        ' error.
        If doneTok = &HFF Then
            Out.WriteByte(&H79) : U32(Out, 0) ' return status
            Done(&HFE, 0, 0)
        End If
    End Sub

    ' Image columns go as varbinary(max), dates as datetime, everything else as nvarchar(max) text.
    Private Sub SendRows(r As SqliteDataReader, doneTok As Byte)
        ' All rows are read into memory before the column list is written, so a result is held
        ' whole.
        Dim rows As New List(Of Object())
        While r.Read()
            Dim v(r.FieldCount - 1) As Object
            r.GetValues(v)
            rows.Add(v)
        End While
        Dim kinds(r.FieldCount - 1) As Type
        Out.WriteByte(&H81) : U16(Out, r.FieldCount)
        For i = 0 To r.FieldCount - 1
            kinds(i) = r.GetFieldType(i)
            U32(Out, 0) : U16(Out, 1) ' user type, nullable
            ' Only byte arrays and DateTime keep their own type; every other column is declared
            ' and sent as text.
            If kinds(i) Is GetType(Byte()) Then
                Out.Write({&HA5, &HFF, &HFF}, 0, 3)
            ElseIf kinds(i) Is GetType(DateTime) Then
                Out.Write({&H6F, 8}, 0, 2)
            Else
                kinds(i) = GetType(String)
                Out.Write({&HE7, &HFF, &HFF}, 0, 3) : Out.Write(Collation, 0, 5)
            End If
            BText(Out, r.GetName(i))
        Next
        For Each v In rows
            Out.WriteByte(&HD1)
            For i = 0 To v.Length - 1
                If kinds(i) Is GetType(DateTime) Then
                    If IsDBNull(v(i)) Then Out.WriteByte(0) : Continue For
                    Dim t = CDate(v(i))
                    ' Example: 12:00:00 is 432,000,000,000 ticks, which times 3 over 100000 gives
                    ' 12,960,000 units of 1/300 s.
                    Out.WriteByte(8) : U32(Out, (t.Date - New DateTime(1900, 1, 1)).Days) : U32(Out, CLng(t.TimeOfDay.Ticks * 3 / 100000))
                ElseIf IsDBNull(v(i)) Then
                    ' Other values are sent in chunked form: -1 alone for NULL, otherwise the
                    ' total length, one chunk with its own length when not empty, then a zero
                    ' length to end.
                    U64(Out, -1)
                Else
                    ' Numbers become text in the invariant culture, so 1.5 is sent as "1.5"
                    ' whatever the machine's locale.
                    Dim b = If(TypeOf v(i) Is Byte(), v(i), Encoding.Unicode.GetBytes(Convert.ToString(v(i), Globalization.CultureInfo.InvariantCulture)))
                    U64(Out, b.Length)
                    If b.Length > 0 Then U32(Out, b.Length) : Out.Write(b, 0, b.Length)
                    U32(Out, 0)
                End If
            Next
        Next
        Done(doneTok, &H10, rows.Count)
    End Sub

    Private Sub Exec(sql As String, Optional v As Object = Nothing)
        Using cmd As New SqliteCommand(sql, Db)
            cmd.Parameters.Add(New SqliteParameter("@v", v))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Done(tok As Byte, status As Integer, count As Long)
        Out.WriteByte(tok) : U16(Out, status) : U16(Out, 0) : U64(Out, count)
    End Sub

    Private Sub Fail(number As Integer, severity As Byte, text As String)
        Dim b As New MemoryStream
        U32(b, number) : b.WriteByte(1) : b.WriteByte(severity) : U16(b, text.Length) : Txt(b, text)
        BText(b, "SQLSTANDIN") : BText(b, "") : U32(b, 1)
        Token(&HAA, b)
    End Sub

    Private Sub EnvChange(type As Byte, value As String, old As String)
        Dim b As New MemoryStream
        b.WriteByte(type) : BText(b, value) : BText(b, old)
        Token(&HE3, b)
    End Sub

    Private Sub Token(type As Byte, body As MemoryStream)
        ' The body length is a two-byte field; CUShort throws for a body of 65536 bytes or more.
        Out.WriteByte(type) : U16(Out, body.Length) : body.WriteTo(Out)
    End Sub

    Private Sub U16(s As Stream, v As Integer)
        s.Write(BitConverter.GetBytes(CUShort(v)), 0, 2)
    End Sub

    Private Sub U32(s As Stream, v As Long)
        ' Masking keeps the low 32 bits, so -1 is written as FF FF FF FF instead of overflowing.
        s.Write(BitConverter.GetBytes(CUInt(v And &HFFFFFFFFL)), 0, 4)
    End Sub

    Private Sub U64(s As Stream, v As Long)
        s.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub

    Private Sub Txt(s As Stream, text As String)
        Dim b = Encoding.Unicode.GetBytes(text)
        s.Write(b, 0, b.Length)
    End Sub

    Private Sub BText(s As Stream, text As String)
        ' The one-byte prefix is the character count; CByte throws for text over 255 characters.
        s.WriteByte(CByte(text.Length)) : Txt(s, text)
    End Sub
End Class
