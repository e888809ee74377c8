Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewItem

    ''' <summary>
    ''' updates a single record in the database based on the primary key in the DTR
    ''' </summary>
    ''' <param name="scConnection">the open database connection. Cannot be Nothing.</param>
    ''' <param name="stTransaction">the database transaction. Can be Nothing (no transaction).</param>
    ''' <param name="lngInventoryNewItemID">must match table field type BIGINT.</param>
    ''' <param name="dtInventoryNewItemDate">must match table field type DATETIME.</param>
    ''' <param name="strInventoryNewItemUserName">must match table field type NVARCHAR.</param>
    ''' <param name="strInventoryNewItemItemNo">must match table field type NVARCHAR.</param>
    ''' <param name="strInventoryNewItemAltItemNo">must match table field type NVARCHAR.</param>
    ''' <param name="strInventoryNewItemDescription">must match table field type NVARCHAR.</param>
    ''' <param name="decInventoryNewItemCostPrice">must match table field type MONEY.</param>
    ''' <param name="decInventoryNewItemSalePrice">must match table field type MONEY.</param>
    ''' <remarks>Update CmdParameters</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryNewItemID As Int64, ByVal dtInventoryNewItemDate As DateTime, ByVal strInventoryNewItemUserName As String, ByVal strInventoryNewItemItemNo As String, ByVal strInventoryNewItemAltItemNo As String, ByVal strInventoryNewItemDescription As String, ByVal decInventoryNewItemCostPrice As Decimal, ByVal decInventoryNewItemSalePrice As Decimal)
        Try
            Dim strSql As String = "UPDATE [iInventoryNewItem] " & _
                                   "SET [InventoryNewItemDate] = @InventoryNewItemDate" & _
                                   ", [InventoryNewItemUserName] = @InventoryNewItemUserName" & _
                                   ", [InventoryNewItemItemNo] = @InventoryNewItemItemNo" & _
                                   ", [InventoryNewItemAltItemNo] = @InventoryNewItemAltItemNo" & _
                                   ", [InventoryNewItemDescription] = @InventoryNewItemDescription" & _
                                   ", [InventoryNewItemCostPrice] = @InventoryNewItemCostPrice" & _
                                   ", [InventoryNewItemSalePrice] = @InventoryNewItemSalePrice" & _
                                   " WHERE [InventoryNewItemID] = @InventoryNewItemID"
            ' The connection and transaction belong to the caller and are neither opened nor
            ' closed here. A Nothing transaction runs the statement on its own, outside any
            ' transaction.
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                ' Parameters are bound by name, so the order they are added in does not have to
                ' follow their order in the SQL.
                cmdToExecute.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                cmdToExecute.Parameters.Add("@InventoryNewItemDate", SqlDbType.DateTime).Value = dtInventoryNewItemDate
                cmdToExecute.Parameters.Add("@InventoryNewItemUserName", SqlDbType.NVarChar).Value = strInventoryNewItemUserName
                cmdToExecute.Parameters.Add("@InventoryNewItemItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemItemNo
                cmdToExecute.Parameters.Add("@InventoryNewItemAltItemNo", SqlDbType.NVarChar).Value = strInventoryNewItemAltItemNo
                cmdToExecute.Parameters.Add("@InventoryNewItemDescription", SqlDbType.NVarChar).Value = strInventoryNewItemDescription
                ' MONEY keeps four decimal places, so digits beyond the fourth in the Decimal
                ' value are not stored.
                cmdToExecute.Parameters.Add("@InventoryNewItemCostPrice", SqlDbType.Money).Value = decInventoryNewItemCostPrice
                cmdToExecute.Parameters.Add("@InventoryNewItemSalePrice", SqlDbType.Money).Value = decInventoryNewItemSalePrice
                ' The affected-row count is not checked. An ID that matches no row updates nothing
                ' and raises no error.
                cmdToExecute.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so it is not wrapped in the
            ' ApplicationException below. The runtime re-raises it at the end of any catch block
            ' anyway.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException. The message names the method and
            ' the table so the failing call can be found from the text alone.
            Throw New ApplicationException("clsDbiInventoryNewItem.Update: Error updating record in table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>Updates a record from the iInventoryNewItem in the database based on the given primary key</summary>
    ''' <param name="scConnection">the open database connection. Cannot be Nothing.</param>
    ''' <param name="stTransaction">the database transaction. Can be Nothing (no transaction).</param>
    ''' <param name="lngInventoryNewItemID">Must match field BIGINT</param>
    ''' <param name="aspParams">Array of SqlParameters that will be used to update records. Each parameter.ParameterName must be prefixed with "@". E.g. "@ParameterName". The char after the "@" must be uppercase. Example parameter names should match the table field name.</param>
    ''' <remarks>Update CmdParameters and SqlParameters</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryNewItemID As Int64, ByVal ParamArray aspParams() As SqlParameter)
        ' Collects one "[Column] = @Column" fragment per caller parameter, in the order they were
        ' passed.
        Dim alParams As New List(Of String)
        Try
            ' Validate the parameters first
            For Each spParam In aspParams
                ' A missing "@" is caught here, before any SQL is built or sent. The
                ' ApplicationException raised here is itself wrapped again by the general Catch
                ' below.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The column name is the parameter name with its leading "@" removed. For example,
                ' "@InventoryNewItemCostPrice" becomes "[InventoryNewItemCostPrice] =
                ' @InventoryNewItemCostPrice". The name must therefore match a column of
                ' iInventoryNewItem exactly.
                alParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The list holds one assignment per parameter, joined with commas. If no parameters
            ' are passed, nothing follows SET and the server rejects the statement; that error
            ' surfaces wrapped in ApplicationException.
            Dim strSql As String = "UPDATE [iInventoryNewItem] SET " & String.Join(", ", alParams.ToArray()) & " WHERE [InventoryNewItemID] = @InventoryNewItemID"
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
                ' Add the primary key parameter to the array of parameters passed into the database
                cmdToExecute.Parameters.Add("@InventoryNewItemID", SqlDbType.BigInt).Value = lngInventoryNewItemID
                ' The caller's SqlParameter objects are attached to this command's collection. A
                ' SqlParameter can sit in only one SqlParameterCollection at a time, so build
                ' fresh parameter objects for each call rather than reusing them.
                cmdToExecute.Parameters.AddRange(aspParams)
                cmdToExecute.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors from the name check above and from the server both arrive here and leave as
            ' ApplicationException, with the cause in InnerException.
            Throw New ApplicationException("clsDbiInventoryNewItem.Update: Error updating record in table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>returns a fully populated row from the iInventoryNewItem table in the database.</summary>
    ''' <returns>a fully populated DataRow. Nothing if no matching row was found.</returns>
    ''' <remarks>Get CmdTableRowPk</remarks>
    Friend Shared Function GetDataRow() As clsDriInventoryNewItem
        Dim driData As clsDriInventoryNewItem = Nothing
        Try
            ' With no WHERE and no ORDER BY, this returns whichever row the server delivers first;
            ' which row that is, is not fixed.
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            ' Opens its own connection from gConnectionString, so this read takes no part in any
            ' transaction the caller holds.
            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)
                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        Using dtiData As New clsDtiInventoryNewItem
                            daAdapter.Fill(dtiData)
                            ' The cast relies on clsDtiInventoryNewItem producing rows of type
                            ' clsDriInventoryNewItem. Only the first row is taken even when more
                            ' match, and the result stays Nothing for an empty result.
                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriInventoryNewItem)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return driData
    End Function


    ''' <summary>Returns a row from the iInventoryNewItem based on the field data passed into the method.
    ''' Returns only one record based on the given where condition</summary>
    ''' <param name="aspParams">ParamArray of SqlParameters. The length must be greater than 0. Each parameter.ParameterName must be prefixed with "@". E.g. "@ParameterName". The char after the "@" must be uppercase. Example parameter names should match the table field name.</param>
    ''' <remarks>Get CmdParameters and SqlParameters</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewItem
        Dim driData As clsDriInventoryNewItem = Nothing
        Try
            ' Construct the base SQL statement
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"

            ' Validate the parameters first
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips "@" from both ends of the name, where Update uses TrimStart. The
                ' column name is the parameter name without its "@".
                alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Each parameter adds one equality test, and all of them are combined with AND. For
            ' example, "@InventoryNewItemItemNo" and "@InventoryNewItemUserName" give "WHERE
            ' [InventoryNewItemItemNo] = @InventoryNewItemItemNo AND [InventoryNewItemUserName] =
            ' @InventoryNewItemUserName". With no parameters there is no WHERE and every row
            ' qualifies.
            If alParams.Count > 0 Then strSql += " WHERE " & Join(alParams.ToArray(), " AND ")

            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        Using dtiData As New clsDtiInventoryNewItem
                            daAdapter.Fill(dtiData)
                            ' When several rows satisfy the conditions, only the first one is
                            ' returned, in whatever order the server gives. No match leaves the
                            ' result as Nothing.
                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriInventoryNewItem)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>Returns a row from the iInventoryNewItem based on the field data passed into the method.
    ''' Returns only one record based on the given where condition</summary>
    ''' <param name="aspParams">ParamArray of SqlParameters. The length must be greater than 0. Each parameter.ParameterName must be prefixed with "@". E.g. "@ParameterName". The char after the "@" must be uppercase. Example parameter names should match the table field name. Uses LIKE if the value is a string. Otherwise uses Equals.</param>
    ''' <remarks>Get CmdParameters and SqlParameters</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewItem
        Dim driData As clsDriInventoryNewItem = Nothing
        Try
            ' Construct the base SQL statement
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"

            ' Validate the parameters first
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only a String value gets LIKE; Decimal, DateTime, Int64 and other values get
                ' "=". No wildcards are added here, so the caller puts "%" or "_" into the value.
                ' For example, Value "AB%" on "@InventoryNewItemItemNo" matches item numbers
                ' starting with AB.
                If TypeOf (spParam.Value) Is String Then
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' All conditions are combined with AND, mixing LIKE and "=" per parameter. With no
            ' parameters there is no WHERE, and the first row of the table is returned.
            If alParams.Count > 0 Then strSql += " WHERE " & Join(alParams.ToArray(), " AND ")

            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        Using dtiData As New clsDtiInventoryNewItem
                            daAdapter.Fill(dtiData)
                            ' Only the first matching row is kept. With a pattern, several rows
                            ' may match, and which one comes first is not fixed.
                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriInventoryNewItem)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>returns a fully populated row from the iInventoryNewItem table in the database.</summary>
    ''' <returns>a fully populated DataRow. Nothing if no matching row was found.</returns>
    ''' <remarks>Get CmdTableRowPk</remarks>
    Friend Shared Function GetDataRow(ByVal lngInventoryNewItemID As Int64) As clsDriInventoryNewItem
        Dim driData As clsDriInventoryNewItem = Nothing
        Try
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID"
            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)
                    ' An Int64 value makes AddWithValue type the parameter as BIGINT, matching the
                    ' key column.
                    cmdSelect.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)
                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        Using dtiData As New clsDtiInventoryNewItem
                            daAdapter.Fill(dtiData)
                            ' The key is matched with "=", so at most the one row with that ID is
                            ' expected. Nothing is returned when the ID does not exist.
                            If dtiData.Rows.Count > 0 Then driData = CType(dtiData.Rows(0), clsDriInventoryNewItem)
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>returns a fully populated DataTable based on the iInventoryNewItem table.</summary>
    ''' <returns>a fully populated DataTable, empty if no matching row was found.</returns>
    ''' <remarks>Get CmdTableRowPk</remarks>
    Friend Shared Function GetDataTable() As clsDtiInventoryNewItem
        ' The returned table is created here, and ownership passes to the caller.
        Dim dtiData As clsDtiInventoryNewItem
        Try
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)

                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        dtiData = New clsDtiInventoryNewItem
                        ' Fill adds every row of the table. An empty table, not Nothing, comes
                        ' back when there are no rows.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return dtiData
    End Function

    ''' <summary>returns a fully populated DataTable based on the iInventoryNewItem table, sorted depending on the parameters passed in.</summary>
    ''' <returns>a fully populated DataTable, empty if no matching row was found.</returns>
    ''' <remarks>Get CmdTableRowPk</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryNewItem
        Dim dtiData As clsDtiInventoryNewItem
        Try
            ' ORDER BY cannot take a parameter, so the sort text is joined into the SQL as typed.
            ' This pattern admits only word characters, square brackets, dots, whitespace and
            ' commas. For example, "[InventoryNewItemDate] DESC, InventoryNewItemItemNo" passes,
            ' while any text with a semicolon, quote, parenthesis or hyphen is rejected before a
            ' connection is opened. Nothing skips the check.
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' The text checked above is appended verbatim after ORDER BY.
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] ORDER BY " & strOrderBy
            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)

                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        dtiData = New clsDtiInventoryNewItem
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return dtiData
    End Function


    ''' <summary>Returns rows from the iInventoryNewItem based on the field data passed into the method.</summary>
    ''' <param name="aspParams">ParamArray of SqlParameters. The length must be greater than 0. Each parameter.ParameterName must be prefixed with "@". E.g. "@ParameterName". The char after the "@" must be uppercase. Example parameter names should match the table field name.</param>
    ''' <remarks>Get CmdParameters and SqlParameters</remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem
        Dim dtiData As clsDtiInventoryNewItem
        Try
            ' Construct the base SQL statement
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"

            ' Validate the parameters first
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alParams.Count > 0 Then strSql += " WHERE " & Join(alParams.ToArray(), " AND ")

            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        ' A new table is created per call. It comes back empty, not Nothing, when
                        ' no row matches.
                        dtiData = New clsDtiInventoryNewItem
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return dtiData
    End Function

    ''' <summary>Returns rows from the iInventoryNewItem based on the field data passed into the method.</summary>
    ''' <param name="strOrderBy">Determines the way the data is sorted when it is returned</param>
    ''' <param name="aspParams">ParamArray of SqlParameters. The length must be greater than 0. Each parameter.ParameterName must be prefixed with "@". E.g. "@ParameterName". The char after the "@" must be uppercase. Example parameter names should match the table field name.</param>
    ''' <remarks>Get CmdParameters and SqlParameters</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem
        Dim dtiData As clsDtiInventoryNewItem
        Try
            ' Construct the base SQL statement
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"

            ' Validate the parameters first
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alParams.Count > 0 Then strSql += " WHERE " & Join(alParams.ToArray(), " AND ")

            ' This check must run before the sort text is appended below, because that text goes
            ' into the SQL verbatim. The same pattern is used as in the single-argument
            ' GetDataTableSort, so keep the two in step.
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' Sorting is applied after the WHERE conditions, so only matching rows are ordered.
            strSql += " ORDER BY " & strOrderBy

            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        dtiData = New clsDtiInventoryNewItem
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return dtiData
    End Function

    ''' <summary>Returns rows from the iInventoryNewItem based on the field data passed into the method.</summary>
    ''' <param name="aspParams">ParamArray of SqlParameters. The length must be greater than 0. Each parameter.ParameterName must be prefixed with "@". E.g. "@ParameterName". The char after the "@" must be uppercase. Example parameter names should match the table field name. Uses LIKE if the value is a string. Otherwise uses Equals.</param>
    ''' <remarks>Get CmdParameters and SqlParameters</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem
        Dim dtiData As clsDtiInventoryNewItem
        Try
            ' Construct the base SQL statement
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"

            ' Validate the parameters first
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Same LIKE-or-equals rule as GetDataRowLike: a String value is matched with LIKE
                ' using the caller's own wildcards, and any other value is matched with "=".
                If TypeOf (spParam.Value) Is String Then
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions are combined with AND. With no parameters every row is returned.
            If alParams.Count > 0 Then strSql += " WHERE " & Join(alParams.ToArray(), " AND ")

            Using scConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using cmdSelect As SqlCommand = New SqlCommand(strSql, scConnection)
                    cmdSelect.Parameters.AddRange(aspParams)
                    Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                        dtiData = New clsDtiInventoryNewItem
                        ' All matching rows are returned. The table is empty, not Nothing, when
                        ' the patterns match nothing.
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & ex.Message, ex)
        End Try
        Return dtiData
    End Function

End Class
