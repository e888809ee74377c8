Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiReturnItem

    ''' <summary>
    ''' Get a strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiReturnItem

        ' Fill opens the connection if it is closed and closes it again afterwards, and it leaves
        ' an already open connection open. Fill also maps results to the table named
        ' "iReturnItem". That name must match the typed dataset's table, or the rows go into a new
        ' untyped table.
        Try
            ' sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Kept ahead of the general catch so a thread abort passes through unwrapped.
            Throw
        Catch ex As Exception
            ' Any other failure, including connection and SQL errors, becomes an
            ' ApplicationException with the original as its inner exception, so callers need to
            ' catch only one type.
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns and direction to sort dataset</param>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiReturnItem

        ' The sort text is checked before it is appended, because it goes into the statement
        ' unparameterized. A rejected clause surfaces as an ApplicationException whose inner
        ' exception carries the "Invalid sort clause" message.
        Try
            ' make sure the sort clause holds only column names and directions
            CheckOrderByClause(strOrderBy)

            ' sql statement to select all columns and rows sorted by parameter
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] ORDER BY " & strOrderBy

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' ThreadAbortException must be caught ahead of the general Exception clause, since
            ' catch clauses are tried in order. Rethrowing it keeps it from being wrapped as an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="aspParams">Array of parameters passed to dataset filter by field name</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                                        As clsDsiReturnItem

        ' With no parameters the statement has no WHERE and returns every row. Each parameter adds
        ' one equality test, joined with AND. Passing Nothing as the array makes For Each throw,
        ' and that error is wrapped below.
        Try
            ' define list to hold where clauses
            Dim liWhereClauses As New List(Of String)

            ' set base sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' The parameter name serves as both the column name and the placeholder, so
                ' "@JobID" becomes "[JobID] = @JobID". Names must therefore match columns of
                ' iReturnItem, and the leading "@" is required because SQL Server placeholders
                ' need it.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the catch below wraps it in a second
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' add the field-parameter pair to list 
                liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' if there are parameters
            If liWhereClauses.Count > 0 Then
                ' add the where clause(s) to the sql statement
                strSQL &= " WHERE " & Join(liWhereClauses.ToArray, " AND ")
            End If

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddRange(aspParams)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns and direction to sort dataset</param>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="aspParams">Array of parameters passed to dataset filter by field name</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                                            As clsDsiReturnItem

        ' Filtering works as in GetDataSet with parameters. AddRange rejects a SqlParameter that
        ' is already in another command's collection, so each call needs parameter objects not
        ' held by another command.
        Try
            ' define list to hold where clauses
            Dim liWhereClauses As New List(Of String)

            ' set base sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' The name becomes both "[column]" and the placeholder, so it must start with "@"
                ' and match a column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Wrapped again by the catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' add the field-parameter pair to list 
                liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' if there are parameters
            If liWhereClauses.Count > 0 Then
                ' add the where clause(s) to the sql statement
                strSQL &= " WHERE " & Join(liWhereClauses.ToArray, " AND ")
            End If

            ' make sure the sort clause holds only column names and directions
            CheckOrderByClause(strOrderBy)

            ' add the sort clause to the sql statement
            strSQL &= " ORDER BY " & strOrderBy

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddRange(aspParams)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a filled strongly-typed dataset based on a SQL select statement.
    ''' The table name used in .Fill is "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="aspParams">Array of parameters passed to dataset filter by field name</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                                            As clsDsiReturnItem

        ' Only String values are matched with LIKE, so the caller puts any % or _ wildcards into
        ' the value itself, and a string without wildcards acts as an exact match. Non-string
        ' values, including DBNull, use "=". Under the default ANSI_NULLS setting, "= NULL"
        ' matches no rows.
        Try
            ' define list to hold where clauses
            Dim liWhereClauses As New List(Of String)

            ' set base sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' The same "@" rule applies: "@SerialNumber" becomes "[SerialNumber] LIKE
                ' @SerialNumber" when the value is a string.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Wrapped again by the catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' if the parameter's value is a string
                If TypeOf spParam.Value Is String Then
                    ' add the field-parameter pair to list using like command 
                    liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' add the field-parameter pair to list using equal command 
                    liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            ' if there are parameters
            If liWhereClauses.Count > 0 Then
                ' add the where clause(s) to the sql statement
                strSQL &= " WHERE " & Join(liWhereClauses.ToArray, " AND ")
            End If

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddRange(aspParams)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns and direction to sort dataset</param>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="aspParams">Array of parameters passed to dataset filter by field name</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) _
                                                As clsDsiReturnItem

        ' Filters follow the same string-means-LIKE rule as GetDataSetLike. The sort is checked
        ' and appended after the WHERE clause, since SQL Server accepts ORDER BY only after it.
        Try
            ' define list to hold where clauses
            Dim liWhereClauses As New List(Of String)

            ' set base sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' The name becomes both "[column]" and the placeholder, so it must start with "@"
                ' and match a column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Wrapped again by the catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' if the parameter's value is a string
                If TypeOf spParam.Value Is String Then
                    ' add the field-parameter pair to list using like command 
                    liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' add the field-parameter pair to list using equal command 
                    liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            ' if there are parameters
            If liWhereClauses.Count > 0 Then
                ' add the where clause(s) to the sql statement
                strSQL &= " WHERE " & Join(liWhereClauses.ToArray, " AND ")
            End If

            ' make sure the sort clause holds only column names and directions
            CheckOrderByClause(strOrderBy)

            ' add the sort clause to the sql statement
            strSQL &= " ORDER BY " & strOrderBy

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddRange(aspParams)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a filled strongly-typed dataset based on a SQL select statement.
    ''' The table name used in .Fill is "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="guidReturnItemID">Parameter passed to dataset filter by primary key</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSet( _
                                ByVal scConnection As SqlConnection, _
                                ByVal guidReturnItemID As System.Guid) _
                                As clsDsiReturnItem

        ' AddWithValue types the parameter from the Guid value, so no type is given here. An ID
        ' that matches nothing yields an empty table, not Nothing.
        Try
            ' set sql statement to select specified columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns and direction to sort dataset</param>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="guidReturnItemID">Parameter passed to dataset filter by primary key</param>
    ''' <returns>Strongly-type dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing the SqlConnection</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlConnection, _
                                        ByVal guidReturnItemID As System.Guid) _
                                        As clsDsiReturnItem

        ' The sort clause is validated even with a fixed WHERE, because it is still concatenated
        ' into the SQL text.
        Try
            ' make sure the sort clause holds only column names and directions
            CheckOrderByClause(strOrderBy)

            ' sql statement to select all columns and rows sorted by parameter
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID ORDER BY " & strOrderBy

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataSet: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a filled strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="guidReturnItemID">Parameter passed to query filter by primary key</param>
    ''' <returns>Strongly-typed dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing SqlConnection</remarks>
    Friend Shared Function GetRecord( _
                                    ByVal scConnection As SqlConnection, _
                                    ByVal guidReturnItemID As System.Guid) _
                                    As clsDsiReturnItem

        ' This runs the same statement as GetDataSet with a Guid, and only the method name in the
        ' wrapped error differs. It returns a dataset, not a single row, and an unknown ID leaves
        ' the table empty.
        Try
            ' set sql statement to select specified columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem] WHERE [ReturnItemID] = @ReturnItemID"

            ' create command object to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddWithValue("@ReturnItemID", guidReturnItemID)

                ' create a data adapter from command object
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetRecord: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a filled strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="aspParams">Array of parameters passed to query filter by field name</param>
    ''' <returns>Strongly-typed dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing SqlConnection</remarks>
    Friend Shared Function GetRecord( _
                                    ByVal scConnection As SqlConnection, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                                    As clsDsiReturnItem

        ' Repeating a parameter name declares the same variable twice, and the server rejects the
        ' statement. That error surfaces below as an ApplicationException. With no parameters
        ' every row is returned.
        Try
            ' define list to hold where clauses
            Dim liWhereClauses As New List(Of String)

            ' set base sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' The name becomes both "[column]" and the placeholder, so it must start with "@"
                ' and match a column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Wrapped again by the catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' add the field-parameter pair to list 
                liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' if there are parameters
            If liWhereClauses.Count > 0 Then
                ' add the where clause(s) to the sql statement
                strSQL &= " WHERE " & Join(liWhereClauses.ToArray, " AND ")
            End If

            ' create command object to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddRange(aspParams)

                ' create a data adapter from command object
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetRecord: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a filled strongly-typed dataset from table "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="aspParams">Array of parameters passed to query filter by field name</param>
    ''' <returns>Strongly-typed dataset clsDsiReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing SqlConnection</remarks>
    Friend Shared Function GetRecordLike( _
                                        ByVal scConnection As SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                                        As clsDsiReturnItem

        ' String values use LIKE with caller-supplied wildcards, and other values use "=", as in
        ' GetDataSetLike. The result is still a whole dataset, not a single row.
        Try
            ' define list to hold where clauses
            Dim liWhereClauses As New List(Of String)

            ' set base sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' The name becomes both "[column]" and the placeholder, so it must start with "@"
                ' and match a column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Wrapped again by the catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' if the parameter's value is a string
                If TypeOf spParam.Value Is String Then
                    ' add the field-parameter pair to list using like command 
                    liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' add the field-parameter pair to list using equal command 
                    liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            ' if there are parameters
            If liWhereClauses.Count > 0 Then
                ' add the where clause(s) to the sql statement
                strSQL &= " WHERE " & Join(liWhereClauses.ToArray, " AND ")
            End If

            ' create command object to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add parameters to command object
                scCommand.Parameters.AddRange(aspParams)

                ' create a data adapter from command object
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-type dataset
                    Dim dsReturnItem As New clsDsiReturnItem

                    ' fill dataset object in adapter with datatable data
                    sdaAdapter.Fill(dsReturnItem, "iReturnItem")

                    ' return strongly-typed dataset
                    Return dsReturnItem

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetRecord: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Get a filled strongly-typed datarow from table "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="stTransaction">SqlTransaction the command runs in</param>
    ''' <returns>Strongly-typed datarow clsDriReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing SqlConnection</remarks>
    Friend Shared Function GetDataRow( _
                                        ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) _
                                        As clsDriReturnItem

        ' Declared outside the Try so the Return after End Try can reach it. It stays Nothing when
        ' the query returns no rows.
        Dim driReturnItem As clsDriReturnItem = Nothing

        ' The command carries stTransaction because SqlClient rejects a command that lacks the
        ' pending local transaction of its connection. There is no WHERE clause, so every row is
        ' read but only one is kept.
        Try
            ' sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"
            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-typed datatable
                    Using dtReturnItem As New clsDtiReturnItem

                        ' fill datatable
                        sdaAdapter.Fill(dtReturnItem)

                        ' get strongly-typed datarow from datatable
                        If dtReturnItem.Rows.Count > 0 Then
                            ' Only the first row is taken, and with no ORDER BY the server decides
                            ' which row comes first. The DirectCast holds only if clsDtiReturnItem
                            ' creates clsDriReturnItem rows. Otherwise an InvalidCastException is
                            ' raised and wrapped below.
                            driReturnItem = DirectCast(dtReturnItem.Rows(0), clsDriReturnItem)
                        End If
                    End Using

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

        ' Nothing here means no row was found, so callers must test for it before use.
        Return driReturnItem

    End Function

    ''' <summary>
    ''' Get a filled strongly-typed datarow from table "iReturnItem"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving data</param>
    ''' <param name="stTransaction">SqlTransaction the command runs in</param>
    ''' <param name="aspParams">Array of parameters passed to query filter by field name</param>
    ''' <returns>Strongly-typed datarow clsDriReturnItem</returns>
    ''' <remarks>NOTE: Caller responsible for opening and closing SqlConnection</remarks>
    Friend Shared Function GetDataRow( _
                                        ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                                        As clsDriReturnItem

        ' Declared outside the Try so the Return after End Try can reach it. It stays Nothing when
        ' no row matches.
        Dim driReturnItem As clsDriReturnItem = Nothing

        ' The filters are built as in GetRecord, and the command joins stTransaction so it can run
        ' on a connection with a pending transaction.
        Try
            ' define list to hold where clauses
            Dim liWhereClauses As New List(Of String)

            ' define sql statement to select all columns and rows
            Dim strSQL As String = "SELECT [ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty] FROM [iReturnItem]"

            ' loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' The name becomes both "[column]" and the placeholder, so it must start with "@"
                ' and match a column.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Wrapped again by the catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' add the field-parameter pair to list 
                liWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' if there are parameters
            If liWhereClauses.Count > 0 Then
                ' add the where clause(s) to the sql statement
                strSQL &= " WHERE " & Join(liWhereClauses.ToArray, " AND ")
            End If

            ' create command to run sql statement
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' add parameters to command object
                scCommand.Parameters.AddRange(aspParams)

                ' create a data adapter from table to fill a datatable
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' create strongly-typed datatable
                    Using dtReturnItem As New clsDtiReturnItem

                        ' fill datatable
                        sdaAdapter.Fill(dtReturnItem)

                        ' get strongly-typed datarow from datatable
                        If dtReturnItem.Rows.Count > 0 Then
                            ' When several rows match, only the first is kept, and without ORDER
                            ' BY which one is unspecified. The cast depends on clsDtiReturnItem
                            ' producing clsDriReturnItem rows.
                            driReturnItem = DirectCast(dtReturnItem.Rows(0), clsDriReturnItem)
                        End If

                    End Using

                End Using

            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Must stay ahead of the general catch so the abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiReturnItem.GetDataRow: Error retrieving data from table ""iReturnItem"": " & ex.Message, ex)
        End Try

        ' Nothing means no row matched the filters.
        Return driReturnItem

    End Function

    ''' <summary>
    ''' Reject a sort clause that holds anything but column names, commas and directions
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns and direction to sort dataset</param>
    Private Shared Sub CheckOrderByClause(ByVal strOrderBy As String)

        ' The clause is pasted into the SQL text, so only word characters, whitespace, square
        ' brackets, dots and commas may pass. "[ReturnDate] DESC, JobID" matches, while a
        ' semicolon, quote, dash or parenthesis anywhere fails. An empty string fails the "+" and
        ' throws here, and Nothing makes Regex.IsMatch throw ArgumentNullException.
        If Not Regex.IsMatch(strOrderBy, "^[\w\s\[\]\.,]+$") Then
            ' Every caller runs this inside its own Try, so this exception reaches the caller's
            ' caller wrapped in a second ApplicationException, with this one as the inner
            ' exception.
            Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
        End If

    End Sub

End Class
