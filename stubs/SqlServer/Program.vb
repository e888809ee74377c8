' Stand-in for SQL Server: a TDS server on 127.0.0.1 that runs the program's T-SQL on MariaDB (127.0.0.1:3307).
'   SqlServer.exe PORT                    serves System.Data.SqlClient on 127.0.0.1:PORT
'   SqlServer.exe --load PATH DATABASE    loads a T-SQL script, or a folder of *.sql, into DATABASE when it has no tables
Module Program

    Function Main(args As String()) As Integer
        If args.Length = 3 AndAlso args(0) = "--load" Then Return Load(args(1), args(2))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim session As New TdsSession(client)
            Dim thread As New Thread(AddressOf session.Run) With {.IsBackground = True}
            thread.Start()
        Loop
    End Function

    ' Runs every statement of the script(s) in file-name order; on an error the database is emptied again and 1 returned.
    Function Load(path As String, database As String) As Integer
        Using db As New Maria(database)
            Using r = db.Run("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE()", Nothing)
                r.Read()
                If r.GetInt64(0) > 0 Then Return 0
            End Using
            Dim files = If(Directory.Exists(path), Directory.GetFiles(path, "*.sql").OrderBy(Function(f) f, StringComparer.Ordinal).ToArray(),
                If(File.Exists(path), {path}, {}))
            If files.Length = 0 Then Console.Error.WriteLine("No T-SQL script at " & path)
            For Each f In files
                For Each statement In TSql.Split(File.ReadAllText(f), True)
                    If TSql.SetOption(statement) IsNot Nothing Then Continue For
                    Try
                        db.Run(TSql.Translate(statement, AddressOf db.IsTextColumn), Nothing).Dispose()
                    Catch ex As Exception
                        Console.Error.WriteLine(f & ": " & ex.Message & vbLf & statement)
                        db.Run("DROP DATABASE `" & database & "`", Nothing).Dispose()
                        db.Run("CREATE DATABASE `" & database & "`", Nothing).Dispose()
                        Return 1
                    End Try
                Next
            Next
        End Using
        Return 0
    End Function

End Module

' One MariaDB connection, with the transaction that the client's begin/commit/rollback requests steer.
Public Class Maria
    Implements IDisposable

    Private Const Server = "Server=127.0.0.1;Port=3307;User ID=root;GuidFormat=Char36;ConvertZeroDateTime=true"
    Private ReadOnly _connection As MySqlConnection
    Private _transaction As MySqlTransaction
    Private _textColumns As HashSet(Of String)

    Public Sub New(database As String)
        _connection = New MySqlConnection(Server & ";Database=" & database)
        _connection.Open()
    End Sub

    Public Function Run(sql As String, parameters As Dictionary(Of String, Object)) As MySqlDataReader
        Dim command As New MySqlCommand(sql, _connection, _transaction)
        If parameters IsNot Nothing Then
            For Each p In parameters
                command.Parameters.AddWithValue(p.Key, p.Value)
            Next
        End If
        If Regex.IsMatch(sql, "^\s*(CREATE|ALTER|DROP)\b", RegexOptions.IgnoreCase) Then _textColumns = Nothing
        Return command.ExecuteReader()
    End Function

    ' Whether a column of that name holds text in some table or view of the database.
    Public Function IsTextColumn(name As String) As Boolean
        If _textColumns Is Nothing Then
            _textColumns = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using r = Run("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND " &
                          "DATA_TYPE IN ('char', 'varchar', 'tinytext', 'text', 'mediumtext', 'longtext')", Nothing)
                While r.Read()
                    _textColumns.Add(r.GetString(0))
                End While
            End Using
        End If
        Return _textColumns.Contains(name)
    End Function

    Public Sub Begin()
        _transaction = _connection.BeginTransaction()
    End Sub

    Public Sub Finish(commit As Boolean)
        If _transaction Is Nothing Then
            If commit Then Throw New InvalidOperationException("The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            Return
        End If
        If commit Then _transaction.Commit() Else _transaction.Rollback()
        _transaction.Dispose()
        _transaction = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _connection.Dispose()
    End Sub

End Class
