Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewJob


    '**   Methods - Friend Shared (Update)  **
    '***************************************************************
    '**   Friend Shared Sub Update()
    '*****************************
    ''' <summary>Updates a row in the "iInventoryNewJob" table.</summary>
    ''' <param name="dtInventoryNewJobDate">A System.DateTime value to be placed in the "InventoryNewJobDate" column.</param>
    ''' <param name="strInventoryNewJobUserName">A System.String value to be placed in the "InventoryNewJobUserName" column.</param>
    ''' <param name="strInventoryNewJobNo">A System.String value to be placed in the "InventoryNewJobNo" column.</param>
    ''' <param name="strInventoryNewJobSite">A System.String value to be placed in the "InventoryNewJobSite" column.</param>
    ''' <param name="strInventoryNewJobLocation">A System.String value to be placed in the "InventoryNewJobLocation" column.</param>
    ''' <param name="dtInventoryNewJobStartDate">A System.DateTime value to be placed in the "InventoryNewJobStartDate" column.</param>
    ''' <param name="dtInventoryNewJobFinishDate">A System.DateTime value to be placed in the "InventoryNewJobFinishDate" column.</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal lngInventoryNewJobID As Int64, _
                ByVal dtInventoryNewJobDate As Date, _
                ByVal strInventoryNewJobUserName As String, _
                ByVal strInventoryNewJobNo As String, _
                ByVal strInventoryNewJobSite As String, _
            ByVal strInventoryNewJobLocation As String, _
            ByVal dtInventoryNewJobStartDate As Date, _
            ByVal dtInventoryNewJobFinishDate As Date)
        ' All seven columns are always overwritten, so a caller changing one field must pass the
        ' current values for the rest. The connection must already be open. It and the transaction
        ' belong to the caller and are not opened, committed or closed here.
        Try
            Dim strSQL As String = "UPDATE [iInventoryNewJob] SET " & _
                "[InventoryNewJobDate] = @InventoryNewJobDate, " & _
                "[InventoryNewJobUserName] = @InventoryNewJobUserName, " & _
                "[InventoryNewJobNo] = @InventoryNewJobNo, " & _
                "[InventoryNewJobSite] = @InventoryNewJobSite, " & _
                "[InventoryNewJobLocation] = @InventoryNewJobLocation, " & _
                "[InventoryNewJobStartDate] = @InventoryNewJobStartDate, " & _
                "[InventoryNewJobFinishDate] = @InventoryNewJobFinishDate " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                ' The ID only selects the row in the WHERE clause; it is never written, so a job's
                ' ID cannot be changed through this method.
                cmdCommand.Parameters.Add("@InventoryNewJobID", SqlDbType.BigInt).Value = lngInventoryNewJobID
                ' SqlDbType.DateTime only holds dates from 1753 onward. An unset Date
                ' (Date.MinValue) overflows and the failure comes back as the ApplicationException
                ' below.
                cmdCommand.Parameters.Add("@InventoryNewJobDate", SqlDbType.DateTime).Value = dtInventoryNewJobDate
                ' NVarChar is added without a size, so SqlClient takes the size from each value. A
                ' Nothing string leaves the parameter without a value, which SqlClient reports as
                ' not supplied.
                cmdCommand.Parameters.Add("@InventoryNewJobUserName", SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                cmdCommand.Parameters.Add("@InventoryNewJobNo", SqlDbType.NVarChar).Value = strInventoryNewJobNo
                cmdCommand.Parameters.Add("@InventoryNewJobSite", SqlDbType.NVarChar).Value = strInventoryNewJobSite
                cmdCommand.Parameters.Add("@InventoryNewJobLocation", SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                cmdCommand.Parameters.Add("@InventoryNewJobStartDate", SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                cmdCommand.Parameters.Add("@InventoryNewJobFinishDate", SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                ' The affected-row count is discarded. An ID with no matching row changes nothing
                ' and raises no error.
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch e As System.Threading.ThreadAbortException
            ' Caught first so an aborting thread propagates as itself rather than being wrapped by
            ' the general handler below.
            Throw
        Catch e As Exception
            ' Every other failure is rethrown with the method and table prefixed to the message,
            ' and the original exception kept as InnerException.
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Update: Error updating " & _
                "record in table ""iInventoryNewJob"": " & e.Message, e)
        End Try
    End Sub

    '**   Friend Shared Sub Update(aspParams() As SqlClient.SqlParameter)
    '*****************************
    ''' <summary>Updates a row in the "iInventoryNewJob" table.</summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects contain the values for the columns to be updated.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngInventoryNewJobID As Int64, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Only the columns named by aspParams are changed; all other columns keep their stored
        ' values.
        Dim lstCols As New List(Of String)

        Try

            ' An empty aspParams leaves nothing after SET. The resulting SQL fails and surfaces as
            ' the ApplicationException below.
            For Each param As SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Each parameter name must match a column name after its "@". For example,
                ' "@InventoryNewJobSite" becomes "[InventoryNewJobSite] = @InventoryNewJobSite".
                lstCols.Add("[" & param.ParameterName.TrimStart("@"c) & "] = " & param.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [iInventoryNewJob] SET " & _
                    String.Join(", ", lstCols.ToArray()) & _
                    " WHERE [InventoryNewJobID] = @InventoryNewJobID"

            Using cmdCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdCommand.Parameters.Add("@InventoryNewJobID", SqlDbType.BigInt).Value = lngInventoryNewJobID
                ' The caller's parameter objects join this command's collection. SqlClient rejects
                ' a parameter already held by another command's collection, so each call needs new
                ' parameter objects.
                cmdCommand.Parameters.AddRange(aspParams)
                cmdCommand.ExecuteNonQuery()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Update: Error updating " & _
                "record in table ""iInventoryNewJob"": " & e.Message, e)
        End Try
    End Sub

    '***************************************************************


    '**   Methods - Shared (GetDataRow)  **
    '***************************************************************
    '**   Friend Shared Function GetDataRow() As clsDriInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDriInventoryNewJob object representing the first row in the "iInventoryNewJob" table.</summary>
    ''' <returns>A clsDriInventoryNewJob object representing the first row in the "iInventoryNewJob" table.</returns>
    Friend Shared Function GetDataRow() As clsDriInventoryNewJob

        ' No WHERE or ORDER BY is used, so SQL does not define which row counts as first. The
        ' whole table is loaded to take that one row.
        Dim driData As clsDriInventoryNewJob = Nothing

        Try
            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            ' Each read opens its own connection from gConnectionString, so it does not join any
            ' transaction held by a caller of Update.
            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiData As New clsDtiInventoryNewJob()
                            ' Fill loads every returned row before row 0 is taken.
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                ' The cast holds only while clsDtiInventoryNewJob creates
                                ' clsDriInventoryNewJob rows. Otherwise an InvalidCastException
                                ' surfaces as ApplicationException.
                                driData = DirectCast(dtiData.Rows(0), clsDriInventoryNewJob)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        ' Returns Nothing when the table has no rows.
        Return driData

    End Function

    '**   Friend Shared Function GetDataRow(aspParams() As SqlClient.SqlParameter) As clsDriInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDriInventoryNewJob object representing the first row in the "iInventoryNewJob" table that matches the specified criteria.</summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects containing the criteria to be used in the WHERE clause.</param>
    ''' <returns>A clsDriInventoryNewJob object representing the first row in the "iInventoryNewJob" table that matches the specified criteria.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryNewJob

        ' Criteria are combined with AND as exact equality. An empty aspParams gives no WHERE
        ' clause and behaves like the parameterless overload.
        Dim driData As clsDriInventoryNewJob = Nothing

        Try

            Dim lstCols As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            For Each param As SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Trim strips "@" from both ends, so "@Site@" builds "[Site] = @Site@".
                lstCols.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next

            If lstCols.Count > 0 Then
                strSQL += " WHERE " & Join(lstCols.ToArray(), " AND ")
            End If

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    ' The same ownership rule as in Update applies: parameter objects cannot be
                    ' reused across calls.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiData As New clsDtiInventoryNewJob()
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                ' There is no ORDER BY, so when several rows match, which one is
                                ' returned is not fixed.
                                driData = DirectCast(dtiData.Rows(0), clsDriInventoryNewJob)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return driData

    End Function

    '**   Friend Shared Function GetDataRowLike(aspParams() As SqlClient.SqlParameter) As clsDriInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDriInventoryNewJob object representing the first row in the "iInventoryNewJob" table that matches the specified LIKE criteria.</summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects containing the criteria to be used in the WHERE clause.</param>
    ''' <returns>A clsDriInventoryNewJob object representing the first row in the "iInventoryNewJob" table that matches the specified criteria.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryNewJob

        ' Criteria are combined with AND. Only string values are matched with LIKE; all others use
        ' equality.
        Dim driData As clsDriInventoryNewJob = Nothing

        Try

            Dim lstCols As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            For Each param As SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' With LIKE the caller supplies any wildcards. A value without % or _ matches like
                ' equality, and % or _ inside the value act as wildcards. A Nothing or DBNull
                ' value is not a String and falls to "=", which matches no row under the default
                ' ANSI_NULLS setting.
                If TypeOf param.Value Is String Then
                    lstCols.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    lstCols.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next

            If lstCols.Count > 0 Then
                strSQL += " WHERE " & Join(lstCols.ToArray(), " AND ")
            End If

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiData As New clsDtiInventoryNewJob()
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                driData = DirectCast(dtiData.Rows(0), clsDriInventoryNewJob)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return driData

    End Function

    '**   Friend Shared Function GetDataRow(lngInventoryNewJobID As Int64) As clsDriInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDriInventoryNewJob object representing the row in the "iInventoryNewJob" table that 
    ''' matches the specified primary key value.</summary>
    ''' <param name="lngInventoryNewJobID">A System.Int64 specifying the primary key value of the row to be retrieved.</param>
    ''' <returns>A clsDriInventoryNewJob object representing the specified row in the "iInventoryNewJob" table.</returns>
    Friend Shared Function GetDataRow(ByVal lngInventoryNewJobID As Int64) As clsDriInventoryNewJob

        ' Looks up a job by ID. If several rows share the ID, only the first is returned; if none
        ' match, the result is Nothing.
        Dim driData As clsDriInventoryNewJob = Nothing

        Try

            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] " & _
                    "WHERE [InventoryNewJobID] = @InventoryNewJobID"

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    ' AddWithValue infers BigInt from the Int64 argument, matching the type used
                    ' by Update.
                    cmdCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        Using dtiData As New clsDtiInventoryNewJob()
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                driData = DirectCast(dtiData.Rows(0), clsDriInventoryNewJob)
                            End If
                        End Using
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from " & _
            "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return driData

    End Function

    '***************************************************************


    '**   Methods - Shared (GetDataTable)  **
    '***************************************************************
    '**   Friend Shared Function GetDataTable() As clsDtiInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDtiInventoryNewJob object representing all rows in the "iInventoryNewJob" table.</summary>
    ''' <returns>A clsDtiInventoryNewJob object representing all rows in the "iInventoryNewJob" table.</returns>
    Friend Shared Function GetDataTable() As clsDtiInventoryNewJob

        ' Returns every row. With no rows, the result is an empty table rather than Nothing.
        Dim dtiTable As clsDtiInventoryNewJob

        Try

            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        ' The table is created inside the Using block but not disposed here; the
                        ' caller owns it. If Fill fails, the exception leaves before the return,
                        ' so no partly filled table reaches the caller.
                        dtiTable = New clsDtiInventoryNewJob()
                        daAdapter.Fill(dtiTable)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return dtiTable

    End Function

    '**   Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtiInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDtiInventoryNewJob object representing all rows in the "iInventoryNewJob" table, ordered 
    ''' according to the specified ORDER BY clause.</summary>
    ''' <param name="strOrderBy">A System.String specifying the ORDER BY clause to be used in retrieving the data.</param>
    ''' <returns>A clsDtiInventoryNewJob object representing all rows in the "iInventoryNewJob" table.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryNewJob

        Dim dtiTable As clsDtiInventoryNewJob

        Try

            ' strOrderBy is inserted as SQL text exactly as passed, e.g. "[InventoryNewJobDate]
            ' DESC". An empty string leaves "ORDER BY" with nothing after it, and the query fails.
            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] " & _
                    "ORDER BY " & strOrderBy

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiTable = New clsDtiInventoryNewJob()
                        daAdapter.Fill(dtiTable)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return dtiTable

    End Function

    '**   Friend Shared Function GetDataTable(aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDtiInventoryNewJob object representing rows in the "iInventoryNewJob" table that 
    ''' match the specified criteria.</summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects containing the criteria to be used in the WHERE clause.</param>
    ''' <returns>A clsDtiInventoryNewJob object representing rows in the "iInventoryNewJob" table that match the specified criteria.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJob

        ' Criteria are combined with AND as exact equality. An empty aspParams returns all rows.
        Dim dtiTable As clsDtiInventoryNewJob

        Try

            Dim lstCols As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            For Each param As SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' Trim strips "@" from both ends of the name, as in GetDataRow.
                lstCols.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next

            If lstCols.Count > 0 Then
                strSQL += " WHERE " & Join(lstCols.ToArray(), " AND ")
            End If

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    ' The parameter objects become owned by this command's collection and cannot
                    ' be passed to another call.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiTable = New clsDtiInventoryNewJob()
                        daAdapter.Fill(dtiTable)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return dtiTable

    End Function

    '**   Friend Shared Function GetDataTableSort(strOrderBy As String, aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDtiInventoryNewJob object representing rows in the "iInventoryNewJob" table that match
    ''' the specified criteria, ordered according to the specified ORDER BY clause.</summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects containing the criteria to be used in the WHERE clause.</param>
    ''' <param name="strOrderBy">A System.String specifying the ORDER BY clause to be used in retrieving the data.</param>
    ''' <returns>A clsDtiInventoryNewJob object representing rows in the "iInventoryNewJob" table that match the specified criteria.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJob

        Dim dtiTable As clsDtiInventoryNewJob

        Try

            ' Criteria are combined with AND as exact equality, then sorted by strOrderBy. An
            ' empty aspParams sorts the whole table.
            Dim lstCols As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            For Each param As SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                lstCols.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next

            If lstCols.Count > 0 Then
                strSQL += " WHERE " & Join(lstCols.ToArray(), " AND ")
            End If

            ' ORDER BY must follow the WHERE clause in SQL, so it is appended only after the
            ' criteria.
            strSQL += " ORDER BY " & strOrderBy

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    ' The same ownership rule applies: parameter objects cannot be reused across
                    ' calls.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiTable = New clsDtiInventoryNewJob()
                        daAdapter.Fill(dtiTable)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return dtiTable

    End Function

    '**   Friend Shared Function GetDataTableLike(aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJob
    '*****************************
    ''' <summary>Gets a clsDtiInventoryNewJob object representing rows in the "iInventoryNewJob" table that match
    ''' the specified LIKE criteria.</summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter objects containing the criteria to be used in the WHERE clause.</param>
    ''' <returns>A clsDtiInventoryNewJob object representing rows in the "iInventoryNewJob" table that match the specified criteria.</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJob

        Dim dtiTable As clsDtiInventoryNewJob

        Try

            ' Criteria are combined with AND. String values use LIKE and all others use equality.
            ' An empty aspParams returns every row.
            Dim lstCols As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], " & _
                    "[InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], " & _
                    "[InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            For Each param As SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If

                ' With LIKE the caller supplies any wildcards. Nothing or DBNull values use "="
                ' and match no row under the default ANSI_NULLS setting.
                If TypeOf param.Value Is String Then
                    lstCols.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
                Else
                    lstCols.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
                End If
            Next

            If lstCols.Count > 0 Then
                strSQL += " WHERE " & Join(lstCols.ToArray(), " AND ")
            End If

            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    ' The parameter objects become owned by this command's collection and cannot
                    ' be passed to another call.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdCommand)
                        dtiTable = New clsDtiInventoryNewJob()
                        daAdapter.Fill(dtiTable)
                    End Using
                End Using
                cnConnection.Close()
            End Using

        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from " & _
                "table ""iInventoryNewJob"": " & e.Message, e)
        End Try

        Return dtiTable

    End Function

    '***************************************************************

End Class
