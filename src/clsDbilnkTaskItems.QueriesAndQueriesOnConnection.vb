Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbilnkTaskItems

#Region "Data Access Methods"
    ''' <summary>
    ''' Checks that a sort expression holds only column names, brackets, commas, dots and sort keywords.
    ''' </summary>
    ''' <param name="strOrderBy">The sort expression to check.</param>
    ''' <returns>The unchanged sort expression.</returns>
    ''' <remarks></remarks>
    Private Shared Function SafeTaskItemsOrderBy(ByVal strOrderBy As String) As String
        ' The sort text is concatenated into the SQL rather than passed as a parameter, so this
        ' pattern is all that limits what follows ORDER BY. Only letters, digits, underscore,
        ' whitespace, square brackets, commas and dots are allowed. For example,
        ' "[lnkTaskItemsDate] DESC, [ItemID]" passes, while anything with a semicolon, quote, dash
        ' or parenthesis throws. Nothing is returned as is without being checked.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
            ' This throws before any connection is opened, so a rejected sort never reaches the
            ' database.
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
        ' The text is returned unchanged. Brackets and case are not normalised.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Gets data from the table "ilnkTaskItems" using the dataset-like sort method.
    ''' </summary>
    ''' <param name="strOrderBy">String representing the original sort parameter
    ''' passed to the GetDataSet method.</param>
    ''' <param name="aspParams">An array of parameters used to select data from "ilnkTaskItems"</param>
    ''' <returns>A populated clsDsilnkTaskItems object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems

        ' The sort text is validated while the SQL is built, inside this Try, so a rejected sort
        ' expression reaches the caller wrapped in an ApplicationException whose text starts
        ' "clsDbilnkTaskItems.GetDataSet", not the bare message from SafeTaskItemsOrderBy.
        Try
            ' create the object
            Dim setilnkTaskItems As clsDsilnkTaskItems
            ' Each entry becomes one WHERE condition. The parameter objects are added to the
            ' command as they are, and a SqlParameter can belong to only one command's collection
            ' at a time, so callers should build new SqlParameter objects for each call.
            Dim lst As New List(Of String)
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            ' Check for arguments and add the specified criteria
            For Each spParam As SqlParameter In aspParams

                'Requires that each parameter passed in has a leading "@" in the name parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The parameter name minus its "@" is used as the column name, so each name
                    ' must match a column exactly. For example, "@TaskID" produces "[TaskID] =
                    ' @TaskID". Nothing has been sent to the server when this throws.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The condition depends on the runtime type of Value, not on the column type. A
                ' String gets LIKE, so the caller supplies any % or _ wildcards. Any other type,
                ' such as a Guid, Integer or Boolean, gets an exact comparison.
                If TypeOf spParam.Value Is String Then
                    ' Without wildcards, LIKE behaves as an equality test. For example, "abc%"
                    ' matches values that start with abc.
                    lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' If parameters were passed in, add them to the query.
            If lst.Count > 0 Then
                ' All conditions must hold at once. Two parameters give "WHERE [TaskID] LIKE
                ' @TaskID AND [ItemID] = @ItemID". With no parameters there is no WHERE clause,
                ' and every row is returned.
                strSQL += " WHERE " & Join(lst.ToArray(), " AND ")
            End If

            'add orderby statement.
            strSQL &= " ORDER BY " & SafeTaskItemsOrderBy(strOrderBy)

            ' Create the connection object
            Using scnMain As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Connect to the database
                scnMain.Open()

                ' Define the command type and text
                Using objcmdSelect As New SqlCommand(strSQL, scnMain)

                    'Requires that each parameter passed in has a leading "@" in the name parameter.
                    objcmdSelect.Parameters.AddRange(aspParams)

                    ' Create the data adapter
                    Using sdaMain As New SqlDataAdapter(objcmdSelect)
                        ' Create and fill the dataset
                        setilnkTaskItems = New clsDsilnkTaskItems
                        ' The table name passed here must match the typed table in
                        ' clsDsilnkTaskItems. Under any other name, Fill would add a separate
                        ' untyped table. No matching rows gives an empty table, not Nothing.
                        sdaMain.Fill(setilnkTaskItems, "ilnkTaskItems")
                    End Using
                End Using

                ' Close the connection (This also may not be necessary since you declared scnMain with a Using statement, which auto-closes the connection)
                scnMain.Close()
            End Using
            ' Return the dataset
            Return setilnkTaskItems
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets data from the table "ilnkTaskItems".
    ''' </summary>
    ''' <param name="guidilnkTaskItemsID">Parameter used to select data from "ilnkTaskItems".</param>
    ''' <returns>A populated clsDsilnkTaskItems object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal guidilnkTaskItemsID As Guid) As clsDsilnkTaskItems
        ' This opens and disposes its own connection, so it cannot take part in a caller's
        ' transaction. When no row has the given ID, the result is an empty dataset, not Nothing.
        Try
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                 & " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
            ' Create the connection object
            Using scnMain As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Connect to the database
                scnMain.Open()

                ' Define the command type and text
                Using objcmdSelect As New SqlCommand(strSQL, scnMain)

                    ' Specify command parameters
                    objcmdSelect.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

                    ' Create the data adapter
                    Using sdaMain As New SqlDataAdapter(objcmdSelect)

                        ' Create and fill the dataset
                        Dim setilnkTaskItems As New clsDsilnkTaskItems
                        ' The Return inside the Using blocks still disposes the adapter, command
                        ' and connection before control leaves the method.
                        sdaMain.Fill(setilnkTaskItems, "ilnkTaskItems")

                        ' Return the dataset
                        Return setilnkTaskItems
                    End Using
                End Using

                ' Close the connection (This also may not be necessary since you declared scnMain with a Using statement, which auto-closes the connection)
                scnMain.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets data from the table "ilnkTaskItems" and includes a sort parameter.
    ''' </summary>
    ''' <param name="strOrderBy">String representing the original sort parameter
    ''' passed to the GetDataSet method.</param>
    ''' <param name="guidilnkTaskItemsID">Parameter used to select data from "ilnkTaskItems".</param>
    ''' <returns>A populated clsDsilnkTaskItems object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidilnkTaskItemsID As Guid) As clsDsilnkTaskItems
        ' The sort expression is validated while the query string is built, inside the Try. An
        ' invalid sort therefore comes back as an ApplicationException with the validation error
        ' as its inner exception, before any connection is opened.
        Try
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                 & " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID" _
                 & " ORDER BY " & SafeTaskItemsOrderBy(strOrderBy)
            ' Create the connection object
            Using scnMain As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Connect to the database
                scnMain.Open()

                ' Define the command type and text
                Using objcmdSelect As New SqlCommand(strSQL, scnMain)

                    ' Specify command parameters
                    objcmdSelect.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

                    ' Create the data adapter
                    Using sdaMain As New SqlDataAdapter(objcmdSelect)

                        ' Create and fill the dataset
                        Dim setilnkTaskItems As New clsDsilnkTaskItems
                        ' Only rows with the given ID are returned, so the sort acts only within
                        ' that filtered set.
                        sdaMain.Fill(setilnkTaskItems, "ilnkTaskItems")

                        ' Return the dataset
                        Return setilnkTaskItems
                    End Using
                End Using

                ' Close the connection (This also may not be necessary since you declared scnMain with a Using statement, which auto-closes the connection)
                scnMain.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a record from the "ilnkTaskItems" table using a single parameter.
    ''' </summary>
    ''' <param name="guidilnkTaskItemsID">Parameter used to select data from "ilnkTaskItems".</param>
    ''' <returns>A populated clsDsilnkTaskItems object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal guidilnkTaskItemsID As Guid) As clsDsilnkTaskItems
        ' This gives the same result as GetDataSet(Guid): an empty dataset when the ID is absent.
        ' Errors carry the "GetRecord" prefix.
        Try
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                 & " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
            ' Create the connection object
            Using scnMain As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Connect to the database
                scnMain.Open()

                ' Define the command type and text
                Using objcmdSelect As New SqlCommand(strSQL, scnMain)

                    ' Specify command parameters
                    objcmdSelect.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

                    ' Create the data adapter
                    Using sdaMain As New SqlDataAdapter(objcmdSelect)

                        ' Create and fill the dataset
                        Dim setilnkTaskItems As New clsDsilnkTaskItems
                        sdaMain.Fill(setilnkTaskItems, "ilnkTaskItems")

                        ' Return the dataset
                        Return setilnkTaskItems
                    End Using
                End Using

                ' Close the connection (This also may not be necessary since you declared scnMain with a Using statement, which auto-closes the connection)
                scnMain.Close()
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a record from the table "ilnkTaskItems" matching specified parameters.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters used to match a row in the
    ''' "ilnkTaskItems" table.</param>
    ''' <returns>A populated clsDsilnkTaskItems object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems

        ' Every parameter is compared with "=", strings included. A % in a string value is
        ' therefore matched literally and not as a wildcard. With no parameters, the whole table
        ' is returned.
        Try
            ' create the object
            Dim setilnkTaskItems As clsDsilnkTaskItems
            Dim lst As New List(Of String)
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            'add parameters passed in
            For Each spParam As SqlParameter In aspParams
                'Requires that each parameter passed in has a leading "@" in the name parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The same naming rule applies here: the parameter name without its "@" must be a
                ' column of ilnkTaskItems.
                lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            'if parameters were passed in, add them to the query.
            If lst.Count > 0 Then
                strSQL += " WHERE " & Join(lst.ToArray(), " AND ")
            End If

            'opens connection
            Using scnMain As New SqlConnection(ApplicationVariables.gConnectionString)
                scnMain.Open()

                'Defines command type and connection
                Using objcmdSelect As New SqlCommand(strSQL, scnMain)

                    'Add the parameters
                    objcmdSelect.Parameters.AddRange(aspParams)

                    ' Create the data adapter
                    Using sdaMain As New SqlDataAdapter(objcmdSelect)

                        ' Create and fill the dataset
                        setilnkTaskItems = New clsDsilnkTaskItems
                        ' All matching rows are filled, not just one, despite the method name.
                        sdaMain.Fill(setilnkTaskItems, "ilnkTaskItems")

                    End Using
                End Using

                'closes connection
                scnMain.Close()
            End Using

            ' Return the dataset
            Return setilnkTaskItems
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a record from the table "ilnkTaskItems" matching specified parameters.
    ''' </summary>
    ''' <param name="aspParams">An array of parameters used to match a row in the
    ''' "ilnkTaskItems" table.</param>
    ''' <returns>A populated clsDsilnkTaskItems object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems

        ' This is the same as GetDataSetLikeSort without ORDER BY, so row order is whatever SQL
        ' Server returns. Errors are reported under the "GetRecord" prefix.
        Try
            ' create the object
            Dim setilnkTaskItems As clsDsilnkTaskItems
            Dim lst As New List(Of String)
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            'add parameters passed in
            For Each spParam As SqlParameter In aspParams
                'Requires that each parameter passed in has a leading "@" in the name parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values get LIKE and all other types get "=", exactly as in
                ' GetDataSetLikeSort.
                If TypeOf spParam.Value Is String Then
                    lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'if parameters were passed in, add them to the query.
            If lst.Count > 0 Then
                strSQL += " WHERE " & Join(lst.ToArray(), " AND ")
            End If

            'opens connection
            Using scnMain As New SqlConnection(ApplicationVariables.gConnectionString)
                scnMain.Open()

                'Defines command type and connection
                Using objcmdSelect As New SqlCommand(strSQL, scnMain)

                    'Add the parameters
                    objcmdSelect.Parameters.AddRange(aspParams)

                    ' Create the data adapter
                    Using sdaMain As New SqlDataAdapter(objcmdSelect)

                        ' Create and fill the dataset
                        setilnkTaskItems = New clsDsilnkTaskItems
                        sdaMain.Fill(setilnkTaskItems, "ilnkTaskItems")

                    End Using
                End Using

                'closes connection
                scnMain.Close()
            End Using

            ' Return the dataset
            Return setilnkTaskItems
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets the first data row from the table "ilnkTaskItems" using the SqlConnection object provided.
    ''' </summary>
    ''' <param name="scConnection">An already open SqlConnection object.</param>
    ''' <returns>A populated clsDrilnkTaskItems object.</returns>
    ''' <remarks>This method is usable inside a transaction when a SqlConnection object is passed in.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbilnkTaskItems.clsDrilnkTaskItems
        ' This uses the caller's connection and neither opens, closes nor disposes it. If the
        ' connection is closed, Fill opens it and closes it again itself. Without ORDER BY, which
        ' row counts as first is left to SQL Server.
        Dim drData As clsDbilnkTaskItems.clsDrilnkTaskItems = Nothing

        Try
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Create the data adapter
                Using daMain As New SqlDataAdapter(cmdSelect)
                    ' Create and fill the dataset
                    Using dtData As New clsDbilnkTaskItems.clsDtilnkTaskItems
                        daMain.Fill(dtData)

                        ' get the data row
                        If dtData.Rows.Count > 0 Then
                            ' The cast assumes the typed table creates clsDrilnkTaskItems rows.
                            ' Any other row type raises InvalidCastException, which is rewrapped
                            ' below.
                            drData = CType(dtData.Rows(0), clsDbilnkTaskItems.clsDrilnkTaskItems)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try

        ' The result is Nothing when the table is empty or when an exception was thrown and
        ' rewrapped.
        Return drData
    End Function

    ''' <summary>
    ''' Gets a data row from the table "ilnkTaskItems" using the SqlConnection object
    ''' provided with the specified parameters.
    ''' </summary>
    ''' <param name="scConnection">An already open SqlConnection object.</param>
    ''' <param name="aspParams">An array of parameters used to match a row in the
    ''' "ilnkTaskItems" table.</param>
    ''' <returns>A populated clsDrilnkTaskItems object.</returns>
    ''' <remarks>This method is usable inside a transaction when a SqlConnection object is passed in.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDbilnkTaskItems.clsDrilnkTaskItems
        ' With no parameters, this behaves like GetDataRow(scConnection) and returns an arbitrary
        ' first row of the whole table.
        Dim drData As clsDbilnkTaskItems.clsDrilnkTaskItems = Nothing

        Try
            ' create the object
            Dim lst As New List(Of String)
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            'add parameters passed in
            For Each spParam As SqlParameter In aspParams
                'Requires that each parameter passed in has a leading "@" in the name parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Equality only, as in GetRecord(ParamArray). A string containing % is matched
                ' literally.
                lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            'if parameters were passed in, add them to the query.
            If lst.Count > 0 Then
                strSQL += " WHERE " & Join(lst.ToArray(), " AND ")
            End If

            ' The command runs on the caller's connection. Only the command and adapter are
            ' disposed here.
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Specify command parameters
                cmdSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter
                Using daMain As New SqlDataAdapter(cmdSelect)
                    ' Create and fill the dataset
                    Using dtData As New clsDbilnkTaskItems.clsDtilnkTaskItems
                        daMain.Fill(dtData)

                        ' get the data row
                        If dtData.Rows.Count > 0 Then
                            ' When several rows match, only the first is returned and the rest are
                            ' discarded.
                            drData = CType(dtData.Rows(0), clsDbilnkTaskItems.clsDrilnkTaskItems)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try

        ' The result is Nothing when no row matches.
        Return drData
    End Function

    ''' <summary>
    ''' Gets a data row from the table "ilnkTaskItems" using the SqlConnection object
    ''' provided with the specified parameters, using the Like keyword when searching text.
    ''' </summary>
    ''' <param name="scConnection">An already open SqlConnection object.</param>
    ''' <param name="aspParams">An array of parameters used to match a row in the
    ''' "ilnkTaskItems" table.</param>
    ''' <returns>A populated clsDrilnkTaskItems object.</returns>
    ''' <remarks>This method is usable inside a transaction when a SqlConnection object is passed in.</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDbilnkTaskItems.clsDrilnkTaskItems
        ' This combines the LIKE/"=" rule of GetRecordLike with the caller-connection behaviour of
        ' GetDataRow. Errors are reported under the "GetDataRow" prefix.
        Dim drData As clsDbilnkTaskItems.clsDrilnkTaskItems = Nothing

        Try
            ' create the object
            Dim lst As New List(Of String)
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            'add parameters passed in
            For Each spParam As SqlParameter In aspParams
                'Requires that each parameter passed in has a leading "@" in the name parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only String values get LIKE. A Guid such as TaskID or ItemID is always compared
                ' exactly.
                If TypeOf spParam.Value Is String Then
                    lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lst.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            'if parameters were passed in, add them to the query.
            If lst.Count > 0 Then
                strSQL += " WHERE " & Join(lst.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Specify command parameters
                cmdSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter
                Using daMain As New SqlDataAdapter(cmdSelect)
                    ' Create and fill the dataset
                    Using dtData As New clsDbilnkTaskItems.clsDtilnkTaskItems
                        daMain.Fill(dtData)

                        ' get the data row
                        If dtData.Rows.Count > 0 Then
                            ' Without ORDER BY, when a pattern matches several rows, which one
                            ' comes first is up to SQL Server.
                            drData = CType(dtData.Rows(0), clsDbilnkTaskItems.clsDrilnkTaskItems)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try

        Return drData
    End Function

    ''' <summary>
    ''' Gets a data row from the table "ilnkTaskItems" using the SqlConnection object provided
    ''' and matching the specified parameters.
    ''' </summary>
    ''' <param name="scConnection">An already open SqlConnection object.</param>
    ''' <param name="guidilnkTaskItemsID">Parameter used to select data from "ilnkTaskItems".</param>
    ''' <returns>A populated clsDrilnkTaskItems object.</returns>
    ''' <remarks>This method is usable inside a transaction when a SqlConnection object is passed in.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidilnkTaskItemsID As Guid) As clsDbilnkTaskItems.clsDrilnkTaskItems
        ' This runs on the caller's connection, and the ID is sent as a typed parameter. The
        ' result is Nothing when the ID is absent.
        Dim drData As clsDbilnkTaskItems.clsDrilnkTaskItems = Nothing

        Try
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                 & " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Specify command parameters
                cmdSelect.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

                ' Create the data adapter
                Using daMain As New SqlDataAdapter(cmdSelect)
                    ' Create and fill the dataset
                    Using dtData As New clsDbilnkTaskItems.clsDtilnkTaskItems
                        daMain.Fill(dtData)

                        ' get the data row
                        If dtData.Rows.Count > 0 Then
                            ' At most one row is taken even if the ID appears more than once.
                            drData = CType(dtData.Rows(0), clsDbilnkTaskItems.clsDrilnkTaskItems)
                        End If
                    End Using
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try

        Return drData
    End Function

    ''' <summary>
    ''' Gets a data table from the "ilnkTaskItems" table.
    ''' </summary>
    ''' <param name="scConnection">An already open SqlConnection object.</param>
    ''' <returns>A populated clsDtilnkTaskItems data table object.</returns>
    ''' <remarks>This method is usable inside a transaction when a SqlConnection object is passed in.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbilnkTaskItems.clsDtilnkTaskItems
        ' All rows of ilnkTaskItems are loaded into memory, with no filter.
        Dim dtData As clsDbilnkTaskItems.clsDtilnkTaskItems

        Try
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Create the data adapter
                Using daMain As New SqlDataAdapter(cmdSelect)
                    ' Create and fill the datatable
                    dtData = New clsDbilnkTaskItems.clsDtilnkTaskItems
                    ' An empty table gives an empty clsDtilnkTaskItems, never Nothing.
                    daMain.Fill(dtData)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try

        ' return the datatable
        Return dtData
    End Function

    ''' <summary>
    ''' Gets a data table from the "ilnkTaskItems" table using a sort parameter.
    ''' </summary>
    ''' <param name="strOrderBy">String representing the original sort parameter
    ''' passed to the GetDataSet method.</param>
    ''' <param name="scConnection">An already open SqlConnection object.</param>
    ''' <returns>A populated clsDtilnkTaskItems data table object.</returns>
    ''' <remarks>This method is usable inside a transaction when a SqlConnection object is passed in.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbilnkTaskItems.clsDtilnkTaskItems
        ' The sort text is checked by SafeTaskItemsOrderBy before the command is created. A
        ' rejected expression is rewrapped with the "GetDataTable" prefix.
        Dim dtData As clsDbilnkTaskItems.clsDtilnkTaskItems

        Try
            ' design the query
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity]" _
                 & ", [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                 & " ORDER BY " & SafeTaskItemsOrderBy(strOrderBy)
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Create the data adapter
                Using daMain As New SqlDataAdapter(cmdSelect)
                    ' Create and fill the datatable
                    dtData = New clsDbilnkTaskItems.clsDtilnkTaskItems
                    ' Rows keep the ORDER BY sequence in the returned table. A later DefaultView
                    ' sort would not change the server order used here.
                    daMain.Fill(dtData)
                End Using
            End Using
        Catch tae As Threading.ThreadAbortException
            ' ignore thread abortions
            Throw
        Catch ex As Exception
            ' error, so throw an exception to the next handler
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " & _
                ex.Message, ex)
        End Try

        ' return the datatable
        Return dtData
    End Function

#End Region

End Class
