' Stand-in for the database client whose namespace the program imports: the vendor's client
' and its server can't be had here. Each service (SERVICE_NAME of the connect descriptor) is a
' SQLite file <SERVICE_NAME>.db in the folder named by the environment variable
' SR8000_DB_DIR (default: the program's own folder). Host, port, user and password are not used.
' The program's SQL is handed to SQLite with the few translations SQLite needs.
Imports System.Data
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Oracle.DataAccess.Client

    Public Class OracleException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OracleConnection
        Friend Db As SqliteConnection
        Private ReadOnly Dosya As String

        Public Sub New(connectionString As String)
            Dim m = Regex.Match(connectionString, "SERVICE_NAME\s*=\s*([^)\s]+)", RegexOptions.IgnoreCase)
            Dim klasor = Environment.GetEnvironmentVariable("SR8000_DB_DIR")
            If String.IsNullOrEmpty(klasor) Then klasor = AppDomain.CurrentDomain.BaseDirectory
            If m.Success Then Dosya = Path.Combine(klasor, m.Groups(1).Value & ".db")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, Db.State)
            End Get
        End Property

        Public Sub Open()
            If Dosya Is Nothing OrElse Not File.Exists(Dosya) Then
                Throw New OracleException("No database for the service in the connect descriptor: " & Dosya, Nothing)
            End If
            Db = New SqliteConnection("Data Source=" & Dosya)
            Db.Open()
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Close()
        End Sub

        Public Function CreateCommand() As OracleCommand
            Return New OracleCommand("", Me)
        End Function
    End Class

    Public Class OracleCommand
        Implements IDisposable
        Public Property CommandText As String
        Public Property Connection As OracleConnection
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Parameters As New Dictionary(Of String, Object)

        Public Sub New()
        End Sub

        Public Sub New(sql As String, connection As OracleConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        ' Only user_tables is rewritten: it comes from SQLite's catalogue, names in upper case as
        ' the server keeps unquoted names. SQLite takes VARCHAR2(n) and blob columns and :name
        ' parameters as they are, and matches quoted upper-case names without regard to case.
        Private Function Komut() As SqliteCommand
            Dim sql = Regex.Replace(CommandText, "^\s*SELECT\s+\*\s+FROM\s+user_tables\s*$",
                "SELECT upper(name) AS TABLE_NAME FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name", RegexOptions.IgnoreCase)
            Dim k As New SqliteCommand(sql, Connection.Db)
            For Each p In Parameters
                k.Parameters.Add(New SqliteParameter(":" & p.Key.TrimStart(":"c), p.Value))
            Next
            Return k
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Try
                Return New OracleDataReader(Komut().ExecuteReader())
            Catch ex As SqliteException
                Throw New OracleException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using k = Komut()
                    Return k.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New OracleException(ex.Message, ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OracleDataReader
        Implements IDisposable
        Private ReadOnly Okuyucu As SqliteDataReader

        Friend Sub New(okuyucu As SqliteDataReader)
            Me.Okuyucu = okuyucu
        End Sub

        Public Function Read() As Boolean
            Return Okuyucu.Read()
        End Function

        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return Okuyucu.GetValue(i)
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return Okuyucu.FieldCount
            End Get
        End Property

        Public Function GetName(i As Integer) As String
            Return Okuyucu.GetName(i)
        End Function

        ' The declared type without its size, e.g. VARCHAR2 or BLOB.
        Public Function GetDataTypeName(i As Integer) As String
            Return Okuyucu.GetDataTypeName(i).Split("("c)(0).Trim().ToUpperInvariant()
        End Function

        Public Function GetBytes(i As Integer, fieldOffset As Long, buffer As Byte(), bufferOffset As Integer, length As Integer) As Long
            Return Okuyucu.GetBytes(i, fieldOffset, buffer, bufferOffset, length)
        End Function

        Public Function GetString(i As Integer) As String
            Return Okuyucu.GetString(i)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Okuyucu.Dispose()
        End Sub
    End Class
End Namespace
