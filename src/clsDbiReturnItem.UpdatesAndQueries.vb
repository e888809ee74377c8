Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiReturnItem

#Region "Subroutine"

    ''' <summary>
    ''' Sub to update an existing record in the clsDbiReturnItem table.
    ''' Any field not included in the aspParams parameters will not have its value changed in the database.
    ''' To set a clsDbiReturnItem table field to null, include a parameter "NewParam('@paramName', DBNull.Value)".
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection to the Cyrofen Inventory database.</param>
    ''' <param name="guidReturnItemID">The guid ID of the record to be updated.</param>
    ''' <param name="aspParams">A flexible list of SQL parameters to be updated in the table.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                ByVal guidReturnItemID As Guid, _
                ByVal ParamArray aspParams As SqlParameter())
        ' Each parameter becomes one "[Column] = @Column" item, and the column name comes from the
        ' parameter name, so every name must match a column of iReturnItem.
        Dim strParamNames As New List(Of String)
        Try
            For Each CurrentParam As SqlParameter In aspParams
                ' Without the '@' the SET text would not refer to a parameter. This exception is
                ' caught below and wrapped again, so callers see it as the inner exception.
                If Not CurrentParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & CurrentParam.ParameterName)
                End If
                ' Example: "@ReturnQty" becomes "[ReturnQty] = @ReturnQty". TrimStart removes only
                ' the leading '@' characters.
                strParamNames.Add("[" & CurrentParam.ParameterName.TrimStart("@"c) & "] = " & CurrentParam.ParameterName)
            Next
            ' Fields with no parameter are left out of the SET list, so they keep their stored
            ' values.
            Dim strSQL As String = "UPDATE [iReturnItem] SET " & String.Join(", ", strParamNames.ToArray) & " WHERE [ReturnItemID] = @ReturnItemID"
            Using cmdUpdate As New SqlCommand(strSQL, scConnection)
                cmdUpdate.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID
                ' A SqlParameter can belong to only one parameter collection at a time, so each
                ' call needs parameter objects that have not been added to another command.
                cmdUpdate.Parameters.AddRange(aspParams)
                ' The affected row count is not checked. If no row has this ID, nothing changes
                ' and no error is raised.
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unchanged instead of being wrapped like other failures.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the method name, and the original is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiReturnItem.Update: Error updating record in table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sub to update an existing record in the clsDbiReturnItem table.
    ''' Any field not included in the aspParams parameters will not have its value changed in the database.
    ''' To set a clsDbiReturnItem table field to null, include a parameter "NewParam('@paramName', DBNull.Value)".
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection to the Cyrofen Inventory database.</param>
    ''' <param name="stTransaction">An active SqlTransaction to the Cyrofen Inventory database.  If null, the update will execute outside a transaction.</param>
    ''' <param name="guidReturnItemID">The guid ID of the record to be updated.</param>
    ''' <param name="aspParams">A flexible list of SQL parameters to be updated in the table.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidReturnItemID As Guid, _
                ByVal ParamArray aspParams As SqlParameter())
        ' Same rules as the overload without a transaction: one "[Column] = @Column" item per
        ' parameter, and fields with no parameter keep their values.
        Dim strParamNames As New List(Of String)
        Try
            For Each CurrentParam As SqlParameter In aspParams
                If Not CurrentParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & CurrentParam.ParameterName)
                End If
                strParamNames.Add("[" & CurrentParam.ParameterName.TrimStart("@"c) & "] = " & CurrentParam.ParameterName)
            Next
            Dim strSQL As String = "UPDATE [iReturnItem] SET " & String.Join(", ", strParamNames.ToArray) & " WHERE [ReturnItemID] = @ReturnItemID"
            ' With stTransaction set to Nothing the command runs outside any transaction. If the
            ' connection has a pending local transaction, ADO.NET requires the command to use it,
            ' so pass that transaction here.
            Using cmdUpdate As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdUpdate.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID
                cmdUpdate.Parameters.AddRange(aspParams)
                ' Commit or rollback is left to the caller's transaction; this method never ends
                ' it.
                cmdUpdate.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.Update: Error updating record in table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sub to update an existing record in the clsDbiReturnItem table.
    ''' To set a clsDbiReturnItem table field to null, pass in Nothing in the corresponding parameter.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection to the Cyrofen Inventory database.</param>
    ''' <param name="stTransaction">An active SqlTransaction (or null) to the Cyrofen Inventory database.</param>
    ''' <param name="guidReturnItemID">The guid ID of the record to be updated.</param>
    ''' <param name="dtReturnDate">The new value to which the ReturnDate field should be set to.</param>
    ''' <param name="decContactID">The new value to which the ContactID field should be set to.</param>
    ''' <param name="decJobID">The new value to which the JobID field should be set to.</param>
    ''' <param name="decInventoryID">The new value to which the InventoryID field should be set to.</param>
    ''' <param name="strSerialNumber">The new value to which the SerialNumber field should be set to.</param>
    ''' <param name="intReturnQty">The new value to which the ReturnQty field should be set to.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal guidReturnItemID As Guid, _
                ByVal dtReturnDate As Nullable(Of Date), _
                ByVal decContactID As Nullable(Of Decimal), _
                ByVal decJobID As Nullable(Of Decimal), _
                ByVal decInventoryID As Nullable(Of Decimal), _
                ByVal strSerialNumber As String, _
                ByVal intReturnQty As Nullable(Of Integer))
        ' All six fields are always written, and a Nothing argument stores NULL. Pass the current
        ' value for any field that must stay unchanged.
        Try
            Dim strSQL As String = "UPDATE [iReturnItem] SET [ReturnDate] = @ReturnDate, [ContactID] = @ContactID, [JobID] = @JobID, [InventoryID] = @InventoryID, [SerialNumber] = @SerialNumber, [ReturnQty] = @ReturnQty WHERE [ReturnItemID] = @ReturnItemID"
            Using cmdUpdate As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdUpdate.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID
                If Not dtReturnDate.HasValue Then
                    cmdUpdate.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                End If
                If Not decContactID.HasValue Then
                    cmdUpdate.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If
                If Not decJobID.HasValue Then
                    cmdUpdate.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If Not decInventoryID.HasValue Then
                    cmdUpdate.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                ' An empty string is stored as an empty string. Only Nothing gives NULL.
                If strSerialNumber Is Nothing Then
                    cmdUpdate.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If
                If Not intReturnQty.HasValue Then
                    cmdUpdate.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                End If
                ' As in the other overloads, an ID with no matching row updates nothing and raises
                ' no error.
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.Update: Error updating record in table ""iReturnItem"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Get Data Row"

    ''' <summary>
    ''' Retrieve the clsDbiReturnItem row with all its fields.
    ''' </summary>
    ''' <returns>A DataRow object.</returns>
    Friend Shared Function GetDataRow() As clsDriReturnItem
        Dim driReturnItem As clsDriReturnItem = Nothing
        Try
            ' There is no WHERE or ORDER BY, so the whole table is read and the returned row is
            ' whichever one the server sends first.
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            ' Reads open their own connection from gConnectionString, so they never take part in a
            ' transaction passed to Update.
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        Using dtReturnItem As New clsDtiReturnItem
                            daDataAdapter.Fill(dtReturnItem)
                            ' With zero rows the method returns Nothing, so callers must check for
                            ' it.
                            If dtReturnItem.Rows.Count > 0 Then
                                ' The cast throws InvalidCastException unless the table's rows are
                                ' clsDriReturnItem objects. That error is wrapped like any other.
                                driReturnItem = CType(dtReturnItem.Rows(0), clsDriReturnItem)
                            End If
                        End Using
                    End Using
                End Using
                ' Disposal at End Using also closes the connection when Fill throws.
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return driReturnItem
    End Function

    ''' <summary>
    ''' Retrieve the clsDbiReturnItem row that matches the aspParams parameters.
    ''' </summary>
    ''' <param name="aspParams">A flexible list of SqlParameter objects.  Each parameter (which must contains a value) will be matched in the WHERE clause with equals (=).</param>
    ''' <returns>A DataRow object.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriReturnItem
        Dim driReturnItem As clsDriReturnItem = Nothing
        Try
            Dim strParamNames As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            For Each CurrentParam As SqlParameter In aspParams
                If Not CurrentParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & CurrentParam.ParameterName)
                End If
                ' Trim removes '@' at both ends. Example: "@JobID" gives "[JobID] = @JobID".
                strParamNames.Add("[" & CurrentParam.ParameterName.Trim("@"c) & "] = " & CurrentParam.ParameterName)
            Next
            ' With no parameters the WHERE clause is left out, and this behaves like the overload
            ' without arguments.
            If strParamNames.Count > 0 Then
                ' Conditions are joined with AND, so a row must match every parameter. Under
                ' default ANSI_NULLS a DBNull value never matches with '=', so NULL fields cannot
                ' be selected this way.
                strSQL += " WHERE " & Join(strParamNames.ToArray, " AND ")
            End If
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        Using dtReturnItem As New clsDtiReturnItem
                            daDataAdapter.Fill(dtReturnItem)
                            If dtReturnItem.Rows.Count > 0 Then
                                ' Only the first matching row is returned, and any further matches
                                ' are dropped.
                                driReturnItem = CType(dtReturnItem.Rows(0), clsDriReturnItem)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return driReturnItem
    End Function

    ''' <summary>
    ''' Retrieve the clsDbiReturnItem row that matches the aspParams parameters.
    ''' </summary>
    ''' <param name="aspParams">A flexible list of SqlParameter objects.  Each string parameter (which must contain a value) will be matched in the WHERE clause with LIKE.  All other parameters will be matched with equals (=).</param>
    ''' <returns>A DataRow object.</returns>
    ''' <remarks>For String types:  % = any string of zero or more characters (ex:  @param LIKE m%  or  @param LIKE %m% )
    ''' _ = any single character (ex:  @param LIKE _at  will return hat, cat, mat, etc.)
    ''' [] = any single character specified in brackets (ex:  @param LIKE b[ai]t  will return bat and bit)
    ''' ^ = any single character not in brackets (ex:  @param LIKE b[^ai]t  will not return bat nor bit but will return brt for example)
    ''' - = any single character within the specified range (ex:  @param LIKE b[a-c]t  will return bat, bbt and bct)</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriReturnItem
        Dim driReturnItem As clsDriReturnItem = Nothing
        Try
            Dim strParamNames As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            For Each CurrentParam As SqlParameter In aspParams
                If Not CurrentParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & CurrentParam.ParameterName)
                End If
                ' The operator depends on the runtime type of Value, not on SqlDbType. Only a
                ' String value uses LIKE; Nothing, DBNull and every other type use '='.
                If TypeOf CurrentParam.Value Is String Then
                    ' Example: the value "AB%" matches any serial number beginning with AB. A
                    ' string without wildcards matches only the same text.
                    strParamNames.Add("[" & CurrentParam.ParameterName.Trim("@"c) & "] LIKE " & CurrentParam.ParameterName)
                Else
                    strParamNames.Add("[" & CurrentParam.ParameterName.Trim("@"c) & "] = " & CurrentParam.ParameterName)
                End If
            Next
            If strParamNames.Count > 0 Then
                strSQL += " WHERE " & Join(strParamNames.ToArray, " AND ")
            End If
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        Using dtReturnItem As New clsDtiReturnItem
                            daDataAdapter.Fill(dtReturnItem)
                            If dtReturnItem.Rows.Count > 0 Then
                                ' Only the first matching row is returned. When several rows match
                                ' the pattern, which one comes first is not fixed.
                                driReturnItem = CType(dtReturnItem.Rows(0), clsDriReturnItem)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return driReturnItem
    End Function

    ''' <summary>
    ''' Retrieve the clsDbiReturnItem row that matches the guidReturnItemID parameter.
    ''' </summary>
    ''' <param name="guidReturnItemID">The Guid Key of the row to retrieve.</param>
    ''' <returns>A DataRow object.</returns>
    Friend Shared Function GetDataRow(ByVal guidReturnItemID As Guid) As clsDriReturnItem
        Dim driReturnItem As clsDriReturnItem = Nothing
        Try
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    ' AddWithValue infers the UniqueIdentifier type from the Guid value.
                    cmdSelect.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        Using dtReturnItem As New clsDtiReturnItem
                            daDataAdapter.Fill(dtReturnItem)
                            ' An ID with no matching row returns Nothing rather than raising an
                            ' error.
                            If dtReturnItem.Rows.Count > 0 Then
                                driReturnItem = CType(dtReturnItem.Rows(0), clsDriReturnItem)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return driReturnItem
    End Function

#End Region

#Region "Get Data Table"

    ''' <summary>
    ''' Retrieve all rows from the clsDbiReturnItem table.
    ''' </summary>
    ''' <returns>A clsDtiReturnItem object filled with rows.</returns>
    Friend Shared Function GetDataTable() As clsDtiReturnItem
        Dim dtiReturnItem As clsDtiReturnItem
        Try
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        ' The table is created inside the Try. An empty result returns an empty
                        ' table, not Nothing.
                        dtiReturnItem = New clsDtiReturnItem
                        daDataAdapter.Fill(dtiReturnItem)
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return dtiReturnItem
    End Function

    ''' <summary>
    ''' Retrieve all rows from the clsDbiReturnItem table.
    ''' </summary>
    ''' <param name="strOrderBy">Apply an ORDER BY clause to the SELECT statement to sort the table by the provided fields.</param>
    ''' <returns>A clsDtiReturnItem object filled with rows.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiReturnItem
        Dim dtiReturnItem As clsDtiReturnItem
        Try
            ' The pattern allows only word characters, square brackets, dots, whitespace and
            ' commas. Example: "[ReturnDate] DESC, JobID" passes, but text containing a quote,
            ' semicolon, parenthesis or dash is rejected.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' strOrderBy is appended as SQL text, not as a parameter, which is why it is checked
            ' first.
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] ORDER BY " & strOrderBy
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        dtiReturnItem = New clsDtiReturnItem
                        daDataAdapter.Fill(dtiReturnItem)
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return dtiReturnItem
    End Function

    ''' <summary>
    ''' Retrieve the clsDbiReturnItem rows that match the aspParams parameters.
    ''' </summary>
    ''' <param name="aspParams">A flexible list of SqlParameter objects.  Each parameter (which must contains a value) will be matched in the WHERE clause with equals (=).</param>
    ''' <returns>A clsDtiReturnItem object filled with rows that match the aspParams.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtiReturnItem
        Dim dtiReturnItem As clsDtiReturnItem
        Try
            Dim strParamNames As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            For Each CurrentParam As SqlParameter In aspParams
                If Not CurrentParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & CurrentParam.ParameterName)
                End If
                ' Same naming rule as above. Example: "@InventoryID" gives "[InventoryID] =
                ' @InventoryID".
                strParamNames.Add("[" & CurrentParam.ParameterName.Trim("@"c) & "] = " & CurrentParam.ParameterName)
            Next
            If strParamNames.Count > 0 Then
                ' A row must match every parameter. With no parameters, all rows are returned.
                strSQL += " WHERE " & Join(strParamNames.ToArray, " AND ")
            End If
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        dtiReturnItem = New clsDtiReturnItem
                        ' No matches give an empty table, not Nothing.
                        daDataAdapter.Fill(dtiReturnItem)
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return dtiReturnItem
    End Function

    ''' <summary>
    ''' Retrieve the clsDbiReturnItem rows that match the aspParams parameters.
    ''' </summary>
    ''' <param name="strOrderBy">Apply an ORDER BY clause to the SELECT statement to sort the table by the provided fields.</param>
    ''' <param name="aspParams">A flexible list of SqlParameter objects.  Each parameter (which must contains a value) will be matched in the WHERE clause with equals (=).</param>
    ''' <returns>A clsDtiReturnItem object filled with rows that match the aspParams.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                ByVal ParamArray aspParams As SqlParameter()) As clsDtiReturnItem
        Dim dtiReturnItem As clsDtiReturnItem
        Try
            Dim strParamNames As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            For Each CurrentParam As SqlParameter In aspParams
                If Not CurrentParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & CurrentParam.ParameterName)
                End If
                strParamNames.Add("[" & CurrentParam.ParameterName.Trim("@"c) & "] = " & CurrentParam.ParameterName)
            Next
            If strParamNames.Count > 0 Then
                strSQL += " WHERE " & Join(strParamNames.ToArray, " AND ")
            End If
            ' The clause is checked before any connection is opened, so a rejected clause costs no
            ' database round trip.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' ORDER BY is appended after WHERE, the order SQL Server requires.
            strSQL += " ORDER BY " & strOrderBy
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        dtiReturnItem = New clsDtiReturnItem
                        daDataAdapter.Fill(dtiReturnItem)
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return dtiReturnItem
    End Function

    ''' <summary>
    ''' Retrieve the clsDbiReturnItem row that matches the aspParams parameters.
    ''' </summary>
    ''' <param name="aspParams">A flexible list of SqlParameter objects.  Each string parameter (which must contain a value) will be matched in the WHERE clause with LIKE.  All other parameters will be matched with equals (=).</param>
    ''' <returns>A clsDtiReturnItem object filled with rows that match the aspParams.</returns>
    ''' <remarks>For String types:  % = any string of zero or more characters (ex:  @param LIKE m%  or  @param LIKE %m% )
    ''' _ = any single character (ex:  @param LIKE _at  will return hat, cat, mat, etc.)
    ''' [] = any single character specified in brackets (ex:  @param LIKE b[ai]t  will return bat and bit)
    ''' ^ = any single character not in brackets (ex:  @param LIKE b[^ai]t  will not return bat nor bit but will return brt for example)
    ''' - = any single character within the specified range (ex:  @param LIKE b[a-c]t  will return bat, bbt and bct)</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtiReturnItem
        Dim dtiReturnItem As clsDtiReturnItem
        Try
            Dim strParamNames As New List(Of String)
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            For Each CurrentParam As SqlParameter In aspParams
                If Not CurrentParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & CurrentParam.ParameterName)
                End If
                ' As in GetDataRowLike, only a String Value uses LIKE. Nothing, DBNull and other
                ' types use '='.
                If TypeOf CurrentParam.Value Is String Then
                    strParamNames.Add("[" & CurrentParam.ParameterName.Trim("@"c) & "] LIKE " & CurrentParam.ParameterName)
                Else
                    strParamNames.Add("[" & CurrentParam.ParameterName.Trim("@"c) & "] = " & CurrentParam.ParameterName)
                End If
            Next
            If strParamNames.Count > 0 Then
                ' Patterns and exact values can be mixed and are all joined with AND. Example:
                ' SerialNumber "X%" with JobID 5 returns only rows of job 5 whose serial number
                ' starts with X.
                strSQL += " WHERE " & Join(strParamNames.ToArray, " AND ")
            End If
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlCommand(strSQL, cnConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daDataAdapter As New SqlDataAdapter(cmdSelect)
                        dtiReturnItem = New clsDtiReturnItem
                        daDataAdapter.Fill(dtiReturnItem)
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataTable: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try
        Return dtiReturnItem
    End Function

#End Region

End Class
