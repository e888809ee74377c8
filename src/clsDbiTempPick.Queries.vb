Partial Friend NotInheritable Class clsDbiTempPick

#Region " Public Shared Methods "

    ''' <summary> Returns a typed DataReader containing the requested data row from table "iTempPick". </summary>
    ''' <returns> A clsDriTempPick object containing the requested data row. </returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTempPick

        ' Initialize the default return value.
        Dim drResult As clsDriTempPick = Nothing

        ' Returns Nothing when no row matches. When several rows match, only the first is
        ' returned, and with no ORDER BY the server decides which row that is.
        Try

            ' Initialize a list collection to hold the where clause.
            Dim strWhere As New List(Of String)

            ' Begin the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Add the where clauses.
            For Each spm As SqlClient.SqlParameter In aspParams
                ' The column name is taken from the parameter name, so each parameter must be
                ' named "@" plus an existing column of iTempPick. This throws inside the Try, so
                ' the caller receives it wrapped in the ApplicationException below with this
                ' message as the inner exception.
                If Not spm.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spm.ParameterName)
                ' Only a value that is a String at call time gets LIKE, and % or _ in it act as
                ' wildcards. Nothing and DBNull are not String and get "=", which matches no row
                ' for DBNull when ANSI_NULLS is on.
                If TypeOf (spm.Value) Is String Then
                    ' Trim removes '@' from both ends of the name; the bracketed result must be a
                    ' real column or the server rejects the statement.
                    strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] LIKE " & spm.ParameterName)
                Else
                    strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] = " & spm.ParameterName)
                End If
            Next

            ' If criteria was specified, add the WHERE keyword and the criteria to the SQL statement.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                ' The connection is opened here, so Fill leaves it open; the Using closes it even
                ' when Fill throws and the Close below is skipped.
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data reader object
                        Using dt As New clsDtiTempPick
                            ' The command now holds the caller's SqlParameter objects, so the same
                            ' instances cannot be passed to another call, because AddRange throws
                            ' for a parameter already held by another command's collection.
                            da.Fill(dt)

                            ' If the table has rows, return the first row.
                            If dt.Rows.Count > 0 Then drResult = DirectCast(dt.Rows(0), clsDriTempPick)

                        End Using

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its type instead of being wrapped below.
            Throw
        Catch ex As Exception
            ' Every other failure, including the name check in this method, reaches the caller as
            ' an ApplicationException with the original as InnerException.
            Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        ' Nothing here means no row matched; failures never return a value, they throw.
        Return drResult

    End Function

    ''' <summary> Returns a typed DataReader containing the requested data row from table "iTempPick". </summary>
    ''' <param name="lngTempPickID">A Long containing the value for column "TempPickID" in the where-clause.</param>
    ''' <returns> A clsDriTempPick object containing the requested data row. </returns>
    Friend Shared Function GetDataRow(ByVal lngTempPickID As Long) As clsDriTempPick

        ' Initialize the default return value.
        Dim drResult As clsDriTempPick = Nothing

        ' Returns Nothing when no row has this ID; if more than one did, only the first would be
        ' returned.
        Try

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddWithValue("@TempPickID", lngTempPickID)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data reader object
                        Using dt As New clsDtiTempPick
                            ' AddWithValue infers the parameter type from the Long, so the ID is
                            ' sent as a bigint.
                            da.Fill(dt)

                            ' If the table has rows, return the first row.
                            If dt.Rows.Count > 0 Then drResult = DirectCast(dt.Rows(0), clsDriTempPick)

                        End Using

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return drResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    Friend Shared Function GetDataTable() As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        ' The result is always a new table, empty when iTempPick has no rows; dtResult is only
        ' read after Fill succeeded, because any failure throws instead.
        Try

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <param name="strOrderBy">A String containing the column names and sort direction to order by.</param>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        ' BuildOrderBy checks the sort text before the connection is opened, so an invalid or
        ' empty sort fails without a database call.
        Try

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] ORDER BY " & BuildOrderBy(strOrderBy)

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        Try

            ' Initialize a list collection to hold the where clause.
            Dim strWhere As New List(Of String)

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Add the where clauses.
            For Each spm As SqlClient.SqlParameter In aspParams
                If Not spm.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spm.ParameterName)
                ' Every parameter is compared with "=" here, strings included, so % and _ in a
                ' string value are matched literally rather than as wildcards.
                strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] = " & spm.ParameterName)
            Next

            ' If criteria was specified, add the WHERE keyword and the criteria to the SQL statement.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object.
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <param name="strOrderBy">A String containing the column names and sort direction to order by.</param>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        Try

            ' Initialize a list collection to hold the where clause.
            Dim strWhere As New List(Of String)

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Add the where clauses.
            For Each spm As SqlClient.SqlParameter In aspParams
                If Not spm.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spm.ParameterName)
                ' Equality only, as in GetDataTable with parameters; the sort is appended after
                ' the criteria because WHERE must come before ORDER BY.
                strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] = " & spm.ParameterName)
            Next

            ' If criteria was specified, add the WHERE keyword and the criteria to the SQL statement.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Add the order by to the SQL statement.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object.
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    ''' <remarks>All string parameters in the varargs list are used in "like" comparisons!  All other parameters use "=" comparisons.</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        ' Same criteria rules as GetDataRowLike, but all matching rows are returned, in no defined
        ' order.
        Try

            ' Initialize a list collection to hold the where clause.
            Dim strWhere As New List(Of String)

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Add the where clauses.
            For Each spm As SqlClient.SqlParameter In aspParams
                If Not spm.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spm.ParameterName)

                ' Test if the parameter value is a string type.
                If TypeOf (spm.Value) Is String Then
                    ' This is a string type; use a like comparison.
                    strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] LIKE " & spm.ParameterName)
                Else
                    ' This is not a string type; use an equality comparison.
                    strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] = " & spm.ParameterName)
                End If
            Next

            ' If criteria was specified, add the WHERE keyword and the criteria to the SQL statement.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object.
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <param name="strOrderBy">A String containing the column names and sort direction to order by.</param>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    ''' <remarks>All string parameters in the varargs list are used in "like" comparisons!  All other parameters use "=" comparisons.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        ' Criteria as in GetDataTableLike; rows come back sorted by the validated ORDER BY
        ' appended after the WHERE.
        Try

            ' Initialize a list collection to hold the where clause.
            Dim strWhere As New List(Of String)

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Add the where clauses.
            For Each spm As SqlClient.SqlParameter In aspParams
                If Not spm.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spm.ParameterName)

                ' Test if the parameter value is a string type.
                If TypeOf (spm.Value) Is String Then
                    ' This is a string type; use a like comparison.
                    strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] LIKE " & spm.ParameterName)
                Else
                    ' This is not a string type; use an equality comparison.
                    strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] = " & spm.ParameterName)
                End If
            Next

            ' If criteria was specified, add the WHERE keyword and the criteria to the SQL statement.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Add the order by to the SQL statement.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object.
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <param name="lngTempPickID">A Long containing the value for column "TempPickID" in the where-clause.</param>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    Friend Shared Function GetDataTable(ByVal lngTempPickID As Long) As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        ' An ID with no row gives an empty table, not Nothing.
        Try

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddWithValue("@TempPickID", lngTempPickID)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object.
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataTable containing the requested data from table "iTempPick". </summary>
    ''' <param name="strOrderBy">A String containing the column names and sort direction to order by.</param>
    ''' <param name="lngTempPickID">A Long containing the value for column "TempPickID" in the where-clause.</param>
    ''' <returns> A clsDtiTempPick object containing the requested data columns. </returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngTempPickID As Long) As clsDtiTempPick

        ' Initialize the default return value.
        Dim dtResult As clsDtiTempPick

        ' The sort only changes the result when more than one row shares this TempPickID.
        Try

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] WHERE [TempPickID] = @TempPickID ORDER BY " & BuildOrderBy(strOrderBy)

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddWithValue("@TempPickID", lngTempPickID)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data table object.
                        dtResult = New clsDtiTempPick
                        da.Fill(dtResult)

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dtResult

    End Function

    ''' <summary> Returns a typed DataSet containing the requested data from table "iTempPick". </summary>
    ''' <returns> A clsDsiTempPick object containing the requested data tables. </returns>
    Friend Shared Function GetDataSet() As clsDsiTempPick

        ' Initialize the default return value.
        Dim dsResult As clsDsiTempPick

        Try

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data tables object.
                        dsResult = New clsDsiTempPick
                        ' Rows go into the data set's table named "iTempPick"; if the typed set
                        ' held no table by that name, Fill would add a new untyped one instead.
                        da.Fill(dsResult, "iTempPick")

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dsResult

    End Function

    ''' <summary> Returns a typed DataSet containing the requested data from table "iTempPick". </summary>
    ''' <param name="strOrderBy">A String containing the column names and sort direction to order by.</param>
    ''' <returns> A clsDsiTempPick object containing the requested data tables. </returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTempPick

        ' Initialize the default return value.
        Dim dsResult As clsDsiTempPick

        Try

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] ORDER BY " & BuildOrderBy(strOrderBy)

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data tables object.
                        dsResult = New clsDsiTempPick
                        da.Fill(dsResult, "iTempPick")

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dsResult

    End Function

    ''' <summary> Returns a typed DataSet containing the requested data from table "iTempPick". </summary>
    ''' <returns> A clsDsiTempPick object containing the requested data tables. </returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempPick

        ' Initialize the default return value.
        Dim dsResult As clsDsiTempPick

        ' Equality only, like GetDataTable with parameters; the rows are returned in the typed
        ' data set.
        Try

            ' Initialize a list collection to hold the where clause.
            Dim strWhere As New List(Of String)

            ' Construct the SQL statement.
            Dim strSQL As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

            ' Add the where clauses.
            For Each spm As SqlClient.SqlParameter In aspParams
                If Not spm.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spm.ParameterName)
                strWhere.Add("[" & spm.ParameterName.Trim("@"c) & "] = " & spm.ParameterName)
            Next

            ' If criteria was specified, add the WHERE keyword and the criteria to the SQL statement.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Create and open the connection object.
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                cnn.Open()

                ' Create the command object.
                Using cmd As New SqlClient.SqlCommand(strSQL, cnn)

                    ' Attach the parameters to the command object.
                    cmd.Parameters.AddRange(aspParams)

                    ' Create the data adapter object.
                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' Fill the typed data tables object.
                        dsResult = New clsDsiTempPick
                        da.Fill(dsResult, "iTempPick")

                    End Using

                End Using

                cnn.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & ex.Message, ex)
        End Try

        Return dsResult

    End Function

#End Region

    ''' <summary> Rebuilds an order-by list from the columns of table "iTempPick" and their sort directions. </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' ORDER BY cannot be sent as a SQL parameter, so the caller's text is never passed
        ' through. Each term is rebuilt from this list of column names plus an optional ASC or
        ' DESC, and a column added to the table must also be added here before it can be sorted
        ' on.
        Dim astrColumns() As String = {"TempPickID", "InventoryItemTrackingID", "TempPickQty", "TempBackOrderQty"}
        Dim lstTerms As New List(Of String)
        ' Nothing becomes an empty string, which splits into one empty term and is then rejected,
        ' so every sorting call must name at least one column. A trailing or doubled comma also
        ' yields an empty term and throws.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Each term is a column name and at most one direction. Example: "TempPickQty desc,
            ' [iTempPick].[TempPickID]" gives "[TempPickQty] DESC, [TempPickID]".
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' Brackets are removed before the lookup so bracketed and bare names match the same
            ' entry, and "[iTempPick].[TempPickID]" becomes "iTempPick.TempPickID".
            Dim strColumn As String = astrParts(0).Replace("[", "").Replace("]", "")
            ' Only this table's own name is accepted as a qualifier; any other prefix leaves a
            ' dotted name that fails the lookup below.
            If strColumn.StartsWith("iTempPick.", StringComparison.OrdinalIgnoreCase) Then strColumn = strColumn.Substring("iTempPick.".Length)
            ' Matching ignores case, and the spelling from the list, not the caller's, is what
            ' goes into the SQL.
            Dim intIndex As Integer = Array.FindIndex(astrColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If intIndex < 0 Then Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            Dim strResult As String = "[" & astrColumns(intIndex) & "]"
            If astrParts.Length = 2 Then
                ' Any other word after the column, such as a collation, is rejected rather than
                ' copied into the statement.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strResult &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If
            lstTerms.Add(strResult)
        Next
        ' Terms keep the caller's order, so the first one is the primary sort key.
        Return Join(lstTerms.ToArray, ", ")
    End Function

End Class
