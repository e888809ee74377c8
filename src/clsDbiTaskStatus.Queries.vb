Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTaskStatus

#Region "Data Retrieve"


#Region "GetDataRow"

#Region "GetDataRow(ByVal aspParams() As SqlParameter)"

    ''' <summary>
    ''' Get a specific clsDriTaskStatus object from the iTaskStatus table.
    ''' </summary>
    ''' <returns>Populated clsDriTaskStatus object</returns>
    ''' <remarks>This routine returns any first row returned from a SELECT to the iTaskStatus table using the SqlParameters passed.</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriTaskStatus

        Dim dri As clsDriTaskStatus = Nothing

        Try

            'Convert the SqlParameters to a string for the WHERE clause of the SQL SELECT
            Dim listWhere As New List(Of String)
            ' This column list recurs in every query in this class. The typed table and
            ' sastrSortColumns use the same three names.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            For Each sp As SqlParameter In aspParams
                ' Each parameter name doubles as the column name. "@TaskStatusOrder" becomes
                ' "[TaskStatusOrder] = @TaskStatusOrder", so the name must be a column of
                ' iTaskStatus. A name without the leading '@' is refused before any SQL is built.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Trim strips '@' from both ends of the name, not only the first character.
                listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            ' Conditions are joined with AND. With no parameters there is no WHERE clause and the
            ' whole table is read.
            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")


            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    ' After this, the SqlParameter objects belong to this command's collection.
                    ' Adding the same instances to another command throws, so callers need fresh
                    ' parameters for each call.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        Using dti As clsDtiTaskStatus = New clsDtiTaskStatus()
                            da.Fill(dti)
                            ' Returns Nothing when no row matches. Only the first row is kept.
                            ' With no ORDER BY, which row comes first is up to the server.
                            If dti.Rows.Count > 0 Then dri = CType(dti.Rows(0), clsDriTaskStatus)
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            ' Rethrown as is, so thread aborts are not wrapped as data errors by the catch below.
            Throw

        Catch ex As Exception

            ' Every other failure, including the missing '@' check above, is wrapped in
            ' ApplicationException. The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dri

    End Function

#End Region

#Region "GetDataRowLike(ByVal aspParams() As SqlParameter)"

    ''' <summary>
    ''' Get a specific clsDriTaskStatus object from the iTaskStatus table where the specified criteria are "LIKE".
    ''' </summary>
    ''' <returns>Populated clsDriTaskStatus object</returns>
    ''' <remarks>This routine returns any first row returned from a SELECT to the iTaskStatus table using the SqlParameters passed.</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriTaskStatus

        Dim dri As clsDriTaskStatus = Nothing

        Try

            'Convert the SqlParameters to a string for the WHERE clause of the SQL SELECT
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Only String values are compared with LIKE, so the caller must include '%' or '_'
                ' to get a pattern. For example, "Pend%" matches "Pending", while "Pend" matches
                ' only "Pend". Any other type, DBNull.Value included, uses "=". In SQL, "=" does
                ' not match NULL columns.
                If TypeOf sp.Value Is String Then
                    ' The same name-to-column rule as GetDataRow applies: the part after '@' must
                    ' be a column name.
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")


            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        Using dti As clsDtiTaskStatus = New clsDtiTaskStatus()
                            da.Fill(dti)
                            ' As in GetDataRow, the first row is kept and extra matches are
                            ' dropped. Nothing is returned when the pattern finds no rows.
                            If dti.Rows.Count > 0 Then dri = CType(dti.Rows(0), clsDriTaskStatus)
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dri

    End Function

#End Region

#Region "GetDataRow(ByVal guidiTaskStatusID As Guid)"

    ''' <summary>
    ''' Get a specific clsDriTaskStatus object from the iTaskStatus table.
    ''' </summary>
    ''' <returns>Populated clsDriTaskStatus object</returns>
    ''' <remarks>This routine returns a specific row from iTaskStatus.</remarks>
    Friend Shared Function GetDataRow(ByVal guidiTaskStatusID As Guid) As clsDriTaskStatus

        Dim dri As clsDriTaskStatus = Nothing

        Try

            'Define the SQL SELECT statement.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    ' AddWithValue types the parameter from the Guid argument. An ID with no row
                    ' gives Nothing, not an exception.
                    cmd.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        Using dti As clsDtiTaskStatus = New clsDtiTaskStatus()
                            da.Fill(dti)
                            If dti.Rows.Count > 0 Then dri = CType(dti.Rows(0), clsDriTaskStatus)
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dri

    End Function

#End Region

#End Region

#Region "GetDataTable"

#Region "GetDataTable()"

    ''' <summary>
    ''' Returns a clsDtiTaskStatus object filled with the data retrieved from the iTaskStatus table.
    ''' </summary>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns all rows from the iTaskStatus table.</remarks>
    Friend Shared Function GetDataTable() As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        Try

            'Define the SQL SELECT statement.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        ' The table is created inside the connection block but not disposed here.
                        ' The caller owns the returned table. With no rows it comes back empty,
                        ' not Nothing.
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region

#Region "GetDataTableSort(ByVal strOrderBy As String)"

    ''' <summary>
    ''' Returns a clsDtiTaskStatus object filled with the data retrieved from the iTaskStatus table.
    ''' </summary>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns all rows from the iTaskStatus table.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        ' BuildOrderBy runs inside the Try. An invalid or Nothing sort string therefore reaches
        ' the caller as ApplicationException, with the ArgumentException or NullReferenceException
        ' as InnerException. No connection is opened in that case.
        Try

            'Define the SQL SELECT statement.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] ORDER BY " & BuildOrderBy(strOrderBy)

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region

#Region "GetDataTable(ByVal aspParams() As SqlParameter)"

    ''' <summary>
    ''' Get a clsDtiTaskStatus object filled with specific clsDriTaskStatus objects from the iTaskStatus table.
    ''' </summary>
    ''' <param name="aspParams">Array of SqlParameters</param>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns all rows returned from a SELECT to the iTaskStatus table using the SqlParameters passed.</remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        Try

            'Convert the SqlParameters to a string for the WHERE clause of the SQL SELECT
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")


            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region

#Region "GetDataTableSort(ByVal strOrderBy As String, ByVal aspParams() As SqlParameter)"

    ''' <summary>
    ''' Get a clsDtiTaskStatus object filled with specific clsDriTaskStatus objects from the iTaskStatus table.
    ''' </summary>
    ''' <param name="strOrderBy">Sort order</param>
    ''' <param name="aspParams">Array of SqlParameters</param>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns all rows returned from a SELECT to the iTaskStatus table using the SqlParameters passed.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        Try

            'Convert the SqlParameters to a string for the WHERE clause of the SQL SELECT
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            ' ORDER BY must follow the WHERE clause, so it is appended only after the filter is
            ' complete.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region


#Region "GetDataTableLike(ByVal aspParams() As SqlParameter)"

    ''' <summary>
    ''' Get a clsDtiTaskStatus object filled with specific clsDriTaskStatus objects from the iTaskStatus table where the specified criteria are "LIKE".
    ''' </summary>
    ''' <param name="aspParams">Array of SqlParameters</param>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns all rows returned from a SELECT to the iTaskStatus table using the SqlParameters passed.</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        Try

            'Convert the SqlParameters to a string for the WHERE clause of the SQL SELECT
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Choosing LIKE or "=" depends on the runtime type of Value. A numeric order
                ' passed as a string is therefore matched with LIKE.
                If TypeOf sp.Value Is String Then
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")


            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region

#Region "GetDataTableLikeSort(ByVal strOrderBy As String, ByVal aspParams() As SqlParameter)"

    ''' <summary>
    ''' Get a clsDtiTaskStatus object filled with specific clsDriTaskStatus objects from the iTaskStatus table where the specified criteria are "LIKE".
    ''' </summary>
    ''' <param name="strOrderBy">Sort order</param>
    ''' <param name="aspParams">Array of SqlParameters</param>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns all rows returned from a SELECT to the iTaskStatus table using the SqlParameters passed.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        Try

            'Convert the SqlParameters to a string for the WHERE clause of the SQL SELECT
            Dim listWhere As New List(Of String)
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    listWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If listWhere.Count > 0 Then strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            ' The sort is validated after the filter is built but before the connection opens. A
            ' bad sort string costs no database round trip.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region

#Region "GetDataTable(ByVal guidiTaskStatusID As Guid)"

    ''' <summary>
    ''' Returns a clsDtiTaskStatus object filled with a specific clsDriTaskStatus object from the iTaskStatus table.
    ''' </summary>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns a specific row from iTaskStatus.</remarks>
    Friend Shared Function GetDataTable(ByVal guidiTaskStatusID As Guid) As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        Try

            'Define the SQL SELECT statement.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region

#Region "GetDataTable(ByVal strOrderBy As String, ByVal guidiTaskStatusID As Guid)"

    ''' <summary>
    ''' Returns a clsDtiTaskStatus object filled with a specific clsDriTaskStatus object from the iTaskStatus table.
    ''' </summary>
    ''' <param name="strOrderBy">Sort order</param>
    ''' <returns>Populated clsDtiTaskStatus object</returns>
    ''' <remarks>This routine returns a specific row from iTaskStatus.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidiTaskStatusID As Guid) As clsDtiTaskStatus

        Dim dti As clsDtiTaskStatus

        ' The ID filter narrows the result first. The order then applies only to the rows matching
        ' that ID.
        Try

            'Define the SQL SELECT statement.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID ORDER BY " & BuildOrderBy(strOrderBy)

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dti = New clsDtiTaskStatus()
                        da.Fill(dti)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataTable: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dti

    End Function

#End Region

#End Region

#Region "GetDataSet()"

    ''' <summary>
    ''' Returns a clsDsiTaskStatus object filled with the data retrieved from the iTaskStatus table.
    ''' </summary>
    ''' <returns>Populated clsDsiTaskStatus object</returns>
    ''' <remarks>This routine returns all rows from the iTaskStatus table and fills a typed DataSet.</remarks>
    Friend Shared Function GetDataSet() As clsDsiTaskStatus

        Dim dsi As clsDsiTaskStatus

        Try

            'Define the SQL SELECT statement.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            'Open the connection and execute the select
            Using cn As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    Using da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        dsi = New clsDsiTaskStatus()
                        ' Rows go to the table mapped to the source name "iTaskStatus". If the
                        ' typed DataSet's table has another name, Fill adds a separate table
                        ' instead of filling the typed one.
                        da.Fill(DirectCast(dsi, DataSet), "iTaskStatus")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch tx As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " & ex.Message, ex)

        End Try

        Return dsi

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Columns allowed in ORDER BY. Matching ignores case, but the names written to SQL always come
    ''' from this array. A column added to the SELECT lists cannot be sorted on until it is added
    ''' here too.
    ''' </summary>
    Private Shared ReadOnly sastrSortColumns() As String = {"iTaskStatusID", "TaskStatusOrder", "TaskStatusDescription"}

    ''' <summary>
    ''' Turns a caller-supplied sort string into an ORDER BY list that names only known columns.
    ''' Input is comma-separated terms, each a column and an optional ASC or DESC. For example,
    ''' "taskstatusorder desc, [iTaskStatus].[TaskStatusDescription]" becomes "[TaskStatusOrder]
    ''' DESC, [TaskStatusDescription]". Any term it cannot match throws ArgumentException, so no
    ''' free text from strOrderBy reaches the SQL.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim listTerms As New List(Of String)
        ' Every term is checked on its own. An empty string, a trailing comma or ",," yields an
        ' empty term, which fails the length check below and throws. A Nothing strOrderBy fails
        ' here with NullReferenceException.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Tabs and line breaks count as separators, so "TaskStatusOrder<newline>DESC" is read
            ' as two parts. Three or more parts, such as a column followed by extra words, are
            ' rejected.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            Dim astrNames() As String = astrParts(0).Split("."c)
            ' Allows at most one qualifier, and it must be the table name, with or without
            ' brackets. "dbo.iTaskStatus.TaskStatusOrder" and "x.TaskStatusOrder" are both
            ' rejected.
            If astrNames.Length > 2 OrElse (astrNames.Length = 2 AndAlso Not String.Equals(astrNames(0).Trim("["c, "]"c), "iTaskStatus", StringComparison.OrdinalIgnoreCase)) Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            ' Trim removes brackets only at the ends, so "[TaskStatusOrder]" matches but a name
            ' with brackets inside does not.
            Dim strColumn As String = astrNames(astrNames.Length - 1).Trim("["c, "]"c)
            Dim strMatch As String = Array.Find(sastrSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then Throw New ArgumentException("Invalid sort column: " & strColumn)
            Dim strSort As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' ToUpperInvariant gives the same result in every culture, so "desc" and "Desc"
                ' pass.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
                strSort &= " " & strDirection
            End If
            listTerms.Add(strSort)
        Next
        Return Join(listTerms.ToArray, ", ")
    End Function

End Class
