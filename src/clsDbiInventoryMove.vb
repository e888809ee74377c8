' Provides data access for the iInventoryMove table: overloads insert a row, overwrite every
' column of a row chosen by InventoryMoveID, or update only the columns the caller names. Each
' operation comes in three forms: one opens its own connection from
' ApplicationVariables.gConnectionString, one runs on a connection the caller supplies, and one
' runs on a caller's connection and transaction. The Insert functions let the database generate
' the key and read it back with SELECT @@Identity on the same connection, while the Insert subs
' write a key the caller supplies. Every method rethrows thread aborts unchanged and wraps any
' other failure in an ApplicationException that names the method and table and keeps the original
' as InnerException.
#Region " clsDbiInventoryMove "

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryMove

#Region " Insert Methods "

 '' /// <summary>
 '' /// Insert a record into the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Function Insert(ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String) As Long

  Try

   ' InventoryMoveID is left out of the column list so the database supplies the key. Values
   ' travel as parameters rather than being spliced into the text, so quotes in user or site names
   ' need no escaping.
   Dim strSQLInsert As String = _
    "INSERT INTO [iInventoryMove] " & _
    "([InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName]) " & _
    "VALUES (@InventoryMoveDate, @InventoryMoveUserName, @InventoryMoveInventoryID, @InventoryMoveQty, @inventoryMoveSiteName, @InventoryMoveLocationName)"

   ' Declared outside the Using blocks so it is still in scope at Return after the connection has
   ' been disposed.
   Dim lngInventoryMoveID As Long

   ' This overload owns its connection: it opens it here, and End Using disposes it even when an
   ' exception skips the Close call below.
   Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
    scConnection.Open()

    ' The insert and the identity read share scConnection; the read only works because it runs on
    ' this same open session.
    Using scCommand As New SqlCommand(strSQLInsert, scConnection)
     ' SqlDbType.DateTime has a narrower range than .NET DateTime, so a value such as
     ' DateTime.MinValue fails with a SqlTypeException before anything is written.
     scCommand.Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
     ' No size is given, so it is taken from the string's length. A Nothing string leaves the
     ' parameter without a value, and SQL Server rejects the statement as missing that parameter
     ' rather than storing NULL.
     scCommand.Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
     scCommand.Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
     ' The quantity is stored as given; nothing here checks its sign or range, so a negative or
     ' zero quantity is written unchanged.
     scCommand.Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
     scCommand.Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
     scCommand.Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
     ' The row count is discarded; the insert either adds its row or throws.
     scCommand.ExecuteNonQuery()
    End Using

    ' @@Identity holds the last identity value made in this session. It must run on the same
    ' connection and after the insert; on a fresh connection it would not see this row's key.
    Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
     ' ExecuteScalar hands back the identity as a Decimal, and CLng narrows it, so 42D becomes
     ' 42L. If no identity was produced the result is DBNull, CLng throws InvalidCastException,
     ' and that reaches the caller wrapped by the Catch below.
     lngInventoryMoveID = CLng(scCommand.ExecuteScalar())
    End Using

    ' Closing before the Using ends returns the connection to the pool at once; the dispose that
    ' follows is then a no-op for it.
    scConnection.Close()
   End Using

   '' return new database generated Primary Key value if applicable.
   Return lngInventoryMoveID
  Catch thrdEx As Threading.ThreadAbortException
   ' A thread abort is rethrown as is, so it keeps its type and stack and is not turned into the
   ' ApplicationException below.
   Throw
  Catch Ex As Exception
   ' Any other failure, including SqlException and the cast error from the identity read, becomes
   ' an ApplicationException. Its message joins the method and table names with the original
   ' message, and the original is kept as InnerException so callers can still inspect SQL error
   ' numbers.
   Throw New ApplicationException("clsDbiInventoryMove.Insert: Error inserting record to table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Function

 '' /// <summary>
 '' /// Insert a record into the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Insert(ByVal lngInventoryMoveID As Long, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String)

  Try

   ' Unlike the key-returning overload, the caller supplies InventoryMoveID and nothing is read
   ' back. Whether the table accepts an explicit value for that column is up to the database
   ' schema, and any rejection arrives wrapped as ApplicationException.
   Dim strSQLInsert As String = _
    "INSERT INTO [iInventoryMove] " & _
    "([InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName]) " & _
    "VALUES (@InventoryMoveID, @InventoryMoveDate, @InventoryMoveUserName, @InventoryMoveInventoryID, @InventoryMoveQty, @inventoryMoveSiteName, @InventoryMoveLocationName)"

   ' Opens and disposes its own connection, the same as the key-returning form.
   Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
    scConnection.Open()

    Using scCommand As New SqlCommand(strSQLInsert, scConnection)
     ' BigInt matches the Long parameter, so any Long key passes without narrowing.
     scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
     scCommand.Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
     scCommand.Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
     scCommand.Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
     scCommand.Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
     scCommand.Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
     scCommand.Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
     ' The row count is ignored; success means the statement did not throw.
     scCommand.ExecuteNonQuery()
    End Using

    scConnection.Close()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   ' Errors are wrapped with the same message text as the other Insert overloads, so the message
   ' does not say which overload failed.
   Throw New ApplicationException("clsDbiInventoryMove.Insert: Error inserting record to table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

 '' /// <summary>
 '' /// Insert a record into the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String) As Long

  Try

   ' Same generated-key insert as the first overload, except the caller owns the connection.
   Dim strSQLInsert As String = _
    "INSERT INTO [iInventoryMove] " & _
    "([InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName]) " & _
    "VALUES (@InventoryMoveDate, @InventoryMoveUserName, @InventoryMoveInventoryID, @InventoryMoveQty, @inventoryMoveSiteName, @InventoryMoveLocationName)"

   ' scConnection must already be open. This method never opens, closes or disposes it, so the
   ' caller decides its lifetime and can run several statements on one session.
   Using scCommand As New SqlCommand(strSQLInsert, scConnection)
    With scCommand
     .Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
     .Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
     .Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
     .Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
     .Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
     .Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
     .ExecuteNonQuery()
    End With
   End Using

   Dim lngInventoryMoveID As Long
   ' The identity read runs on the caller's connection right after the insert. Any statement the
   ' caller ran earlier on that session has no effect, because @@Identity reflects the insert just
   ' executed.
   Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
    With scCommand
     ' CType to Long behaves like CLng here: Decimal is converted, and DBNull throws and is
     ' wrapped below.
     lngInventoryMoveID = CType(.ExecuteScalar(), Long)
    End With
   End Using

   '' return new database generated Primary Key value if applicable.
   Return lngInventoryMoveID
  Catch thrdEx As Threading.ThreadAbortException
   ' A thread abort passes through unwrapped, as in every method here.
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Insert: Error inserting record to table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Function

 '' /// <summary>
 '' /// Insert a record into the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngInventoryMoveID As Long, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String)

  Try

   ' An explicit-key insert on a connection the caller supplies and must already have open.
   Dim strSQLInsert As String = _
    "INSERT INTO [iInventoryMove] " & _
    "([InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName]) " & _
    "VALUES (@InventoryMoveID, @InventoryMoveDate, @InventoryMoveUserName, @InventoryMoveInventoryID, @InventoryMoveQty, @inventoryMoveSiteName, @InventoryMoveLocationName)"

   ' There is no transaction argument, so this overload cannot be used on a connection with a
   ' pending local transaction; SqlCommand refuses to execute in that state.
   Using scCommand As New SqlCommand(strSQLInsert, scConnection)
    scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
    scCommand.Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
    scCommand.Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
    scCommand.Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
    scCommand.Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
    scCommand.Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
    scCommand.Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
    ' The connection stays open afterwards for the caller's next statement.
    scCommand.ExecuteNonQuery()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Insert: Error inserting record to table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

 '' /// <summary>
 '' /// Insert a record into the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="stTransaction"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String) As Long

  Try

   ' A generated-key insert enlisted in the caller's transaction. If the caller rolls back, the
   ' row is removed, and the returned key then refers to no row.
   Dim strSQLInsert As String = _
    "INSERT INTO [iInventoryMove] " & _
    "([InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName]) " & _
    "VALUES (@InventoryMoveDate, @InventoryMoveUserName, @InventoryMoveInventoryID, @InventoryMoveQty, @inventoryMoveSiteName, @InventoryMoveLocationName)"

   ' Passing stTransaction enlists the command. ADO.NET requires this when the connection has a
   ' pending local transaction, and stTransaction must belong to scConnection.
   Using scCommand As New SqlCommand(strSQLInsert, scConnection, stTransaction)
    With scCommand
     .Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
     .Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
     .Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
     .Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
     .Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
     .Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
     .ExecuteNonQuery()
    End With
   End Using

   Dim lngInventoryMoveID As Long
   ' The identity read is enlisted in the same transaction too. Otherwise it could not run on this
   ' connection while the transaction is pending.
   Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
    With scCommand
     ' This identity read converts its result and fails on DBNull in the same way as the other
     ' generated-key inserts.
     lngInventoryMoveID = CType(.ExecuteScalar(), Long)
    End With
   End Using

   '' return new database generated Primary Key value if applicable.
   Return lngInventoryMoveID
  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Insert: Error inserting record to table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Function

 '' /// <summary>
 '' /// Insert a record into the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="stTransaction"></param>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryMoveID As Long, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String)

  Try

   ' An explicit-key insert inside the caller's transaction; committing or rolling back is left to
   ' the caller.
   Dim strSQLInsert As String = _
    "INSERT INTO [iInventoryMove] " & _
    "([InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName]) " & _
    "VALUES (@InventoryMoveID, @InventoryMoveDate, @InventoryMoveUserName, @InventoryMoveInventoryID, @InventoryMoveQty, @inventoryMoveSiteName, @InventoryMoveLocationName)"

   ' The command joins the caller's transaction, under the same connection and transaction rules
   ' as the generated-key transactional overload.
   Using scCommand As New SqlCommand(strSQLInsert, scConnection, stTransaction)
    scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
    scCommand.Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
    scCommand.Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
    scCommand.Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
    scCommand.Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
    scCommand.Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
    scCommand.Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
    ' Nothing is returned, since the caller already knows the key it supplied.
    scCommand.ExecuteNonQuery()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Insert: Error inserting record to table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

#End Region

#Region " Update Methods "

 '' /// <summary>
 '' /// Update a record in the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Update(ByVal lngInventoryMoveID As Long, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String)

  Try

   ' Overwrites all six data columns of the matching row; InventoryMoveID appears only in the
   ' WHERE clause, so this method never changes the key.
   Dim strSQLUpdate As String = _
    "UPDATE [iInventoryMove] " & _
    "SET [InventoryMoveDate] = @InventoryMoveDate, [InventoryMoveUserName] = @InventoryMoveUserName, [InventoryMoveInventoryID] = @InventoryMoveInventoryID, [InventoryMoveQty] = @InventoryMoveQty, [inventoryMoveSiteName] = @inventoryMoveSiteName, [InventoryMoveLocationName] = @InventoryMoveLocationName " & _
    "WHERE [InventoryMoveID] = @InventoryMoveID"

   ' Owns its connection, like the first two Insert overloads.
   Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

    scConnection.Open()

    Using scCommand As New SqlCommand(strSQLUpdate, scConnection)
     scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
     scCommand.Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
     scCommand.Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
     scCommand.Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
     scCommand.Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
     scCommand.Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
     scCommand.Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
     ' The affected-row count is discarded, so an InventoryMoveID that matches no row updates
     ' nothing and raises no error.
     scCommand.ExecuteNonQuery()
    End Using

    scConnection.Close()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   ' Update failures use their own message prefix but otherwise wrap errors the same way as
   ' Insert.
   Throw New ApplicationException("clsDbiInventoryMove.Update: Error updating record in table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

 '' /// <summary>
 '' /// Partial Update a record in the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="aspParams"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Update(ByVal lngInventoryMoveID As Long, ByVal ParamArray aspParams() As SqlParameter)

  ' Collects one "[column] = @param" fragment per caller parameter for the SET clause.
  Dim slColumnsSQL As New List(Of String)

  Try

   ' Each SqlParameter's name doubles as the column name, so callers choose which columns change
   ' by how they name their parameters.
   For Each sqlParam As SqlParameter In aspParams
    ' A leading @ is required because the same name is used both as the column name, after
    ' trimming, and as the placeholder.
    If Not sqlParam.ParameterName.StartsWith("@") Then
     ' This throw is inside the Try, so the Catch below wraps it again. The caller sees the Update
     ' prefix followed by this message.
     Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
    End If

    ' For example, a parameter named "@InventoryMoveQty" yields "[InventoryMoveQty] =
    ' @InventoryMoveQty". Two parameters yield two fragments, which are joined with ", " below.
    slColumnsSQL.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)
   Next

   ' With no parameters the list is empty, the text becomes "SET  WHERE ...", SQL Server rejects
   ' it as a syntax error, and the error surfaces wrapped as ApplicationException.
   Dim strSQLUpdate As String = _
    "UPDATE [iInventoryMove] " & _
    "SET " & String.Join(", ", slColumnsSQL.ToArray()) & " " & _
    "WHERE [InventoryMoveID] = @InventoryMoveID"

   Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

    scConnection.Open()

    Using scCommand As New SqlCommand(strSQLUpdate, scConnection)
     ' The key parameter is added by this method, so callers pass only the columns to change.
     scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
     ' The caller's own SqlParameter objects are attached here. A SqlParameter can belong to only
     ' one parameter collection, so the same instances cannot be passed to a later call while this
     ' command's collection still holds them.
     scCommand.Parameters.AddRange(aspParams)
     ' As with the full update, an unmatched key changes no rows and raises no error.
     scCommand.ExecuteNonQuery()
    End Using

    scConnection.Close()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Update: Error updating record in table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

 '' /// <summary>
 '' /// Update a record in the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngInventoryMoveID As Long, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String)

  Try

   ' Same full-row overwrite as the self-connecting Update, run on the caller's open connection
   ' without opening or closing it.
   Dim strSQLUpdate As String = _
    "UPDATE [iInventoryMove] " & _
    "SET [InventoryMoveDate] = @InventoryMoveDate, [InventoryMoveUserName] = @InventoryMoveUserName, [InventoryMoveInventoryID] = @InventoryMoveInventoryID, [InventoryMoveQty] = @InventoryMoveQty, [inventoryMoveSiteName] = @inventoryMoveSiteName, [InventoryMoveLocationName] = @InventoryMoveLocationName " & _
    "WHERE [InventoryMoveID] = @InventoryMoveID"

   ' There is no transaction argument, so a pending transaction on scConnection makes this command
   ' fail to execute.
   Using scCommand As New SqlCommand(strSQLUpdate, scConnection)
    scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
    scCommand.Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
    scCommand.Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
    scCommand.Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
    scCommand.Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
    scCommand.Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
    scCommand.Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
    ' The row count is ignored; a missing key is silent here too.
    scCommand.ExecuteNonQuery()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Update: Error updating record in table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

 '' /// <summary>
 '' /// Partial Update a record in the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="aspParams"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngInventoryMoveID As Long, ByVal ParamArray aspParams() As SqlParameter)

  ' The partial update on the caller's connection builds its SET list exactly as the
  ' self-connecting version does.
  Dim slColumnsSQL As New List(Of String)

  Try

   For Each sqlParam As SqlParameter In aspParams
    ' A name without @ is rejected before any SQL is sent, and the rejection is rewrapped by the
    ' Catch below.
    If Not sqlParam.ParameterName.StartsWith("@") Then
     Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
    End If

    ' The same trimming rule applies: "@InventoryMoveLocationName" maps to column
    ' [InventoryMoveLocationName].
    slColumnsSQL.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)
   Next

   ' An empty parameter list again produces invalid SQL that the server rejects.
   Dim strSQLUpdate As String = _
    "UPDATE [iInventoryMove] " & _
    "SET " & String.Join(", ", slColumnsSQL.ToArray()) & " " & _
    "WHERE [InventoryMoveID] = @InventoryMoveID"

   ' The caller's connection must already be open, and it is left open afterwards.
   Using scCommand As New SqlCommand(strSQLUpdate, scConnection)
    scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
    ' The caller's parameter objects are attached to this command, with the same one-collection
    ' limit as above.
    scCommand.Parameters.AddRange(aspParams)
    scCommand.ExecuteNonQuery()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Update: Error updating record in table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

 '' /// <summary>
 '' /// Update a record in the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="stTransaction"></param>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="dtInventoryMoveDate"></param>
 '' /// <param name="strInventoryMoveUserName"></param>
 '' /// <param name="intInventoryMoveInventoryID"></param>
 '' /// <param name="intInventoryMoveQty"></param>
 '' /// <param name="strinventoryMoveSiteName"></param>
 '' /// <param name="strInventoryMoveLocationName"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryMoveID As Long, ByVal dtInventoryMoveDate As DateTime, ByVal strInventoryMoveUserName As String, ByVal intInventoryMoveInventoryID As Integer, ByVal intInventoryMoveQty As Integer, ByVal strinventoryMoveSiteName As String, ByVal strInventoryMoveLocationName As String)

  Try

   ' A full-row overwrite enlisted in the caller's transaction, so a rollback restores the
   ' previous values.
   Dim strSQLUpdate As String = _
    "UPDATE [iInventoryMove] " & _
    "SET [InventoryMoveDate] = @InventoryMoveDate, [InventoryMoveUserName] = @InventoryMoveUserName, [InventoryMoveInventoryID] = @InventoryMoveInventoryID, [InventoryMoveQty] = @InventoryMoveQty, [inventoryMoveSiteName] = @inventoryMoveSiteName, [InventoryMoveLocationName] = @InventoryMoveLocationName " & _
    "WHERE [InventoryMoveID] = @InventoryMoveID"

   ' The transaction must belong to scConnection; enlisting here lets the update run while that
   ' transaction is pending.
   Using scCommand As New SqlCommand(strSQLUpdate, scConnection, stTransaction)
    scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
    scCommand.Parameters.Add("@InventoryMoveDate", SqlDbType.DateTime).Value = dtInventoryMoveDate
    scCommand.Parameters.Add("@InventoryMoveUserName", SqlDbType.NVarChar).Value = strInventoryMoveUserName
    scCommand.Parameters.Add("@InventoryMoveInventoryID", SqlDbType.Int).Value = intInventoryMoveInventoryID
    scCommand.Parameters.Add("@InventoryMoveQty", SqlDbType.Int).Value = intInventoryMoveQty
    scCommand.Parameters.Add("@inventoryMoveSiteName", SqlDbType.NVarChar).Value = strinventoryMoveSiteName
    scCommand.Parameters.Add("@InventoryMoveLocationName", SqlDbType.NVarChar).Value = strInventoryMoveLocationName
    ' Success only means no error; an unmatched key still changes no rows.
    scCommand.ExecuteNonQuery()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   Throw New ApplicationException("clsDbiInventoryMove.Update: Error updating record in table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

 '' /// <summary>
 '' /// Partial Update a record in the iInventoryMove table.
 '' /// </summary>
 '' /// <param name="scConnection"></param>
 '' /// <param name="stTransaction"></param>
 '' /// <param name="lngInventoryMoveID"></param>
 '' /// <param name="aspParams"></param>
 '' /// -----------------------------------------------------------------------------
 Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryMoveID As Long, ByVal ParamArray aspParams() As SqlParameter)

  ' A partial update inside the caller's transaction. Its SET clause is built the same way as in
  ' the other two partial updates.
  Dim slColumnsSQL As New List(Of String)

  Try

   For Each sqlParam As SqlParameter In aspParams
    ' The missing-@ check runs before any SQL is sent, so a rejected call sends nothing to the
    ' server.
    If Not sqlParam.ParameterName.StartsWith("@") Then
     Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
    End If

    ' Column names come straight from parameter names, so a name that matches no column makes the
    ' server reject the statement.
    slColumnsSQL.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)
   Next

   ' With no parameters the same empty SET clause is produced, and the server rejects it inside
   ' the caller's transaction.
   Dim strSQLUpdate As String = _
    "UPDATE [iInventoryMove] " & _
    "SET " & String.Join(", ", slColumnsSQL.ToArray()) & " " & _
    "WHERE [InventoryMoveID] = @InventoryMoveID"

   ' The command joins the caller's transaction, and committing or rolling back is left to the
   ' caller.
   Using scCommand As New SqlCommand(strSQLUpdate, scConnection, stTransaction)
    scCommand.Parameters.Add("@InventoryMoveID", SqlDbType.BigInt).Value = lngInventoryMoveID
    ' The caller's parameters follow the key parameter and are tied to this command, as in the
    ' other partial updates.
    scCommand.Parameters.AddRange(aspParams)
    scCommand.ExecuteNonQuery()
   End Using

  Catch thrdEx As Threading.ThreadAbortException
   Throw
  Catch Ex As Exception
   ' Wrapped like every other failure here; the caller still decides whether to roll back its
   ' transaction.
   Throw New ApplicationException("clsDbiInventoryMove.Update: Error updating record in table ""iInventoryMove"": " & Ex.Message, Ex)
  End Try

 End Sub

#End Region

End Class

#End Region
