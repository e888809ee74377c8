' Reads rows of the iRecertificationConnectionToStructure table into the typed table
' clsDtiRecertificationConnectionToStructure and its row type
' clsDriRecertificationConnectionToStructure. Each method builds a SELECT of the same four
' columns, opens its own connection from ApplicationVariables.gConnectionString, fills a new typed
' table through a SqlDataAdapter, and closes the connection before returning, so no connection or
' command is shared between calls. A filter comes either from a Guid compared with the ID column
' or from caller-supplied SqlParameters whose names double as column names, and the Like variants
' switch string values from equality to LIKE. Row methods hand back the first filled row or
' Nothing, and table methods hand back the whole filled table. Any failure other than a thread
' abort reaches the caller as an ApplicationException that names the table and keeps the original
' exception as its inner exception.
Imports System.Data.SqlClient

''' <summary>
''' Helpers for performing command queries against the database
''' </summary>
Partial Friend NotInheritable Class clsDbiRecertificationConnectionToStructure


    ''' <summary>
    ''' Get single row from table
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationConnectionToStructure

        ' Starts as Nothing so that a query matching no rows returns Nothing instead of a row;
        ' callers must check for Nothing before reading columns.
        Dim drt As clsDriRecertificationConnectionToStructure = Nothing

        Try

            ' Collects one predicate per parameter; the predicates are combined into a single
            ' WHERE clause after the loop.
            Dim lstWhere As New List(Of String)
            Dim sqlParam As SqlParameter
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            For Each sqlParam In aspParams
                ' The check runs inside the Try, so this exception is caught by the general Catch
                ' below and reaches the caller wrapped, with the table message in front of this
                ' text.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' The column name comes from the parameter name with its '@' stripped. For
                ' example, "@RecertificationConnectionToStructureIsActive" yields
                ' "[RecertificationConnectionToStructureIsActive] =
                ' @RecertificationConnectionToStructureIsActive". The parameter name must
                ' therefore spell a real column, or the server rejects the query.
                lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next
            ' With no parameters there is no WHERE clause. A call of GetDataRow() with no
            ' arguments binds to this overload, because the Guid overload needs an argument, so it
            ' reads the whole table and returns its first row.
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    ' The caller's own SqlParameter objects are attached, and their names already
                    ' match the placeholders built above. ADO.NET allows a parameter to belong to
                    ' only one parameter collection at a time.
                    cmd.Parameters.AddRange(aspParams)

                    Using adp As New SqlDataAdapter(cmd)

                        Using dtt As New clsDtiRecertificationConnectionToStructure

                            ' Because the connection is already open, Fill leaves it open and does
                            ' not open or close it itself.
                            adp.Fill(dtt)
                            ' Only the first filled row is kept. Without an ORDER BY, the server
                            ' decides which row comes first when several rows match. The cast
                            ' relies on the typed table producing rows of the clsDri type.
                            If dtt.Rows.Count > 0 Then
                                drt = DirectCast(dtt.Rows(0), clsDriRecertificationConnectionToStructure)
                            End If

                        End Using

                    End Using

                End Using

                ' Disposal at End Using would also close the connection, so the explicit Close
                ' only makes the release point visible.
                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' Rethrown unchanged so that a thread abort is not turned into an ApplicationException
            ' by the Catch below.
            Throw

        Catch ex As Exception

            ' The original message is appended to the table-specific prefix, and the original
            ' exception is kept as InnerException for the stack trace.
            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        ' Reached only when the query succeeded, with either the first row or Nothing.
        Return drt

    End Function


    ''' <summary>
    ''' Get single row from table
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationConnectionToStructure

        ' Like GetDataRow with parameters, except that string values are matched with LIKE; it
        ' returns Nothing when no row matches.
        Dim drt As clsDriRecertificationConnectionToStructure = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim sqlParam As SqlParameter
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' The operator is chosen from the runtime type of the value. A String value such
                ' as "Beam%" under "@RecertificationConnectionToStructure" gives
                ' "[RecertificationConnectionToStructure] LIKE
                ' @RecertificationConnectionToStructure" and matches values starting with Beam.
                ' Wildcards come only from the value itself, so a string with no % or _ matches
                ' much like equality.
                If TypeOf sqlParam.Value Is String Then
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    ' Non-string values such as a Guid, Boolean or integer keep equality. A DBNull
                    ' value is not a String, so it lands here too, and "= NULL" matches no rows
                    ' under SQL Server's default ANSI_NULLS setting.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    cmd.Parameters.AddRange(aspParams)

                    Using adp As New SqlDataAdapter(cmd)

                        Using dtt As New clsDtiRecertificationConnectionToStructure

                            adp.Fill(dtt)
                            If dtt.Rows.Count > 0 Then
                                ' A LIKE pattern can match many rows, and only the first returned
                                ' row is kept.
                                drt = DirectCast(dtt.Rows(0), clsDriRecertificationConnectionToStructure)
                            End If

                        End Using

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return drt

    End Function


    ''' <summary>
    ''' Returns data row by primary key
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidRecertificationConnectionToStructureID As Guid) As clsDriRecertificationConnectionToStructure

        ' Returns Nothing when no row carries the given ID.
        Dim drt As clsDriRecertificationConnectionToStructure = Nothing

        Try

            ' The filter is fixed to the ID column. Its placeholder name must stay identical to
            ' the name given to AddWithValue below, or execution fails with an undeclared-variable
            ' error.
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE " & _
                "[RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    ' AddWithValue infers the SQL type from the Guid, so the value is sent as a
                    ' uniqueidentifier and compared with the ID column without string conversion.
                    cmd.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

                    Using adp As New SqlDataAdapter(cmd)

                        Using dtt As New clsDtiRecertificationConnectionToStructure

                            adp.Fill(dtt)
                            ' Unlike the table methods, an empty result here becomes Nothing
                            ' rather than an empty object.
                            If dtt.Rows.Count > 0 Then
                                drt = DirectCast(dtt.Rows(0), clsDriRecertificationConnectionToStructure)
                            End If

                        End Using

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataRow: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return drt

    End Function


    ''' <summary>
    ''' Fill table
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiRecertificationConnectionToStructure

        ' Has no initial value, but it is assigned inside the Try, and every Catch path throws.
        ' The Return is therefore only reached after a successful fill, and table methods never
        ' return Nothing.
        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            ' Neither WHERE nor ORDER BY is used, so every row is read and the row order is
            ' whatever the server produces.
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    Using adp As New SqlDataAdapter(cmd)

                        ' A new table is created per call and is not wrapped in Using, because it
                        ' is handed to the caller, who then owns it.
                        dtt = New clsDtiRecertificationConnectionToStructure
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return dtt

    End Function


    ''' <summary>
    ''' Fill table with specific order by clause
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiRecertificationConnectionToStructure

        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            ' strOrderBy is appended verbatim after ORDER BY and must be a valid sort list over
            ' the table's columns, for example "[RecertificationConnectionToStructureOrder],
            ' [RecertificationConnectionToStructure] DESC". An empty string leaves "ORDER BY "
            ' with nothing after it; the server rejects this as a syntax error, which reaches the
            ' caller wrapped in an ApplicationException.
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] " & _
                "ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    Using adp As New SqlDataAdapter(cmd)

                        dtt = New clsDtiRecertificationConnectionToStructure
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return dtt

    End Function


    ''' <summary>
    ''' Fill table with Where clause
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure

        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            Dim lstWhere As New List(Of String)
            Dim sqlParam As SqlParameter
            ' Builds the same equality filter as GetDataRow with parameters, but returns all
            ' matching rows instead of the first one.
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' Several parameters are joined with AND, so every condition must hold. For
                ' example, @RecertificationConnectionToStructureIsActive and
                ' @RecertificationConnectionToStructureOrder together give "WHERE [...IsActive] =
                ' @...IsActive AND [...Order] = @...Order".
                lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    cmd.Parameters.AddRange(aspParams)

                    Using adp As New SqlDataAdapter(cmd)

                        dtt = New clsDtiRecertificationConnectionToStructure
                        ' Zero matches give an empty table, not Nothing.
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return dtt

    End Function


    ''' <summary>
    ''' Fill table with Where clause and specific order by clause
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure

        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            Dim lstWhere As New List(Of String)
            Dim sqlParam As SqlParameter
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' Only equality predicates are built here; the LIKE handling is limited to the
                ' Like variants.
                lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY has to follow the WHERE clause in SQL, so it is appended only after the
            ' filter is complete. It is added even when no parameters produced a WHERE clause.
            strSql &= " ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    ' The parameters are attached after the full text is built; the ORDER BY text
                    ' itself cannot use parameters, because it is part of the statement.
                    cmd.Parameters.AddRange(aspParams)

                    Using adp As New SqlDataAdapter(cmd)

                        dtt = New clsDtiRecertificationConnectionToStructure
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return dtt

    End Function


    ''' <summary>
    ''' Fill table with Where clause
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure

        ' Returns every row that passes the mixed LIKE and equality filter, or an empty table when
        ' none pass.
        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            Dim lstWhere As New List(Of String)
            Dim sqlParam As SqlParameter
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                ' Each parameter is judged on its own, so one call can mix operators. A String
                ' name pattern "%Wall%" becomes LIKE, while a Boolean for the IsActive column
                ' stays "=", and both are joined with AND.
                If TypeOf sqlParam.Value Is String Then
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    cmd.Parameters.AddRange(aspParams)

                    Using adp As New SqlDataAdapter(cmd)

                        dtt = New clsDtiRecertificationConnectionToStructure
                        ' Filled rows keep the server's order, which is unspecified here;
                        ' GetDataTableLikeSort gives a fixed order.
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return dtt

    End Function


    ''' <summary>
    ''' Fill table with Where clause and specific order by clause
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertificationConnectionToStructure

        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            Dim lstWhere As New List(Of String)
            Dim sqlParam As SqlParameter
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure]"

            For Each sqlParam In aspParams
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
                End If
                If TypeOf sqlParam.Value Is String Then
                    ' The same per-value choice of LIKE or equality as GetDataTableLike is used,
                    ' so results and filter rules match that method before sorting.
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
                Else
                    lstWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Sorting is applied after the LIKE filter, which matters because pattern matches
            ' often return many rows whose order would otherwise be unspecified.
            strSql &= " ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    cmd.Parameters.AddRange(aspParams)

                    Using adp As New SqlDataAdapter(cmd)

                        dtt = New clsDtiRecertificationConnectionToStructure
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return dtt

    End Function


    ''' <summary>
    ''' Fill table with Where clause
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidRecertificationConnectionToStructureID As Guid) As clsDtiRecertificationConnectionToStructure

        ' Returns the rows for one ID as a table, giving an empty table where GetDataRow with a
        ' Guid would give Nothing.
        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE " & _
                "[RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    ' The parameter name must match the placeholder in the fixed WHERE text above.
                    cmd.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

                    Using adp As New SqlDataAdapter(cmd)

                        dtt = New clsDtiRecertificationConnectionToStructure
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        Return dtt

    End Function


    ''' <summary>
    ''' Fill table with Where clause with specific order by clause
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidRecertificationConnectionToStructureID As Guid) As clsDtiRecertificationConnectionToStructure

        Dim dtt As clsDtiRecertificationConnectionToStructure

        Try

            ' The sort text follows the fixed ID filter. A call with a String and a Guid selects
            ' this overload, because a Guid cannot bind to the SqlParameter ParamArray of the
            ' other GetDataTableSort.
            Dim strSql As String = "SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] FROM [iRecertificationConnectionToStructure] WHERE " & _
                "[RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)

                cnn.Open()

                Using cmd As New SqlCommand(strSql, cnn)

                    ' The Guid is the only value parameter; strOrderBy stays part of the statement
                    ' text.
                    cmd.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

                    Using adp As New SqlDataAdapter(cmd)

                        dtt = New clsDtiRecertificationConnectionToStructure
                        adp.Fill(dtt)

                    End Using

                End Using

                cnn.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiRecertificationConnectionToStructure.GetDataTable: Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)

        End Try

        ' Returned only after a successful fill; failures leave through the Catch blocks as
        ' exceptions.
        Return dtt

    End Function


End Class
