' Reads rows of the xLoggingError table through a SqlConnection and SqlTransaction that the caller
' supplies, so each query runs inside that transaction and sees its uncommitted changes. Every
' method selects the same five columns. Some then add a WHERE clause, either derived from the
' parameter names or a fixed LoggingErrorID filter, and some add an ORDER BY copied verbatim from
' the caller. A SqlDataAdapter then fills a new typed table or data set. The GetDataRow methods
' keep only the first filled row, or return Nothing. Any failure other than ThreadAbortException
' comes back as an ApplicationException whose message names the method and the table and whose
' inner exception is the original.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbxLoggingError

#Region " Selection Methods "

    ''' <summary>
    ''' Returns the first row that matches every supplied parameter, or Nothing when no row matches.
    ''' With no parameters it reads the whole table and still returns just its first row. The SELECT
    ''' has no ORDER BY, so among several matches this code does not fix which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxLoggingError

        Dim drxNewRow As clsDrxLoggingError = Nothing
        ' Holds one predicate per parameter. The predicates are joined with AND, so a row must
        ' satisfy all of them.
        Dim astrWhere As New List(Of String)

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Each parameter name also serves as the column name, so the leading '@' is
                ' required. The code strips it to get the column and keeps it as the placeholder.
                ' A name without it fails here before any SQL is sent, and the outer Catch then
                ' wraps that exception again.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values are compared with LIKE so the caller can pass wildcards. For
                ' example, @LoggingErrorMachine with value "WEB%" yields [LoggingErrorMachine]
                ' LIKE @LoggingErrorMachine and matches every machine name starting with WEB.
                ' Every other value, including Nothing or DBNull, takes the '=' branch.
                If TypeOf spParam.Value Is String Then
                    ' Trim removes '@' from both ends of the name, so @LoggingErrorMessage becomes
                    ' the bracketed column [LoggingErrorMessage] while the untrimmed name stays as
                    ' the SQL placeholder.
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With an empty ParamArray no WHERE clause is added and the query covers the whole
            ' table.
            If astrWhere.Count > 0 Then
                strSELECTSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            ' Passing stTransaction enlists the command in the caller's transaction. SqlClient
            ' refuses to execute when the connection has a pending local transaction other than
            ' the one given here, and that error reaches the caller wrapped in
            ' ApplicationException.
            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                ' The caller's SqlParameter objects are attached directly rather than copied.
                ' SqlClient lets a parameter belong to only one collection, so passing the same
                ' instances to a later call can fail.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    Using objDTX As New clsDtxLoggingError
                        ' Fill runs the SELECT and loads the result rows into the typed table,
                        ' matching result columns to table columns by name.
                        sdaDataAdapter.Fill(objDTX)
                        If objDTX.Rows.Count > 0 Then
                            ' The cast relies on clsDtxLoggingError creating clsDrxLoggingError
                            ' rows. Only row 0 is kept and any further matches are dropped.
                            drxNewRow = DirectCast(objDTX.Rows(0), clsDrxLoggingError)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so the general handler below does not
            ' wrap it.
            Throw
        Catch ex As Exception
            ' Every other failure, including the missing-'@' check above, is rewrapped with the
            ' table name and the original message, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return drxNewRow

    End Function

    ''' <summary>
    ''' Looks a row up by its LoggingErrorID, passed as a typed parameter rather than built into the
    ''' text. It returns Nothing when no row has that id and otherwise the first row filled.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLoggingErrorID As Guid) As clsDrxLoggingError

        Dim drxNewRow As clsDrxLoggingError = Nothing

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID"

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                ' AddWithValue infers SqlDbType.UniqueIdentifier from the Guid argument, so the
                ' comparison runs against the id column without any string conversion.
                scmdCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    Using objDTX As New clsDtxLoggingError
                        sdaDataAdapter.Fill(objDTX)
                        If objDTX.Rows.Count > 0 Then
                            drxNewRow = DirectCast(objDTX.Rows(0), clsDrxLoggingError)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return drxNewRow

    End Function

    ''' <summary>
    ''' Returns every row of the table in a new typed table, in whatever order the server sends
    ''' them. An empty table gives a table with zero rows rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    ' The table is created inside the Try. On any failure the method throws, so
                    ' the Return below is reached only after a successful Fill.
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    ''' <summary>
    ''' strOrderBy is appended as raw SQL text, not as a parameter, so it must be a valid ORDER BY
    ''' list such as "[LoggingErrorDate] DESC". An empty or malformed value makes the server reject
    ''' the statement, and that error returns as ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] ORDER BY " & strOrderBy

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    ''' <summary>
    ''' Exact-match filter. Unlike the Like methods, every parameter uses '=', string values
    ''' included, so "WEB%" matches only the literal text WEB%. Predicates are joined with AND, and
    ''' no parameters means the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError
        Dim astrWhere As New List(Of String)

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Follows the same name-to-column rule as above: @LoggingErrorID produces
                ' [LoggingErrorID] = @LoggingErrorID.
                astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If astrWhere.Count > 0 Then
                strSELECTSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    ''' <summary>
    ''' Combines the exact-match filter with an ordering supplied by the caller.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError
        Dim astrWhere As New List(Of String)

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If astrWhere.Count > 0 Then
                strSELECTSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If
            ' ORDER BY has to follow the WHERE clause, so it is appended only after the predicates
            ' are joined. For @LoggingErrorMachine and "[LoggingErrorDate] DESC" the text ends
            ' with "WHERE [LoggingErrorMachine] = @LoggingErrorMachine ORDER BY [LoggingErrorDate]
            ' DESC".
            strSELECTSQL &= " ORDER BY " & strOrderBy

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    ''' <summary>
    ''' Table form of GetDataRowLike: strings match with LIKE and other values with '=', and every
    ''' matching row is returned rather than only the first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError
        Dim astrWhere As New List(Of String)

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If astrWhere.Count > 0 Then
                strSELECTSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError
        Dim astrWhere As New List(Of String)

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If astrWhere.Count > 0 Then
                strSELECTSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If
            strSELECTSQL &= " ORDER BY " & strOrderBy

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    ''' <summary>
    ''' Table form of the id lookup. The result holds every row whose LoggingErrorID equals the
    ''' argument, and it is empty rather than Nothing when none does.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLoggingErrorID As Guid) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine]" & _
                                            " FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID"

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    ''' <summary>
    ''' Id lookup with ordering. The ORDER BY affects the result only when more than one row shares
    ''' the id.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLoggingErrorID As Guid) As clsDtxLoggingError

        Dim dtxNewTable As clsDtxLoggingError

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine]" & _
                                            " FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID ORDER BY " & strOrderBy

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                scmdCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dtxNewTable = New clsDtxLoggingError
                    sdaDataAdapter.Fill(dtxNewTable)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dtxNewTable

    End Function

    ''' <summary>
    ''' Loads the whole table into a new typed data set instead of a bare table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsxLoggingError

        Dim dsxNewTable As clsDsxLoggingError

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dsxNewTable = New clsDsxLoggingError
                    ' The second argument names the DataTable that receives the rows. Fill looks
                    ' that name up in the data set and adds a table of that name if none exists,
                    ' so the name must match the one the typed data set defines for the rows to
                    ' land there.
                    sdaDataAdapter.Fill(dsxNewTable, "xLoggingError")
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dsxNewTable

    End Function

    ''' <summary>
    ''' Data-set form of GetDataTableSort, with strOrderBy concatenated unchanged after ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsxLoggingError

        Dim dsxNewTable As clsDsxLoggingError

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] ORDER BY " & strOrderBy

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dsxNewTable = New clsDsxLoggingError
                    sdaDataAdapter.Fill(dsxNewTable, "xLoggingError")
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dsxNewTable

    End Function

    ''' <summary>
    ''' Data-set form of the exact-match filter. Each parameter becomes an '=' predicate joined with
    ''' AND, and the results go into the data set's xLoggingError table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError

        Dim dsxNewTable As clsDsxLoggingError
        Dim astrWhere As New List(Of String)

        Try
            Dim strSELECTSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If astrWhere.Count > 0 Then
                strSELECTSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            End If

            Using scmdCommand As New SqlClient.SqlCommand(strSELECTSQL, scConnection, stTransaction)
                ' The parameters are attached after the SQL text is built, so their names must
                ' still equal the placeholders written into the WHERE clause for the values to
                ' bind.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
                    dsxNewTable = New clsDsxLoggingError
                    sdaDataAdapter.Fill(dsxNewTable, "xLoggingError")
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataSet: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try

        Return dsxNewTable

    End Function

#End Region

End Class
