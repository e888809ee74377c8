#Region "Namespaces"

Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework.clsCompDtiLocation

#End Region

Partial Friend NotInheritable Class clsDbiLocation

#Region "Public Shared Methods"

    ''' <summary>
    ''' <para>Retrieves a <see cref="clsDsiLocation">clsDsiLocation</see> data set from the resource table [iLocation].</para>
    ''' </summary>
    ''' <param name="scConnection">A connection to the Cyrofen Inventory database.</param>
    ''' <returns>A data set containing all columns and the matching rows from the [iLocation] table.</returns>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item><description>This method is provided for data binding purposes only. Data should always be accessed using the 
    ''' <see cref="clsCompDtiLocation">type-safe data interfaces</see> when manipulating server-side business logic.</description></item>
    ''' </list>
    ''' </remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String,
            ByVal scConnection As SqlConnection,
            ByVal lngLocationID As Int64) As clsDsiLocation

        ' Returns only rows whose [LocationID] equals lngLocationID, sorted by strOrderBy. Every
        ' failure inside this Try, including the sort check below, reaches the caller as an
        ' ApplicationException that keeps the original as InnerException.
        Try
            ' Validate the sort expression
            If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                ' The pattern admits only letters, digits, underscores, square brackets,
                ' whitespace, commas and dots, and needs at least one of them, so both Nothing and
                ' an empty string are rejected. For example "[LocationName] DESC, [SiteID]"
                ' passes, while text with a quote, semicolon or dash fails. The check matters
                ' because strOrderBy is joined into the ORDER BY text as it stands, and a sort
                ' expression cannot be passed as a parameter.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Construct the sql command object to be used to retrieve data from the [iLocation] table
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                      " FROM [iLocation] WHERE [LocationID] = @LocationID ORDER BY " & strOrderBy

            ' The command gets no transaction. If the connection holds a pending SqlTransaction,
            ' SqlClient refuses to run the command, so callers in a transaction must use the
            ' overloads that take stTransaction.
            Using scSelect As New SqlCommand(strSelect, scConnection)

                ' Set query parameters
                scSelect.Parameters.AddWithValue("@LocationID", lngLocationID)

                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill a record set
                    GetDataSetSort = New clsDsiLocation
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. Rows go into the data set's
                    ' table named "iLocation"; any other name would make Fill add a new untyped
                    ' table instead.
                    sdaSelect.Fill(GetDataSetSort, "iLocation")

                End Using

            End Using


        Catch exThread As Threading.ThreadAbortException
            ' The abort is rethrown untouched so it is not turned into an ApplicationException.
            ' This clause must stay ahead of the general Exception clause, because the first
            ' matching Catch wins.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Populates a <see cref="clsDsiLocation">clsDsiLocation</see> data set with data values from the resource table [iLocation].</para>
    ''' </summary>
    ''' <param name="scConnection">A connection to the Cyrofen Inventory database.</param>
    ''' <returns>A data set containing all columns and the matching rows from the [iLocation] table.</returns>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item><description>This method is provided for data binding purposes only. Data should always be accessed using the 
    ''' <see cref="clsCompDtiLocation">type-safe data interfaces</see> when manipulating server-side business logic.</description></item>
    ''' </list>
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection,
            ByVal lngLocationID As Int64) As clsDsiLocation

        ' Exact lookup by id. When no row has that id, the returned data set holds an empty
        ' "iLocation" table; the result is never Nothing.
        Try
            ' Construct the sql command object to be used to retrieve data from the [iLocation] table
            Const strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                        " FROM [iLocation] WHERE [LocationID] = @LocationID"

            ' AddWithValue infers a bigint parameter from the Int64 argument. The same transaction
            ' rule applies as in GetDataSetSort.
            Using scSelect As New SqlCommand(strSelect, scConnection)

                ' Set query parameters
                scSelect.Parameters.AddWithValue("@LocationID", lngLocationID)

                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill a record set
                    GetRecord = New clsDsiLocation
                    sdaSelect.Fill(GetRecord, "iLocation")

                End Using

            End Using


        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Populates a <see cref="clsDsiLocation">clsDsiLocation</see> data set with data values from the [iLocation] resource table.</para>
    ''' </summary>
    ''' <param name="scConnection">The connection to the Cyrofen Inventory database.</param>
    ''' <param name="aspParams">An array of sql parameters.</param>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item><description>This method is provided for data binding purposes only. Data should always be accessed using the
    ''' <see cref="clsCompDtiLocation">type-safe data interfaces</see> when manipulating server-side business logic.</description></item>
    ''' </list>
    ''' </remarks>
    ''' <remarks>
    ''' <para>The format of the <paramref name="aspParams"/> array is as follows:</para>
    ''' <para>
    ''' <list type="bullet">
    ''' <item><description>New SqlParameter("@ParamName", ParamValue)</description></item>
    ''' </list>
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection,
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation

        ' Builds one condition per parameter and joins them with AND, so every named column must
        ' match. With no parameters there is no WHERE clause and the whole table is returned. A
        ' DBNull value is compared with '=', which under SQL Server's default ANSI_NULLS setting
        ' matches no row.
        Try
            ' Example: New SqlParameter("@SiteID", 3L) together with New
            ' SqlParameter("@LocationIsActive", True) gives "... FROM [iLocation] WHERE [SiteID] =
            ' @SiteID AND [LocationIsActive] = @LocationIsActive".
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                      " FROM [iLocation]"
            Dim aryWhere As New System.Collections.Generic.List(Of String)

            ' Construct sql query
            ' loop thru params
            ' column name is parameter name without the leading "@"
            ' parameter name is [column name] prefixed with "@"
            For Each spCurr As SqlParameter In aspParams

                ' Make sure parameterName is valid
                If Not spCurr.ParameterName.StartsWith("@") Then
                    ' This throw sits inside the Try, so the caller receives it wrapped by the
                    ' catch below. The leading '@' is the only check made on the name. Whatever
                    ' follows it is used as the column name, and a name that is not a column of
                    ' [iLocation] fails on the server.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If

                ' Add column to query
                aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)

            Next

            ' Append where clause
            If aryWhere.Count > 0 Then strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")

            ' Setup the command object
            Using scSelect As New SqlCommand(strSelect, scConnection)

                ' Add the parameters
                scSelect.Parameters.AddRange(aspParams)

                ' Setup the data adapter
                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill the data set
                    GetRecord = New clsDsiLocation
                    ' The caller's SqlParameter objects now belong to this command's parameter
                    ' collection. SqlClient rejects a parameter that already belongs to another
                    ' collection, so build new parameters for each call.
                    sdaSelect.Fill(GetRecord, "iLocation")

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Populates a <see cref="clsDsiLocation">clsDsiLocation</see> data set with data values from the [iLocation] resource table.</para>
    ''' </summary>
    ''' <param name="scConnection">The connection to the Cyrofen Inventory database.</param>
    ''' <param name="aspParams">An array of sql parameters.</param>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item><description>This method is provided for data binding purposes only. Data should always be accessed using the
    ''' <see cref="clsCompDtiLocation">type-safe data interfaces</see> when manipulating server-side business logic.</description></item>
    ''' </list>
    ''' </remarks>
    ''' <remarks>
    ''' <para>The format of the <paramref name="aspParams"/> array is as follows:</para>
    ''' <para>
    ''' <list type="bullet">
    ''' <item><description>New SqlParameter("@ParamName", ParamValue)</description></item>
    ''' </list>
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection,
            ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation

        ' Works like the parameter overload of GetRecord, except that String values are matched
        ' with LIKE. The caller places any % or _ wildcards in the value itself. All other value
        ' types, including DBNull and a value of Nothing, use '='.
        Try
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                      " FROM [iLocation]"
            Dim aryWhere As New System.Collections.Generic.List(Of String)

            ' Construct sql query
            ' loop thru params
            ' column name is parameter name without the leading "@"
            ' parameter name is [column name] prefixed with "@"
            For Each spCurr As SqlParameter In aspParams

                ' Make sure parameterName is valid
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If

                ' Add column to query
                If TypeOf spCurr.Value Is String Then
                    ' Example: "@LocationName" = "Bin%" and "@SiteID" = 3L give "WHERE
                    ' [LocationName] LIKE @LocationName AND [SiteID] = @SiteID".
                    aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] LIKE " & spCurr.ParameterName)
                Else
                    aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)
                End If

            Next

            ' Append where clause
            If aryWhere.Count > 0 Then strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")

            ' Setup the command object
            Using scSelect As New SqlCommand(strSelect, scConnection)

                ' Add the parameters
                scSelect.Parameters.AddRange(aspParams)

                ' Setup the data adapter
                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill the data set
                    GetRecordLike = New clsDsiLocation
                    sdaSelect.Fill(GetRecordLike, "iLocation")

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Defines a row from the [iLocation] table</para>
    ''' </summary>
    ''' <param name="scConnection">A connection to the Cyrofen Inventory database.</param>
    ''' <returns>A <see cref="clsDbiLocation.clsDriLocation">clsDriLocation</see> containing all columns of the first row from the [iLocation] table.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction) As clsDriLocation

        ' Stays Nothing when the query returns no rows, which is how the caller learns that
        ' nothing was found.
        GetDataRow = Nothing

        ' There is no WHERE clause, so the whole [iLocation] table is read just to return its
        ' first row. Without ORDER BY, SQL Server does not guarantee which row comes first.
        Try
            ' Construct the sql command object to be used to retrieve data from the [iLocation] table
            Const strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                        " FROM [iLocation]"

            ' Passing stTransaction lets this run on a connection with a pending transaction. It
            ' must be that connection's transaction, or Nothing when none is open.
            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' The cast below relies on clsDtiLocation creating rows of type
                    ' clsDriLocation. If it does not, an InvalidCastException is raised and
                    ' wrapped by the catch.
                    Using dtiData As New clsDtiLocation
                        ' Fill a record set
                        sdaSelect.Fill(dtiData)

                        ' Get the first (and presumably only) datarow in the table
                        If dtiData.Rows.Count > 0 Then GetDataRow = CType(dtiData.Rows(0), clsDriLocation)

                    End Using

                End Using

            End Using


        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>
    ''' Defines a row from the [iLocation] table with a defined where clause.
    ''' </para>
    ''' </summary>
    ''' <param name="scConnection">The connection to the Cyrofen Inventory database.</param>
    ''' <param name="aspParams">An array of sql parameters.</param>
    ''' <remarks>
    ''' <para>The format of the <paramref name="aspParams"/> array is as follows:</para>
    ''' <para>
    ''' <list type="bullet">
    ''' <item><description>New SqlParameter("@ParamName", ParamValue)</description></item>
    ''' </list>
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams() As SqlParameter) As clsDriLocation

        ' Returns Nothing when no row matches. The conditions need not name a key, so several rows
        ' can match; only the first is returned, in no guaranteed order.
        GetDataRow = Nothing

        Try
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                      " FROM [iLocation]"
            Dim aryWhere As New System.Collections.Generic.List(Of String)

            ' Construct sql query
            ' loop thru params
            ' column name is parameter name without the leading "@"
            ' parameter name is [column name] prefixed with "@"
            For Each spCurr As SqlParameter In aspParams

                ' Make sure parameterName is valid
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If

                ' Add column to query
                aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)

            Next

            ' Append where clause
            If aryWhere.Count > 0 Then strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")

            ' Setup the command object
            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                ' Add the parameters
                scSelect.Parameters.AddRange(aspParams)

                ' Setup the data adapter
                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill the data set
                    Using dtiData As New clsDtiLocation
                        ' Fill a record set
                        sdaSelect.Fill(dtiData)

                        ' Get the first (and presumably only) datarow in the table
                        If dtiData.Rows.Count > 0 Then GetDataRow = CType(dtiData.Rows(0), clsDriLocation)

                    End Using

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>
    ''' Defines a row from the [iLocation] table with a defined where clause.
    ''' </para>
    ''' </summary>
    ''' <param name="scConnection">The connection to the Cyrofen Inventory database.</param>
    ''' <param name="aspParams">An array of sql parameters.</param>
    ''' <remarks>
    ''' <para>The format of the <paramref name="aspParams"/> array is as follows:</para>
    ''' <para>
    ''' <list type="bullet">
    ''' <item><description>New SqlParameter("@ParamName", ParamValue)</description></item>
    ''' </list>
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams() As SqlParameter) As clsDriLocation

        ' String values are pattern-matched here, so a pattern such as "A%" can match several
        ' locations. Only the first of them is returned, in no guaranteed order.
        GetDataRowLike = Nothing

        Try
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                      " FROM [iLocation]"
            Dim aryWhere As New System.Collections.Generic.List(Of String)

            ' Construct sql query
            ' loop thru params
            ' column name is parameter name without the leading "@"
            ' parameter name is [column name] prefixed with "@"
            For Each spCurr As SqlParameter In aspParams

                ' Make sure parameterName is valid
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If

                ' Add column to query
                If TypeOf spCurr.Value Is String Then
                    aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] LIKE " & spCurr.ParameterName)
                Else
                    aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)
                End If

            Next

            ' Append where clause
            If aryWhere.Count > 0 Then strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")

            ' Setup the command object
            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                ' Add the parameters
                scSelect.Parameters.AddRange(aspParams)

                ' Setup the data adapter
                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill the data set
                    Using dtiData As New clsDtiLocation
                        ' Fill a record set
                        sdaSelect.Fill(dtiData)

                        ' Get the first (and presumably only) datarow in the table
                        If dtiData.Rows.Count > 0 Then GetDataRowLike = CType(dtiData.Rows(0), clsDriLocation)

                    End Using

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Gets a datarow from the resource table [iLocation].</para>
    ''' </summary>
    ''' <param name="scConnection">A connection to the Cyrofen Inventory database.</param>
    ''' <param name="lngLocationID">The id of the record to access.</param>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item><description>The value of the primary key for the row to access is always passed as the 
    ''' first method argument unless a superior key value is also required to be passed to the method 
    ''' to unambiguously specify the row to be accessed.</description></item>
    ''' </list>
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal lngLocationID As Int64) As clsDriLocation

        ' Returns Nothing when no location has this id.
        GetDataRow = Nothing

        Try
            ' Construct the sql command object to be used to retrieve data from the [iLocation] table
            Const strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                        " FROM [iLocation] WHERE [LocationID] = @LocationID"

            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                ' Set query parameters
                scSelect.Parameters.AddWithValue("@LocationID", lngLocationID)

                Using sdaSelect As New SqlDataAdapter(scSelect)

                    Using dtiData As New clsDtiLocation
                        ' Fill a record set
                        sdaSelect.Fill(dtiData)

                        ' Get the first (and presumably only) datarow in the table
                        If dtiData.Rows.Count > 0 Then GetDataRow = CType(dtiData.Rows(0), clsDriLocation)

                    End Using

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Populates a <see cref="clsDtiLocation">clsDtiLocation</see> resource table with data values from the resource table. [iLocation].</para>
    ''' </summary>
    ''' <param name="scConnection">The connection to the Cyrofen Inventory database.</param>
    ''' <remarks>
    ''' <list type="bullet">
    ''' <item><description>The resource table is always returned as the method value.</description></item>
    ''' </list>
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction) As clsDbiLocation.clsDtiLocation

        ' Returns every row of [iLocation]. An empty table, not Nothing, comes back when there are
        ' no rows.
        Try
            ' Construct the sql command object to be used to retrieve data from the [iLocation] table
            Const strSelect As String = "SELECT [LocationID], [LocationName], [SiteID]," &
                                        " [LocationIsActive] FROM [iLocation]"

            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill a record set
                    GetDataTable = New clsDtiLocation
                    sdaSelect.Fill(GetDataTable)

                End Using

            End Using


        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function
    ''' <summary>
    ''' Returns the whole table sorted by strOrderBy. The sort text passes the same pattern check as
    ''' in GetDataSetSort before it is joined into the SQL.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction) As clsDbiLocation.clsDtiLocation

        Try
            ' Validate the sort expression
            If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Construct the sql command object to be used to retrieve data from the [iLocation] table
            Const strSelect As String = "SELECT [LocationID], [LocationName], [SiteID]," &
                                        " [LocationIsActive] FROM [iLocation]"
            Dim strSelect2 As String = strSelect & " ORDER BY " & strOrderBy

            Using scSelect As New SqlCommand(strSelect2, scConnection, stTransaction)

                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill a record set
                    GetDataTableSort = New clsDtiLocation
                    sdaSelect.Fill(GetDataTableSort)

                End Using

            End Using


        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Populate a <see cref="clsDtiLocation">clsDtiLocation</see> resource table [iLocation] with data values from the table..</para>
    ''' </summary>
    ''' <param name="scConnection">A connection to the Cyrofen Inventory database.</param>
    ''' <remarks>
    ''' </remarks>
    ''' <remarks>
    ''' <para>The format of the <paramref name="aspParams"/> array is as follows:</para>
    ''' <para>
    ''' <list type="bullet">
    ''' <item><description>New SqlParameter("@ParamName", ParamValue)</description></item>
    ''' </list>
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams() As SqlParameter) As clsDbiLocation.clsDtiLocation

        ' Returns every row that matches all parameters exactly. With no parameters it returns the
        ' whole table.
        Try
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim aryWhere As New System.Collections.Generic.List(Of String)

            ' Construct sql query
            ' loop thru params
            ' column name is parameter name without the leading "@"
            ' parameter name is [column name] prefixed with "@"
            For Each spCurr As SqlParameter In aspParams

                ' Make sure parameterName is valid
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If

                ' Add column to query
                aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)

            Next

            ' Append where clause
            If aryWhere.Count > 0 Then strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")

            ' Setup the command object
            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                ' Add the parameters
                scSelect.Parameters.AddRange(aspParams)

                ' Setup the data adapter
                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill the data set
                    GetDataTable = New clsDtiLocation
                    sdaSelect.Fill(GetDataTable)

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Parameter names are checked before the sort expression, so a bad name is reported first even
    ''' when the sort text is also invalid.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
            ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams() As SqlParameter) As clsDbiLocation.clsDtiLocation

        Try
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim aryWhere As New System.Collections.Generic.List(Of String)

            ' Construct sql query
            ' loop thru params
            ' column name is parameter name without the leading "@"
            ' parameter name is [column name] prefixed with "@"
            For Each spCurr As SqlParameter In aspParams

                ' Make sure parameterName is valid
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If

                ' Add column to query
                aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)

            Next

            ' Validate the sort expression
            If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Append where clause
            If aryWhere.Count > 0 Then strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")
            ' ORDER BY must follow the WHERE clause, so this append has to come after it.
            strSelect &= " ORDER BY " & strOrderBy

            ' Setup the command object
            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                ' Add the parameters
                scSelect.Parameters.AddRange(aspParams)

                ' Setup the data adapter
                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill the data set
                    GetDataTableSort = New clsDtiLocation
                    sdaSelect.Fill(GetDataTableSort)

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' <para>Populate a <see cref="clsDtiLocation">clsDtiLocation</see> resource table [iLocation] with data values from the table..</para>
    ''' </summary>
    ''' <param name="scConnection">A connection to the Cyrofen Inventory database.</param>
    ''' <remarks>
    ''' </remarks>
    ''' <remarks>
    ''' <para>The format of the <paramref name="aspParams"/> array is as follows:</para>
    ''' <para>
    ''' <list type="bullet">
    ''' <item><description>New SqlParameter("@ParamName", ParamValue)</description></item>
    ''' </list>
    ''' </para>
    ''' </remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection,
            ByVal stTransaction As SqlTransaction,
            ByVal ParamArray aspParams() As SqlParameter) As clsDbiLocation.clsDtiLocation

        ' Returns every matching row, with String values compared by LIKE and all other values by
        ' '='.
        Try
            Dim strSelect As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive]" &
                                      " FROM [iLocation]"
            Dim aryWhere As New System.Collections.Generic.List(Of String)

            ' Construct sql query
            ' loop thru params
            ' column name is parameter name without the leading "@"
            ' parameter name is [column name] prefixed with "@"
            For Each spCurr As SqlParameter In aspParams

                ' Make sure parameterName is valid
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If

                ' Add column to query
                If TypeOf spCurr.Value Is String Then
                    aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] LIKE " & spCurr.ParameterName)
                Else
                    aryWhere.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)
                End If

            Next

            ' Append where clause
            If aryWhere.Count > 0 Then strSelect &= " WHERE " & Join(aryWhere.ToArray, " AND ")

            ' Setup the command object
            Using scSelect As New SqlCommand(strSelect, scConnection, stTransaction)

                ' Add the parameters
                scSelect.Parameters.AddRange(aspParams)

                ' Setup the data adapter
                Using sdaSelect As New SqlDataAdapter(scSelect)

                    ' Fill the data set
                    GetDataTableLike = New clsDtiLocation
                    sdaSelect.Fill(GetDataTableLike)

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & exError.Message, exError)

        End Try

    End Function

#End Region


End Class
