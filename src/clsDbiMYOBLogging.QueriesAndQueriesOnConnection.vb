Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiMYOBLogging

#Region " Shared Retrieval Subs and Functions "

    ''' <summary>
    ''' Accepts only word characters, whitespace, square brackets, commas and dots. So
    ''' "[MYOBLoggingDate] DESC, [MYOBLoggingType]" passes, while any quote, semicolon, hyphen or
    ''' parenthesis fails. Nothing and the empty string both return True.
    ''' </summary>
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
        ' allow only column names, brackets, commas, dots and sort keywords
        Return strOrderBy Is Nothing OrElse Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$")
    End Function

    ''' <summary>
    ''' Exact-match filter with a caller-supplied sort. Each parameter name, without its '@', is
    ''' taken as a column of iMYOBLogging, and all conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsiMYOBLogging

        Try
            ' Create a list of column-based parameters that have been provided as method arguments
            Dim lspParams As New List(Of String)

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            ' Each parameter becomes one condition: "@MYOBLoggingCode" gives "[MYOBLoggingCode] =
            ' @MYOBLoggingCode". The name must therefore match a column exactly or the server
            ' rejects the query. With no parameters no WHERE clause is added and every row comes
            ' back.
            For Each spParam As SqlParameter In aspParams

                ' check that parameter names have been correctly provided
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' add column name and parameter name to list for WHERE clause
                lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' create the WHERE clause if needed
            If lspParams.Count > 0 Then strSQL &= " WHERE " & Join(lspParams.ToArray, " AND ")

            ' tack on the ORDER BY clause
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            ' ORDER BY is appended after the WHERE clause because SQL requires that order. The
            ' text is checked first because it is concatenated into the command rather than passed
            ' as a parameter.
            strSQL &= " ORDER BY " & strOrderBy

            ' Retrieve DataSet
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's SqlParameter objects now belong to this command's collection.
                    ' ADO.NET then refuses to add the same objects to another command, so callers
                    ' pass new parameters for each call.
                    scCommand.Parameters.AddRange(aspParams)
                    ' The source table name "iMYOBLogging" given to Fill must match the typed
                    ' dataset's table name. Otherwise the rows would land in a new table instead
                    ' of the typed one.
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its own type instead of being wrapped by
            ' the handler below.
            Throw
        Catch ex As Exception
            ' Any other failure is rethrown as an ApplicationException with the original as its
            ' inner exception. This includes the parameter-name and ORDER BY checks above.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Pattern filter without sorting. String values are compared with LIKE, all other values with
    ''' =, and every condition is joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsiMYOBLogging

        Try
            ' Create a list of column-based parameters that have been provided as method arguments
            Dim lspParams As New List(Of String)

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams

                ' check that parameter names have been correctly provided
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' add column name and parameter name to list for WHERE clause
                If TypeOf spParam.Value Is String Then
                    ' The caller supplies any wildcards in the value: "INV%" matches codes
                    ' starting with INV. A value containing no % or _ matches much like =.
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including DBNull.Value, use =. A DBNull value matches no
                    ' rows, because a comparison with NULL is never true.
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' create the WHERE clause if needed
            If lspParams.Count > 0 Then strSQL &= " WHERE " & Join(lspParams.ToArray, " AND ")

            ' Retrieve DataSet
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same filter as GetDataSetLike. The ORDER BY text is checked by IsSafeOrderBy and appended
    ''' after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
            ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsiMYOBLogging

        Try
            ' Create a list of column-based parameters that have been provided as method arguments
            Dim lspParams As New List(Of String)

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams

                ' check that parameter names have been correctly provided
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' add column name and parameter name to list for WHERE clause
                If TypeOf spParam.Value Is String Then
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' create the WHERE clause if needed
            If lspParams.Count > 0 Then strSQL &= " WHERE " & Join(lspParams.ToArray, " AND ")

            ' tack on the ORDER BY clause
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            ' Retrieve DataSet
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns a dataset holding the entry with the given id. When no row has that id, the table is
    ''' empty.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal guidiMYOBLoggingID As System.Guid) _
            As clsDsiMYOBLogging

        Try

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            ' Retrieve DataSet
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers a uniqueidentifier parameter from the Guid value.
                    scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Id lookup with a sort. The id goes in as a parameter, but the ORDER BY text is concatenated,
    ''' so it is checked before the command text is built.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal guidiMYOBLoggingID As System.Guid) _
            As clsDsiMYOBLogging

        Try

            ' Create and populate the SQL command text
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID ORDER BY " & strOrderBy

            ' Retrieve DataSet
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same query and result as GetDataSet(Guid); only the wrapped error message names GetRecord.
    ''' </summary>
    Friend Shared Function GetRecord( _
            ByVal guidiMYOBLoggingID As System.Guid) _
            As clsDsiMYOBLogging

        Try
            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            ' Retrieve Record
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetRecord: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Despite the name, this returns a whole dataset: every row matching all parameters by =, or
    ''' every row in the table when none are given.
    ''' </summary>
    Friend Shared Function GetRecord( _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsiMYOBLogging

        Try
            ' Create a list of column-based parameters that have been provided as method arguments
            Dim lspParams As New List(Of String)

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams

                ' check that parameter names have been correctly provided
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' add column name and parameter name to list for WHERE clause
                lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' create the WHERE clause if needed
            If lspParams.Count > 0 Then strSQL &= " WHERE " & Join(lspParams.ToArray, " AND ")

            ' Retrieve DataSet
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetRecord: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Pattern version of GetRecord. Strings use LIKE, other values use =, and all conditions are
    ''' joined with AND; with no parameters every row is returned.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsiMYOBLogging

        Try
            ' Create a list of column-based parameters that have been provided as method arguments
            Dim lspParams As New List(Of String)

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams

                ' check that parameter names have been correctly provided
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' add column name and parameter name to list for WHERE clause
                If TypeOf spParam.Value Is String Then
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' create the WHERE clause if needed
            If lspParams.Count > 0 Then strSQL &= " WHERE " & Join(lspParams.ToArray, " AND ")

            ' Retrieve DataSet
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' create a new data set
                        Dim acsDS As New clsDsiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(acsDS, "iMYOBLogging")

                        ' return the new data set
                        Return acsDS

                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetRecord: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Uses the caller's connection and doesn't dispose it. Fill opens a closed connection and
    ''' closes it again, and leaves an open one open. With no filter the query covers the whole
    ''' table. Only the first row the server returns is kept, and there is no ORDER BY to fix which
    ''' row that is.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection) _
            As clsDbiMYOBLogging.clsDriMYOBLogging

        ' Stays Nothing when the query returns no rows, and that is what callers receive in that
        ' case.
        Dim driDataRow As clsDbiMYOBLogging.clsDriMYOBLogging = Nothing

        Try
            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            ' Retrieve DataRow
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' create a new data set
                    Using dtiDataTable As New clsDbiMYOBLogging.clsDtiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(dtiDataTable)

                        ' create the datarow
                        If dtiDataTable.Rows.Count > 0 Then driDataRow = CType(dtiDataTable.Rows(0), clsDbiMYOBLogging.clsDriMYOBLogging)

                        ' return the new data row
                        Return driDataRow

                    End Using
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row matching all parameters by =, or Nothing when none match. The
    ''' connection stays owned by the caller.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiMYOBLogging.clsDriMYOBLogging

        Dim driDataRow As clsDbiMYOBLogging.clsDriMYOBLogging = Nothing

        Try
            ' Create a list of column-based parameters that have been provided as method arguments
            Dim lspParams As New List(Of String)

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams

                ' check that parameter names have been correctly provided
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' add column name and parameter name to list for WHERE clause
                lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' create the WHERE clause if needed
            If lspParams.Count > 0 Then strSQL &= " WHERE " & Join(lspParams.ToArray, " AND ")

            ' Retrieve DataRow
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The same parameter rule applies here: after this call the objects belong to this
                ' command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' create a new data set
                    Using dtiDataTable As New clsDbiMYOBLogging.clsDtiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(dtiDataTable)

                        ' create the datarow
                        If dtiDataTable.Rows.Count > 0 Then driDataRow = CType(dtiDataTable.Rows(0), clsDbiMYOBLogging.clsDriMYOBLogging)

                        ' return the new data set
                        Return driDataRow

                    End Using
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Like GetDataRow with parameters, but string values are matched with LIKE. A pattern can
    ''' match several rows, and only the first one returned is kept.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiMYOBLogging.clsDriMYOBLogging

        Dim driDataRow As clsDbiMYOBLogging.clsDriMYOBLogging = Nothing

        Try
            ' Create a list of column-based parameters that have been provided as method arguments
            Dim lspParams As New List(Of String)

            ' Create and populate the SQL command text
            Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], [MYOBLoggingReceivedItemID] FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams

                ' check that parameter names have been correctly provided
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' add column name and parameter name to list for WHERE clause
                If TypeOf spParam.Value Is String Then
                    ' Wildcards come from the caller's value. Without % or _, the condition
                    ' behaves much like =.
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lspParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' create the WHERE clause if needed
            If lspParams.Count > 0 Then strSQL &= " WHERE " & Join(lspParams.ToArray, " AND ")

            ' Retrieve DataRow
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' create a new data set
                    Using dtiDataTable As New clsDbiMYOBLogging.clsDtiMYOBLogging

                        ' fill the new dataset with the table's records
                        sdaAdapter.Fill(dtiDataTable)

                        ' create the datarow
                        If dtiDataTable.Rows.Count > 0 Then driDataRow = CType(dtiDataTable.Rows(0), clsDbiMYOBLogging.clsDriMYOBLogging)

                        ' return the new data set
                        Return driDataRow

                    End Using
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
