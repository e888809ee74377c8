' Stand-in for Primeworks.DesktopSqlCe as mdlPrimeworksInterface uses it: the SQL CE database on the Windows CE handheld,
' reached from the desktop. A device: the handheld is the folder "Device" beside the program (see the OpenNETCF stand-in),
' and the database a connection string names ("Data Source=\My Documents\CyrofenInventory.sdf") is that file under it: an
' SQLite file, read and written through Debian's SQLite ODBC driver (libsqliteodbc). Nothing opens while the folder or the
' file is missing (SqlCeException). Columns declared uniqueidentifier read as Guid, as SQL CE gives them. The licence
' object is kept as given; it is not checked.

Namespace Primeworks.DesktopSqlCe

    Public Class SqlCeException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class License
        Public Sub New(ByVal licensee As String, ByVal key As String)
        End Sub
    End Class

    Public Class SqlCeConnection
        Implements IDisposable

        Private ReadOnly m_strFile As String
        Friend ReadOnly Odbc As New OdbcConnection

        Public Property License As License
        Public ReadOnly Property SqlCeDatabase As SqlCeDatabase

        Public Sub New(ByVal connectionString As String)
            Dim strSource As String = ""
            For Each strPart As String In connectionString.Split(";"c)
                Dim astrPair As String() = strPart.Split("="c)
                If astrPair.Length = 2 AndAlso astrPair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then strSource = astrPair(1).Trim()
            Next
            m_strFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Device", strSource.TrimStart("\"c).Replace("\"c, Path.DirectorySeparatorChar))
            SqlCeDatabase = New SqlCeDatabase(Me)
        End Sub

        Public Sub Open()
            If Not File.Exists(m_strFile) Then Throw New SqlCeException("The database file cannot be found on the device: " & m_strFile)
            Odbc.ConnectionString = "Driver=libsqlite3odbc.so;Database=" & m_strFile
            Odbc.Open()
        End Sub

        Friend Sub CheckOpen()
            If Odbc.State <> ConnectionState.Open Then Throw New SqlCeException("The connection to the device is not open.")
        End Sub

        Public Sub Close()
            Odbc.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Odbc.Dispose()
        End Sub
    End Class

    Public Class SqlCeDatabase
        Private ReadOnly m_cnConnection As SqlCeConnection

        Friend Sub New(ByVal cnConnection As SqlCeConnection)
            m_cnConnection = cnConnection
        End Sub

        Friend ReadOnly Property Connection As SqlCeConnection
            Get
                Return m_cnConnection
            End Get
        End Property

        Public Sub LoadSchema()
            m_cnConnection.CheckOpen()
        End Sub

        Public Sub Open()
            m_cnConnection.CheckOpen()
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class SqlCeCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As SqlCeConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Run(Function(cmd) cmd.ExecuteNonQuery())
        End Function

        Public Function ExecuteScalar() As Object
            Return Run(Function(cmd) cmd.ExecuteScalar())
        End Function

        ''' <summary>Runs the command on the device's file; what the file refuses is a SqlCeException.</summary>
        Friend Function Run(Of T)(ByVal fnRun As Func(Of OdbcCommand, T)) As T
            Connection.CheckOpen()
            Try
                Using cmd As New OdbcCommand(CommandText, Connection.Odbc)
                    Return fnRun(cmd)
                End Using
            Catch ex As OdbcException
                Throw New SqlCeException(ex.Message)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Private ReadOnly m_cmdSelect As SqlCeCommand

        Public Sub New(ByVal selectCommandText As String, ByVal connection As SqlCeConnection)
            m_cmdSelect = New SqlCeCommand(selectCommandText, connection)
        End Sub

        ''' <summary>Adds the rows the query reads to the table srcTable of dataSet (made when it has none).</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return m_cmdSelect.Run(Function(cmd)
                                       Dim dt As DataTable = If(dataSet.Tables.Contains(srcTable), dataSet.Tables(srcTable), dataSet.Tables.Add(srcTable))
                                       Using rdr As OdbcDataReader = cmd.ExecuteReader()
                                           For i As Integer = 0 To rdr.FieldCount - 1
                                               If Not dt.Columns.Contains(rdr.GetName(i)) Then
                                                   dt.Columns.Add(rdr.GetName(i), If(IsGuid(rdr, i), GetType(Guid), rdr.GetFieldType(i)))
                                               End If
                                           Next
                                           Dim intRows As Integer = 0
                                           While rdr.Read()
                                               Dim dr As DataRow = dt.NewRow()
                                               For i As Integer = 0 To rdr.FieldCount - 1
                                                   If rdr.IsDBNull(i) Then Continue For
                                                   dr(rdr.GetName(i)) = If(IsGuid(rdr, i), New Guid(rdr.GetString(i)), rdr.GetValue(i))
                                               Next
                                               dt.Rows.Add(dr)
                                               intRows += 1
                                           End While
                                           Return intRows
                                       End Using
                                   End Function)
        End Function

        Private Shared Function IsGuid(ByVal rdr As OdbcDataReader, ByVal intColumn As Integer) As Boolean
            Return rdr.GetDataTypeName(intColumn).Equals("uniqueidentifier", StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Public Class SqlCeBatchInsert
        Implements IDisposable

        Private ReadOnly m_db As SqlCeDatabase
        Private m_strTable As String

        Public Sub New(ByVal database As SqlCeDatabase)
            m_db = database
        End Sub

        Public Sub Open(ByVal tableName As String)
            m_db.Connection.CheckOpen()
            m_strTable = tableName
        End Sub

        ''' <summary>Inserts every row the reader gives into the open table, each value into the column of its name, in one transaction.</summary>
        Public Sub Execute(ByVal reader As IDataReader)
            If m_strTable Is Nothing Then Throw New SqlCeException("No table is open for the batch insert.")
            Dim lstColumns As New List(Of String)
            For i As Integer = 0 To reader.FieldCount - 1
                lstColumns.Add("[" & reader.GetName(i) & "]")
            Next
            Dim strInsert As String = "INSERT INTO [" & m_strTable & "] (" & String.Join(", ", lstColumns) & ") VALUES (" &
                String.Join(", ", lstColumns.ConvertAll(Function(s) "?")) & ")"
            Dim cnOdbc As OdbcConnection = m_db.Connection.Odbc
            Try
                Using trn As OdbcTransaction = cnOdbc.BeginTransaction()
                    While reader.Read()
                        Using cmd As New OdbcCommand(strInsert, cnOdbc, trn)
                            For i As Integer = 0 To reader.FieldCount - 1
                                ' The driver takes neither Guid nor Decimal parameters.
                                Dim objValue As Object = reader.GetValue(i)
                                If TypeOf objValue Is Guid Then objValue = objValue.ToString()
                                If TypeOf objValue Is Decimal Then objValue = CDbl(objValue)
                                cmd.Parameters.AddWithValue("@p" & i, objValue)
                            Next
                            cmd.ExecuteNonQuery()
                        End Using
                    End While
                    trn.Commit()
                End Using
            Catch ex As OdbcException
                Throw New SqlCeException(ex.Message)
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
