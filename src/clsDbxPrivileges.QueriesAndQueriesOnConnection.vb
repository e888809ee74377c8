' Builds and runs SELECT queries over the four columns of the xPrivileges table through SqlClient,
' returning either a filled clsDsxPrivileges or a single clsDrxPrivileges row. The ParamArray
' overloads turn each SqlParameter name into a column filter, so "@X" becomes "[X] = @X", and the
' parameters are attached to the command after the text is built. The Like overloads use LIKE
' instead for string values, and the Sort overloads append the caller's ORDER BY text last. The
' DataSet methods open and dispose their own connection from
' ApplicationVariables.gConnectionString, while the GetDataRow methods use the caller's
' connection. Every failure except a thread abort is rethrown as an ApplicationException that
' wraps the original exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxPrivileges
#Region " Specialized Select Statement(s) "

#End Region
#Region " GetDataSet Overload Method(s) "
    ''' <summary>
    ''' Returns every row of xPrivileges, ordered by strOrderBy, which is spliced into the SQL as
    ''' written, so it must be valid ORDER BY text such as "[PrivilegeLevel] DESC". An empty string
    ''' leaves a bare "ORDER BY", which the server rejects; that error reaches the caller as an
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxPrivileges

        Try

            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsxPrivileges
                        ' The rows are loaded into a table named "xPrivileges" inside the new data
                        ' set, so callers find them under that table name.
                        sdaDataAdapter.Fill(GetDataSetSort, "xPrivileges")
                    End Using
                End Using
                ' This Close runs only on success; if Fill throws, disposal at End Using still
                ' closes the connection.
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            ' This catch comes before the general one, so a thread abort is rethrown unchanged
            ' instead of being wrapped in an ApplicationException.
            Throw
        Catch Ex As Exception
            ' The inner exception is kept as InnerException, and its message is appended so the
            ' caller sees the cause without unwrapping.
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
    ''' <summary>
    ''' Filters by exact equality on each parameter, ANDed together; with no parameters no WHERE
    ''' clause is added and the whole table is returned.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges

        Try
            Dim listParameters As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParameter As SqlParameter In aspParams
                ' Column names come from parameter names, so each name must start with "@". This
                ' exception is raised inside the Try, so the general catch wraps it again before
                ' any connection is opened.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name. For example, "@PrivilegeIsActive"
                ' yields "[PrivilegeIsActive] = @PrivilegeIsActive", so the name must match a real
                ' column.
                listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            ' With two parameters, @PrivilegeLevel and @PrivilegeIsActive, the text becomes "...
            ' WHERE [PrivilegeLevel] = @PrivilegeLevel AND [PrivilegeIsActive] =
            ' @PrivilegeIsActive".
            If listParameters.Count > 0 Then strSQL &= " WHERE " & Join(listParameters.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The same SqlParameter objects the caller passed are attached here, supplying
                    ' the values for the placeholders built above. A parameter still held by
                    ' another command's collection cannot be added.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetDataSet, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
    ''' <summary>
    ''' Combines the equality filter of GetDataSet(ParamArray) with a caller-supplied ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges

        Try
            Dim listParameters As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            If listParameters.Count > 0 Then strSQL &= " WHERE " & Join(listParameters.ToArray(), " AND ")
            ' ORDER BY must follow the WHERE clause, so it is appended only after the filters are
            ' joined.
            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetDataSetSort, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
    ''' <summary>
    ''' Filters like GetDataSet(ParamArray), except that string values are matched with LIKE, so the
    ''' caller supplies any wildcards, for example "%count%".
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges

        Try
            Dim listParameters As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The choice depends on the runtime type of Value. A Long or Boolean, DBNull or
                ' Nothing all fail this test and fall back to "=". Only a String gets LIKE, and a
                ' String without wildcards behaves like equality.
                If TypeOf spParameter.Value Is String Then
                    listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If listParameters.Count > 0 Then strSQL &= " WHERE " & Join(listParameters.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLike = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetDataSetLike, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
    ''' <summary>
    ''' Builds the same LIKE/equality filter as GetDataSetLike and then appends strOrderBy after it.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges

        Try
            Dim listParameters As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If listParameters.Count > 0 Then strSQL &= " WHERE " & Join(listParameters.ToArray(), " AND ")
            ' The sort text follows the WHERE clause; if no parameters are given, it follows the
            ' table name directly.
            strSQL &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetDataSetLikeSort, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
#End Region
#Region " GetDataSet Method(s) "
    '''<summary>
    ''' This method gets the record with the given RECORD(s) and fills a data set with that
    ''' record.
    ''' HIERARCHY FOR PRIVILEGES:
    '''     Inventory
    '''         inventory maintenance rights
    '''     Reports
    '''         view reports
    '''     Purchase/Receive 
    '''         receive edit delete etc... anything to do with stock incoming
    '''     Stock Count
    '''         recount 
    '''         inventory count
    '''         stock count maintenance
    '''     Maintenance
    '''         wine location maintenance
    '''         store maintenance
    '''         system maintenance
    '''         MSDS maintenance
    '''     Order
    '''         create edit sent orders and purchases
    '''''' </summary>
    ''' <returns>A filled clsDsxPrivileges</returns>
    Friend Shared Function GetDataSet(ByVal lngPrivilegeID As Long) As clsDsxPrivileges

        ' Fetches the row or rows whose PrivilegeID equals lngPrivilegeID; an unknown ID gives a
        ' data set with an empty xPrivileges table, not an error.
        Try
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]" & _
                " WHERE [PrivilegeID] = @PrivilegeID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the SQL type from the Long argument, so the parameter is
                    ' sent as a bigint.
                    scCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetDataSet, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
    '''<summary>
    ''' This method gets the record with the given RECORD(s) and fills a data set with that
    ''' record.
    ''' HIERARCHY FOR PRIVILEGES:
    '''     Inventory
    '''         inventory maintenance rights
    '''     Reports
    '''         view reports
    '''     Purchase/Receive 
    '''         receive edit delete etc... anything to do with stock incoming
    '''     Stock Count
    '''         recount 
    '''         inventory count
    '''         stock count maintenance
    '''     Maintenance
    '''         wine location maintenance
    '''         store maintenance
    '''         system maintenance
    '''         MSDS maintenance
    '''     Order
    '''         create edit sent orders and purchases
    '''''' </summary>
    ''' <param name="strOrderBy">
    ''' An SQL Order By clause.
    ''' </param>
    ''' <returns>A filled clsDsxPrivileges</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngPrivilegeID As Long) As clsDsxPrivileges

        ' Same ID filter as GetDataSet(Long); the sort text is placed after the WHERE clause.
        Try
            ' Because the filter is on a single ID, strOrderBy only affects the order when more
            ' than one row shares that ID.
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]" & _
                " WHERE [PrivilegeID] = @PrivilegeID ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetDataSetSort, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
#End Region
#Region " GetRecord Method(s) "
    '''<summary>
    ''' This method gets the DataSet with the record(s) with the matching RECORD
    '''     Inventory
    '''         inventory maintenance rights
    '''     Reports
    '''         view reports
    '''     Purchase/Receive 
    '''         receive edit delete etc... anything to do with stock incoming
    '''     Stock Count
    '''         recount 
    '''         inventory count
    '''         stock count maintenance
    '''     Maintenance
    '''         wine location maintenance
    '''         store maintenance
    '''         system maintenance
    '''         MSDS maintenance
    '''     Order
    '''         create edit sent orders and purchases
    ''' 
    ''' </summary>
    ''' <returns>Returns a filled DRX</returns>
    Friend Shared Function GetRecord(ByVal lngPrivilegeID As Long) As clsDsxPrivileges

        ' Runs the same ID query as GetDataSet(Long) and returns a data set rather than a single
        ' row. Only the method name in the error message differs.
        Try
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]" & _
                " WHERE [PrivilegeID] = @PrivilegeID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetRecord, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            ' The "GetRecord" prefix in this message is what distinguishes failures here from the
            ' GetDataSet overloads when reading logs.
            Throw New ApplicationException("clsDbxPrivileges.GetRecord: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' <summary>
    ''' Uses the same equality filter building as GetDataSet(ParamArray); no parameters returns all
    ''' rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges

        Try
            Dim listParameters As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            If listParameters.Count > 0 Then strSQL &= " WHERE " & Join(listParameters.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetRecord = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetRecord, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetRecord: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
    ''' <summary>
    ''' Uses the same LIKE-for-strings rule as GetDataSetLike, and errors are labeled "GetRecord".
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxPrivileges

        Try
            Dim listParameters As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If listParameters.Count > 0 Then strSQL &= " WHERE " & Join(listParameters.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsxPrivileges
                        sdaDataAdapter.Fill(GetRecordLike, "xPrivileges")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetRecord: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
#End Region
#Region " GetDataRow Overload Method(s) "
    ''' <summary>
    ''' Returns the first row of an unfiltered query, or Nothing when the table is empty, since the
    ''' function result is never assigned in that case.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrxPrivileges

        Try
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"

            ' The connection is the caller's and is neither opened nor closed here.
            ' SqlDataAdapter.Fill opens a closed connection and closes it again, and leaves an
            ' already open one open.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPrivileges As New clsDtxPrivileges
                        ' With no ORDER BY, which row comes back first is up to the server, so
                        ' this overload does not pick a specific privilege.
                        sdaDataAdapter.Fill(dtxPrivileges)
                        If dtxPrivileges.Rows.Count > 0 Then
                            ' The cast to clsDrxPrivileges relies on clsDtxPrivileges producing
                            ' rows of that type.
                            GetDataRow = CType(dtxPrivileges.Rows(0), clsDrxPrivileges)
                        End If
                    End Using
                End Using
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
    ''' <summary>
    ''' Builds the same equality filter as GetDataSet(ParamArray) on the caller's connection and
    ''' returns only the first matching row.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrxPrivileges

        Try
            Dim listParameters As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                listParameters.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            ' Without parameters this falls back to the unfiltered query of the other GetDataRow
            ' overload.
            If listParameters.Count > 0 Then strSQL &= " WHERE " & Join(listParameters.ToArray(), " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPrivileges As New clsDtxPrivileges
                        ' If the filter matches several rows, all of them are loaded, but only the
                        ' first is returned.
                        sdaDataAdapter.Fill(dtxPrivileges)
                        ' When no row matches, the result stays Nothing, so callers must check for
                        ' Nothing before using the row.
                        If dtxPrivileges.Rows.Count > 0 Then
                            GetDataRow = CType(dtxPrivileges.Rows(0), clsDrxPrivileges)
                        End If
                    End Using
                End Using
            End Using
        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & Ex.Message, Ex)
        End Try

    End Function
#End Region
End Class
