' Reads rows of the iLocation table into typed tables or data sets and deletes rows from it by
' LocationID. The read methods share one pattern. They build a SELECT over the same four columns,
' optionally add a WHERE clause and an ORDER BY, and run it with a SqlCommand bound to the
' caller's connection and transaction. A SqlDataAdapter then fills a new result object. Filters
' passed as SqlParameter arrays become column conditions named after each parameter, joined with
' AND. Every failure except a thread abort is rethrown as an ApplicationException that names the
' method and keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiLocation

#Region "Public Methods"

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDtiLocation

        Try
            ' Collects one condition per parameter; an empty ParamArray leaves this empty, so no
            ' WHERE clause is added and every row is returned in the requested order.
            Dim gstrConditions As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            ' Each parameter name doubles as the column name, so "@SiteID" filters column
            ' [SiteID]; the name must therefore match a real column of iLocation.
            For Each spParameter In aspParams
                ' A name without the leading '@' is rejected before any SQL runs. The throw lands
                ' in this method's own Catch, so the caller sees it wrapped inside a second
                ' ApplicationException.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Only a String value switches to LIKE, which lets the caller put % or _ wildcards
                ' in the value; a string with no wildcards still matches only equal text.
                If TypeOf spParameter.Value Is String Then
                    ' Trim removes '@' from both ends of the name, so "@LocationName" becomes the
                    ' bracketed column LocationName.
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] LIKE " & _
                    spParameter.ParameterName)
                Else
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] = " & _
                    spParameter.ParameterName)
                End If
            Next
            ' Join puts " AND " between conditions, so a single parameter yields just one
            ' condition with no stray AND.
            If gstrConditions.Count > 0 Then
                strSql = strSql & " WHERE " & Join(gstrConditions.ToArray, " AND ")
            End If

            ' The sort text is not a parameter; it is spliced into the SQL as whatever
            ' CheckOrderBy returns for strOrderBy.
            strSql = strSql & " ORDER BY " & CheckOrderBy(strOrderBy)
            ' Passing stTransaction lets the query run inside the caller's transaction; SqlClient
            ' refuses to execute a command whose connection has a pending transaction that the
            ' command is not given.
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's SqlParameter objects are attached to this command, and their names
                ' must equal the @ placeholders written into the WHERE clause above. An instance
                ' already held by another command's parameter collection makes AddRange throw.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtiReturn As New clsDtiLocation
                    ' Fill opens a closed connection for the query and closes it again afterwards,
                    ' but leaves an already open connection open.
                    sdaAdapter.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, not wrapped, so it reaches callers as the
            ' original exception type.
            Throw

        Catch eReason As Exception
            ' The wrapper message adds context while eReason is kept as InnerException for the
            ' underlying SQL or validation error.
            Throw New ApplicationException("clsDbiLocation.GetDataTable: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Reads the row with the given LocationID into a clsDtiLocation. The result has no rows when
    ''' the ID does not exist, rather than raising an error.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngLocationID As Long) As clsDtiLocation

        Try
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue with a Long sends the ID as a BIGINT parameter, so the value never
                ' becomes part of the SQL text.
                scmCommand.Parameters.AddWithValue("@LocationID", lngLocationID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtiReturn As New clsDtiLocation
                    sdaAdapter.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Same single-ID lookup as GetDataTable, with an ORDER BY appended. Because at most the rows
    ''' sharing that LocationID come back, the sort only affects the order among those rows.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngLocationID As Long) As clsDtiLocation

        Try
            ' The CheckOrderBy result is concatenated after a parameterized WHERE, so only the ID
            ' is passed as a value and the sort text goes in literally.
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@LocationID", lngLocationID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtiReturn As New clsDtiLocation
                    sdaAdapter.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Reads every row of iLocation, unfiltered and in whatever order the server returns, into a
    ''' new clsDsiLocation.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDsiLocation

        Try
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    ' The two-argument Fill loads the rows into the data set's table named
                    ' "iLocation", creating that table if the data set does not already have it.
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Unfiltered read like the parameterless GetDataSet, but ordered by the CheckOrderBy result.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction) As clsDsiLocation

        Try
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Try
            Dim gstrConditions As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Unlike the Like variants, a string value here must equal the column exactly; a
                ' value such as "North%" matches only that literal text.
                gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] = " & spParameter.ParameterName)
            Next
            If gstrConditions.Count > 0 Then
                strSql = strSql & " WHERE " & Join(gstrConditions.ToArray, " AND ")
            End If
            ' Parameters are attached only after the SQL text is complete, so each name in the
            ' WHERE clause finds a matching parameter on the command.
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Equality-filtered read with a sort. Conditions come first and ORDER BY last, the only order
    ''' SQL accepts for these two clauses.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Try
            Dim gstrConditions As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] = " & spParameter.ParameterName)
            Next
            If gstrConditions.Count > 0 Then
                strSql = strSql & " WHERE " & Join(gstrConditions.ToArray, " AND ")
            End If

            ' The sort is appended after the optional WHERE. With no parameters, the SQL becomes
            ' the plain SELECT followed directly by ORDER BY.
            strSql = strSql & " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Data set counterpart of GetDataTableLikeSort without a sort: String values give LIKE
    ''' conditions and other values give equality, all joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Try
            Dim gstrConditions As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, so a number passed as text,
                ' such as "5", is compared with LIKE rather than =.
                If TypeOf spParameter.Value Is String Then
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] LIKE " & spParameter.ParameterName)
                Else
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] = " & spParameter.ParameterName)
                End If
            Next
            If gstrConditions.Count > 0 Then
                strSql = strSql & " WHERE " & Join(gstrConditions.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Mixed LIKE/equality filter plus ORDER BY, filling the "iLocation" table of a new
    ''' clsDsiLocation. It is the data set form of GetDataTableLikeSort.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation

        Try
            Dim gstrConditions As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] LIKE " & spParameter.ParameterName)
                Else
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] = " & spParameter.ParameterName)
                End If
            Next
            If gstrConditions.Count > 0 Then
                strSql = strSql & " WHERE " & Join(gstrConditions.ToArray, " AND ")
            End If

            strSql = strSql & " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Single-ID read like GetDataTable, but filling the "iLocation" table of a clsDsiLocation
    ''' rather than a clsDtiLocation.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngLocationID As Long) As clsDsiLocation

        Try
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@LocationID", lngLocationID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: " & _
            "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Runs the same SELECT by LocationID as the GetDataSet overload taking an ID. The result holds
    ''' zero rows when the ID is absent and all matching rows otherwise, because the code does not
    ''' check the count.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngLocationID As Long) As clsDsiLocation
        Try
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], " & _
                "[LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@LocationID", lngLocationID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: " & _
                "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Equality-filtered read returned as a data set. Nothing limits the result to one row, so
    ''' several matching rows, or none, all come back.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation
        Try
            Dim gstrConditions As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], " & _
                    "[LocationIsActive] FROM [iLocation]"

            ' Validation and condition building mirror GetDataSet: every parameter must start with
            ' '@' and becomes an = condition on the column of the same name.
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] = " & spParameter.ParameterName)
            Next

            If gstrConditions.Count > 0 Then
                strSql = strSql & " WHERE " & Join(gstrConditions.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: " & _
                "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' LIKE-capable form of GetRecord: String values give LIKE conditions and other values give
    ''' equality. Any number of matching rows is returned.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiLocation
        Try
            Dim gstrConditions As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSql As String = "SELECT [LocationID], [LocationName], [SiteID], " & _
                    "[LocationIsActive] FROM [iLocation]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                If TypeOf spParameter.Value Is String Then
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] LIKE " & spParameter.ParameterName)
                Else
                    gstrConditions.Add("[" & spParameter.ParameterName.Trim(CChar("@")) & "] = " & spParameter.ParameterName)
                End If
            Next

            If gstrConditions.Count > 0 Then
                strSql = strSql & " WHERE " & Join(gstrConditions.ToArray, " AND ")
            End If
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsiReturn As New clsDsiLocation
                    sdaAdapter.Fill(dsiReturn, "iLocation")
                    Return dsiReturn
                End Using
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: " & _
                "Error retrieving data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Function

    ''' <summary>
    ''' Deletes by ID on a connection this method opens itself from gConnectionString. It takes no
    ''' transaction, so the delete stands on its own and cannot be rolled back by a caller's
    ''' transaction.
    ''' </summary>
    Friend Shared Sub Delete(ByVal lngLocationID As Long)

        Try
            Dim strSql As String = "DELETE FROM [iLocation] WHERE [LocationID] = @LocationID"
            ' The Using block disposes the connection even if the command throws, so the explicit
            ' Close below is reached only on success.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scConnection)
                    scmCommand.Parameters.AddWithValue("@LocationID", lngLocationID)
                    ' The affected-row count is ignored, so deleting an ID that does not exist
                    ' completes without error.
                    scmCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.Delete: " & _
                "Error deleting data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes by ID on a connection the caller owns. ExecuteNonQuery needs that connection already
    ''' open, and the method neither opens nor closes it.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal lngLocationID As Long)

        Try
            Dim strSql As String = "DELETE FROM [iLocation] WHERE [LocationID] = @LocationID"
            ' No transaction is passed to the command, so this overload cannot run on a connection
            ' that has a pending local transaction; SqlClient rejects the command in that case.
            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddWithValue("@LocationID", lngLocationID)
                ' As in the other overload, zero affected rows is not treated as an error.
                scmCommand.ExecuteNonQuery()
            End Using

        Catch eReason As Threading.ThreadAbortException
            Throw

        Catch eReason As Exception
            Throw New ApplicationException("clsDbiLocation.Delete: " & _
                "Error deleting data from table ""iLocation"": " & eReason.Message, eReason)

        End Try

    End Sub

#End Region

#Region "Private Methods"


#End Region

End Class
