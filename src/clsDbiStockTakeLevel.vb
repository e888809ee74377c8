Imports System.Data.SqlClient

''' <summary>
''' Database interface class for table <c>iStockTakeLevel</c>.
''' </summary>
Partial Friend NotInheritable Class clsDbiStockTakeLevel

  ''' <summary>
  ''' Insert an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  ''' <returns>
  ''' Identity column value.
  ''' </returns>
  Friend Shared Function Insert( _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime) As Long

    ' Opens and closes its own connection, so the insert and the identity read share one session
    ' and commit on their own, outside any caller transaction.
    Try

      Dim strSQL As String = "INSERT INTO [iStockTakeLevel] ([InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp]) VALUES (@InventoryID, @StockTakeLevelPrevious, @StockTakeLevelCurrent, @StockTakeLevelDateStamp)"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        ' create a command object and assign the text to it
        ' and associate it with the connection
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' feed in the required parameter values and
          ' execute the query
          scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
          scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
          scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
          ' SqlDbType.DateTime only holds dates from 1753 onward at about 1/300 second precision,
          ' so an earlier value such as DateTime.MinValue fails on execute and is wrapped below.
          scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

          scCommand.ExecuteNonQuery()
        End Using

        ' read and return the identity
        Using scIdentity As New SqlCommand("SELECT @@Identity", scConnection)
          ' @@Identity is scoped to the session, so it has to be read on the same open connection
          ' straight after the insert. The Object result is converted to Long on assignment; a
          ' NULL result (no identity generated) fails that conversion and is wrapped below.
          Insert = scIdentity.ExecuteScalar()
        End Using

        scConnection.Close()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      ' Rethrown unchanged so a thread abort keeps its type instead of being wrapped in an
      ' ApplicationException.
      Throw
    Catch ex As Exception

      ' Every other failure, including SQL and conversion errors, reaches the caller as an
      ' ApplicationException with the original kept as the inner exception.
      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Insert: Error inserting record to table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Insert an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  Friend Shared Sub Insert( _
        ByVal lngStockTakeLevelID As Long, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime)

    ' The caller supplies StockTakeLevelID, so no identity is read back. A duplicate key or a
    ' server rule on that column makes the insert fail, and that failure is wrapped below.
    Try

      Dim strSQL As String = "INSERT INTO [iStockTakeLevel] ([StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp]) VALUES (@StockTakeLevelID, @InventoryID, @StockTakeLevelPrevious, @StockTakeLevelCurrent, @StockTakeLevelDateStamp)"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        ' create a command object and assign the text to it
        ' and associate it with the connection
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' feed in the required parameter values and
          ' execute the query
          scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
          scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
          scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
          scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
          scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

          ' The affected row count is not checked; success here only means the server raised no
          ' error.
          scCommand.ExecuteNonQuery()
        End Using

        scConnection.Close()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Insert: Error inserting record to table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Insert an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the insert.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  ''' <returns>
  ''' Identity column value.
  ''' </returns>
  Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime) As Long

    ' The caller owns the connection. It must already be open, and this method never opens, closes
    ' or disposes it.
    Try

      Dim strSQL As String = "INSERT INTO [iStockTakeLevel] ([InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp]) VALUES (@InventoryID, @StockTakeLevelPrevious, @StockTakeLevelCurrent, @StockTakeLevelDateStamp)"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
        scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
        scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

        scCommand.ExecuteNonQuery()
      End Using

      ' read and return the identity
      Using scIdentity As New SqlCommand("SELECT @@Identity", scConnection)
        ' Works only because the identity read runs on the caller's connection, the same session
        ' as the insert above. Another insert on this session in between would change the value
        ' returned.
        Insert = scIdentity.ExecuteScalar()
      End Using


    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Insert: Error inserting record to table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Insert an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the insert.
  ''' </param>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal lngStockTakeLevelID As Long, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime)

    ' The caller owns the connection and must have opened it. The key value is taken as given.
    Try

      Dim strSQL As String = "INSERT INTO [iStockTakeLevel] ([StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp]) VALUES (@StockTakeLevelID, @InventoryID, @StockTakeLevelPrevious, @StockTakeLevelCurrent, @StockTakeLevelDateStamp)"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
        scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
        scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
        scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

        scCommand.ExecuteNonQuery()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Insert: Error inserting record to table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Insert an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the insert.
  ''' </param>
  ''' <param name="stTransaction">
  ''' The transaction in which to run the insert.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  ''' <returns>
  ''' Identity column value.
  ''' </returns>
  Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime) As Long

    ' Both commands must carry stTransaction. SqlClient rejects a command on a connection with a
    ' pending local transaction unless that transaction is attached. Committing or rolling back is
    ' left to the caller.
    Try

      Dim strSQL As String = "INSERT INTO [iStockTakeLevel] ([InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp]) VALUES (@InventoryID, @StockTakeLevelPrevious, @StockTakeLevelCurrent, @StockTakeLevelDateStamp)"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
        scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
        scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

        scCommand.ExecuteNonQuery()
      End Using

      ' read and return the identity
      Using scIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
        ' Runs inside the same transaction and session as the insert, so the identity belongs to
        ' this row even before commit. A later rollback discards the row, but the returned value
        ' stays with the caller.
        Insert = scIdentity.ExecuteScalar()
      End Using


    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Insert: Error inserting record to table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Insert an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the insert.
  ''' </param>
  ''' <param name="stTransaction">
  ''' The transaction in which to run the insert.
  ''' </param>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngStockTakeLevelID As Long, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime)

    ' Runs inside the caller's transaction; nothing is committed here, and the row vanishes if the
    ' caller rolls back.
    Try

      Dim strSQL As String = "INSERT INTO [iStockTakeLevel] ([StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp]) VALUES (@StockTakeLevelID, @InventoryID, @StockTakeLevelPrevious, @StockTakeLevelCurrent, @StockTakeLevelDateStamp)"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
        scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
        scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
        scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

        scCommand.ExecuteNonQuery()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Insert: Error inserting record to table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Update an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  Friend Shared Sub Update( _
        ByVal lngStockTakeLevelID As Long, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime)

    ' Overwrites every non-key column. If no row has this StockTakeLevelID, nothing changes and no
    ' error is raised, because the row count is ignored.
    Try

      Dim strSQL As String = "UPDATE [iStockTakeLevel] SET [InventoryID] = @InventoryID, [StockTakeLevelPrevious] = @StockTakeLevelPrevious, [StockTakeLevelCurrent] = @StockTakeLevelCurrent, [StockTakeLevelDateStamp] = @StockTakeLevelDateStamp WHERE [StockTakeLevelID] = @StockTakeLevelID"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        ' create a command object and assign the text to it
        ' and associate it with the connection
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' feed in the required parameter values and
          ' execute the query
          scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
          scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
          scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
          scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
          scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

          scCommand.ExecuteNonQuery()
        End Using

        scConnection.Close()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Update: Error updating record in table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Partial update an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="aspParams">
  ''' Array of SQL parameters.
  ''' </param>
  Friend Shared Sub Update( _
        ByVal lngStockTakeLevelID As Long, _
        ByVal ParamArray aspParams() As SqlParameter)

    ' Each parameter name, minus its leading '@', is used directly as the column name. For
    ' example, New SqlParameter("@StockTakeLevelCurrent", 5) yields "UPDATE [iStockTakeLevel] SET
    ' [StockTakeLevelCurrent] = @StockTakeLevelCurrent WHERE [StockTakeLevelID] =
    ' @StockTakeLevelID".
    Try

      Dim astrAssignments As New List(Of String)()

      For Each spParam In aspParams
        ' A name without '@' would not match its placeholder in the SQL. This exception is thrown
        ' inside the Try, so the caller receives it as the inner exception of the wrapping
        ' ApplicationException.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              spParam.ParameterName)
        End If

        astrAssignments.Add( _
              "[" & spParam.ParameterName.TrimStart("@"c) & _
              "] = " & spParam.ParameterName)
      Next spParam

      ' With no parameters the SET clause is empty, the server rejects the statement, and the
      ' caller sees that as an ApplicationException.
      Dim strSQL As String = "UPDATE [iStockTakeLevel] SET " & _
           String.Join(", ", astrAssignments.ToArray()) & _
           " WHERE [StockTakeLevelID] = @StockTakeLevelID"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        ' create a command object and assign the text to it
        ' and associate it with the connection
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' feed in the required parameter values and
          ' execute the query
          scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
          ' A SqlParameter can belong to only one parameter collection. The objects passed in stay
          ' attached to this command, so a caller must build new parameters for each call.
          scCommand.Parameters.AddRange(aspParams)

          ' If no row matches the key, zero rows change and no error is raised.
          scCommand.ExecuteNonQuery()
        End Using

        scConnection.Close()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Update: Error updating record in table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Update an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the update.
  ''' </param>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal lngStockTakeLevelID As Long, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime)

    ' Uses the caller's open connection without a transaction. Each column value is sent as a
    ' typed parameter, and the connection is left open.
    Try

      Dim strSQL As String = "UPDATE [iStockTakeLevel] SET [InventoryID] = @InventoryID, [StockTakeLevelPrevious] = @StockTakeLevelPrevious, [StockTakeLevelCurrent] = @StockTakeLevelCurrent, [StockTakeLevelDateStamp] = @StockTakeLevelDateStamp WHERE [StockTakeLevelID] = @StockTakeLevelID"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
        scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
        scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
        scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

        ' The row count is ignored, so a missing StockTakeLevelID passes silently.
        scCommand.ExecuteNonQuery()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Update: Error updating record in table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Partial update an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the update.
  ''' </param>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="aspParams">
  ''' Array of SQL parameters.
  ''' </param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal lngStockTakeLevelID As Long, _
        ByVal ParamArray aspParams() As SqlParameter)

    ' Same column-from-parameter-name rule as the own-connection overload, on the caller's open
    ' connection, which is left open.
    Try

      Dim astrAssignments As New List(Of String)()

      For Each spParam In aspParams
        ' A name without '@' stops the update before any SQL is sent, and the caller sees that as
        ' the inner exception of an ApplicationException.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              spParam.ParameterName)
        End If

        astrAssignments.Add( _
              "[" & spParam.ParameterName.TrimStart("@"c) & _
              "] = " & spParam.ParameterName)
      Next spParam

      Dim strSQL As String = "UPDATE [iStockTakeLevel] SET " & _
           String.Join(", ", astrAssignments.ToArray()) & _
           " WHERE [StockTakeLevelID] = @StockTakeLevelID"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
        ' The passed SqlParameter objects become owned by this command's collection and cannot be
        ' added to another command afterwards.
        scCommand.Parameters.AddRange(aspParams)

        scCommand.ExecuteNonQuery()
      End Using


    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Update: Error updating record in table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Update an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the update.
  ''' </param>
  ''' <param name="stTransaction">
  ''' The transaction in which to run the update.
  ''' </param>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="lngInventoryID">
  ''' Value for field <c>InventoryID</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelPrevious">
  ''' Value for field <c>StockTakeLevelPrevious</c>.
  ''' </param>
  ''' <param name="intStockTakeLevelCurrent">
  ''' Value for field <c>StockTakeLevelCurrent</c>.
  ''' </param>
  ''' <param name="dtStockTakeLevelDateStamp">
  ''' Value for field <c>StockTakeLevelDateStamp</c>.
  ''' </param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngStockTakeLevelID As Long, _
        ByVal lngInventoryID As Long, _
        ByVal intStockTakeLevelPrevious As Integer, _
        ByVal intStockTakeLevelCurrent As Integer, _
        ByVal dtStockTakeLevelDateStamp As DateTime)

    ' Runs inside the caller's transaction. The command must carry stTransaction or SqlClient
    ' refuses to execute it, and commit or rollback is left to the caller.
    Try

      Dim strSQL As String = "UPDATE [iStockTakeLevel] SET [InventoryID] = @InventoryID, [StockTakeLevelPrevious] = @StockTakeLevelPrevious, [StockTakeLevelCurrent] = @StockTakeLevelCurrent, [StockTakeLevelDateStamp] = @StockTakeLevelDateStamp WHERE [StockTakeLevelID] = @StockTakeLevelID"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
        scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
        scCommand.Parameters.Add("@StockTakeLevelPrevious", SqlDbType.Int).Value = intStockTakeLevelPrevious
        scCommand.Parameters.Add("@StockTakeLevelCurrent", SqlDbType.Int).Value = intStockTakeLevelCurrent
        scCommand.Parameters.Add("@StockTakeLevelDateStamp", SqlDbType.DateTime).Value = dtStockTakeLevelDateStamp

        ' Zero matched rows raise no error; the row count is discarded.
        scCommand.ExecuteNonQuery()
      End Using

    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Update: Error updating record in table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Partial update an <c>iStockTakeLevel</c> record.
  ''' </summary>
  ''' <param name="scConnection">
  ''' The SQL connection on which to run the update.
  ''' </param>
  ''' <param name="stTransaction">
  ''' The transaction in which to run the update.
  ''' </param>
  ''' <param name="lngStockTakeLevelID">
  ''' Value for field <c>StockTakeLevelID</c>.
  ''' </param>
  ''' <param name="aspParams">
  ''' Array of SQL parameters.
  ''' </param>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngStockTakeLevelID As Long, _
        ByVal ParamArray aspParams() As SqlParameter)

    ' Same column-from-parameter-name rule as the other partial updates, run inside the caller's
    ' transaction.
    Try

      Dim astrAssignments As New List(Of String)()

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " & _
              spParam.ParameterName)
        End If

        astrAssignments.Add( _
              "[" & spParam.ParameterName.TrimStart("@"c) & _
              "] = " & spParam.ParameterName)
      Next spParam

      ' An empty aspParams array produces "SET  WHERE", which the server rejects inside the
      ' caller's transaction.
      Dim strSQL As String = "UPDATE [iStockTakeLevel] SET " & _
           String.Join(", ", astrAssignments.ToArray()) & _
           " WHERE [StockTakeLevelID] = @StockTakeLevelID"

      ' create a command object and assign the text to it
      ' and associate it with the connection
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

        ' feed in the required parameter values and
        ' execute the query
        scCommand.Parameters.Add("@StockTakeLevelID", SqlDbType.BigInt).Value = lngStockTakeLevelID
        ' The SqlParameter objects stay attached to this command, so a caller must not reuse them
        ' in another call.
        scCommand.Parameters.AddRange(aspParams)

        scCommand.ExecuteNonQuery()
      End Using


    Catch tae As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception

      Throw New ApplicationException( _
          "clsDbiStockTakeLevel.Update: Error updating record in table ""iStockTakeLevel"": " & _
          ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Select the first data row from the <c>iStockTakeLevel</c> table.
  ''' </summary>
  ''' <returns>
  ''' First row from table, or Nothing if the table is empty.
  ''' </returns>
  Friend Shared Function GetDataRow() As clsDriStockTakeLevel
    ' Stays Nothing when the table is empty, which is how the caller tells "no row" apart from a
    ' failure.
    Dim driStockTakeLevel As clsDriStockTakeLevel = Nothing

    Try

      ' There is no WHERE or ORDER BY, so every row is read and "first" means whatever order the
      ' server returns, which is not guaranteed to be stable.
      Const strSQL As String = _
        "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM [iStockTakeLevel]"

      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        ' create a command object and assign the text to it
        ' and associate it with the connection
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' create a data adapter object and hook in the command
          ' and read in the rows
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using dtiStockTakeLevel As New clsDtiStockTakeLevel()
              ' Fill loads the whole result set into memory even though only one row is kept.
              sdaAdapter.Fill(dtiStockTakeLevel)
              If dtiStockTakeLevel.Rows.Count > 0 Then
                driStockTakeLevel = dtiStockTakeLevel.Rows(0)
              End If
            End Using
          End Using
        End Using

        scConnection.Close()
      End Using


    Catch tae As System.Threading.ThreadAbortException

      ' Rethrown unchanged so a thread abort is not wrapped.
      Throw
    Catch ex As Exception

      Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel"": " & _
                    ex.Message, ex)
    End Try

    ' Set after the Try so that an empty table returns Nothing rather than raising an error.
    GetDataRow = driStockTakeLevel
  End Function

End Class
