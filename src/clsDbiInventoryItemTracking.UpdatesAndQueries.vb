Partial Friend NotInheritable Class clsDbiInventoryItemTracking


    ''' <summary>
    ''' Update a record in the table.
    ''' </summary>
    ''' <param name="scConnection">Database connection</param>
    ''' <param name="lngInventoryItemTrackingID">Value for InventoryItemTrackingID in table.</param>
    ''' <param name="aspParams">Array of additional column name and parameter name pairs to set in the record.</param>
    Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryItemTrackingID As Int64, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter())

        ' The connection must already be open, because this method neither opens nor closes it. If
        ' the connection has a pending local transaction, SqlClient rejects a command that is not
        ' enlisted in it; use the overload that takes stTransaction instead.
        Dim astrSets As New List(Of String)
        Dim strSQL As String

        Try

            ' Build the parameter set statements
            For Each parm As SqlClient.SqlParameter In aspParams
                If Not parm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parm.ParameterName)
                ' The column name comes from the parameter name, so "@Quantity" becomes
                ' "[Quantity] = @Quantity". Each parameter must be named exactly after its column.
                ' With no parameters the SET list is empty, and the statement fails when it runs,
                ' which is reported through the wrapped exception below.
                astrSets.Add("[" & parm.ParameterName.TrimStart("@") & "] = " & parm.ParameterName)
            Next
            strSQL = "" & _
                    "UPDATE [iInventoryItemTracking] " & _
                    "SET " & String.Join(", ", astrSets.ToArray) & " " & _
                    "WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"


            Using cmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection)

                With cmdUpdate
                    .Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    ' A SqlParameter can belong to only one parameter collection at a time.
                    ' Passing the same parameter objects to a second call throws, so callers must
                    ' create new parameters for each call.
                    .Parameters.AddRange(aspParams)

                    ' The affected-row count is not checked. An ID that matches no row updates
                    ' nothing and raises no error.
                    .ExecuteNonQuery()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it keeps its own type instead of being
            ' wrapped. The runtime would re-raise it at the end of the Catch in any case.
            Throw
        Catch ex As Exception
            ' The method and table name are added to the message, and the original error is kept
            ' as InnerException for diagnosis.
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.Update: " & _
                "Error updating record in table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Using a specific database connection and transaction, update a record in the table.
    ''' </summary>
    ''' <param name="scConnection">Database connection</param>
    ''' <param name="stTransaction">Specific database transaction within which to run the query.</param>
    ''' <param name="lngInventoryItemTrackingID">Value for InventoryItemTrackingID in table.</param>
    ''' <param name="lngInventoryID">Value for InventoryID in table.</param>
    ''' <param name="strSerialNumber">Value for SerialNumber in table.</param>
    ''' <param name="lngPalletID">Value for PalletID in table.</param>
    ''' <param name="lngLotID">Value for LotID in table.</param>
    ''' <param name="intQuantity">Value for Quantity in table.</param>
    ''' <param name="strDateCode">Value for DateCode in table.</param>
    ''' <param name="intCheckOutQuantity">Value for CheckOutQuantity in table.</param>
    Friend Shared Sub Update( _
        ByVal scConnection As System.Data.SqlClient.SqlConnection, _
        ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
        ByVal lngInventoryItemTrackingID As Int64, _
        ByVal lngInventoryID As Int64, _
        ByVal strSerialNumber As String, _
        ByVal lngPalletID? As Int64, _
        ByVal lngLotID? As Int64, _
        ByVal intQuantity As Int32, _
        ByVal strDateCode As String, _
        ByVal intCheckOutQuantity As Int32)

        ' Every column is overwritten, so callers must pass the current values of any columns they
        ' mean to keep unchanged.
        Dim strSQL As String

        Try

            strSQL = "" & _
                    "UPDATE [iInventoryItemTracking] " & _
                    "SET [InventoryID] = @InventoryID, [SerialNumber] = @SerialNumber, [PalletID] = @PalletID, [LotID] = @LotID, [Quantity] = @Quantity, [DateCode] = @DateCode, [CheckOutQuantity] = @CheckOutQuantity " & _
                    "WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            ' The command is enlisted in stTransaction, so the update commits or rolls back
            ' together with the caller's other work.
            Using cmdUpdate As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                With cmdUpdate

                    .Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    .Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                    ' A parameter whose Value is Nothing is treated by SqlClient as not supplied,
                    ' and the statement then fails. DBNull.Value is what writes SQL NULL into the
                    ' column.
                    If strSerialNumber Is Nothing Then .Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value Else .Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    ' A nullable with a value is boxed as its underlying Int64. One without a
                    ' value is written as NULL.
                    If lngPalletID Is Nothing Then .Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value Else .Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    If lngLotID Is Nothing Then .Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value Else .Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    .Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
                    If strDateCode Is Nothing Then .Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value Else .Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
                    .Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity

                    .ExecuteNonQuery()

                End With
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.Update: " & _
                "Error updating record in table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Using a specific database connection and transaction, update a record in the table.
    ''' </summary>
    ''' <param name="scConnection">Database connection</param>
    ''' <param name="stTransaction">Specific database transaction within which to run the query.</param>
    ''' <param name="lngInventoryItemTrackingID">Value for InventoryItemTrackingID in table.</param>
    ''' <param name="aspParams">Array of additional column name and parameter name pairs to set in the record.</param>
    Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal lngInventoryItemTrackingID As Int64, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter())

        ' The transaction must be the one pending on scConnection. Committing or rolling back is
        ' left to the caller, including after an exception thrown here.
        Dim astrSets As New List(Of String)
        Dim strSQL As String

        Try

            ' Build the parameter set statements
            For Each parm As SqlClient.SqlParameter In aspParams
                If Not parm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parm.ParameterName)
                ' Same naming rule as above: "@DateCode" sets [DateCode]. At least one parameter
                ' is needed for a valid SET list.
                astrSets.Add("[" & parm.ParameterName.TrimStart("@") & "] = " & parm.ParameterName)
            Next
            strSQL = "" & _
                    "UPDATE [iInventoryItemTracking] " & _
                    "SET " & String.Join(", ", astrSets.ToArray) & " " & _
                    "WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"


            Using cmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                With cmdUpdate
                    .Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    ' These parameter objects are attached to this command and cannot be added to
                    ' another command's collection afterwards.
                    .Parameters.AddRange(aspParams)

                    .ExecuteNonQuery()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.Update: " & _
                "Error updating record in table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the first data row for records in the table. In columns that allow Nulls, 
    ''' the value will be returns as Nothing. 
    ''' </summary>
    ''' <returns>The data row returned. If no records were found, then nothing is returned.</returns>
    Friend Shared Function GetDataRow() As clsDriInventoryItemTracking

        Dim dri As clsDriInventoryItemTracking = Nothing
        Dim strSQL As String

        Try

            ' There is no WHERE and no ORDER BY, so the server may return any row first. An empty
            ' table gives Nothing.
            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking]"

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        Dim tblData As New clsDtiInventoryItemTracking

                        Using tblData
                            adData.Fill(tblData)
                            ' Only the first row is kept, and any further rows are discarded.
                            If tblData.Rows.Count > 0 Then dri = tblData.Rows(0)
                        End Using

                    End Using
                End Using

                ' Disposal at End Using also closes the connection when an exception leaves this
                ' block early.
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dri

    End Function


    ''' <summary>
    ''' Returns the first data row for records in the table which meet the criteria specified. 
    ''' In columns that allow Nulls, the value will be returns as Nothing. 
    ''' </summary>
    ''' <param name="aspParams">Array of column name and parameter name pairs to limit by.</param>
    ''' <returns>The data row returned. If no records were found, then nothing is returned.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDriInventoryItemTracking

        Dim dri As clsDriInventoryItemTracking = Nothing
        Dim astrWheres As New List(Of String)
        Dim strSQL As String

        Try

            ' Build the query
            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking]"

            ' Build the Where clause
            For Each parm As SqlClient.SqlParameter In aspParams
                If Not parm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parm.ParameterName)
                ' Trim removes '@' from both ends, so "@LotID" filters "[LotID] = @LotID". Several
                ' parameters are joined with AND, so a row must match all of them. A DBNull value
                ' never matches, since "= NULL" is not true under the default ANSI_NULLS setting.
                astrWheres.Add("[" & parm.ParameterName.Trim("@") & "] = " & parm.ParameterName)
            Next
            ' With no parameters no WHERE is added, and the first row of the whole table is
            ' returned.
            If astrWheres.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWheres.ToArray, " AND ")

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    ' The parameter objects are bound to this command, so callers need new ones
                    ' for each call.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        Dim tblData As New clsDtiInventoryItemTracking

                        Using tblData
                            adData.Fill(tblData)
                            If tblData.Rows.Count > 0 Then dri = tblData.Rows(0)
                        End Using

                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dri

    End Function


    ''' <summary>
    ''' Returns the first data row for records in the table which meet the criteria specified. 
    ''' In columns that allow Nulls, the value will be returns as Nothing.
    ''' Where conditions use LIKE if the value is a string, or = for all other types.
    ''' </summary>
    ''' <param name="aspParams">Array of column name and parameter name pairs to limit by.</param>
    ''' <returns>The data row returned. If no records were found, then nothing is returned.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDriInventoryItemTracking

        Dim dri As clsDriInventoryItemTracking = Nothing
        Dim astrWheres As New List(Of String)
        Dim strSQL As String

        Try

            ' Build the query
            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking]"

            ' Build the Where clause
            For Each parm As SqlClient.SqlParameter In aspParams
                If Not parm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parm.ParameterName)
                ' String values are compared with LIKE, so the caller supplies the wildcards. For
                ' example, "SN%" matches serial numbers starting with SN, while a value with no
                ' wildcards must match the whole column value. All other value types, DBNull
                ' included, use "=".
                If TypeOf parm.Value Is String Then
                    astrWheres.Add("[" & parm.ParameterName.Trim("@") & "] LIKE " & parm.ParameterName)
                Else
                    astrWheres.Add("[" & parm.ParameterName.Trim("@") & "] = " & parm.ParameterName)
                End If
            Next
            ' Conditions are joined with AND. With no parameters the first row of the whole table
            ' is returned.
            If astrWheres.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWheres.ToArray, " AND ")

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        Dim tblData As New clsDtiInventoryItemTracking

                        Using tblData
                            adData.Fill(tblData)
                            If tblData.Rows.Count > 0 Then dri = tblData.Rows(0)
                        End Using

                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dri

    End Function


    ''' <summary>
    ''' Returns the first data row for records in the table with the Primary Key value specified. 
    ''' In columns that allow Nulls, the value will be returns as Nothing.
    ''' </summary>
    ''' <param name="lngInventoryItemTrackingID">Value for InventoryItemTrackingID in table.</param>
    ''' <returns>The data row returned. If no records were found, then nothing is returned.</returns>
    Friend Shared Function GetDataRow( _
        ByVal lngInventoryItemTrackingID As Int64) As clsDriInventoryItemTracking

        Dim dri As clsDriInventoryItemTracking = Nothing
        Dim strSQL As String

        Try

            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking] " & _
                "WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers BigInt from the Int64 argument, which matches the key
                    ' column's type used in Update.
                    cmdSelect.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        Dim tblData As New clsDtiInventoryItemTracking

                        Using tblData
                            adData.Fill(tblData)
                            ' A missing ID leaves dri as Nothing, so callers must check for
                            ' Nothing before use.
                            If tblData.Rows.Count > 0 Then dri = tblData.Rows(0)
                        End Using

                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dri

    End Function


    ''' <summary>
    ''' Returns the table of all the data rows in the table. In columns that allow Nulls, 
    ''' the value will be returns as Nothing. 
    ''' </summary>
    ''' <returns>Data Table.</returns>
    Friend Shared Function GetDataTable() As clsDtiInventoryItemTracking

        Dim dti As clsDtiInventoryItemTracking
        Dim strSQL As String

        Try

            ' Every row of the table is read into memory. An empty table returns an empty data
            ' table, never Nothing.
            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking]"

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dti = New clsDtiInventoryItemTracking

                        adData.Fill(dti)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dti

    End Function


    ''' <summary>
    ''' Returns the table of all data rows in the table sorted. In columns that allow Nulls, 
    ''' the value will be returns as Nothing. 
    ''' </summary>
    ''' <param name="strOrderBy">SQL Order By phrase containing column names and optional sort directions.</param>
    ''' <returns>Data Table.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryItemTracking

        Dim dti As clsDtiInventoryItemTracking
        Dim strSQL As String

        Try

            ' strOrderBy is inserted as SQL text, not as a parameter, so it must be a complete
            ' ORDER BY list such as "[Quantity] DESC, [SerialNumber]". An empty string or Nothing
            ' leaves a bare ORDER BY, and the query fails.
            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking] " & _
                "ORDER BY " & strOrderBy

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dti = New clsDtiInventoryItemTracking

                        adData.Fill(dti)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dti

    End Function


    ''' <summary>
    ''' Returns the table of all the data rows in the table which meet the criteria specified. 
    ''' In columns that allow Nulls, the value will be returns as Nothing. 
    ''' </summary>
    ''' <param name="aspParams">Array of column name and parameter name pairs to limit by.</param>
    ''' <returns>Data Table.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryItemTracking

        Dim dti As clsDtiInventoryItemTracking
        Dim astrWheres As New List(Of String)
        Dim strSQL As String

        Try

            ' Build the query
            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking]"

            ' Build the Where clause
            For Each parm As SqlClient.SqlParameter In aspParams
                If Not parm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parm.ParameterName)
                ' Each parameter filters its own column by name with "=", and all conditions must
                ' hold. A DBNull value never matches a row.
                astrWheres.Add("[" & parm.ParameterName.Trim("@") & "] = " & parm.ParameterName)
            Next
            ' With no parameters, all rows are returned, the same as GetDataTable().
            If astrWheres.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWheres.ToArray, " AND ")

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dti = New clsDtiInventoryItemTracking

                        ' A filter that matches nothing returns an empty table rather than
                        ' Nothing.
                        adData.Fill(dti)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dti

    End Function


    ''' <summary>
    ''' Returns the table of all the data rows in the table which meet the criteria specified,
    ''' sorted. In columns that allow Nulls, the value will be returns as Nothing. 
    ''' </summary>
    ''' <param name="strOrderBy">SQL Order By phrase containing column names and optional sort directions.</param>
    ''' <param name="aspParams">Array of column name and parameter name pairs to limit by.</param>
    ''' <returns>Data Table.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryItemTracking

        Dim dti As clsDtiInventoryItemTracking
        Dim astrWheres As New List(Of String)
        Dim strSQL As String

        Try

            ' Build the query
            strSQL = "" & _
                "SELECT " & _
                "[InventoryItemTrackingID], " & _
                "[InventoryID], " & _
                "[SerialNumber], " & _
                "[PalletID], " & _
                "[LotID], " & _
                "[Quantity], " & _
                "[DateCode], " & _
                "[CheckOutQuantity] " & _
                "FROM [iInventoryItemTracking]"

            ' Build the Where clause
            For Each parm As SqlClient.SqlParameter In aspParams
                If Not parm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & parm.ParameterName)
                ' The column is taken from the parameter name, as in GetDataTable: "@InventoryID"
                ' filters [InventoryID].
                astrWheres.Add("[" & parm.ParameterName.Trim("@") & "] = " & parm.ParameterName)
            Next
            If astrWheres.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWheres.ToArray, " AND ")

            ' ORDER BY must follow the WHERE clause, so it is appended only after the filter is
            ' complete. strOrderBy has the same requirements as in the unfiltered sort.
            strSQL = strSQL & " " & _
                "ORDER BY " & strOrderBy

            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using cmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    ' The parameters are bound to this command and cannot be reused in another
                    ' call.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adData As New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                        dti = New clsDtiInventoryItemTracking

                        adData.Fill(dti)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryItemTracking"": " & _
                ex.Message, ex)
        End Try

        Return dti

    End Function


End Class
