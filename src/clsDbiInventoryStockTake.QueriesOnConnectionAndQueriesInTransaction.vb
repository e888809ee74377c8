' Reads rows of the iInventoryStockTake table into typed table, dataset and row classes, using a
' SqlConnection the caller supplies. Each public method builds one SELECT of the same seven
' columns and fills the result through a SqlDataAdapter. Filters come either from a stock-take ID
' bound as @InventoryStockTakeID or from a caller's SqlParameter array. The names of those
' parameters, without the leading '@', are matched against a fixed column list to form AND-joined
' WHERE terms, and the Like variants test string values with LIKE. Sort text passes through
' GetInventoryStockTakeOrderBy, which rebuilds the ORDER BY from that same column list, and only
' GetDataRow runs inside a caller's transaction.
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryStockTake
    '* Class:					clsDbiInventoryStockTake (Data Based Interface)
    '*
    '* Created:				07/08/2005 14:06:31

#Region "Methods"
    '* Method:      GetDataTableSort
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	strOrderBy
    '* 							scConnection
    '* 							lngInventoryStockTakeID
    '*
    '* Returns:   	Data Table
    '*
    '* Description: Gets all columns and all rows for the required order.
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal lngInventoryStockTakeID As Long) _
  As clsDtiInventoryStockTake

        ' Returns a typed table, not a dataset, holding the rows whose InventoryStockTakeID equals
        ' the given ID, sorted by the caller's order text. The sort text is checked while the SQL
        ' string is built, so a bad order throws before any command is created. That error, like
        ' every other failure here, is then rewrapped by the general Catch below.
        Try
            '* 1 - Load the SQL statement
            Dim strSELECT As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake] " & _
                "WHERE " & _
                    "[InventoryStockTakeID] = @InventoryStockTakeID " & _
                "ORDER BY " & GetInventoryStockTakeOrderBy(strOrderBy)

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSELECT, scConnection)

                '* 3 - Prepare the parameter(s)
                scmCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataTableSort = New clsDtiInventoryStockTake
                    ' Fill with no table name loads straight into the typed table. If the
                    ' connection is closed, SqlDataAdapter opens it for the fill and closes it
                    ' again; an already open connection is left open.
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are, so the general handler below never wraps
            ' them in an ApplicationException.
            Throw

        Catch ex As Exception
            ' Any other failure is wrapped with the table name and keeps the original as
            ' InnerException. This includes the ApplicationException raised for an invalid sort
            ' order or unknown column, so callers see it nested one level down.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataTable:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:      GetDataSet
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	scConnection
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns and all rows in the default order.
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiInventoryStockTake

        ' Returns every row of the table in a typed dataset. There is no WHERE and no ORDER BY, so
        ' the row order is whatever the server returns.
        Try
            '* 1 - Load the SQL statement
            Dim strSELECT As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSELECT, scConnection)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSet = New clsDsiInventoryStockTake
                    ' The table name argument makes the adapter fill the dataset's table named
                    ' iInventoryStockTake, adding one if the dataset lacks it, instead of a
                    ' default-named table.
                    sdaAdapter.Fill(GetDataSet, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps the failure with the table name and keeps the original exception as
            ' InnerException.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:  	GetDataSetSort
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	strOrderBy
    '* 							scConnection
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns and all rows for the required order.
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection) _
  As clsDsiInventoryStockTake

        ' Works like the unfiltered GetDataSet but adds an ORDER BY built from strOrderBy. For
        ' example, "InventoryStockTakeDate desc" becomes "ORDER BY [InventoryStockTakeDate] DESC".
        Try
            '* 1 - Load the SQL statement
            Dim strSELECT As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake] " & _
                "ORDER BY " & GetInventoryStockTakeOrderBy(strOrderBy)

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSELECT, scConnection)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSetSort = New clsDsiInventoryStockTake
                    ' Rows go into the dataset table named iInventoryStockTake.
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' A sort-text error raised while building strSELECT is also caught here and nested
            ' inside this exception.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetDataSet
    '*
    '* Created:		07/08/2005 14:06:31
    '*
    '* Parameters: scConnection
    '* 				ParamArray aspParams() As SqlParameter
    '*
    '* Returns:		Data Set
    '*
    '* Description: Gets all columns for the rows matching the condition(s) in the default order.
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryStockTake

        ' Filters by any number of equality conditions given as SqlParameter objects. The
        ' parameter names choose the columns, and the values are sent as bound parameters, so no
        ' value text is written into the SQL.
        Try
            '* 1 - Load the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            ' Collects one WHERE term per parameter, in the order the parameters were passed.
            Dim strWHERE As New List(Of String)
            For Each pspParam As SqlParameter In aspParams
                ' The '@' prefix is required because the name serves twice: as the SQL
                ' placeholder, and, with the prefix removed, as the column lookup key.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' The column is looked up case-insensitively in the fixed list and returned in its
                ' stored spelling. A name that is only '@' leaves an empty string, which matches
                ' no column and throws.
                Dim strColumn As String = GetInventoryStockTakeColumn(pspParam.ParameterName.Substring(1))
                ' Example: a parameter @inventorystocktakeinventoryid with value 12 gives
                ' "[InventoryStockTakeInventoryID] = @inventorystocktakeinventoryid". The
                ' placeholder keeps the caller's spelling so it still binds to that parameter.
                strWHERE.Add("[" & strColumn & "] = " & pspParam.ParameterName)
            Next

            ' With no parameters the list is empty and the WHERE clause is left out, so every row
            ' is returned.
            If strWHERE.Count > 0 Then
                ' Terms are joined with AND. Parameters for user name and inventory ID give "
                ' WHERE [InventoryStockTakeUserName] = @InventoryStockTakeUserName AND
                ' [InventoryStockTakeInventoryID] = @InventoryStockTakeInventoryID".
                strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
            End If

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached to this command. SqlClient
                ' throws if a parameter object is already held by another SqlParameterCollection,
                ' so the objects passed in must not belong to another command.
                scmCommand.Parameters.AddRange(aspParams)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSet = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake with the matching rows.
                    sdaAdapter.Fill(GetDataSet, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' A missing '@' or an unknown column name surfaces here as the InnerException of this
            ' wrapper.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetDataSetSort
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	strOrderBy
    '* 							scConnection
    '* 							ParamArray aspParams() As SqlParameter
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns for the rows matching the condition(s) in the required order.
    Friend Shared Function GetDataSetSort _
  (ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) _
  As clsDsiInventoryStockTake

        ' Combines the parameter filter of GetDataSet with a caller-given sort. The WHERE is
        ' appended first and the ORDER BY last, which is the order SQL requires.
        Try
            '* 1 - Load the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            ' Builds WHERE terms exactly as in the parameter overload of GetDataSet, each one an
            ' equality test.
            Dim strWHERE As New List(Of String)
            For Each pspParam As SqlParameter In aspParams
                ' The '@' prefix is required for the placeholder, and it is removed before the
                ' column lookup.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' An unknown column name throws here, before the sort text is looked at.
                Dim strColumn As String = GetInventoryStockTakeColumn(pspParam.ParameterName.Substring(1))
                ' Each term reuses the caller's parameter name as its placeholder.
                strWHERE.Add("[" & strColumn & "] = " & pspParam.ParameterName)
            Next

            ' With no parameters only the ORDER BY is added, and all rows come back sorted.
            If strWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
            End If
            ' The ORDER BY is added whether or not there are WHERE terms. An empty strOrderBy
            ' throws an invalid sort order error, and Nothing fails on Split; both end up wrapped
            ' by the Catch below.
            strSQL &= " ORDER BY " & GetInventoryStockTakeOrderBy(strOrderBy)

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' Attaches the caller's parameter objects to this command for binding.
                scmCommand.Parameters.AddRange(aspParams)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSetSort = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake.
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps build-time and database errors alike, keeping the original as InnerException.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetDataSetLike
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	scConnection
    '* 							ParamArray aspParams() As SqlParameter
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns for the rows matching the condition(s) in the default order.
    Friend Shared Function GetDataSetLike _
  (ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) _
  As clsDsiInventoryStockTake

        ' Works like GetDataSet with parameters, except that string values are matched with LIKE.
        ' This lets the caller put SQL wildcards such as % and _ in the value.
        Try
            '* 1 - Load the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            ' Collects one WHERE term per parameter; each one uses LIKE or = depending on its
            ' value.
            Dim strWHERE As New List(Of String)
            For Each pspParam As SqlParameter In aspParams
                ' The '@' prefix is required because the name is both the placeholder and, without
                ' it, the column key.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' The column is looked up case-insensitively and written back in its stored
                ' spelling.
                Dim strColumn As String = GetInventoryStockTakeColumn(pspParam.ParameterName.Substring(1))
                ' The choice rests on the runtime type of Value: a String gets LIKE, and anything
                ' else, such as a Long, a Date or DBNull, gets =. Example:
                ' @InventoryStockTakeUserName = "A%" matches user names beginning with A, while
                ' @InventoryStockTakeID = 7 stays an equality test.
                If TypeOf pspParam.Value Is String Then
                    strWHERE.Add("[" & strColumn & "] LIKE " & pspParam.ParameterName)
                Else
                    ' Non-string values, including Nothing, take the equality branch.
                    strWHERE.Add("[" & strColumn & "] = " & pspParam.ParameterName)
                End If
            Next

            ' With no parameters every row is returned.
            If strWHERE.Count > 0 Then
                ' Terms are joined with AND, so every condition must hold for a row to be
                ' returned.
                strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
            End If

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' Binds the caller's parameter objects; their values, wildcards included, travel
                ' as parameters and are not written into the SQL.
                scmCommand.Parameters.AddRange(aspParams)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSetLike = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake.
                    sdaAdapter.Fill(GetDataSetLike, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps any other failure with the table name and keeps the original as
            ' InnerException.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetDataSetLikeSort
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	strOrderBy
    '* 							scConnection
    '* 							ParamArray aspParams() As SqlParameter
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns for the rows matching the condition(s) in the required order.
    Friend Shared Function GetDataSetLikeSort _
  (ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) _
  As clsDsiInventoryStockTake

        ' Applies the LIKE-for-strings filter of GetDataSetLike, then the caller's sort order.
        Try
            '* 1 - Load the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            ' Collects one WHERE term per parameter, in the order passed.
            Dim strWHERE As New List(Of String)
            For Each pspParam As SqlParameter In aspParams
                ' A missing '@' stops the build before any SQL is run.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' An unknown column name throws here.
                Dim strColumn As String = GetInventoryStockTakeColumn(pspParam.ParameterName.Substring(1))
                ' String values get LIKE and all other values get =, exactly as in GetDataSetLike.
                If TypeOf pspParam.Value Is String Then
                    strWHERE.Add("[" & strColumn & "] LIKE " & pspParam.ParameterName)
                Else
                    ' Numeric, date and other non-string values are compared with equality.
                    strWHERE.Add("[" & strColumn & "] = " & pspParam.ParameterName)
                End If
            Next

            ' With no parameters the WHERE is left out and all rows are sorted.
            If strWHERE.Count > 0 Then
                strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
            End If
            ' Runs the sort text through the same column check as the filter names, so both can
            ' only name the seven listed columns.
            strSQL &= " ORDER BY " & GetInventoryStockTakeOrderBy(strOrderBy)

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSQL, scConnection)
                ' Attaches the caller's parameters for binding.
                scmCommand.Parameters.AddRange(aspParams)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSetLikeSort = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake.
                    sdaAdapter.Fill(GetDataSetLikeSort, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps any other failure and keeps the original as InnerException.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetDataSet
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	scConnection
    '* 							lngInventoryStockTakeID
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns for the row matching the condition(s).
    Friend Shared Function GetDataSet _
  (ByVal scConnection As SqlConnection, _
    ByVal lngInventoryStockTakeID As Long) _
  As clsDsiInventoryStockTake

        ' Returns the rows whose InventoryStockTakeID equals the given value. The ID is bound with
        ' AddWithValue, which infers the SQL type from the Long argument as bigint.
        Try
            '* 1 - Load the SQL statement
            Dim strSELECT As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake] " & _
                "WHERE " & _
                    "[InventoryStockTakeID] = @InventoryStockTakeID"

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSELECT, scConnection)

                '* 3 - Prepare the parameter(s)
                scmCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSet = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake with the rows for that ID.
                    sdaAdapter.Fill(GetDataSet, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps any other failure with the table name.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:      GetDataSetSort
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	strOrderBy
    '* 							scConnection
    '* 							lngInventoryStockTakeID
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns for the row matching the condition(s).
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal lngInventoryStockTakeID As Long) _
  As clsDsiInventoryStockTake

        ' Runs the same ID query as the ID overload of GetDataSet, followed by a validated ORDER
        ' BY.
        Try
            '* 1 - Load the SQL statement
            Dim strSELECT As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake] " & _
                "WHERE " & _
                    "[InventoryStockTakeID] = @InventoryStockTakeID " & _
                "ORDER BY " & GetInventoryStockTakeOrderBy(strOrderBy)

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSELECT, scConnection)

                '* 3 - Prepare the parameter(s)
                scmCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetDataSetSort = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake.
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' An invalid sort order is also reported through this wrapper.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataSet:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetRecord
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	scConnection
    '* 							lngInventoryStockTakeID
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets a single row determined by unique field(s).
    Friend Shared Function GetRecord _
  (ByVal scConnection As SqlConnection, _
    ByVal lngInventoryStockTakeID As Long) _
  As clsDsiInventoryStockTake

        ' Fetches by ID exactly as the ID overload of GetDataSet does. Nothing here checks how
        ' many rows came back; an ID with no rows gives an empty table, not an error.
        Try
            '* 1 - Load the SQL statement
            Dim strSELECT As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake] " & _
                "WHERE " & _
                    "[InventoryStockTakeID] = @InventoryStockTakeID"

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSELECT, scConnection)

                '* 3 - Prepare the parameter(s)
                scmCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetRecord = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake, which callers then read
                    ' for the record.
                    sdaAdapter.Fill(GetRecord, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps any other failure with the table name.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetRecord:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetRecord
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	scConnection
    '* 							ParamArray aspParams() As SqlParameter
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets all columns for the row matching the condition(s).
    Friend Shared Function GetRecord _
  (ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) _
  As clsDsiInventoryStockTake

        ' Uses an equality-only parameter filter whose SQL is identical to the parameter overload
        ' of GetDataSet. Called with no parameters, it returns all rows rather than one.
        Try
            '* 1 - Load the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            ' Collects one WHERE term per parameter.
            Dim strWHERE As New List(Of String)
            For Each pspParam As SqlParameter In aspParams
                ' The '@' prefix is required so the name works as a placeholder and, without it,
                ' as the column key.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' Unknown columns throw, and the known ones are written in their stored spelling.
                Dim strColumn As String = GetInventoryStockTakeColumn(pspParam.ParameterName.Substring(1))
                ' Each term is an exact match, even for string values.
                strWHERE.Add("[" & strColumn & "] = " & pspParam.ParameterName)
            Next

            ' An empty parameter list means no WHERE clause at all.
            If strWHERE.Count > 0 Then
                ' Terms are joined with AND, so the row must satisfy every parameter.
                strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
            End If

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSQL, scConnection)

                '* 3 - Prepare the parameter(s)
                scmCommand.Parameters.AddRange(aspParams)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetRecord = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake.
                    sdaAdapter.Fill(GetRecord, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps any other failure and keeps the original as InnerException.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetRecord:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:		GetRecordLike
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	scConnection
    '* 							ParamArray aspParams() As SqlParameter
    '*
    '* Returns:   	Data Set
    '*
    '* Description: Gets a single row determined by unique field(s).
    Friend Shared Function GetRecordLike _
  (ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) _
  As clsDsiInventoryStockTake

        ' Uses LIKE for string-valued parameters, as GetDataSetLike does, so a wildcard value can
        ' return many rows despite the method name.
        Try
            '* 1 - Load the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            ' Collects one WHERE term per parameter.
            Dim strWHERE As New List(Of String)
            For Each pspParam As SqlParameter In aspParams
                ' A missing '@' stops the build before any SQL is run.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' The column is looked up case-insensitively against the fixed list.
                Dim strColumn As String = GetInventoryStockTakeColumn(pspParam.ParameterName.Substring(1))
                ' The runtime type decides: a String value gets LIKE and any other value gets =.
                If TypeOf pspParam.Value Is String Then
                    strWHERE.Add("[" & strColumn & "] LIKE " & pspParam.ParameterName)
                Else
                    strWHERE.Add("[" & strColumn & "] = " & pspParam.ParameterName)
                End If
            Next

            ' Without parameters the whole table is returned.
            If strWHERE.Count > 0 Then
                ' Terms are joined with AND.
                strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
            End If

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSQL, scConnection)

                '* 3 - Prepare the parameter(s)
                scmCommand.Parameters.AddRange(aspParams)

                '* 4 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 5 - Do the select
                    GetRecordLike = New clsDsiInventoryStockTake
                    ' Fills the dataset table named iInventoryStockTake.
                    sdaAdapter.Fill(GetRecordLike, "iInventoryStockTake")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps any other failure with the table name.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetRecord:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

    End Function

    '* Method:      GetDataRow
    '*
    '* Created:     07/08/2005 14:06:31
    '*
    '* Parameters:	scConnection
    '* 							stTransaction
    '*
    '* Returns:   	Data Row
    '*
    '* Description: Utility to get a blank table in which to create a new record.
    Friend Shared Function GetDataRow( _
  ByVal scConnection As SqlConnection, _
  ByVal stTransaction As SqlTransaction) _
  As clsDriInventoryStockTake

        ' Stays Nothing unless the fill brings back at least one row; it is the value returned
        ' after the Try.
        Dim driInventoryStockTake As clsDriInventoryStockTake = Nothing

        ' Reads the whole table inside the caller's transaction and returns its first row typed as
        ' clsDriInventoryStockTake, or Nothing if the table is empty. The transaction is passed to
        ' the command because SqlClient rejects a command on a connection with a pending local
        ' transaction unless the command is enlisted in it.
        Try
            '* 1 - Load the SQL statement
            Dim strSELECT As String = _
                "SELECT " & _
                    "[InventoryStockTakeID], " & _
                    "[InventoryStockTakeDate], " & _
                    "[InventoryStockTakeUserName], " & _
                    "[InventoryStockTakeInventoryID], " & _
                    "[InventoryStockTakePreviousQty], " & _
                    "[InventoryStockTakeCurrentQty], " & _
                    "[InventoryStockTakeDateStamp] " & _
              "FROM " & _
                    "[iInventoryStockTake]"

            '* 2 - Prepare the command
            Using scmCommand As New SqlCommand(strSELECT, scConnection, stTransaction)

                '* 3 - Prepare the adapter/reader
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    '* 4 - Do the select
                    Using dtiInventoryStockTake As New clsDtiInventoryStockTake
                        ' Loads every row of the table into this temporary typed table before one
                        ' is picked.
                        sdaAdapter.Fill(dtiInventoryStockTake)

                        ' An empty table skips the assignment, so the result stays Nothing instead
                        ' of failing on Rows(0).
                        If dtiInventoryStockTake.Rows.Count > 0 Then
                            ' The cast relies on the typed table producing rows of type
                            ' clsDriInventoryStockTake; if it does not, InvalidCastException is
                            ' thrown and wrapped below. The table is disposed when its Using block
                            ' ends, but the returned row still refers to it through its Table
                            ' property.
                            driInventoryStockTake = DirectCast(dtiInventoryStockTake.Rows(0), clsDriInventoryStockTake)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception
            ' Wraps any failure, including one from the transaction or the cast, with the table
            ' name.
            Throw New ApplicationException( _
                "clsDbiInventoryStockTake.GetDataRow:" & _
                    " Error retrieving data from table ""iInventoryStockTake"": " & _
                    ex.Message, ex)

        End Try

        ' Returning after the Try gives the found-row case and the empty-table case a single exit.
        Return driInventoryStockTake

    End Function

    ''' <summary>
    ''' Lists the seven columns, spelled as in the SELECT lists. This list is the only source of
    ''' column names that caller input can place into WHERE or ORDER BY text, so a column missing
    ''' from it cannot be filtered or sorted on.
    ''' </summary>
    Private Shared ReadOnly mastrInventoryStockTakeColumns() As String = { _
        "InventoryStockTakeID", _
        "InventoryStockTakeDate", _
        "InventoryStockTakeUserName", _
        "InventoryStockTakeInventoryID", _
        "InventoryStockTakePreviousQty", _
        "InventoryStockTakeCurrentQty", _
        "InventoryStockTakeDateStamp"}

    ''' <summary>
    ''' Maps a caller-supplied name to its stored spelling using an ordinal, case-insensitive
    ''' comparison; for example, "inventorystocktakedate" returns "InventoryStockTakeDate".
    ''' Returning the list entry instead of the input keeps the caller's text out of the SQL.
    ''' </summary>
    Private Shared Function GetInventoryStockTakeColumn(ByVal strName As String) As String
        For Each strColumn As String In mastrInventoryStockTakeColumns
            ' Ordinal comparison ignores culture, so the match depends only on the characters
            ' themselves, with letter case ignored.
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then
                Return strColumn
            End If
        Next
        ' Reached only after all seven entries fail to match, including for an empty name or one
        ' still carrying brackets.
        Throw New ApplicationException("Unknown column. Column: " & strName)
    End Function

    ''' <summary>
    ''' Rebuilds a comma-separated sort specification term by term. Each term is a column name,
    ''' optionally in square brackets, followed by an optional ASC or DESC in any letter case.
    ''' Nothing passed as strOrderBy fails on Split.
    ''' </summary>
    Private Shared Function GetInventoryStockTakeOrderBy(ByVal strOrderBy As String) As String
        ' Collects the normalised sort terms in the caller's order.
        Dim strItems As New List(Of String)
        ' Splitting on commas keeps empty items, so an empty string, a trailing comma or ",,"
        ' produces an item with no words, which fails the check below.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Spaces, tabs, CR and LF all separate words, and runs of them count as one separator.
            Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Each term must have exactly one or two words: a blank item (zero words) and
            ' "InventoryStockTakeID DESC X" (three words) both throw.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort order. Order: " & strOrderBy)
            End If
            ' The first word is always the column name.
            Dim strColumn As String = astrParts(0)
            ' Brackets are removed only when something lies between them; "[]" is kept as it is
            ' and then fails the column lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The column is re-bracketed from its stored spelling; for example,
            ' "[inventorystocktakeid]" becomes "[InventoryStockTakeID]".
            Dim strTerm As String = "[" & GetInventoryStockTakeColumn(strColumn) & "]"
            ' A lone column name is left without a direction, so SQL Server's ascending default
            ' applies.
            If astrParts.Length = 2 Then
                ' Uppercasing means "desc" and "Desc" are both accepted and written out as DESC.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                ' Only ASC and DESC are accepted as the second word; anything else rejects the
                ' whole order string.
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
                    Throw New ApplicationException("Invalid sort order. Order: " & strOrderBy)
                End If
                ' Appends the normalised direction to the bracketed column.
                strTerm &= " " & strDirection
            End If
            ' Adds the finished term in its original position.
            strItems.Add(strTerm)
        Next
        ' Rejoins the terms with ", " in the caller's order; for example, "inventorystocktakedate
        ' desc,InventoryStockTakeID" returns "[InventoryStockTakeDate] DESC,
        ' [InventoryStockTakeID]".
        Return Join(strItems.ToArray, ", ")
    End Function

#End Region

End Class
