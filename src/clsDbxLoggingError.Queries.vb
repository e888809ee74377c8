' Reads rows from the xLoggingError table into typed containers. Some methods fill a
' clsDtxLoggingError table; the rest fill a clsDsxLoggingError dataset under the table name
' "xLoggingError". Every method selects the same five columns and differs only in its WHERE and
' ORDER BY clauses. Those clauses come from a Guid, from caller-built SqlParameters whose names
' double as column names, or from nothing, and any sort expression passes through CheckedOrderBy
' first. Each call opens its own connection from ApplicationVariables.gConnectionString, fills,
' closes, and turns any failure except a thread abort into an ApplicationException that carries
' the inner error.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

''' --------------------------------------------------------------------------------
''' <summary>
''' 	Data Access Layer components for the Logging Errors Table.
''' </summary>
''' --------------------------------------------------------------------------------
Partial Friend NotInheritable Class clsDbxLoggingError

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Returns a Typed DataTable object containing row(s) matching the 
    ''' 	parameters specified, sorted by the fields specified.
    ''' </summary>
    '''	<exception cref="ApplicationException">
    ''' 	Thrown when a data-related error occurs.
    '''	</exception>
    ''' ----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDtxLoggingError

        ' Assigned only inside the Try. Every path that leaves the Try without assigning it
        ' throws, so the Return below always sees a filled table.
        Dim dtx As clsDtxLoggingError
        Try
            'sanity check parameters
            Dim alstrCriteria As New List(Of String)
            ' Builds one criterion per parameter, using the parameter name minus its '@' as the
            ' column name, so callers must name parameters after real columns of xLoggingError.
            ' For example, @LoggingErrorMachine becomes [LoggingErrorMachine]. Trim strips '@'
            ' from both ends of the name.
            For Each spThis As SqlParameter In aspParams
                ' A name without '@' would produce a column reference and a placeholder that do
                ' not match. The exception raised here is caught below and re-wrapped, so its text
                ' ends up inside the outer message.
                If Not spThis.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spThis.ParameterName)
                ' String values are compared with LIKE, so wildcards in the value take effect. A
                ' value of "%timeout%" on @LoggingErrorMessage yields [LoggingErrorMessage] LIKE
                ' @LoggingErrorMessage and matches any message containing timeout; a value with no
                ' wildcards behaves much like equality.
                If TypeOf spThis.Value Is String Then
                    alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                        "LIKE " & spThis.ParameterName)
                Else
                    ' Any non-string value, such as a Guid or a Date, gets an exact comparison.
                    alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                        "= " & spThis.ParameterName)
                End If
            Next

            ' The column list is the same in every query in this class, so the typed containers
            ' receive the same columns whichever method fills them.
            Dim strSQL As String = "SELECT " & _
                "[LoggingErrorID], " & _
                "[LoggingErrorDate], " & _
                "[LoggingErrorMessage], " & _
                "[LoggingErrorFunction], " & _
                "[LoggingErrorMachine] " & _
                "FROM [xLoggingError]"
            ' With no parameters the query has no WHERE and returns the whole table. Otherwise the
            ' criteria are joined with AND, so two parameters give, for example, WHERE
            ' [LoggingErrorMachine] LIKE @LoggingErrorMachine AND [LoggingErrorID] =
            ' @LoggingErrorID, and a row must satisfy both.
            If alstrCriteria.Count > 0 Then _
                strSQL &= " WHERE " & Join(alstrCriteria.ToArray, " AND ")

            ' Called inside the Try, so a rejected sort expression reaches the caller as an
            ' ApplicationException wrapping the one from CheckedOrderBy.
            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            ' Each call gets a connection of its own. The nested Using blocks dispose the adapter,
            ' command and connection even when Fill throws.
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                ' Because the connection is opened first, Fill finds it already open and leaves it
                ' open, so it has to be closed here rather than by the adapter.
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    ' Values travel as parameters, never as SQL text; only their names are spliced
                    ' into the statement. The caller's SqlParameter objects are added as they are,
                    ' and ADO.NET lets a parameter belong to only one collection, so passing the
                    ' same instances to a second call can fail.
                    scmSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        ' The typed table is created inside the Try, so a failed query never hands
                        ' back a partly built object. Fill matches the result columns to the typed
                        ' table's columns by name.
                        dtx = New clsDtxLoggingError()
                        sdaSelect.Fill(dtx)
                    End Using
                End Using
                ' Closing here releases the connection before disposal; the Using block would
                ' release it anyway.
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' A thread abort is rethrown untouched so that it is not disguised as a data error.
            Throw
        Catch ex As Exception
            ' Every other failure becomes an ApplicationException, including the '@' check and
            ' connection or SQL errors. Its message appends the inner message, and its
            ' InnerException keeps the original error with its stack trace.
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataTable: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dtx
    End Function
    ''' <summary>
    ''' Fills a typed table with the rows whose LoggingErrorID equals the given Guid. The query
    ''' itself does not limit the count, and the table holds zero rows when the ID is absent.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal guidLoggingErrorID As Guid _
        ) As clsDtxLoggingError

        Dim strSQL As String = "SELECT " & _
            "[LoggingErrorID], " & _
            "[LoggingErrorDate], " & _
            "[LoggingErrorMessage], " & _
            "[LoggingErrorFunction], " & _
            "[LoggingErrorMachine] " & _
            "FROM [xLoggingError] " & _
            "WHERE [LoggingErrorID] = @LoggingErrorID"

        Dim dtx As clsDtxLoggingError
        Try
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    ' AddWithValue infers the SQL type from the Guid, so the ID is sent as a
                    ' uniqueidentifier parameter.
                    scmSelect.Parameters.AddWithValue( _
                        "@LoggingErrorID", guidLoggingErrorID)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dtx = New clsDtxLoggingError()
                        sdaSelect.Fill(dtx)
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataTable: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dtx
    End Function
    ''' <summary>
    ''' Runs the same lookup as the Guid version of GetDataTable, with a caller-chosen ORDER BY
    ''' appended.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal guidLoggingErrorID As Guid _
        ) As clsDtxLoggingError

        ' Here CheckedOrderBy runs while the string is built, before the Try. An invalid sort
        ' expression therefore escapes as the bare ApplicationException from CheckedOrderBy
        ' instead of in the wrapped form.
        Dim strSQL As String = "SELECT " & _
            "[LoggingErrorID], " & _
            "[LoggingErrorDate], " & _
            "[LoggingErrorMessage], " & _
            "[LoggingErrorFunction], " & _
            "[LoggingErrorMachine] " & _
            "FROM [xLoggingError] " & _
            "WHERE [LoggingErrorID] = @LoggingErrorID" & _
            " ORDER BY " & CheckedOrderBy(strOrderBy)

        Dim dtx As clsDtxLoggingError
        Try
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddWithValue( _
                        "@LoggingErrorID", guidLoggingErrorID)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dtx = New clsDtxLoggingError()
                        sdaSelect.Fill(dtx)
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataTable: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dtx
    End Function


    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Returns a Dataset containing all rows in table matching the parameters
    ''' 	specified.
    ''' </summary>
    '''	<exception cref="ApplicationException">
    ''' 	Thrown when a data-related error occurs.
    '''	</exception>
    ''' ----------------------------------------------------------------------------
    Friend Shared Function GetDataSet() _
        As clsDsxLoggingError

        ' Returns every row of the table in one dataset. With no ORDER BY, SQL Server makes no
        ' promise about row order.
        Dim strSQL As String = "SELECT " & _
            "[LoggingErrorID], " & _
            "[LoggingErrorDate], " & _
            "[LoggingErrorMessage], " & _
            "[LoggingErrorFunction], " & _
            "[LoggingErrorMachine] " & _
            "FROM [xLoggingError]"
        Dim dsx As clsDsxLoggingError
        Try
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        ' The table name argument makes the adapter put the rows into the
                        ' dataset's table named xLoggingError; if the typed dataset has no table
                        ' of that name, the adapter adds one.
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function
    ''' <summary>
    ''' Returns the whole table, sorted by the checked expression. As in the Guid sort variants, the
    ''' check runs before the Try, so its exception is not wrapped.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String) _
        As clsDsxLoggingError

        Dim strSQL As String = "SELECT " & _
            "[LoggingErrorID], " & _
            "[LoggingErrorDate], " & _
            "[LoggingErrorMessage], " & _
            "[LoggingErrorFunction], " & _
            "[LoggingErrorMachine] " & _
            "FROM [xLoggingError]" & _
            " ORDER BY " & CheckedOrderBy(strOrderBy)
        Dim dsx As clsDsxLoggingError
        Try
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function

    ''' <summary>
    ''' Filters by exact match only. Unlike the Like variants, a string value is also compared with
    ''' =, so a '%' in it is matched literally, not as a wildcard.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsxLoggingError

        Dim dsx As clsDsxLoggingError
        Try
            'sanity check parameters
            Dim alstrCriteria As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spThis.ParameterName)
                ' For example, @LoggingErrorFunction with the value "Save" yields
                ' [LoggingErrorFunction] = @LoggingErrorFunction.
                alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                    "= " & spThis.ParameterName)
            Next

            Dim strSQL As String = "SELECT " & _
                "[LoggingErrorID], " & _
                "[LoggingErrorDate], " & _
                "[LoggingErrorMessage], " & _
                "[LoggingErrorFunction], " & _
                "[LoggingErrorMachine] " & _
                "FROM [xLoggingError]"
            If alstrCriteria.Count > 0 Then _
                strSQL &= " WHERE " & Join(alstrCriteria.ToArray, " AND ")

            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function
    ''' <summary>
    ''' Builds an equality filter from the parameters and adds a checked ORDER BY. The order check
    ''' runs inside the Try, so its exception arrives wrapped.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsxLoggingError

        Dim dsx As clsDsxLoggingError
        Try
            'sanity check parameters
            Dim alstrCriteria As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spThis.ParameterName)
                alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                    "= " & spThis.ParameterName)
            Next

            Dim strSQL As String = "SELECT " & _
                "[LoggingErrorID], " & _
                "[LoggingErrorDate], " & _
                "[LoggingErrorMessage], " & _
                "[LoggingErrorFunction], " & _
                "[LoggingErrorMachine] " & _
                "FROM [xLoggingError]"
            If alstrCriteria.Count > 0 Then _
                strSQL &= " WHERE " & Join(alstrCriteria.ToArray, " AND ")

            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function

    ''' <summary>
    ''' Works like GetDataSet with parameters, except that string values use LIKE. It follows the
    ''' same rule as GetDataTableLikeSort but fills a dataset and applies no sort.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsxLoggingError

        Dim dsx As clsDsxLoggingError
        Try
            'sanity check parameters
            Dim alstrCriteria As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spThis.ParameterName)
                ' Only strings get LIKE; a Date or Guid parameter still compares with =.
                If TypeOf spThis.Value Is String Then
                    alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                        "LIKE " & spThis.ParameterName)
                Else
                    alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                        "= " & spThis.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT " & _
                "[LoggingErrorID], " & _
                "[LoggingErrorDate], " & _
                "[LoggingErrorMessage], " & _
                "[LoggingErrorFunction], " & _
                "[LoggingErrorMachine] " & _
                "FROM [xLoggingError]"
            If alstrCriteria.Count > 0 Then _
                strSQL &= " WHERE " & Join(alstrCriteria.ToArray, " AND ")

            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function
    ''' <summary>
    ''' Dataset counterpart of GetDataTableLikeSort: LIKE for strings, = for everything else, then
    ''' the checked ORDER BY inside the Try.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsxLoggingError

        Dim dsx As clsDsxLoggingError
        Try
            'sanity check parameters
            Dim alstrCriteria As New List(Of String)
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spThis.ParameterName)
                If TypeOf spThis.Value Is String Then
                    alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                        "LIKE " & spThis.ParameterName)
                Else
                    alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                        "= " & spThis.ParameterName)
                End If
            Next

            Dim strSQL As String = "SELECT " & _
                "[LoggingErrorID], " & _
                "[LoggingErrorDate], " & _
                "[LoggingErrorMessage], " & _
                "[LoggingErrorFunction], " & _
                "[LoggingErrorMachine] " & _
                "FROM [xLoggingError]"
            If alstrCriteria.Count > 0 Then _
                strSQL &= " WHERE " & Join(alstrCriteria.ToArray, " AND ")

            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function

    ''' <summary>
    ''' Dataset version of the Guid lookup. It runs the same query as the Guid version of GetRecord
    ''' and differs only in the message prefix used on failure.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal guidLoggingErrorID As Guid _
        ) As clsDsxLoggingError

        Dim strSQL As String = "SELECT " & _
            "[LoggingErrorID], " & _
            "[LoggingErrorDate], " & _
            "[LoggingErrorMessage], " & _
            "[LoggingErrorFunction], " & _
            "[LoggingErrorMachine] " & _
            "FROM [xLoggingError] " & _
            "WHERE [LoggingErrorID] = @LoggingErrorID"

        Dim dsx As clsDsxLoggingError
        Try
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddWithValue( _
                        "@LoggingErrorID", guidLoggingErrorID)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function
    ''' <summary>
    ''' Guid lookup into a dataset with a sort. Because the ID filter is exact, the sort only
    ''' matters when several rows share that ID.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal guidLoggingErrorID As Guid _
        ) As clsDsxLoggingError

        ' CheckedOrderBy runs here, outside the Try, so a bad sort expression surfaces unwrapped.
        Dim strSQL As String = "SELECT " & _
            "[LoggingErrorID], " & _
            "[LoggingErrorDate], " & _
            "[LoggingErrorMessage], " & _
            "[LoggingErrorFunction], " & _
            "[LoggingErrorMachine] " & _
            "FROM [xLoggingError] " & _
            "WHERE [LoggingErrorID] = @LoggingErrorID" & _
            " ORDER BY " & CheckedOrderBy(strOrderBy)

        Dim dsx As clsDsxLoggingError
        Try
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddWithValue( _
                        "@LoggingErrorID", guidLoggingErrorID)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetDataSet: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function


    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Returns a Dataset containing the row matching the LoggingErrorID 
    ''' 	specified.
    ''' </summary>
    '''	<exception cref="ApplicationException">
    ''' 	Thrown when a data-related error occurs.
    '''	</exception>
    ''' ----------------------------------------------------------------------------
    Friend Shared Function GetRecord( _
        ByVal guidLoggingErrorID As Guid _
        ) As clsDsxLoggingError

        ' Nothing limits the result to one row. A caller wanting a single record has to check the
        ' row count of the xLoggingError table, which is zero when the ID is not found.
        Dim strSQL As String = "SELECT " & _
            "[LoggingErrorID], " & _
            "[LoggingErrorDate], " & _
            "[LoggingErrorMessage], " & _
            "[LoggingErrorFunction], " & _
            "[LoggingErrorMachine] " & _
            "FROM [xLoggingError] " & _
            "WHERE [LoggingErrorID] = @LoggingErrorID"

        Dim dsx As clsDsxLoggingError
        Try
            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddWithValue( _
                        "@LoggingErrorID", guidLoggingErrorID)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetRecord: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Returns a Dataset containing the row matching the parameters 
    ''' 	specified.
    ''' </summary>
    '''	<exception cref="ApplicationException">
    ''' 	Thrown when a data-related error occurs.
    '''	</exception>
    ''' ----------------------------------------------------------------------------
    Friend Shared Function GetRecord( _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsxLoggingError

        ' Matches with = on every parameter and can return any number of rows; with no parameters
        ' it returns the whole table.
        Dim dsx As clsDsxLoggingError
        Try
            'sanity check parameters
            Dim alstrCriteria As New List(Of String)
            ' Applies the same '@' rule as the other parameter methods; the exception is
            ' re-wrapped with the GetRecord prefix.
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                        "Parameter: " & spThis.ParameterName)
                alstrCriteria.Add("[" & spThis.ParameterName.Trim("@"c) & "] " & _
                    "= " & spThis.ParameterName)
            Next

            Dim strSQL As String = "SELECT " & _
                "[LoggingErrorID], " & _
                "[LoggingErrorDate], " & _
                "[LoggingErrorMessage], " & _
                "[LoggingErrorFunction], " & _
                "[LoggingErrorMachine] " & _
                "FROM [xLoggingError]"
            If alstrCriteria.Count > 0 Then _
                strSQL &= " WHERE " & Join(alstrCriteria.ToArray, " AND ")

            Using scxConnection As New SqlConnection( _
                ApplicationVariables.gConnectionString)
                scxConnection.Open()
                Using scmSelect As New _
                    SqlCommand(strSQL, scxConnection)
                    scmSelect.Parameters.AddRange(aspParams)
                    Using sdaSelect As New _
                        SqlDataAdapter(scmSelect)
                        dsx = New clsDsxLoggingError()
                        sdaSelect.Fill(dsx, "xLoggingError")
                    End Using
                End Using
                scxConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbxLoggingError.GetRecord: Error retrieving data from " & _
                "table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return dsx
    End Function

#Region " Support Code "

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Returns the sort expression if it holds only column names, brackets,
    ''' 	commas, dots and spaces.
    ''' </summary>
    '''	<exception cref="ApplicationException">
    ''' 	Thrown when the sort expression holds other characters.
    '''	</exception>
    ''' ----------------------------------------------------------------------------
    Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
        ' Allows only word characters, whitespace, square brackets, commas and dots, and requires
        ' at least one character. "[LoggingErrorDate] DESC, [LoggingErrorID]" passes; anything
        ' containing a quote, semicolon, dash or parenthesis, such as "LoggingErrorDate; x", is
        ' refused. A null or empty value skips the check entirely.
        If Not String.IsNullOrEmpty(strOrderBy) AndAlso _
            Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]+$") Then _
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        ' The accepted text is returned unchanged, so column names and ASC or DESC keywords are
        ' not checked against the table. An unknown column only fails when SQL Server runs the
        ' query, and that failure is then wrapped by the caller's Catch.
        Return strOrderBy
    End Function

#End Region ' Support Code

End Class
