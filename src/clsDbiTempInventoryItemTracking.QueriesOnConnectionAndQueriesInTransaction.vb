' Reads rows of the iTempInventoryItemTracking table through ADO.NET, always selecting the same
' three columns and returning them either as a typed DataSet or as a single typed row. Each Shared
' method builds its SELECT text, adds a WHERE clause from either a Long key or caller-supplied
' SqlParameters whose names double as column names, optionally appends a checked ORDER BY, and
' fills the result through a SqlDataAdapter. The DataSet methods run on a bare connection, while
' the DataRow methods also take a transaction and return only the first row, or Nothing. No state
' is kept between calls, and each call depends only on the connection and transaction it is given.
' Every failure except a thread abort reaches the caller as an ApplicationException that wraps the
' original exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

#Region "Object Implementation"


    Friend Shared Function GetDataSetSort( _
       ByVal strOrderBy As String, _
       ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams() As SqlParameter _
     ) As clsDsiTempInventoryItemTracking

        ' The validation exceptions thrown inside this Try are caught by the general handler
        ' below. The caller therefore sees an outer ApplicationException whose InnerException is
        ' the validation error.
        Try
            ' multiple search arguments are "AND"ed together
            Dim alstrWhere As New List(Of String)
            Dim strSelectStatement As String
            strSelectStatement = "SELECT " _
               & "[TempInventoryItemTrackingID], " _
               & "[InventoryItemTrackingID], " _
               & "[TempInventoryItemTrackingSelected] " _
               & "FROM [iTempInventoryItemTracking]"

            ' Trim("@"c) strips '@' from both ends of the name, so "@Col" becomes "Col". That text
            ' goes between brackets as the column name, so it must name a real column of the table
            ' or the server rejects the statement.
            For Each spParam In aspParams
               If Not spParam.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
               End If
               ' final format of statement is -- WHERE [field1] = @Param1 AND [field2] = @Param2  --
               alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Checking the count keeps an empty parameter list from leaving a dangling " WHERE "
            ' with no condition after it.
            If alstrWhere.Count > 0 Then
               strSelectStatement &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If
            ' strOrderBy is not parameterized, so only column names, brackets, commas and sort keywords are accepted
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
               ' For example, "[InventoryItemTrackingID] DESC, TempInventoryItemTrackingID" passes
               ' because it holds only word characters, brackets, spaces and a comma.
               ' "InventoryItemTrackingID-1" fails on the '-', as would any parenthesis, quote or
               ' semicolon.
               Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' ORDER BY is appended in every case, so strOrderBy must name at least one column. An
            ' empty or Nothing value passes the check above but leaves a bare ORDER BY the server
            ' cannot parse, and that error arrives wrapped by the catch below.
            strSelectStatement &= " ORDER BY " & strOrderBy

            ' The command runs on the caller's connection with no transaction; this method never
            ' closes or disposes the connection, so its lifetime stays with the caller.
            Using scSelect As New SqlCommand(strSelectStatement, scConnection)
               ' AddRange attaches the caller's SqlParameter objects themselves. An instance that
               ' is already held by another command's parameter collection makes SqlClient throw
               ' here.
               scSelect.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scSelect)
                  ' Fill the DataSet.
                  Dim dstRecords As New clsDsiTempInventoryItemTracking
                  ' Fill opens the connection if it is closed and closes it again afterwards, and
                  ' it leaves an already-open connection open. The rows are loaded into the typed
                  ' DataSet's table of this name.
                  sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

                  ' return DataSet value
                  Return dstRecords
               End Using
            End Using

         Catch thrEx As Threading.ThreadAbortException
            ' Re-throw because an underlying problem caused the thread abort
            Throw

         Catch ex As Exception
            ' The original exception is kept as InnerException, and its message gets a prefix
            ' naming the class and the table.
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

         End Try

    End Function
    ''' <summary>
    ''' Works like GetDataSetSort without the sort, except that parameters holding a String are
    ''' compared with LIKE, so a value such as "A%" matches any text that starts with A. All other
    ''' values use "=". The query has no ORDER BY, so the server decides the row order.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiTempInventoryItemTracking

        Try
            ' multiple search arguments are "AND"ed together
            Dim alstrWhere As New List(Of String)
            Dim strSelectStatement As String
            strSelectStatement = "SELECT " _
               & "[TempInventoryItemTrackingID], " _
               & "[InventoryItemTrackingID], " _
               & "[TempInventoryItemTrackingSelected] " _
               & "FROM [iTempInventoryItemTracking]"

            For Each spParam In aspParams
               If Not spParam.ParameterName.StartsWith("@") Then
                  Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
               End If
               ' final format of statement is -- WHERE [field1] = @Param1 AND [field2] LIKE @Param2  --
               If TypeOf spParam.Value Is String Then
                  ' The test looks at the parameter's Value, not its SqlDbType, so a String value
                  ' gets LIKE whatever type the parameter declares. Any '%' or '_' in that value
                  ' therefore acts as a wildcard.
                  alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
               Else
                  ' Nothing, DBNull.Value and every non-String value land here and are compared
                  ' with "=".
                  alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               End If
            Next
            If alstrWhere.Count > 0 Then
               strSelectStatement &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' The parameter objects that decided LIKE or "=" above are the same ones bound here,
            ' so the placeholder names in the WHERE text always match the bound names.
            Using scSelect As New SqlCommand(strSelectStatement, scConnection)
               scSelect.Parameters.AddRange(aspParams)

               Using sdaAdapter As New SqlDataAdapter(scSelect)
                  ' Fill the DataSet.
                  Dim dstRecords As New clsDsiTempInventoryItemTracking
                  sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

                  ' return DataSet value
                  Return dstRecords
               End Using
            End Using

         Catch thrEx As Threading.ThreadAbortException
            ' Re-throw because an underlying problem caused the thread abort
            Throw

         Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

         End Try

    End Function
    Friend Shared Function GetDataSetLikeSort( _
       ByVal strOrderBy As String, _
       ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams() As SqlParameter _
     ) As clsDsiTempInventoryItemTracking

       Try
          ' multiple search arguments are "AND"ed together
          Dim alstrWhere As New List(Of String)
          Dim strSelectStatement As String
          strSelectStatement = "SELECT " _
             & "[TempInventoryItemTrackingID], " _
             & "[InventoryItemTrackingID], " _
             & "[TempInventoryItemTrackingSelected] " _
             & "FROM [iTempInventoryItemTracking]"

          For Each spParam In aspParams
             If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
             End If
             ' final format of statement is -- WHERE [field1] = @Param1 AND [field2] LIKE @Param2  --
             If TypeOf spParam.Value Is String Then
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
             Else
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
             End If
          Next
          If alstrWhere.Count > 0 Then
             strSelectStatement &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
          End If
          ' strOrderBy is not parameterized, so only column names, brackets, commas and sort keywords are accepted
          If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
             ' This check runs after the WHERE text is built but before any command exists, so a
             ' rejected sort never reaches the server.
             Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
          End If
          ' As in GetDataSetSort, a non-empty sort list is required here.
          strSelectStatement &= " ORDER BY " & strOrderBy

          Using scSelect As New SqlCommand(strSelectStatement, scConnection)
             scSelect.Parameters.AddRange(aspParams)

             Using sdaAdapter As New SqlDataAdapter(scSelect)
                ' Fill the DataSet.
                Dim dstRecords As New clsDsiTempInventoryItemTracking
                sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

                ' return DataSet value
                Return dstRecords
             End Using
          End Using

       Catch thrEx As Threading.ThreadAbortException
          ' Re-throw because an underlying problem caused the thread abort
          Throw

       Catch ex As Exception
          Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

       End Try

    End Function

#End Region


#Region "GetDataSet"
#Region "Primary Key"
   ''' <summary>
   ''' Fetches the rows whose TempInventoryItemTrackingID equals the given key into a new typed
   ''' DataSet. A key with no match gives a DataSet with an empty table rather than an error.
   ''' </summary>
   Friend Shared Function GetDataSet( _
     ByVal scConnection As SqlConnection, _
     ByVal lngTempInventoryItemTrackingID As Long _
   ) As clsDsiTempInventoryItemTracking

      Try
         Dim strSelectStatement As String
         strSelectStatement = "SELECT " _
            & "[TempInventoryItemTrackingID], " _
            & "[InventoryItemTrackingID], " _
            & "[TempInventoryItemTrackingSelected] " _
            & "FROM [iTempInventoryItemTracking] " _
            & "WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

         Using scSelect As New SqlCommand(strSelectStatement, scConnection)
            ' AddWithValue infers the parameter type from the Long, so the key is sent as a bigint
            ' value.
            scSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)

            Using sdaAdapter As New SqlDataAdapter(scSelect)
               ' Fill the DataSet.
               Dim dstRecords As New clsDsiTempInventoryItemTracking
               sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

               ' return DataSet value
               Return dstRecords
            End Using
         End Using

      Catch thrEx As Threading.ThreadAbortException
         ' Re-throw because an underlying problem caused the thread abort
         Throw

      Catch ex As Exception
         Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

      End Try

   End Function
   ''' <summary>
   ''' Same key lookup as the GetDataSet above, plus a sort. Here the sort expression is checked
   ''' before any SQL text is built, while the parameter overload checks it afterwards; in both
   ''' cases nothing runs on the server before the check passes.
   ''' </summary>
   Friend Shared Function GetDataSetSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal lngTempInventoryItemTrackingID As Long _
   ) As clsDsiTempInventoryItemTracking

      Try
         ' strOrderBy is not parameterized, so only column names, brackets, commas and sort keywords are accepted
         If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
         End If
         Dim strSelectStatement As String
         strSelectStatement = "SELECT " _
            & "[TempInventoryItemTrackingID], " _
            & "[InventoryItemTrackingID], " _
            & "[TempInventoryItemTrackingSelected] " _
            & "FROM [iTempInventoryItemTracking] " _
            & "WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID " _
            & "ORDER BY " & strOrderBy

         Using scSelect As New SqlCommand(strSelectStatement, scConnection)
            ' Only the key is parameterized. The sort text is part of the statement itself, which
            ' is why it has to pass the pattern check above.
            scSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)

            Using sdaAdapter As New SqlDataAdapter(scSelect)
               ' Fill the DataSet.
               Dim dstRecords As New clsDsiTempInventoryItemTracking
               sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

               ' return DataSet value
               Return dstRecords
            End Using
         End Using

      Catch thrEx As Threading.ThreadAbortException
         ' Re-throw because an underlying problem caused the thread abort
         Throw

      Catch ex As Exception
         Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

      End Try

   End Function
#End Region
#End Region


#Region "GetRecord"
#Region "Primary Key"
   ''' <summary>
   ''' Runs the same key query as the primary-key GetDataSet and also returns a whole DataSet, not a
   ''' single row. Only the label in the error message differs.
   ''' </summary>
   Friend Shared Function GetRecord( _
      ByVal scConnection As SqlConnection, _
      ByVal lngTempInventoryItemTrackingID As Long _
   ) As clsDsiTempInventoryItemTracking

      Try
         Dim strSelectStatement As String
         strSelectStatement = "SELECT " _
            & "[TempInventoryItemTrackingID], " _
            & "[InventoryItemTrackingID], " _
            & "[TempInventoryItemTrackingSelected] " _
            & "FROM [iTempInventoryItemTracking] " _
            & "WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

         Using scSelect As New SqlCommand(strSelectStatement, scConnection)
            scSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)

            Using sdaAdapter As New SqlDataAdapter(scSelect)
               ' Fill the DataSet.
               Dim dstRecords As New clsDsiTempInventoryItemTracking
               sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

               ' return DataSet value
               Return dstRecords
            End Using
         End Using

      Catch thrEx As Threading.ThreadAbortException
         ' Re-throw because an underlying problem caused the thread abort
         Throw

      Catch ex As Exception
         Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetRecord: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

      End Try

   End Function
#End Region

   ''' <summary>
   ''' Filters by equality on caller-supplied parameters in the same way as GetDataSetSort, but
   ''' without sorting. It returns every match in a DataSet, so a caller that wants one record must
   ''' pick it from the table itself.
   ''' </summary>
   Friend Shared Function GetRecord( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiTempInventoryItemTracking

    Try
      ' multiple search arguments are "AND"ed together
      Dim alstrWhere As New List(Of String)
      Dim strSelectStatement As String
      strSelectStatement = "SELECT " _
                             & "[TempInventoryItemTrackingID], " _
                             & "[InventoryItemTrackingID], " _
                             & "[TempInventoryItemTrackingSelected] " _
                             & "FROM [iTempInventoryItemTracking]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          ' A name without the '@', such as "TempInventoryItemTrackingSelected", fails here before
          ' any SQL is sent. The error then comes back wrapped again by the general catch.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' final format of statement is -- WHERE [field1] = @Param1 AND [field2] = @Param2  --
        alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If alstrWhere.Count > 0 Then
        strSelectStatement &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If

      Using scSelect As New SqlCommand(strSelectStatement, scConnection)
        scSelect.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scSelect)
          ' Fill the DataSet.
          Dim dstRecords As New clsDsiTempInventoryItemTracking
          sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

          ' return DataSet value
          Return dstRecords
        End Using
      End Using

    Catch thrEx As Threading.ThreadAbortException
      ' Re-throw because an underlying problem caused the thread abort
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetRecord: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

    End Try

  End Function
  ''' <summary>
  ''' LIKE variant of the parameter GetRecord. String values become patterns, other values are
  ''' compared with "=", and all matching rows are returned unsorted in a DataSet.
  ''' </summary>
  Friend Shared Function GetRecordLike( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiTempInventoryItemTracking

    Try
      ' multiple search arguments are "AND"ed together
      Dim alstrWhere As New List(Of String)
      Dim strSelectStatement As String
      strSelectStatement = "SELECT " _
                             & "[TempInventoryItemTrackingID], " _
                             & "[InventoryItemTrackingID], " _
                             & "[TempInventoryItemTrackingSelected] " _
                             & "FROM [iTempInventoryItemTracking]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' final format of statement is -- WHERE [field1] = @Param1 AND [field2] LIKE @Param2  --
        If TypeOf spParam.Value Is String Then
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If alstrWhere.Count > 0 Then
        strSelectStatement &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If

      Using scSelect As New SqlCommand(strSelectStatement, scConnection)
        scSelect.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scSelect)
          ' Fill the DataSet.
          Dim dstRecords As New clsDsiTempInventoryItemTracking
          sdaAdapter.Fill(dstRecords, "iTempInventoryItemTracking")

          ' return DataSet value
          Return dstRecords
        End Using
      End Using

    Catch thrEx As Threading.ThreadAbortException
      ' Re-throw because an underlying problem caused the thread abort
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetRecord: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

    End Try

  End Function
#End Region


#Region "GetDataRow"
   ''' <summary>
   ''' Returns the first row of the whole table as read within the given transaction, or Nothing if
   ''' the table is empty. The query has no WHERE and no ORDER BY, so it does not define which row
   ''' comes first.
   ''' </summary>
   Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction _
   ) As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking
      ' Declared outside the Try so that the Return after End Try can read it. It stays Nothing
      ' when Fill loads no rows.
      Dim driRecord As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking = Nothing

      Try
         Dim strSelectStatement As String
         strSelectStatement = "SELECT " _
            & "[TempInventoryItemTrackingID], " _
            & "[InventoryItemTrackingID], " _
            & "[TempInventoryItemTrackingSelected] " _
            & "FROM [iTempInventoryItemTracking]"

         ' Passing the transaction enlists the command in it. SqlClient refuses to run a command
         ' that lacks the transaction on a connection with a pending local transaction, and
         ' Nothing is accepted when no transaction is pending.
         Using scSelect As New SqlCommand(strSelectStatement, scConnection, stTransaction)
            Using sdaAdapter As New SqlDataAdapter(scSelect)
               ' Fill the DataTable.
               Using dtbRecords As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking
                  ' Filling the typed table makes each row an instance of the typed row class,
                  ' which the DirectCast below relies on.
                  sdaAdapter.Fill(dtbRecords)
                  If dtbRecords.Rows.Count > 0 Then
                     ' Only row 0 is kept. Any further rows are dropped together with the table
                     ' object when the Using block ends.
                     driRecord = DirectCast(dtbRecords.Rows(0), clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking)
                  End If
               End Using
            End Using
         End Using

      Catch thrEx As Threading.ThreadAbortException
         ' Re-throw because an underlying problem caused the thread abort
         Throw

      Catch ex As Exception
         Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

      End Try

      ' Reached only when no exception escaped, because both Catch blocks rethrow.
      Return driRecord

   End Function
   ''' <summary>
   ''' Filters by equality on the parameters within the transaction. When several rows match, only
   ''' the first one the server returns is kept, and with no ORDER BY that choice is not fixed by
   ''' the query.
   ''' </summary>
   Friend Shared Function GetDataRow( _
     ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter _
   ) As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking
      Dim driRecord As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking = Nothing

      Try
         ' multiple search arguments are "AND"ed together
         Dim alstrWhere As New List(Of String)
         Dim strSelectStatement As String
         strSelectStatement = "SELECT " _
            & "[TempInventoryItemTrackingID], " _
            & "[InventoryItemTrackingID], " _
            & "[TempInventoryItemTrackingSelected] " _
            & "FROM [iTempInventoryItemTracking]"

         For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' final format of statement is -- WHERE [field1] = @Param1 AND [field2] = @Param2  --
            alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
         Next
         If alstrWhere.Count > 0 Then
            strSelectStatement &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
         End If

         ' Like the overload without parameters, this command has to carry the transaction
         ' whenever one is pending on the connection.
         Using scSelect As New SqlCommand(strSelectStatement, scConnection, stTransaction)
            scSelect.Parameters.AddRange(aspParams)

            Using sdaAdapter As New SqlDataAdapter(scSelect)
               ' Fill the DataTable.
               Using dtbRecords As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking
                  sdaAdapter.Fill(dtbRecords)
                  If dtbRecords.Rows.Count > 0 Then
                     driRecord = DirectCast(dtbRecords.Rows(0), clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking)
                  End If
               End Using
            End Using
         End Using

      Catch thrEx As Threading.ThreadAbortException
         ' Re-throw because an underlying problem caused the thread abort
         Throw

      Catch ex As Exception
         Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

      End Try

      Return driRecord

   End Function
   ''' <summary>
   ''' LIKE variant of GetDataRow. For example, a single String parameter whose value is "A%"
   ''' returns the first row whose column starts with A, or Nothing if no row matches.
   ''' </summary>
   Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking
      Dim driRecord As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking = Nothing

      Try
         ' multiple search arguments are "AND"ed together
         Dim alstrWhere As New List(Of String)
         Dim strSelectStatement As String
         strSelectStatement = "SELECT " _
                              & "[TempInventoryItemTrackingID], " _
                              & "[InventoryItemTrackingID], " _
                              & "[TempInventoryItemTrackingSelected] " _
                              & "FROM [iTempInventoryItemTracking]"

         For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' final format of statement is -- WHERE [field1] = @Param1 AND [field2] LIKE @Param2  --
            If TypeOf spParam.Value Is String Then
               alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
            Else
               alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next
         If alstrWhere.Count > 0 Then
            strSelectStatement &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
         End If

         ' The LIKE filter is evaluated inside the transaction, so it also sees rows the
         ' transaction has changed but not yet committed.
         Using scSelect As New SqlCommand(strSelectStatement, scConnection, stTransaction)
            scSelect.Parameters.AddRange(aspParams)

            Using sdaAdapter As New SqlDataAdapter(scSelect)
               ' Fill the DataTable.
               Using dtbRecords As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking
                  sdaAdapter.Fill(dtbRecords)
                  If dtbRecords.Rows.Count > 0 Then
                     driRecord = DirectCast(dtbRecords.Rows(0), clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking)
                  End If
               End Using
            End Using
         End Using

      Catch thrEx As Threading.ThreadAbortException
         ' Re-throw because an underlying problem caused the thread abort
         Throw

      Catch ex As Exception
         Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

      End Try

      ' Nothing here means no row matched, because errors surface as exceptions instead.
      Return driRecord

   End Function

#Region "Primary Key"
   ''' <summary>
   ''' Looks up the key inside the given transaction, so it sees rows that this transaction has
   ''' written but not committed. It returns Nothing when the key is absent.
   ''' </summary>
   Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal lngTempInventoryItemTrackingID As Long _
   ) As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking
      Dim driRecord As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking = Nothing

      Try
         Dim strSelectStatement As String
         strSelectStatement = "SELECT " _
            & "[TempInventoryItemTrackingID], " _
            & "[InventoryItemTrackingID], " _
            & "[TempInventoryItemTrackingSelected] " _
            & "FROM [iTempInventoryItemTracking] " _
            & "WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

         Using scSelect As New SqlCommand(strSelectStatement, scConnection, stTransaction)
            ' As in the other key lookups, the Long is sent as a bigint parameter.
            scSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)

            Using sdaAdapter As New SqlDataAdapter(scSelect)
               ' Fill the DataTable.
               Using dtbRecords As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking
                  sdaAdapter.Fill(dtbRecords)
                  If dtbRecords.Rows.Count > 0 Then
                     driRecord = DirectCast(dtbRecords.Rows(0), clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking)
                  End If
               End Using
            End Using
         End Using

      Catch thrEx As Threading.ThreadAbortException
         ' Re-throw because an underlying problem caused the thread abort
         Throw

      Catch ex As Exception
         Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

      End Try

      ' If several rows carried the same key, only the first one the server returned is given back
      ' here.
      Return driRecord

   End Function
#End Region
#End Region

End Class
