Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiAssemblyKitItem

#Region "  Retrieve Data (Multiple Rows)  "

   ''' <summary>
   ''' Called with no parameters, this returns every row of the table. Each parameter adds one
   ''' equality test, joined with AND. The parameter objects stay in this command's collection after
   ''' the call. SqlParameterCollection refuses a parameter that another collection still holds, so
   ''' a second call needs new SqlParameter objects.
   ''' </summary>
   Friend Shared Function GetDataSet( _
          ByVal ParamArray aspParams() As SqlParameter) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a DataSet containing all iAssemblyKitItem records, 
      '          which corresponds most-closely to the table structure.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim sspParams(2) as SqlParameter
      '             sspParams(0) = New SqlParameter("@Param1", objParam1)
      '             sspParams(1) = New SqlParameter("@Param2", objParam2)
      '             sspParams(2) = New SqlParameter("@Param3", objParam3)
      '             Dim dsData As DataSet = clsDbiAssemblyKitItem.GetDataSet(sspParams)
      '
      ' NOTE: This procedure is meant to be called by the business layer and returns a
      '       typed DataSet (clsDsiAssemblyKitItem).
      '
      ' NOTE: The DEFAULT sort order is in the order of the columns appearing in
      '       the table; however, we are using named parameters so the physical
      '       order of the columns would not typically matter.
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim aryClauses As New System.Collections.Generic.List(Of String)
      Dim sspParam As SqlParameter
      Dim strSql As String

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' Everything is additive, so we'll just add the expressions
         '    as we loop through the fields/parameters...
         For Each sspParam In aspParams
            ' The name is reused verbatim as the placeholder in the SQL text, so it needs the '@'
            ' prefix SQL Server uses for parameters. This exception is caught below and wrapped
            ' again.
            If Not sspParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sspParam.ParameterName)
            End If

            ' The parameter name doubles as the column name. "@ItemID" produces "[ItemID] =
            ' @ItemID", and two parameters produce "[AssemblyKitID] = @AssemblyKitID AND [ItemID]
            ' = @ItemID". The part after '@' must therefore be a column of iAssemblyKitItem, or
            ' the server rejects the query.
            aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] = " & sspParam.ParameterName)
         Next sspParam

         ' Empty parameter lists add no WHERE clause...
         If aryClauses.Count > 0 Then
            strSql &= " WHERE " & Join(aryClauses.ToArray, " AND ")
         End If

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for all matching records.
               scCommand.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  ' The source table name maps the rows into the typed table of that name. A name
                  ' the DataSet lacks would add a separate untyped table and leave the typed one
                  ' empty.
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         ' Every failure except a thread abort, including the '@' check above, is rethrown as an
         ' ApplicationException with this prefix, and the original is kept as InnerException.
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      ' dsData is assigned only inside the Using block. Every failure path throws, so it is always
      ' set when this line is reached.
      Return dsData
   End Function

   ''' <summary>
   ''' The sort expression is required. Nothing, an empty string or an unknown column makes
   ''' BuildOrderBy throw, and that surfaces wrapped as an ApplicationException.
   ''' </summary>
   Friend Shared Function GetDataSetSort( _
          ByVal strOrderBy As String, _
          ByVal ParamArray aspParams() As SqlParameter) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a DataSet containing all iAssemblyKitItem records, 
      '          which corresponds most-closely to the table structure.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim sspParams(2) as SqlParameter
      '             sspParams(0) = New SqlParameter("@Param1", objParam1)
      '             sspParams(1) = New SqlParameter("@Param2", objParam2)
      '             sspParams(2) = New SqlParameter("@Param3", objParam3)
      '             Dim dsData As DataSet = clsDbiAssemblyKitItem.GetDataSetSort("fieldname1", sspParams)
      '
      ' NOTE: This procedure is meant to be called by the business layer and returns a
      '       typed DataSet (clsDsiAssemblyKitItem).
      '
      ' NOTE: The DEFAULT sort order is in the order of the columns appearing in
      '       the table; however, we are using named parameters so the physical
      '       order of the columns would not typically matter.
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim aryClauses As New System.Collections.Generic.List(Of String)
      Dim sspParam As SqlParameter
      Dim strSql As String

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' Everything is additive, so we'll just add the expressions
         '    as we loop through the fields/parameters...
         For Each sspParam In aspParams
            If Not sspParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sspParam.ParameterName)
            End If

            aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] = " & sspParam.ParameterName)
         Next sspParam

         ' Empty parameter lists add no WHERE clause...
         If aryClauses.Count > 0 Then
            strSql &= " WHERE " & Join(aryClauses.ToArray, " AND ")
         End If

         ' The sort expression may only name the table's own columns...
         strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for all matching records.
               scCommand.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

   ''' <summary>
   ''' Mixes pattern and exact matching per parameter, as decided by the value's type below. With no
   ''' parameters every row is returned.
   ''' </summary>
   Friend Shared Function GetDataSetLike( _
          ByVal ParamArray aspParams() As SqlParameter) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a DataSet containing all iAssemblyKitItem records, 
      '          who match the WHERE filter provided.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim sspParams(2) as SqlParameter
      '             sspParams(0) = New SqlParameter("@Param1", objParam1)
      '             sspParams(1) = New SqlParameter("@Param2", objParam2)
      '             sspParams(2) = New SqlParameter("@Param3", objParam3)
      '             Dim dsData As DataSet = clsDbiAssemblyKitItem.GetDataSetLike(sspParams)
      '
      ' NOTE: This procedure is meant to be called by the business layer and returns a
      '       typed DataSet (clsDsiAssemblyKitItem).
      '
      ' NOTE: The DEFAULT sort order is in the order of the columns appearing in
      '       the table; however, we are using named parameters so the physical
      '       order of the columns would not typically matter.
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim aryClauses As New System.Collections.Generic.List(Of String)
      Dim strSql As String
      Dim sspParam As SqlParameter

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' Everything is additive, so we'll just add the expressions
         '    as we loop through the fields/parameters...
         For Each sspParam In aspParams
            If Not sspParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sspParam.ParameterName)

            ElseIf TypeOf sspParam.Value Is String Then
               ' With LIKE, '%' and '_' in the value act as wildcards, so "A%" matches anything
               ' starting with A. A string without wildcards selects the same rows an equality
               ' test would.
               aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] LIKE " & sspParam.ParameterName)

            Else
               ' Non-string values, including DBNull, use "=". Under SQL Server's default
               ' ANSI_NULLS setting, "= NULL" matches no row.
               aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] = " & sspParam.ParameterName)

            End If
         Next sspParam

         ' Empty parameter lists add no WHERE clause...
         If aryClauses.Count > 0 Then
            strSql &= " WHERE " & Join(aryClauses.ToArray, " AND ")
         End If

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for all matching records.
               scCommand.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

   ''' <summary>
   ''' Same filtering as GetDataSetLike, followed by the validated ORDER BY. An empty or unknown
   ''' sort expression throws before the database is contacted.
   ''' </summary>
   Friend Shared Function GetDataSetLikeSort( _
          ByVal strOrderBy As String, _
          ByVal ParamArray aspParams() As SqlParameter) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a DataSet containing all iAssemblyKitItem records, 
      '          who match the WHERE filter provided.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim sspParams(2) as SqlParameter
      '             sspParams(0) = New SqlParameter("@Param1", objParam1)
      '             sspParams(1) = New SqlParameter("@Param2", objParam2)
      '             sspParams(2) = New SqlParameter("@Param3", objParam3)
      '             Dim dsData As DataSet = clsDbiAssemblyKitItem.GetDataSetLikeSort("fieldname1", sspParams)
      '
      ' NOTE: This procedure is meant to be called by the business layer and returns a
      '       typed DataSet (clsDsiAssemblyKitItem).
      '
      ' NOTE: The DEFAULT sort order is in the order of the columns appearing in
      '       the table; however, we are using named parameters so the physical
      '       order of the columns would not typically matter.
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim aryClauses As New System.Collections.Generic.List(Of String)
      Dim strSql As String
      Dim sspParam As SqlParameter

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' Everything is additive, so we'll just add the expressions
         '    as we loop through the fields/parameters...
         For Each sspParam In aspParams
            If Not sspParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sspParam.ParameterName)

            ElseIf TypeOf sspParam.Value Is String Then
               aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] LIKE " & sspParam.ParameterName)

            Else
               aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] = " & sspParam.ParameterName)

            End If
         Next sspParam

         ' Empty parameter lists add no WHERE clause...
         If aryClauses.Count > 0 Then
            strSql &= " WHERE " & Join(aryClauses.ToArray, " AND ")
         End If

         ' The sort expression may only name the table's own columns...
         strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for all matching records.
               scCommand.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

#End Region   ' Retrieve Data (Multiple Rows)

#Region "  Retrieve Data (Single Row)  "

   Friend Shared Function GetDataSet( _
          ByVal lngAssemblyKitItemID As Long) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a DataSet containing the iAssemblyKitItem record with the given ID, 
      '          which corresponds most-closely to the table structure.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim dsData As DataSet = clsDbiAssemblyKitItem.GetDataSet(10)
      '
      ' NOTE: This procedure is meant to be called by the business layer and returns a
      '       typed DataSet (clsDsiAssemblyKitItem).
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim strSql As String

      Try
         ' The ID travels as a parameter, never as part of the SQL text. A Long is sent as a
         ' bigint value.
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for the record with the given AssemblyKitItemID.
               scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

   Friend Shared Function GetDataSetSort( _
          ByVal strOrderBy As String, _
          ByVal lngAssemblyKitItemID As Long) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a DataSet containing the iAssemblyKitItem record with the given ID, 
      '          which corresponds most-closely to the table structure.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim dsData As DataSet = clsDbiAssemblyKitItem.GetDataSetSort("fieldname1", 10)
      '
      ' NOTE: This procedure is meant to be called by the business layer and returns a
      '       typed DataSet (clsDsiAssemblyKitItem).
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim strSql As String

      ' The sort text is validated even though the filter is a single ID, so a bad or empty
      ' expression still throws.
      Try
         ' The sort expression may only name the table's own columns...
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID ORDER BY " & BuildOrderBy(strOrderBy)

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for the record with the given AssemblyKitItemID.
               scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

   ''' <summary>
   ''' Nothing in the query limits the result to one row. Every row with this ID is filled into the
   ''' DataSet.
   ''' </summary>
   Friend Shared Function GetRecord( _
          ByVal lngAssemblyKitItemID As Long) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a SINGLE record to populate a clsDsiAssemblyKitItem object.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim dsData As DataSet = clsDbiAssemblyKitItem.GetRecord(10)
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim strSql As String

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for the record with the given AssemblyKitItemID.
               scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetRecord: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

   ''' <summary>
   ''' Nothing limits the result to one row: every match is filled. With no parameters the whole
   ''' table comes back.
   ''' </summary>
   Friend Shared Function GetRecord( _
          ByVal ParamArray aspParams() As SqlParameter) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a SINGLE record to populate a clsDsiAssemblyKitItem object.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim sspParam1 As New SqlParameter("@ParamName", [some value])
      '          Dim sspParam2 As New SqlParameter("@ParamName", [some value])
      '          Dim sspParam3 As New SqlParameter("@ParamName", [some value])
      '          Dim dsData As DataSet = clsDbiAssemblyKitItem.GetRecord(sspParam1, sspParam2, sspParam3)
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim aryClauses As New System.Collections.Generic.List(Of String)
      Dim sspParam As SqlParameter
      Dim strSql As String

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' Everything is additive, so we'll just add the expressions
         '    as we loop through the fields/parameters...
         For Each sspParam In aspParams
            If Not sspParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sspParam.ParameterName)
            End If

            aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] = " & sspParam.ParameterName)
         Next sspParam

         ' Empty parameter lists add no WHERE clause...
         If aryClauses.Count > 0 Then
            strSql &= " WHERE " & Join(aryClauses.ToArray, " AND ")
         End If

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for all matching records.
               scCommand.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetRecord: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

   ''' <summary>
   ''' String values are matched with LIKE, so a wildcard pattern can fill many rows, and nothing
   ''' trims the result to one.
   ''' </summary>
   Friend Shared Function GetRecordLike( _
          ByVal ParamArray aspParams() As SqlParameter) _
      As clsDsiAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves a SINGLE record to populate a clsDsiAssemblyKitItem object.
      ' Returns: clsDsiAssemblyKitItem object.
      '
      ' Example: Dim sspParam1 As New SqlParameter("@ParamName", [some value])
      '          Dim sspParam2 As New SqlParameter("@ParamName", [some value])
      '          Dim sspParam3 As New SqlParameter("@ParamName", [some value])
      '          Dim dsData As DataSet = clsDbiAssemblyKitItem.GetRecordLike(sspParam1, sspParam2, sspParam3)
      '---------------------------------------------------------------------------------------------------
      Dim dsData As clsDsiAssemblyKitItem
      Dim aryClauses As New System.Collections.Generic.List(Of String)
      Dim sspParam As SqlParameter
      Dim strSql As String

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' Everything is additive, so we'll just add the expressions
         '    as we loop through the fields/parameters...
         For Each sspParam In aspParams
            If Not sspParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sspParam.ParameterName)

            ElseIf TypeOf sspParam.Value Is String Then
               aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] LIKE " & sspParam.ParameterName)

            Else
               aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] = " & sspParam.ParameterName)

            End If
         Next sspParam

         ' Empty parameter lists add no WHERE clause...
         If aryClauses.Count > 0 Then
            strSql &= " WHERE " & Join(aryClauses.ToArray, " AND ")
         End If

         ' We'll always create a local database connection within a "Using" statement
         '    to ensure proper resource clean-up...
         Using scConnection As New SqlConnection(gConnectionString)

            ' Open the database connection...
            scConnection.Open()

            ' Create a command, using the SQL SELECT statement and connection object
            '    created above.
            Using scCommand As New SqlCommand(strSql, scConnection)

               ' Fill the target table with the requested fields 
               '    for all matching records.
               scCommand.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scCommand)
                  dsData = New clsDsiAssemblyKitItem
                  sdaAdapter.Fill(dsData, "iAssemblyKitItem")
               End Using
            End Using

            ' Close the database connection...
            scConnection.Close()
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetRecord: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return dsData
   End Function

#End Region   ' Retrieve Data (Single Row)

#Region "  Retrieve Data Row (Caller's Connection)  "

   ''' <summary>
   ''' The connection belongs to the caller. SqlDataAdapter.Fill opens a closed connection and
   ''' closes it again afterwards, and leaves an already open one open. If the connection has a
   ''' pending SqlTransaction, this command has none assigned, and the query fails.
   ''' </summary>
   Friend Shared Function GetDataRow( _
          ByVal scConnection As SqlConnection) _
      As clsDriAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves the first iAssemblyKitItem record, using the caller's open connection.
      ' Returns: clsDriAssemblyKitItem object, or Nothing when the table is empty.
      '
      ' Example: Dim drData As clsDbiAssemblyKitItem.clsDriAssemblyKitItem = clsDbiAssemblyKitItem.GetDataRow(scConnection)
      '---------------------------------------------------------------------------------------------------
      Dim drData As clsDriAssemblyKitItem = Nothing
      Dim strSql As String

      Try
         ' Without ORDER BY the server decides which row comes first, so repeated calls need not
         ' return the same record. The whole table is read to return that one row.
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' The connection belongs to the caller, so we neither open nor close it here...
         Using scCommand As New SqlCommand(strSql, scConnection)

            Using sdaAdapter As New SqlDataAdapter(scCommand)

               Using dtData As New clsDtiAssemblyKitItem
                  sdaAdapter.Fill(dtData)

                  ' An empty result leaves drData as Nothing, and callers must check for it.
                  If dtData.Rows.Count > 0 Then
                     ' The cast relies on clsDtiAssemblyKitItem creating its rows as
                     ' clsDriAssemblyKitItem. The returned row is still attached to dtData after
                     ' the Using block ends.
                     drData = DirectCast(dtData.Rows(0), clsDriAssemblyKitItem)
                  End If
               End Using
            End Using
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return drData
   End Function

   ''' <summary>
   ''' Filters by equality only, joined with AND. As with the unfiltered overload, the first of
   ''' several matches is whichever row the server returns first.
   ''' </summary>
   Friend Shared Function GetDataRow( _
          ByVal scConnection As SqlConnection, _
          ByVal ParamArray aspParams() As SqlParameter) _
      As clsDriAssemblyKitItem
      '---------------------------------------------------------------------------------------------------
      ' Purpose: Retrieves the first matching iAssemblyKitItem record, using the caller's open connection.
      ' Returns: clsDriAssemblyKitItem object, or Nothing when no record matches.
      '
      ' Example: Dim sspParam1 As New SqlParameter("@ParamName", [some value])
      '          Dim drData As clsDbiAssemblyKitItem.clsDriAssemblyKitItem = clsDbiAssemblyKitItem.GetDataRow(scConnection, sspParam1)
      '---------------------------------------------------------------------------------------------------
      Dim drData As clsDriAssemblyKitItem = Nothing
      Dim aryClauses As New System.Collections.Generic.List(Of String)
      Dim sspParam As SqlParameter
      Dim strSql As String

      Try
         strSql = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

         ' Everything is additive, so we'll just add the expressions
         '    as we loop through the fields/parameters...
         For Each sspParam In aspParams
            If Not sspParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & sspParam.ParameterName)
            End If

            aryClauses.Add("[" & sspParam.ParameterName.Trim("@"c) & "] = " & sspParam.ParameterName)
         Next sspParam

         ' Empty parameter lists add no WHERE clause...
         If aryClauses.Count > 0 Then
            strSql &= " WHERE " & Join(aryClauses.ToArray, " AND ")
         End If

         ' The connection belongs to the caller, so we neither open nor close it here...
         Using scCommand As New SqlCommand(strSql, scConnection)

            ' These parameter objects stay in this command's collection after the call, so a
            ' repeat call needs new SqlParameter objects.
            scCommand.Parameters.AddRange(aspParams)

            Using sdaAdapter As New SqlDataAdapter(scCommand)

               Using dtData As New clsDtiAssemblyKitItem
                  sdaAdapter.Fill(dtData)

                  If dtData.Rows.Count > 0 Then
                     drData = DirectCast(dtData.Rows(0), clsDriAssemblyKitItem)
                  End If
               End Using
            End Using
         End Using

      Catch tae As Threading.ThreadAbortException
         ' Do not log a ThreadAbortException...
         Throw
      Catch exc As Exception
         Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: " & _
                                        "Error retrieving data from table ""iAssemblyKitItem"": " & exc.Message, exc)
      End Try

      Return drData
   End Function

#End Region   ' Retrieve Data Row (Caller's Connection)

   ''' <summary>
   ''' Must list exactly the columns the SELECT statements return. A column left out here cannot be
   ''' sorted on. A name added here that the table lacks would pass validation and then fail on the
   ''' server.
   ''' </summary>
   Private Shared ReadOnly astrSortColumns() As String = _
      {"AssemblyKitItemID", "AssemblyKitID", "ItemID", "AssemblyKitItemQuantity"}

   ''' <summary>
   ''' Rebuilds the sort text from the fixed column list, so the caller's text reaches the SQL only
   ''' as one of these four column names plus ASC or DESC. Any other input throws. Example: "itemid
   ''' desc, [AssemblyKitID]" becomes "[ItemID] DESC, [AssemblyKitID]".
   ''' </summary>
   Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
      ' Rebuilds a sort expression of the form "Column [ASC|DESC], ..." from the table's columns.
      Dim aryTerms As New System.Collections.Generic.List(Of String)

      ' The message shows an empty expression here, because concatenating Nothing with & gives an
      ' empty string.
      If strOrderBy Is Nothing Then
         Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      End If

      ' Each comma-separated piece is one sort term. An empty string or a trailing comma, as in
      ' "ItemID,", leaves an empty term, which has no parts and throws below.
      For Each strTerm As String In strOrderBy.Split(","c)
         ' Empty entries are removed when splitting on spaces, tabs and line breaks, so "ItemID
         ' DESC" or an expression spread over lines parses the same as one with single spaces.
         Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                   StringSplitOptions.RemoveEmptyEntries)
         ' A term is a column name alone or followed by one direction word; "ItemID DESC X" has
         ' three parts and is rejected.
         If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
         End If

         Dim strColumn As String = astrParts(0)
         ' One pair of enclosing brackets is accepted and removed, so "[ItemID]" and "ItemID" are
         ' treated alike. "[[ItemID]]" still carries a bracket after stripping and fails the
         ' lookup.
         If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
            strColumn = strColumn.Substring(1, strColumn.Length - 2)
         End If

         Dim strMatch As String = Nothing
         For Each strKnown As String In astrSortColumns
            ' The match ignores case, so any capitalisation of a known column is accepted.
            If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
               strMatch = strKnown
               Exit For
            End If
         Next strKnown

         If strMatch Is Nothing Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
         End If

         ' The spelling from astrSortColumns is emitted, never the caller's text, so "itemid"
         ' still yields "[ItemID]".
         Dim strTermSql As String = "[" & strMatch & "]"
         If astrParts.Length = 2 Then
            If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
               strTermSql &= " ASC"
            ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
               strTermSql &= " DESC"
            Else
               Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
         End If

         aryTerms.Add(strTermSql)
      Next strTerm

      Return Join(aryTerms.ToArray, ", ")
   End Function

End Class
