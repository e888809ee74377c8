' Reads rows from the iLabelName table over a caller-supplied SqlConnection and returns them as a
' single typed row, a typed table or a typed dataset. Every query selects the same four columns.
' Queries differ only in their WHERE clause (none, the LabelNameID key, or one condition per
' SqlParameter) and in an optional ORDER BY, which always comes from GetOrderByClause.
' SqlDataAdapter.Fill opens a closed connection for the duration of the call and leaves an already
' open one open, so callers may pass the connection in either state. Any failure, including a
' validation error thrown here, comes back wrapped in an ApplicationException whose message names
' the method.
Partial Friend NotInheritable Class clsDbiLabelName

#Region " Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDriLabelName, based on a Primary Key with values read
    ''' from DB table "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDriLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidLabelNameID As Guid) _
            As clsDriLabelName

        ' Stays Nothing unless the query returns a row, so callers must check for Nothing before
        ' using the result.
        Dim driClass As clsDriLabelName = Nothing
        Try
            ' The key travels as the @LabelNameID parameter and is not concatenated into the SQL
            ' text.
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName] " & _
                    "WHERE [LabelNameID] = @LabelNameID"
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid, which gives a uniqueidentifier
                ' parameter.
                cmdGet.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)

                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)
                    Using dtiTable As New clsDtiLabelName

                        ' Fill loads every matching row into the typed table, whose column layout
                        ' must accept the four selected columns.
                        daGet.Fill(dtiTable)
                        ' Only the first row is taken. With no match the method returns Nothing
                        ' rather than throwing. The row still belongs to dtiTable after the Using
                        ' block disposes it.
                        If (dtiTable.Rows.Count > 0) Then driClass = dtiTable.Rows(0)

                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrows a thread abort unchanged so that the general handler below does not wrap
            ' it.
            Throw
        Catch ex As Exception
            ' Every other error, whether from SQL Server, from the connection or from Fill, is
            ' wrapped with the method name and table name prepended. The original exception is
            ' kept as InnerException.
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

        ' Reached only when no exception occurred, so the result is either a row or Nothing.
        Return driClass

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDtiLabelName, which is a collection of instances
    ''' of clsDriLabelName corresponding to values read from DB table "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDtiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) _
            As clsDtiLabelName

        ' Returns every row of iLabelName with no filter. The order is whatever the server
        ' produces.
        Try
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    ' A new table is created on each call, so callers own the result and no state
                    ' is shared between calls.
                    Dim table As New clsDtiLabelName
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDtiLabelName, which is a collection of instances
    ''' of clsDriLabelName corresponding to values read from DB table "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDtiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDtiLabelName

        Try
            ' The sort text is validated and rebuilt by GetOrderByClause before it is appended. A
            ' bad column or direction raises an ApplicationException inside this Try, and the
            ' handler below wraps it a second time.
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName] " & _
                    "ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim table As New clsDtiLabelName
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds an equality filter from the parameters: each parameter's name, without the @, is also
    ''' the column it filters. With no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiLabelName

        Try
            ' Collects one condition per parameter. The conditions are later joined with AND, so a
            ' row must satisfy all of them.
            Dim listWhere As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            ' The parameters are read in the order passed, so the conditions appear in the WHERE
            ' clause in that same order.
            For Each spParam As SqlClient.SqlParameter In aspParams

                ' A missing leading @ is rejected before any SQL runs. Without the @ the
                ' placeholder would not bind to the parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing " & _
                            "leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes @ characters from both ends, so "@LabelNameForm" becomes
                ' "[LabelNameForm] = @LabelNameForm". With a second parameter @LabelNameText the
                ' clause becomes "WHERE [LabelNameForm] = @LabelNameForm AND [LabelNameText] =
                ' @LabelNameText".
                listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next
            ' An empty ParamArray leaves the SQL without a WHERE clause instead of producing a
            ' dangling " WHERE ".
            If (listWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same parameter objects are attached to this command. A SqlParameter can
                ' belong to only one SqlParameterCollection at a time, so one still held by
                ' another command is rejected here.
                cmdGet.Parameters.AddRange(aspParams)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim table As New clsDtiLabelName
                    ' Returns an empty table, not Nothing, when no row matches.
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDtiLabelName, which is a collection of instances
    ''' of clsDriLabelName corresponding to values read from DB table "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDtiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiLabelName

        ' Same filter construction as the ParamArray overload of GetDataTable, followed by a
        ' validated ORDER BY.
        Try
            Dim listWhere As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing " & _
                            "leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next
            If (listWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            ' ORDER BY must follow WHERE in SQL, so it is appended only after the filter has been
            ' built.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddRange(aspParams)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim table As New clsDtiLabelName
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Like GetDataTable with parameters, except that string values are compared with LIKE. Callers
    ''' therefore supply any wildcards, such as "%abc%", inside the parameter value.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiLabelName

        Try
            Dim listWhere As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing " & _
                            "leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice between LIKE and = depends on the runtime type of Value. A DBNull or
                ' any non-string value gets an equality test.
                If TypeOf spParam.Value Is String Then
                    listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                            spParam.ParameterName)
                Else
                    ' Non-string values, for example a Guid for @LabelNameID, keep exact matching
                    ' even in this LIKE variant.
                    listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)
                End If

            Next
            If (listWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddRange(aspParams)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim table As New clsDtiLabelName
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDtiLabelName, which is a collection of instances
    ''' of clsDriLabelName corresponding to values read from DB table "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDtiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiLabelName

        ' Combines the LIKE filter of GetDataTableLike with a validated ORDER BY. For example,
        ' @LabelNameText = "A%" and strOrderBy = "LabelNameText" give "WHERE [LabelNameText] LIKE
        ' @LabelNameText ORDER BY [LabelNameText]".
        Try
            Dim listWhere As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing " & _
                            "leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                            spParam.ParameterName)
                Else
                    listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)
                End If

            Next
            If (listWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            ' The sort is appended after the filter so that the clause order stays valid.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddRange(aspParams)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim table As New clsDtiLabelName
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Uses the same key query as GetDataRow but returns the whole typed table. The table is empty
    ''' when the key is absent, which avoids a Nothing check.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidLabelNameID As Guid) _
            As clsDtiLabelName

        Try
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName] " & _
                    "WHERE [LabelNameID] = @LabelNameID"
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)

                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim table As New clsDtiLabelName
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDtiLabelName, which is a collection of instances
    ''' of clsDriLabelName corresponding to values read from DB table "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDtiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidLabelNameID As Guid) _
            As clsDtiLabelName

        Try
            ' The key filter and the validated sort are concatenated into a single statement. The
            ' space after @LabelNameID separates it from ORDER BY.
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName] " & _
                    "WHERE [LabelNameID] = @LabelNameID " & _
                    "ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)

                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim table As New clsDtiLabelName
                    daGet.Fill(table)
                    Return table

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDsiLabelName, which is a collection of Tables of
    ''' instances of clsDriLabelName corresponding to values read from DB table
    ''' "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDsiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) _
            As clsDsiLabelName

        ' Returns the unfiltered rows inside a new typed dataset instead of a standalone table.
        Try
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim dsiClass As New clsDsiLabelName
                    ' The table name argument makes Fill place the rows in the dataset table
                    ' called iLabelName, creating it only if the dataset has no table of that
                    ' name.
                    daGet.Fill(dsiClass, "iLabelName")
                    Return dsiClass

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDsiLabelName, which is a collection of Tables of
    ''' instances of clsDriLabelName corresponding to values read from DB table
    ''' "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDsiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDsiLabelName

        ' Dataset counterpart of the unfiltered GetDataTableSort. The sort text passes through
        ' GetOrderByClause first.
        Try
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName] " & _
                    "ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim dsiClass As New clsDsiLabelName
                    daGet.Fill(dsiClass, "iLabelName")
                    Return dsiClass

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Dataset counterpart of the equality-filtered GetDataTable. It applies the same @ check and
    ''' the same AND-joined conditions.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDsiLabelName

        Try
            Dim listWhere As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing " & _
                            "leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next
            If (listWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddRange(aspParams)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim dsiClass As New clsDsiLabelName
                    ' The filtered rows land in the dataset's iLabelName table. With no match that
                    ' table is left empty.
                    daGet.Fill(dsiClass, "iLabelName")
                    Return dsiClass

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Fill an instance of clsDsiLabelName, which is a collection of Tables of
    ''' instances of clsDriLabelName corresponding to values read from DB table
    ''' "iLabelName".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use</param>
    ''' <returns>New instance of clsDsiLabelName</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDsiLabelName

        ' Filtered and sorted dataset variant: WHERE comes from the parameters, then ORDER BY from
        ' GetOrderByClause.
        Try
            Dim listWhere As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing " & _
                            "leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                        spParam.ParameterName)

            Next
            If (listWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            ' Appended after the optional WHERE. This holds even when no parameters were given,
            ' which leaves a plain sorted query.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddRange(aspParams)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim dsiClass As New clsDsiLabelName
                    daGet.Fill(dsiClass, "iLabelName")
                    Return dsiClass

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Dataset counterpart of GetDataTableLike, with LIKE for string values and = for all other
    ''' values.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDsiLabelName

        Try
            Dim listWhere As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], " & _
                    "[LabelNameText], [LabelNameValue] " & _
                    "FROM [iLabelName]"
            For Each spParam As SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing " & _
                            "leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Value is inspected as the caller set it, so a string that holds a number still
                ' gets LIKE.
                If TypeOf spParam.Value Is String Then
                    listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                            spParam.ParameterName)
                Else
                    listWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)
                End If

            Next
            If (listWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(listWhere.ToArray, " AND ")
            End If
            Using cmdGet As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdGet.Parameters.AddRange(aspParams)
                Using daGet As New SqlClient.SqlDataAdapter(cmdGet)

                    Dim dsiClass As New clsDsiLabelName
                    daGet.Fill(dsiClass, "iLabelName")
                    Return dsiClass

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: " & _
                    "Error retrieving data from table ""iLabelName"": " & _
                    ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Turns caller sort text into an ORDER BY list that contains only the four known columns and
    ''' ASC or DESC. For example, "labelnametext desc, [LabelNameID]" becomes "[LabelNameText] DESC,
    ''' [LabelNameID]". A Nothing argument fails at Split.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String

        ' These are the only column names accepted. The returned clause uses their spelling, not
        ' the caller's.
        Dim astrColumns() As String = {"LabelNameID", "LabelNameForm", _
                "LabelNameText", "LabelNameValue"}
        Dim listOrder As New Generic.List(Of String)
        ' Each comma-separated item is one sort key. An empty item, as in "LabelNameID," or "",
        ' yields no parts and is rejected below.
        For Each strItem As String In strOrderBy.Split(","c)

            ' Splitting on spaces and tabs with empty entries removed tolerates extra whitespace,
            ' so "  LabelNameForm   ASC " gives two parts.
            Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab}, _
                    StringSplitOptions.RemoveEmptyEntries)
            ' An item must be a column alone or a column followed by a direction. A three-part
            ' item such as "LabelNameID ASC X" is rejected.
            If (astrParts.Length < 1) OrElse (astrParts.Length > 2) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' One pair of surrounding brackets is removed so that "[LabelNameForm]" matches the
            ' list. A lone "[" or "]" is left as it is and then fails the lookup.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso _
                    strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The comparison is case-insensitive and ordinal, and it is made against the known
            ' names. Any name outside the four, including one with spaces or quotes inside it,
            ' finds no match.
            Dim strMatch As String = Array.Find(astrColumns, _
                    Function(s As String) String.Equals(s, strColumn, _
                    StringComparison.OrdinalIgnoreCase))
            ' An unknown column aborts the whole clause. The message repeats the full caller text
            ' rather than the single bad item.
            If strMatch Is Nothing Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' With no direction the clause omits ASC or DESC, so the server's default ascending
            ' order applies.
            Dim strDirection As String = ""
            ' Only ASC and DESC are accepted, in any letter case. Both are emitted in upper case
            ' with a leading space.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If
            ' The column is re-bracketed from the matched known name, so the caller's text never
            ' reaches the SQL.
            listOrder.Add("[" & strMatch & "]" & strDirection)

        Next
        ' Keys keep the caller's order and are joined with ", ". Repeating a column is not
        ' rejected here.
        Return Join(listOrder.ToArray, ", ")

    End Function

#End Region

End Class
