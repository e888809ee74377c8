' Reads rows of the iItemJob table with ADO.NET. Each query method writes the same eight-column
' SELECT, may add a WHERE clause built from the caller's SqlParameter names, may add an ORDER BY
' from CheckOrderBy, and then uses a SqlDataAdapter to fill a new typed dataset or typed table.
' The ParamArray overloads turn each parameter name, minus its '@', into a column condition, and
' join the conditions with AND; the Like variants use LIKE for String values and = for everything
' else. GetRecordLike runs on a bare connection, while every other query method binds the caller's
' transaction to its command, so the connection must be the one that transaction belongs to. Any
' failure except a thread abort reaches the caller as an ApplicationException that wraps the
' original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemJob

    '####################################################################################################
    ' Get a single record from table: iItemJob
    '####################################################################################################
    Friend Shared Function GetRecordLike( _
                          ByVal scConnection As SqlClient.SqlConnection, _
                          ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                         ) As clsDsiItemJob

        ' Builds a filtered SELECT, runs it on scConnection with no transaction, and returns a
        ' typed dataset whose iItemJob table holds every matching row. Despite the header, that
        ' table can hold zero, one or many rows, so callers must check its row count. Because no
        ' transaction is set on the command, SqlCommand refuses to run it while scConnection has a
        ' pending local transaction.
        Dim dsiItemJob As clsDsiItemJob
        ' Holds one condition string per parameter, such as "[JobID] = @JobID". They are joined
        ' with AND once the loop ends.
        Dim astrParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelectCommand As String

        ' The command and the adapter are created inside the Try and disposed by the Using blocks,
        ' so each call works with fresh objects.
        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter

        Try
            astrParams = New List(Of String)

            '-------------------------------------------------
            ' Set up select SQL command to bring back record
            '-------------------------------------------------
            strSelectCommand = _
                     "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '---------------------------------
            ' Add any provided WHERE criteria
            '---------------------------------
            For Each spParam In aspParams
                ' Parameter names double as column names, so each one must start with '@'. This
                ' exception is raised inside the Try, so the general Catch below wraps it again,
                ' and the caller sees it as the InnerException of an outer ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                              "Parameter name missing leading '@'. Parameter: " & _
                              spParam.ParameterName
                              )
                End If
                ' The runtime type of Value picks the operator. A String gets LIKE, so the caller
                ' puts % or _ wildcards in the value itself, and a string with no wildcard acts
                ' like an exact match. Any other type, including DBNull or Nothing, fails the
                ' TypeOf test and takes the = branch.
                If TypeOf (spParam.Value) Is String Then
                    ' Trim(Chr(64)) strips '@' from both ends of the name. So "@SerialNumber"
                    ' holding "AB%" yields "[SerialNumber] LIKE @SerialNumber". The bracketed name
                    ' must be a real column of iItemJob, or SQL Server rejects the statement when
                    ' Fill runs it.
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " LIKE " & _
                        spParam.ParameterName _
                    )
                Else
                    ' Example: "@JobID" holding a Guid yields "[JobID] = @JobID", which matches
                    ' only rows with exactly that value.
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " = " & _
                        spParam.ParameterName _
                    )
                End If
            Next

            ' With no parameters, no WHERE is added and the whole table is read. Two parameters,
            ' @JobID holding a Guid and @SerialNumber holding "AB%", append " WHERE [JobID] =
            ' @JobID AND [SerialNumber] LIKE @SerialNumber".
            If (astrParams.Count > 0) Then
                strSelectCommand &= _
                    " WHERE " & _
                    Join(astrParams.ToArray(), " AND ")
            End If

            '---------------------------------------------------
            ' Create command and adapter objects for operations
            '---------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection)
            Using scCommand
                ' The caller's SqlParameter objects supply the values, bound by the same names
                ' that were written into the SQL above. A SqlParameter can belong to only one
                ' parameter collection at a time, so callers must pass objects that are not
                ' already in another command, or AddRange throws and the error is wrapped below.
                scCommand.Parameters.AddRange(aspParams)
                iadData = New SqlDataAdapter(scCommand)
                Using iadData
                    '----------------------------------------------------------
                    ' Load a record using a typed dataset versus a data reader
                    ' This makes it easier when binding to the controls
                    '----------------------------------------------------------
                    dsiItemJob = New clsDsiItemJob
                    ' Fill opens scConnection if it is closed and closes it again afterwards, and
                    ' it leaves an already open connection open. The rows go into the dataset
                    ' table named iItemJob.
                    iadData.Fill(dsiItemJob, "iItemJob")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetRecord: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        '----------------------------------------------------------
        ' Load a record using a typed dataset versus a data reader
        ' This makes it easier when binding to the controls
        '----------------------------------------------------------
        Return (dsiItemJob)

    End Function

    '####################################################################################################
    ' Get a single row from table: iItemJob
    '    NOTE: Return Nothing if not found
    '####################################################################################################
    Friend Shared Function GetDataRow( _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction _
                          ) As clsDriItemJob

        ' Reads the whole iItemJob table inside the caller's transaction and returns its first
        ' row, or Nothing when the table is empty. The SELECT has neither WHERE nor ORDER BY, so
        ' SQL Server decides which row comes first, and that row can differ from one call to the
        ' next.
        Dim drwData As clsDriItemJob
        Dim strSelectCommand As String

        Dim scCommand As SqlClient.SqlCommand
        Dim iadData As SqlClient.SqlDataAdapter
        Dim dtbItemJobs As clsDtiItemJob

        ' Starts as Nothing, so an empty result is returned as Nothing, never as an unassigned
        ' row.
        drwData = Nothing

        Try
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                     "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            ' Leaving these blocks disposes the command and the adapter. The loaded rows live in
            ' dtbItemJobs and do not depend on either object.
            Using scCommand
                iadData = New SqlDataAdapter(scCommand)
                Using iadData
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    Using dtbItemJobs
                        ' The transaction is bound to the command, so the connection must already
                        ' be open and must own stTransaction. The read then runs inside that
                        ' transaction and sees its uncommitted changes.
                        iadData.Fill(dtbItemJobs)

                        ' Only Rows(0) is handed back when several rows load. The other rows stay
                        ' in the same table and are not returned.
                        If (dtbItemJobs.Rows.Count > 0) Then
                            ' Return a reference to the first row
                            drwData = dtbItemJobs.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataRow: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        ' Every Catch rethrows, so this line runs only after the query succeeded. drwData is then
        ' either Nothing or a row whose Table is dtbItemJobs.
        Return (drwData)

    End Function

    '####################################################################################################
    ' Get a single row from table: iItemJob
    '    NOTE: Return Nothing if not found
    '####################################################################################################
    Friend Shared Function GetDataRow( _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                          ) As clsDriItemJob

        ' Works like the parameterless overload but narrows the read with one equality condition
        ' per parameter, and returns the first match or Nothing. Unlike the Like variants, every
        ' parameter here gets =, strings included, so a value such as "AB%" matches only that
        ' literal text.
        Dim drwData As clsDriItemJob
        Dim astrParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter
        Dim dtbItemJobs As clsDtiItemJob

        drwData = Nothing

        Try
            astrParams = New List(Of String)
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                     "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '---------------------------------
            ' Add any provided WHERE criteria
            '---------------------------------
            For Each spParam In aspParams
                ' The '@' check runs before any SQL is sent. A name such as "JobID" throws here,
                ' and the general Catch then wraps that exception.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                              "Parameter name missing leading '@'. Parameter: " & _
                              spParam.ParameterName
                              )
                End If
                ' Example: @ItemID and @JobID give "[ItemID] = @ItemID" and "[JobID] = @JobID".
                ' The value's type plays no part in this overload.
                astrParams.Add( _
                   "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                   " = " & _
                   spParam.ParameterName _
               )
            Next

            ' An empty ParamArray leaves the query with no WHERE, so the result is the same as
            ' from the parameterless overload: the first row of the whole table.
            If (astrParams.Count > 0) Then
                strSelectCommand &= _
                     " WHERE " & _
                     Join(astrParams.ToArray(), " AND ")
            End If

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using scCommand
                ' The SQL placeholders are the parameter names themselves, so values bind by name
                ' with no further mapping. The caller's objects must not belong to another
                ' command's collection.
                scCommand.Parameters.AddRange(aspParams)
                iadData = New SqlDataAdapter(scCommand)
                Using iadData
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    Using dtbItemJobs
                        iadData.Fill(dtbItemJobs)

                        ' Several rows can match when the parameters do not pin down one row. With
                        ' no ORDER BY, which of them comes back is not fixed.
                        If (dtbItemJobs.Rows.Count > 0) Then
                            ' Return a reference to the first row
                            drwData = dtbItemJobs.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataRow: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (drwData)

    End Function

    '####################################################################################################
    ' Get a single row from table: iItemJob
    '    NOTE: Return Nothing if not found
    '####################################################################################################
    Friend Shared Function GetDataRowLike( _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                          ) As clsDriItemJob

        ' Returns the first row that matches mixed LIKE and equality conditions inside the
        ' caller's transaction, or Nothing if no row matches. For example, passing @SerialNumber
        ' holding "AB%" returns some row whose SerialNumber starts with AB, or Nothing.
        Dim drwData As clsDriItemJob
        Dim astrParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter
        Dim dtbItemJobs As clsDtiItemJob

        drwData = Nothing

        Try
            astrParams = New List(Of String)
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                     "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '---------------------------------
            ' Add any provided WHERE criteria
            '---------------------------------
            For Each spParam In aspParams
                ' Same '@' precondition as the other ParamArray overloads. Failures are wrapped
                ' once more by the general Catch.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                              "Parameter name missing leading '@'. Parameter: " & _
                              spParam.ParameterName
                              )
                End If
                ' Only the .NET type of Value counts, not the column's SQL type. A number passed
                ' as text, such as "42", is compared with LIKE, while the same number passed as an
                ' Integer is compared with =.
                If TypeOf (spParam.Value) Is String Then
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " LIKE " & _
                        spParam.ParameterName _
                    )
                Else
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " = " & _
                        spParam.ParameterName _
                    )
                End If
            Next

            ' All conditions are joined with AND, so a row must satisfy every pattern and every
            ' equality to be found.
            If (astrParams.Count > 0) Then
                strSelectCommand &= _
                     " WHERE " & _
                     Join(astrParams.ToArray(), " AND ")
            End If

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using scCommand
                ' Values bind by the names written into the WHERE text above. A name used in the
                ' SQL without a matching parameter makes SQL Server report an undeclared variable
                ' during Fill.
                scCommand.Parameters.AddRange(aspParams)
                iadData = New SqlDataAdapter(scCommand)
                Using iadData
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    Using dtbItemJobs
                        ' Runs under stTransaction, which only exists on an open connection, so
                        ' Fill neither opens nor closes the connection here.
                        iadData.Fill(dtbItemJobs)

                        ' When a pattern matches several rows, only the first loaded row is
                        ' returned, and the order is not fixed because the query has no ORDER BY.
                        If (dtbItemJobs.Rows.Count > 0) Then
                            ' Return a reference to the first row
                            drwData = dtbItemJobs.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataRow: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (drwData)

    End Function

    '####################################################################################################
    ' Get a single row from table: iItemJob
    '    NOTE: Return Nothing if not found
    '####################################################################################################
    Friend Shared Function GetDataRow( _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal guidItemJobID As Guid _
                          ) As clsDriItemJob

        ' Looks up a row by its ItemJobID inside the caller's transaction, and returns Nothing
        ' when no row has that value. The WHERE clause is fixed in the SQL text, so no column name
        ' comes from the caller.
        Dim drwData As clsDriItemJob
        Dim strSelectCommand As String

        Dim scCommand As SqlClient.SqlCommand
        Dim iadData As SqlClient.SqlDataAdapter
        Dim dtbItemJobs As clsDtiItemJob

        drwData = Nothing

        Try
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                    "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID"

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using scCommand
                ' AddWithValue infers SqlDbType.UniqueIdentifier from the Guid argument. The name
                ' "@ItemJobID" must match the placeholder in the fixed SQL exactly.
                scCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)
                iadData = New SqlDataAdapter(scCommand)
                Using iadData
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    Using dtbItemJobs
                        iadData.Fill(dtbItemJobs)

                        ' If ItemJobID values repeat, only the first loaded row is returned.
                        ' Otherwise this yields the single matching row.
                        If (dtbItemJobs.Rows.Count > 0) Then
                            ' Return a reference to the first row
                            drwData = dtbItemJobs.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataRow: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (drwData)

    End Function

    '####################################################################################################
    ' Get all rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTable( _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction _
                          ) As clsDtiItemJob

        ' Loads every iItemJob row into a new typed table inside the caller's transaction. Unlike
        ' the GetDataRow overloads, the table is not wrapped in Using; it passes to the caller,
        ' who owns it from then on. An empty table comes back as a table with zero rows, not as
        ' Nothing.
        Dim dtbItemJobs As clsDtiItemJob
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter

        Try
            '----------------------
            ' Create select command
            '----------------------
            strSelectCommand = _
                "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            ' Using with parentheses disposes the same object as Using without them; the
            ' parentheses only group the expression.
            Using (scCommand)
                iadData = New SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' Callers learn how many rows loaded from Rows.Count on the returned table.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        ' Reached only when Fill succeeded, since each Catch rethrows, so dtbItemJobs is always
        ' assigned at this point.
        Return (dtbItemJobs)

    End Function

    '####################################################################################################
    ' Get all rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTableSort( _
                           ByVal strOrderBy As String, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction _
                          ) As clsDtiItemJob

        ' Same as the full-table GetDataTable, but appends ORDER BY followed by whatever text
        ' CheckOrderBy returns for strOrderBy. That text is joined into the SQL string, not bound
        ' as a parameter, so it must be a valid sort list for iItemJob's columns, or SQL Server
        ' rejects the statement during Fill.
        Dim dtbItemJobs As clsDtiItemJob
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter

        Try
            '----------------------
            ' Create select command
            '----------------------
            strSelectCommand = _
                "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] ORDER BY " & CheckOrderBy(strOrderBy)

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            ' The command carries stTransaction, so the caller's connection must be open and must
            ' own that transaction.
            Using (scCommand)
                iadData = New SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' Errors thrown by CheckOrderBy, or by an invalid sort expression, are caught
                    ' below and wrapped with the GetDataTable prefix.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (dtbItemJobs)

    End Function

    '####################################################################################################
    ' Get rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTable( _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                          ) As clsDtiItemJob

        ' Returns every row where each supplied column equals its parameter value, inside the
        ' caller's transaction. Strings are compared with = here, so patterns need
        ' GetDataTableLike. With no parameters the full table is returned.
        Dim dtbItemJobs As clsDtiItemJob
        Dim astrParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter

        Try
            astrParams = New List(Of String)
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                    "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '---------------------------------
            ' Add any provided WHERE criteria
            '---------------------------------
            For Each spParam In aspParams
                ' Checked while the SQL is being built. The failure is caught by the general Catch
                ' and wrapped, so callers see an ApplicationException whose InnerException carries
                ' this message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                              "Parameter name missing leading '@'. Parameter: " & _
                              spParam.ParameterName
                              )
                End If
                ' Example: "@InventoryID" gives "[InventoryID] = @InventoryID". The column name is
                ' taken from the parameter name exactly as written, minus its '@' characters.
                astrParams.Add( _
                   "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                   " = " & _
                   spParam.ParameterName _
               )
            Next

            ' Example: @JobID and @ItemID append " WHERE [JobID] = @JobID AND [ItemID] = @ItemID",
            ' so a row must match both values.
            If (astrParams.Count > 0) Then
                strSelectCommand &= _
                     " WHERE " & _
                     Join(astrParams.ToArray(), " AND ")
            End If

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using (scCommand)
                ' The parameters are added after the SQL text is complete. Their names must be the
                ' same strings used in the WHERE text.
                scCommand.Parameters.AddRange(aspParams)
                iadData = New SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' The filled table is returned to the caller and is not disposed here. Zero
                    ' matches give an empty table.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (dtbItemJobs)

    End Function

    '####################################################################################################
    ' Get rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTableSort( _
                           ByVal strOrderBy As String, _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                          ) As clsDtiItemJob

        ' Filters like the equality GetDataTable overload, then sorts by the text CheckOrderBy
        ' returns. Order matters: the WHERE text must be complete before ORDER BY is appended,
        ' which is why the sort is added only after the conditions are joined.
        Dim dtbItemJobs As clsDtiItemJob
        Dim astrParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter

        Try
            astrParams = New List(Of String)
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                    "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '---------------------------------
            ' Add any provided WHERE criteria
            '---------------------------------
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                              "Parameter name missing leading '@'. Parameter: " & _
                              spParam.ParameterName
                              )
                End If
                astrParams.Add( _
                   "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                   " = " & _
                   spParam.ParameterName _
               )
            Next

            ' With no parameters this is skipped, and the ORDER BY below follows FROM [iItemJob]
            ' directly.
            If (astrParams.Count > 0) Then
                strSelectCommand &= _
                     " WHERE " & _
                     Join(astrParams.ToArray(), " AND ")
            End If

            ' Appended whether or not there are conditions. With one parameter the statement
            ' becomes "... FROM [iItemJob] WHERE [JobID] = @JobID ORDER BY" followed by the sort
            ' text.
            strSelectCommand &= _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using (scCommand)
                ' Same binding rule as the other ParamArray overloads. The caller's SqlParameter
                ' objects must not belong to another command.
                scCommand.Parameters.AddRange(aspParams)
                iadData = New SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' An empty result gives an empty table, still returned to the caller.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (dtbItemJobs)

    End Function

    '####################################################################################################
    ' Get rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTableLike( _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                          ) As clsDtiItemJob

        ' Returns every row that matches the conditions inside the caller's transaction, using
        ' LIKE for String values and = for the rest. It builds the same WHERE clause as
        ' GetDataRowLike but keeps all matching rows instead of only the first.
        Dim dtbItemJobs As clsDtiItemJob
        Dim astrParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter

        Try
            astrParams = New List(Of String)
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                    "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '---------------------------------
            ' Add any provided WHERE criteria
            '---------------------------------
            For Each spParam In aspParams
                ' Same '@' precondition as the other ParamArray overloads, wrapped again by the
                ' general Catch.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                              "Parameter name missing leading '@'. Parameter: " & _
                              spParam.ParameterName
                              )
                End If
                ' Value's type chooses the operator. To get LIKE on a column, the caller must pass
                ' a String value; a Guid or numeric value stays on =.
                If TypeOf (spParam.Value) Is String Then
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " LIKE " & _
                        spParam.ParameterName _
                    )
                Else
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " = " & _
                        spParam.ParameterName _
                    )
                End If
            Next

            ' Example: @SerialNumber holding "%7" alone appends " WHERE [SerialNumber] LIKE
            ' @SerialNumber", which matches serial numbers ending in 7.
            If (astrParams.Count > 0) Then
                strSelectCommand &= _
                     " WHERE " & _
                     Join(astrParams.ToArray(), " AND ")
            End If

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using (scCommand)
                ' Parameter values are bound, not joined into the SQL text, so wildcard characters
                ' in a value act only as LIKE patterns.
                scCommand.Parameters.AddRange(aspParams)
                iadData = New SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' Zero matches give an empty table, not Nothing.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (dtbItemJobs)

    End Function

    '####################################################################################################
    ' Get rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTableLikeSort( _
                           ByVal strOrderBy As String, _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                          ) As clsDtiItemJob

        ' Combines GetDataTableLike's mixed LIKE and = filter with the ORDER BY suffix returned by
        ' CheckOrderBy. All matching rows are returned in the requested order.
        Dim dtbItemJobs As clsDtiItemJob
        Dim astrParams As List(Of String)
        Dim spParam As SqlParameter
        Dim strSelectCommand As String

        Dim scCommand As SqlCommand
        Dim iadData As SqlDataAdapter

        Try
            astrParams = New List(Of String)
            '------------------------------------------------
            ' Set up search SQL command to find records
            '------------------------------------------------
            strSelectCommand = _
                    "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

            '---------------------------------
            ' Add any provided WHERE criteria
            '---------------------------------
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                              "Parameter name missing leading '@'. Parameter: " & _
                              spParam.ParameterName
                              )
                End If
                ' A String value gets LIKE and any other type gets =, as in GetDataTableLike.
                If TypeOf (spParam.Value) Is String Then
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " LIKE " & _
                        spParam.ParameterName _
                    )
                Else
                    astrParams.Add( _
                        "[" & spParam.ParameterName.Trim(Chr(64)) & "]" & _
                        " = " & _
                        spParam.ParameterName _
                    )
                End If
            Next

            ' Example: @JobID holding a Guid and @SerialNumber holding "AB%" append " WHERE
            ' [JobID] = @JobID AND [SerialNumber] LIKE @SerialNumber" before the sort is added.
            If (astrParams.Count > 0) Then
                strSelectCommand &= _
                     " WHERE " & _
                     Join(astrParams.ToArray(), " AND ")
            End If

            ' Must follow the WHERE text. Appending it earlier would leave conditions after ORDER
            ' BY, which SQL Server rejects.
            strSelectCommand &= _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using (scCommand)
                ' Values bind by name to the placeholders in both the LIKE and = conditions.
                scCommand.Parameters.AddRange(aspParams)
                iadData = New SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' The table goes to the caller and is not disposed here.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (dtbItemJobs)

    End Function

    '####################################################################################################
    ' Get rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTable( _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal guidItemJobID As Guid _
                          ) As clsDtiItemJob

        ' Returns a typed table holding the rows whose ItemJobID equals the Guid, zero or more,
        ' inside the caller's transaction. Unlike the Guid overload of GetDataRow, it returns the
        ' table itself, so callers check Rows.Count instead of testing for Nothing.
        Dim dtbItemJobs As clsDtiItemJob
        Dim strSelectCommand As String

        Dim scCommand As SqlClient.SqlCommand
        Dim iadData As SqlClient.SqlDataAdapter

        Try
            '----------------------
            ' Create select command
            '----------------------
            strSelectCommand = _
                 "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID"

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using (scCommand)
                ' The name here and the placeholder in the fixed SQL must stay identical, or SQL
                ' Server reports an undeclared scalar variable when Fill runs.
                scCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)
                iadData = New SqlClient.SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' A missing ItemJobID gives an empty table rather than an exception.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (dtbItemJobs)

    End Function

    '####################################################################################################
    ' Get rows in table: iItemJob
    '####################################################################################################
    Friend Shared Function GetDataTableSort( _
                           ByVal strOrderBy As String, _
                           ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal guidItemJobID As Guid _
                          ) As clsDtiItemJob

        ' Performs the same lookup by ItemJobID and appends an ORDER BY from CheckOrderBy directly
        ' after the fixed WHERE clause. The sort text goes straight into the SQL string.
        Dim dtbItemJobs As clsDtiItemJob
        Dim strSelectCommand As String

        Dim scCommand As SqlClient.SqlCommand
        Dim iadData As SqlClient.SqlDataAdapter

        Try
            '----------------------
            ' Create select command
            '----------------------
            strSelectCommand = _
                 "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)

            '--------------------------------------------------
            ' Create command and adapter object for operations
            '--------------------------------------------------
            scCommand = New SqlClient.SqlCommand(strSelectCommand, scConnection, stTransaction)
            Using (scCommand)
                ' AddWithValue infers UniqueIdentifier from the Guid, and the value binds to the
                ' placeholder in the fixed WHERE clause.
                scCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)
                iadData = New SqlClient.SqlDataAdapter(scCommand)
                Using (iadData)
                    '-----------------------------
                    ' Load the records found into 
                    ' the table object
                    '-----------------------------
                    dtbItemJobs = New clsDtiItemJob
                    ' The result is a new typed table owned by the caller, with zero rows when no
                    ' ItemJobID matches.
                    iadData.Fill(dtbItemJobs)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            '--------------------------------------------------------------
            ' Mask "normal" exception that occurs when processing is ended
            ' at the application level
            '--------------------------------------------------------------
            Throw

        Catch ex As Exception
            '------------------
            ' General exception
            '------------------
            Throw New ApplicationException( _
                      "clsDbiItemJob.GetDataTable: " & _
                      "Error retrieving data from table ""iItemJob"": " & _
                      ex.Message _
                      , ex _
                  )

        End Try

        Return (dtbItemJobs)

    End Function


    ''' <summary>
    ''' Removes one enclosing pair of square brackets from a name, so "[ItemID]" becomes "ItemID"
    ''' and "[[x]]" becomes "[x]". A name missing either bracket comes back unchanged, for example
    ''' "ItemID" or "[ItemID". strName must not be Nothing, because reading .Length on it throws.
    ''' </summary>
    Private Shared Function StripBrackets(ByVal strName As String) As String

        ' All three tests must pass before anything is cut. "[]" passes them and becomes the empty
        ' string.
        If strName.Length >= 2 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
            ' Substring(1, Length - 2) drops the first and last characters. "[JobID]" has 7
            ' characters, so Substring(1, 5) returns "JobID".
            Return strName.Substring(1, strName.Length - 2)
        End If
        Return strName

    End Function

End Class
