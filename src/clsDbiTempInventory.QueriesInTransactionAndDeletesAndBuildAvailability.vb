#Region " clsDbiTempInventory class (iTempInventory database table interface) "

''' <summary>
''' The clsDbiTempInventory class is used to provide interactions with the database table and its associated stored procedures.
''' </summary>
''' <remarks>This file was auto-generated so manual changes may be overwritten.  Since many of the methods in
''' this class directly call stored procedures, their parameters should correspond with the actual stored 
''' procedure parameters.</remarks>
Partial Friend NotInheritable Class clsDbiTempInventory

#Region " Partial Code in Separate File "

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Get a datatable with the iTempInventory table's records for a given TempInventoryID.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <returns>A typed datatable.  This datatable will contain 0 rows if there is no matching data in the table, 
    ''' and will never be Nothing.</returns>
    ''' <remarks>Note that the datatable may have constraints that may be violated when loading it (e.g. loading
    ''' a non-null field from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal lngTempInventoryID As Long _
                                        ) As clsDtiTempInventory
        Try

            ' The column list must match the typed table's columns by name so Fill fills them
            ' rather than adding new ones.
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                     "FROM [iTempInventory] " & _
                                     "WHERE [TempInventoryID] = @TempInventoryID"

            ' Fill opens a closed connection and closes it again afterwards. When stTransaction is
            ' not Nothing, the connection must already be open and the transaction must belong to
            ' it.
            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the value, so the Long is sent as bigint.
                sqlCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim dti As New clsDtiTempInventory
                    ' Fill matches the selected columns to the typed table by name. Any column the
                    ' table lacks is added rather than rejected under the default schema action,
                    ' so the column list must stay in step with clsDtiTempInventory.
                    sqlAdapter.Fill(dti)
                    Return dti
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a datatable with the iTempInventory table's records for a given TempInventoryID sorted by a specified order by clause.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <returns>A typed datatable.  This datatable will contain 0 rows if there is no matching data in the table, 
    ''' and will never be Nothing.</returns>
    ''' <remarks>Note that the datatable may have constraints that may be violated when loading it (e.g. loading
    ''' a non-null field from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal stTransaction As SqlClient.SqlTransaction, _
                                            ByVal lngTempInventoryID As Long _
                                            ) As clsDtiTempInventory
        Try
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                    "[InventoryID], " & _
                                    "[TempInventorySelected] " & _
                               "FROM [iTempInventory] " & _
                               "WHERE [TempInventoryID] = @TempInventoryID " & _
                               "ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim dti As New clsDtiTempInventory
                    sqlAdapter.Fill(dti)
                    Return dti
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with all the iTempInventory table's records.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <remarks>Note that the tables/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction _
                                      ) As clsDsiTempInventory
        Try

            ' There is no filter, so the whole table is loaded into memory.
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory]"

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    ' The table name must match the typed dataset's table so the rows land in it.
                    ' Any other name would make Fill create a separate untyped table.
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with all the iTempInventory table's records sorted by a specified
    ''' order by clause.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <remarks>Note that the tables/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction _
                                          ) As clsDsiTempInventory
        Try

            ' The whole table is read and sorted. A rejected order by clause surfaces as the
            ' wrapped ApplicationException below.
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory] " & _
                                   "ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with all the iTempInventory table's records restricted by
    ''' the parameters passed to this function.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <param name="aspParams">All SqlParameter values will be treated as restriction
    ''' parameters to build a where clause.  So, for example:
    ''' <code>Dim sp As like New SqlParameter("@Zip", "40299")
    ''' Dim ds as clsDsiTempInventory = clsDbiTempInventory.GetDataSet(scConnection, 
    '''                                                               stTransaction, sp)</code></param>
    ''' <remarks>Note that the tables/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                      ) As clsDsiTempInventory
        Try
            Dim aWhere As New List(Of String)
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory]"
            Dim strWhere As String

            For Each sp As SqlClient.SqlParameter In aspParams
                ' The parameter name is used both as the placeholder in the SQL text and, trimmed,
                ' as the column name, so it must start with '@'. A name without it stops the call
                ' with an ApplicationException before any SQL is sent.
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If
                ' The column name is the parameter name with '@' trimmed, so every parameter name
                ' must match a column of iTempInventory. For example, "@InventoryID" with value 5
                ' and "@TempInventorySelected" with value True give "WHERE [InventoryID] =
                ' @InventoryID AND [TempInventorySelected] = @TempInventorySelected".
                aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            ' With no parameters, no WHERE clause is added and every row in the table is returned.
            If aWhere.Count > 0 Then
                strWhere = Join(aWhere.ToArray, " AND ")
                strSql &= " WHERE " & strWhere
            End If

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' AddRange attaches the caller's own SqlParameter objects to this command. ADO.NET
                ' lets a parameter belong to only one parameter collection, so the same instances
                ' cannot be passed to a second call; build new ones for each call.
                sqlCommand.Parameters.AddRange(aspParams)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with all the iTempInventory table's records restricted by
    ''' the parameters passed to this function and sorted by a specified
    ''' order by clause.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <param name="aspParams">All SqlParameter values will be treated as restriction
    ''' parameters to build a where clause.  So, for example:
    ''' <code>Dim sp As like New SqlParameter("@Zip", "40299")
    ''' Dim ds as clsDsiTempInventory = clsDbiTempInventory.GetDataSet(scConnection, 
    '''                                                               stTransaction, sp)</code></param>
    ''' <remarks>Note that the tables/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                          ) As clsDsiTempInventory
        Try
            Dim aWhere As New List(Of String)
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory]"
            Dim strWhere As String

            For Each sp As SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If
                ' Each parameter becomes "[Column] = @Column", and the conditions are joined with
                ' AND.
                aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If aWhere.Count > 0 Then
                strWhere = Join(aWhere.ToArray, " AND ")
                strSql &= " WHERE " & strWhere
            End If
            ' ORDER BY must follow the WHERE clause, so it is appended only after the filter is
            ' complete.
            strSql &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddRange(aspParams)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with all the iTempInventory table's records restricted by
    ''' the parameters passed to this function.  Note, however, that the where clause
    ''' is created using Like instead of by using strict equals.  This function is 
    ''' best used for string values.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <param name="aspParams">All SqlParameter values will be treated as restriction
    ''' parameters to build a where clause.  So, for example:
    ''' <code>Dim sp As like New SqlParameter("@Zip", "40299")
    ''' Dim ds as clsDsiTempInventory = clsDbiTempInventory.GetDataSetLike(scConnection, 
    '''                                                                   stTransaction, 
    '''                                                                   sp)</code></param>
    ''' <remarks>Note that the table/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                          ) As clsDsiTempInventory
        Try
            Dim aWhere As New List(Of String)
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory]"
            Dim strWhere As String

            For Each sp As SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' Only a String value produces LIKE, so '%' and '_' inside it act as wildcards.
                ' Any other value type produces "=". For example, "@InventoryID" holding the
                ' String "12%" matches 12, 120 and 1234, while the Integer 12 matches only 12. A
                ' DBNull value gives "= @Name", which matches no rows under the default ANSI_NULLS
                ' setting.
                If TypeOf sp.Value Is String Then
                    aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If aWhere.Count > 0 Then
                strWhere = Join(aWhere.ToArray, " AND ")
                strSql &= " WHERE " & strWhere
            End If

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddRange(aspParams)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with all the iTempInventory table's records restricted by
    ''' the parameters passed to this function and sorted by a specified
    ''' order by clause.  Note, however, that the where clause
    ''' is created using Like instead of by using strict equals.  This function is 
    ''' best used for string values.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <param name="aspParams">All SqlParameter values will be treated as restriction
    ''' parameters to build a where clause.  So, for example:
    ''' <code>Dim sp As like New SqlParameter("@Zip", "40299")
    ''' Dim ds as clsDsiTempInventory = clsDbiTempInventory.GetDataSet(scConnection, 
    '''                                                               stTransaction, sp)</code></param>
    ''' <remarks>Note that the tables/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal stTransaction As SqlClient.SqlTransaction, _
                                              ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                                              ) As clsDsiTempInventory
        Try
            Dim aWhere As New List(Of String)
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory]"
            Dim strWhere As String

            For Each sp As SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                ' A String value gives LIKE with wildcards; any other value type gives "=", as in
                ' GetDataSetLike.
                If TypeOf sp.Value Is String Then
                    aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If aWhere.Count > 0 Then
                strWhere = Join(aWhere.ToArray, " AND ")
                strSql &= " WHERE " & strWhere
            End If
            ' ORDER BY is appended after the WHERE clause. A rejected clause surfaces as the
            ' wrapped ApplicationException below.
            strSql &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddRange(aspParams)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets records from the iTempInventory table based on the primary key values passed to this function.
    ''' </summary>
    ''' <param name="scConnection">The database connection to attach to the dataset.</param>
    ''' <param name="lngTempInventoryID">Value of TempInventoryID.</param>
    ''' <returns>A dataset with the casttype of 'clsDsiTempInventory'</returns>
    ''' <remarks>This function returns a dataset that contains 0 rows if there are no records in the database.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal lngTempInventoryID As Long) As clsDsiTempInventory
        ' This returns every row with this TempInventoryID, and an empty table when there is none.
        Try

            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory] " & _
                        "WHERE [TempInventoryID] = @TempInventoryID"

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a record from the iTempInventory table based on the primary key values passed to this function.
    ''' </summary>
    ''' <param name="scConnection">The database connection to attach to the dataset.</param>
    ''' <param name="lngTempInventoryID">Value of TempInventoryID.</param>
    ''' <returns>A dataset with the casttype of 'clsDsiTempInventory' containing only the specified record</returns>
    ''' <remarks>This function returns a dataset that contains 0 rows if there is no such record in the database.</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal lngTempInventoryID As Long) As clsDsiTempInventory
        Try

            ' This is the same query as GetDataSet by TempInventoryID; the result holds 0 rows
            ' when the id is absent.
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory] " & _
                                   "WHERE [TempInventoryID] = @TempInventoryID"

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetRecord: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with a record from the iTempInventory table's records restricted by
    ''' the parameters passed to this function.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <param name="aspParams">All SqlParameter values will be treated as restriction
    ''' parameters to build a where clause.  So, for example:
    ''' <code>Dim sp As like New SqlParameter("@PrimaryKeyColumn", 1)
    ''' Dim ds as clsDsiTempInventory = clsDbiTempInventory.GetRecord(scConnection,
    '''                                                              stTransaction, sp)</code></param>
    ''' <remarks>Note that the tables/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal stTransaction As SqlClient.SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempInventory
        ' Every row matching the parameters comes back, not only one, and all rows come back when
        ' no parameters are given.
        Try
            Dim aWhere As New List(Of String)
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory]"
            Dim strWhere As String

            For Each sp As SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If
                aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If aWhere.Count > 0 Then
                strWhere = Join(aWhere.ToArray, " AND ")
                strSql &= " WHERE " & strWhere
            End If

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddRange(aspParams)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetRecord: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get a dataset with the iTempInventory table's records restricted by
    ''' the parameters passed to this function.  Note, however, that the where clause
    ''' is created using Like instead of by using strict equals.  This function is 
    ''' best used for string values.
    ''' </summary>
    ''' <param name="scConnection">The database connection to read the table from.</param>
    ''' <param name="aspParams">All SqlParameter values will be treated as restriction
    ''' parameters to build a where clause.  So, for example:
    ''' <code>Dim sp As like New SqlParameter("@Zip", "40299")
    ''' Dim ds as clsDsiTempInventory = clsDbiTempInventory.GetRecordLike(scConnection, 
    '''                                                                   stTransaction, 
    '''                                                                   sp)</code></param>
    ''' <remarks>Note that the table/records in the dataset may have constraints that may 
    ''' be violated when loading it (e.g. loading a non-null field 
    ''' from the database that allows nulls.  If so, this function will throw a 
    ''' NoNullAllowedException.</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                         ByVal stTransaction As SqlClient.SqlTransaction, _
                                         ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempInventory
        ' This uses the same LIKE-or-equals rule as GetDataSetLike. More than one row can match,
        ' and all rows come back when no parameters are given.
        Try
            Dim aWhere As New List(Of String)
            Dim strSql As String = "SELECT [TempInventoryID], " & _
                                          "[InventoryID], " & _
                                          "[TempInventorySelected] " & _
                                   "FROM [iTempInventory]"
            Dim strWhere As String

            For Each sp As SqlClient.SqlParameter In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & sp.ParameterName)
                End If

                If TypeOf sp.Value Is String Then
                    aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If aWhere.Count > 0 Then
                strWhere = Join(aWhere.ToArray, " AND ")
                strSql &= " WHERE " & strWhere
            End If

            Using sqlCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                sqlCommand.Parameters.AddRange(aspParams)

                Using sqlAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                    Dim ds As New clsDsiTempInventory
                    sqlAdapter.Fill(ds, "iTempInventory")
                    Return ds
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetRecord: Error retrieving data " & _
                                           "from table ""iTempInventory"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Delete a record from the iTempInventory database table.
    ''' </summary>
    ''' <param name="lngTempInventoryID">Value of TempInventoryID.</param>
    ''' <remarks>This function will automatically create a connection to the database.</remarks>
    Friend Shared Sub Delete(ByVal lngTempInventoryID As Long)
        Try

            Const strSql = "DELETE FROM [iTempInventory] WHERE [TempInventoryID] = @TempInventoryID"

            ' This opens a connection of its own, so the delete commits by itself and is never
            ' part of a transaction the caller holds.
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                    ' Deleting an id that does not exist affects 0 rows and is not treated as an
                    ' error; the affected row count is discarded.
                    cmd.ExecuteNonQuery()
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.Delete: Error deleting data from table " & _
                                           """iTempInventory"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Delete a record from the iTempInventory database table.
    ''' </summary>
    ''' <param name="lngTempInventoryID">Value of TempInventoryID.</param>
    ''' <remarks>This function uses the connection passed to it, without a transaction.</remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal lngTempInventoryID As Long)
        Try

            Const strSql = "DELETE FROM [iTempInventory] WHERE [TempInventoryID] = @TempInventoryID"

            ' The connection must already be open. If it has a pending local transaction,
            ' SqlClient refuses to run a command that is not enlisted in it, so that case needs
            ' the overload taking stTransaction.
            Using cmd As New SqlClient.SqlCommand(strSql, scConnection)
                cmd.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.Delete: Error deleting data from table " & _
                                           """iTempInventory"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Delete a record from the iTempInventory database table.
    ''' </summary>
    ''' <param name="lngTempInventoryID">Value of TempInventoryID.</param>
    ''' <remarks>Note that for this function to work, an SqlTransaction must be created and passed
    ''' to this function.  This is so data calls can be made using ACID (atomic, consistent, 
    ''' isolated, and durable) transactions.  This style enables easy rollback of inital or chained
    ''' database calls.</remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal lngTempInventoryID As Long)
        Try

            Const strSql = "DELETE FROM [iTempInventory] WHERE [TempInventoryID] = @TempInventoryID"

            ' The delete joins stTransaction and is undone if that transaction rolls back.
            ' stTransaction must belong to scConnection.
            Using cmd As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmd.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempInventory.Delete: Error deleting data from table " & _
                                           """iTempInventory"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks that an order by clause holds only column names, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String
        ' Each item is an optional "name." qualifier, then a column name made of word characters
        ' with optional brackets, then an optional ASC or DESC. Items are separated by commas. For
        ' example, "InventoryID DESC, [iTempInventory].[TempInventoryID]" passes. A clause
        ' containing a semicolon, parenthesis, quote, operator or function call fails.
        Const strItem As String = "(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?"
        Dim strPattern As String = "^\s*" & strItem & "(\s*,\s*" & strItem & ")*\s*$"

        ' Nothing, an empty string and a blank string are all rejected, because every item needs
        ' at least one word character. IgnoreCase also lets "asc" and "Desc" through.
        If strOrderBy Is Nothing OrElse _
           Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, strPattern, _
                                                            System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid order by clause.")
        End If

        ' The clause is returned exactly as given, surrounding whitespace included. Callers
        ' concatenate it into the SQL text rather than passing it as a parameter, so this check is
        ' the only thing that shapes what ends up after ORDER BY.
        Return strOrderBy
    End Function

#End Region


#Region " Custom Functions "
    ''' <summary>
    ''' Returns one row per tracking record of each entry in iTempInventory, joined to its
    ''' inventory, item, location and site. All joins are INNER, so an entry lacking a match in any
    ''' of those tables, including one with no tracking record at all, is left out. There is no
    ''' filter on TempInventorySelected, so unselected entries come back too.
    ''' </summary>
    Friend Shared Function GetDatasetBuild() As DataSet
        Dim dsData As New DataSet
        ' Inventory and item columns repeat on every tracking row. An inventory with 3 tracking
        ' rows yields 3 rows carrying the same InventoryInStockQty, so summing that column over
        ' the result counts its stock 3 times.
        Dim strSQL As String = "SELECT iTempInventory.TempInventorySelected, iTempInventory.TempInventoryID, " & _
                               "iInventory.InventoryID, iInventory.ItemID, iItem.ItemNo, iItem.ItemDescription, iInventory.InventoryInStockQty, " & _
                               "iInventoryItemTracking.InventoryItemTrackingID, iInventoryItemTracking.Quantity, " & _
                               "iInventoryItemTracking.CheckOutQuantity, iSite.SiteName, iLocation.LocationName FROM iTempInventory INNER JOIN " & _
                               "iInventory ON iTempInventory.InventoryID = iInventory.InventoryID INNER JOIN " & _
                               "iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN " & _
                               "iInventoryItemTracking ON iInventory.InventoryID = iInventoryItemTracking.InventoryID INNER JOIN " & _
                               "iLocation ON iInventory.LocationID = iLocation.LocationID INNER JOIN " & _
                               "iSite ON iLocation.SiteID = iSite.SiteID"
        ' This uses a connection of its own from gConnectionString, outside any transaction the
        ' caller holds. There is no Try here, so database errors reach the caller as thrown rather
        ' than wrapped in ApplicationException.
        Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Dim cmd As New SqlClient.SqlCommand(strSQL, cn)
            cn.Open()
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            ' The result is an untyped DataSet whose table is named "iTempInventory" but holds the
            ' joined columns, not the columns of clsDsiTempInventory.
            da.Fill(dsData, "iTempInventory")
            cn.Close()
        End Using

        Return dsData

    End Function
#End Region
End Class

#End Region
