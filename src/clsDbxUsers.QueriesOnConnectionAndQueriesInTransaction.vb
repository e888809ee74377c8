#Region " Imports "

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

#End Region

Partial Friend NotInheritable Class clsDbxUsers

    ''' <summary>
    ''' Builds an ORDER BY list from the given sort order, accepting only columns of the <b>xUsers</b> table with an optional ASC/DESC direction.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' These names must stay in step with the SELECT lists below, because only listed columns
        ' can be sorted on.
        Dim astrColumns() As String = {"UserID", "UserName", "UserPassword", "UserIsActive", "PrivilegeID", "ContactID"}
        Dim lstTerms As New List(Of String)
        ' The terms are split on commas only. Whitespace around a column or direction is allowed,
        ' including tabs and line breaks.
        For Each strTerm As String In strOrderBy.Split(","c)
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' An empty term throws, so an empty sort string, a trailing comma ("UserName,") or a
            ' doubled comma is rejected. A term with three or more words, such as "UserName DESC
            ' X", is rejected too.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy, "strOrderBy")
            End If
            Dim strColumn As String = astrParts(0)
            ' Brackets are stripped only when something is left between them. "[]" stays as it is
            ' and then fails the column check instead of turning into an empty name.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strMatch As String = Nothing
            For Each strKnown As String In astrColumns
                ' Matching ignores case and culture, so "USERID" and "userid" both resolve to
                ' UserID.
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strKnown
                    Exit For
                End If
            Next
            If strMatch Is Nothing Then
                Throw New ArgumentException("Invalid sort column: " & astrParts(0), "strOrderBy")
            End If
            ' Only a name from the list above reaches the SQL text, re-bracketed in its listed
            ' spelling. For example, "username desc, [UserID]" becomes "[UserName] DESC,
            ' [UserID]". Anything else throws before a command is built.
            Dim strClause As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' The direction is compared without regard to case and is always written
                ' upper-case, so "desc" becomes "DESC".
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
                    Throw New ArgumentException("Invalid sort direction: " & astrParts(1), "strOrderBy")
                End If
                strClause &= " " & strDirection
            End If
            lstTerms.Add(strClause)
        Next
        Return String.Join(", ", lstTerms.ToArray)
    End Function

#Region " DataAdapter GetDataSet Methods "

    ''' <summary>
    ''' Returns a <see cref="clsDsxUsers"/> object filled with the data retrieved from the <b>xUsers</b> table ordered by the specified sort order.
    ''' </summary>
    ''' <param name="strOrderBy">Sort order to apply to output.</param>
    ''' <param name="scConnection">Connection which is used to fill the returned dataset.</param>
    ''' <returns>A <see cref="clsDsxUsers"/> object filled with the data retrieved from the <b>xUsers</b> table sorted as defined.</returns>
    ''' <remarks>Connection must be opened before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngUserID As Int64) As clsDsxUsers
        Try
            ' The sort applies only to the rows of the single UserID given, and the ORDER BY is
            ' validated before the query runs.
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID ORDER BY " & BuildOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSQLQuery, scConnection)
                scCommand.Parameters.AddWithValue("@UserID", lngUserID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dstData As New clsDsxUsers
                    ' Fill puts the rows into the dataset table named "xUsers" and creates that
                    ' table if it does not exist. The name must therefore match the typed table if
                    ' the rows are to land there.
                    sdaAdapter.Fill(_dstData, "xUsers")
                    Return _dstData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            ' Every failure, including the ArgumentException from BuildOrderBy and a null sort
            ' string, reaches the caller as an ApplicationException with the original error as
            ' InnerException.
            Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns a dataset holding the rows for one UserID. The dataset is empty, not Nothing, when
    ''' the ID is not found.
    ''' </summary>
    Friend Shared Function GetRecord(scConnection As SqlConnection, lngUserID As Int64) As clsDsxUsers
        Try
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID"
            Using scCommand As New SqlCommand(strSQLQuery, scConnection)
                scCommand.Parameters.AddWithValue("@UserID", lngUserID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dstData As New clsDsxUsers
                    sdaAdapter.Fill(_dstData, "xUsers")
                    Return _dstData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetRecord: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDsxUsers"/> object filled with the data retrieved from the <b>xUsers</b> table and matching the specified WHERE clause.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned dataset.</param>
    ''' <param name="aspParams"><see cref="SqlParameter">Parameters</see> containing where clause information.</param>
    ''' <returns>A <see cref="clsDsxUsers"/> object filled with the data retrieved from the <b>xUsers</b> table which matches the supplied WHERE clause.</returns>
    ''' <remarks>Connection must be opened before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    ''' <exclude />
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            Dim lstEqualsWhereClauses As New List(Of String)
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            For Each _param As SqlParameter In aspParams
                ' This ApplicationException is thrown inside the Try, so the handler below wraps
                ' it in a second ApplicationException, and the message text appears twice.
                If Not _param.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                End If
                ' The column name comes from the parameter name, so the parameter must be named
                ' after an xUsers column. For example, @UserName gives "[UserName] = @UserName".
                ' Trim removes every '@' at both ends, so "@@UserName" also yields [UserName]
                ' while the placeholder stays "@@UserName".
                lstEqualsWhereClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next
            ' With no parameters the WHERE clause is left out and every row of xUsers is returned.
            ' Several parameters are combined with AND, so a row must meet all of them.
            If lstEqualsWhereClauses.Count > 0 Then
                strSQLQuery &= " WHERE " & String.Join(" AND ", lstEqualsWhereClauses.ToArray)
            End If
            Using scCommand As New SqlCommand(strSQLQuery, scConnection)
                ' The caller's SqlParameter objects are attached to this command as they are.
                ' ADO.NET lets a parameter belong to only one collection at a time, so each call
                ' should get new parameter instances.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dstData As New clsDsxUsers
                    sdaAdapter.Fill(_dstData, "xUsers")
                    Return _dstData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetRecord: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns a <see cref="clsDsxUsers"/> object filled with the data retrieved from the <b>xUsers</b> table and matching the specified WHERE clause.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned dataset.</param>
    ''' <param name="aspParams"><see cref="SqlParameter">Parameters</see> containing where clause information.</param>
    ''' <returns>A <see cref="clsDsxUsers"/> object filled with the data retrieved from the <b>xUsers</b> table which matches the supplied WHERE clause.</returns>
    ''' <remarks>
    ''' All where conditions are considered to be &quot;LIKE&quot; operations if the parameter value is a string.  If the parameter 
    ''' value is not a string, an EQUALS operation is used instead of a LIKE operation.
    ''' <para />
    ''' Connection must be opened before calling this function.  If the function fails to retrieve data an exception is thrown.
    ''' </remarks>
    ''' <exclude />
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
        Try
            Dim lstLikeClauses As New List(Of String)
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                End If
                ' Only a System.String value gets LIKE. SqlString, numbers, Boolean and DBNull
                ' values all take the "=" branch. A DBNull value compared with "=" matches no row
                ' under the default ANSI_NULLS setting.
                If TypeOf _param.Value Is String Then
                    ' The value is used as the pattern as given. The caller supplies any % or _
                    ' wildcards; for example, "Adm%" matches names that start with "Adm". Without
                    ' wildcards the condition works as an equality test.
                    lstLikeClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    lstLikeClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next
            If lstLikeClauses.Count > 0 Then
                strSQLQuery &= " WHERE " & String.Join(" AND ", lstLikeClauses.ToArray)
            End If
            Using scCommand As New SqlCommand(strSQLQuery, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dstData As New clsDsxUsers
                    sdaAdapter.Fill(_dstData, "xUsers")
                    Return _dstData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetRecord: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

#End Region

#Region " DataAdapter GetDataTable/GetDataRow Methods "

    ''' <summary>
    ''' Returns the first <see cref="clsDbxUsers.clsDrxUsers">Row</see> object retrieved from the <b>xUsers</b> table.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned row.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <returns>A clsDbxUsers.clsDrxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxUsers.clsDrxUsers
        ' Stays Nothing when no row is found, so callers must check for Nothing rather than expect
        ' an exception.
        Dim _drData As clsDbxUsers.clsDrxUsers = Nothing
        Try
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            ' The transaction is set on the command because SqlClient refuses to run a command on
            ' a connection that has a pending local transaction unless the command is enlisted in
            ' it.
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using _dtData As New clsDbxUsers.clsDtxUsers
                        sdaAdapter.Fill(_dtData)
                        ' The query has no ORDER BY, so which row comes first is whatever order
                        ' the server returns. It is not a defined record. The whole table is read
                        ' to take one row.
                        If _dtData.Rows.Count > 0 Then
                            _drData = DirectCast(_dtData.Rows(0), clsDbxUsers.clsDrxUsers)
                        End If
                    End Using
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
        ' Returned after the Using blocks end, so the command and adapter are already disposed
        ' when the caller gets the row.
        Return _drData
    End Function

    ''' <summary>
    ''' Returns the first occurrence of a record from the table after applying the given WHERE conditions.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned row.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <param name="aspParams"><see cref="SqlParameter">Parameters</see> containing where clause information.</param>
    ''' <returns>A clsDbxUsers.clsDrxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    ''' <exclude />
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxUsers.clsDrxUsers
        Dim _drData As clsDbxUsers.clsDrxUsers = Nothing
        Try
            Dim lstEqualsWhereClauses As New List(Of String)
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                End If
                lstEqualsWhereClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next
            If lstEqualsWhereClauses.Count > 0 Then
                strSQLQuery &= " WHERE " & String.Join(" AND ", lstEqualsWhereClauses.ToArray)
            End If
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using _dtData As New clsDbxUsers.clsDtxUsers
                        sdaAdapter.Fill(_dtData)
                        If _dtData.Rows.Count > 0 Then
                            _drData = DirectCast(_dtData.Rows(0), clsDbxUsers.clsDrxUsers)
                        End If
                    End Using
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
        Return _drData
    End Function

    ''' <summary>
    ''' Returns the first occurrence of a record from the table after applying the given WHERE conditions.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned row.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <param name="aspParams"><see cref="SqlParameter">Parameters</see> containing where clause information.</param>
    ''' <returns>A clsDbxUsers.clsDrxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>
    ''' All where conditions are considered to be &quot;LIKE&quot; operations if the parameter value is a string.  If the parameter 
    ''' value is not a string, an EQUALS operation is used instead of a LIKE operation.
    ''' <para />
    ''' Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.
    ''' </remarks>
    ''' <exclude />
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxUsers.clsDrxUsers
        Dim _drData As clsDbxUsers.clsDrxUsers = Nothing
        Try
            Dim lstLikeClauses As New List(Of String)
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                End If
                If TypeOf _param.Value Is String Then
                    lstLikeClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    lstLikeClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next
            If lstLikeClauses.Count > 0 Then
                strSQLQuery &= " WHERE " & String.Join(" AND ", lstLikeClauses.ToArray)
            End If
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using _dtData As New clsDbxUsers.clsDtxUsers
                        sdaAdapter.Fill(_dtData)
                        If _dtData.Rows.Count > 0 Then
                            _drData = DirectCast(_dtData.Rows(0), clsDbxUsers.clsDrxUsers)
                        End If
                    End Using
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
        Return _drData
    End Function

    ''' <summary>
    ''' Reloads a record from table identified by the given record identifiers.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned row.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <returns>A clsDbxUsers.clsDrxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngUserID As Int64) As clsDbxUsers.clsDrxUsers
        ' The row is found by UserID. Nothing is returned when that ID does not exist.
        Dim _drData As clsDbxUsers.clsDrxUsers = Nothing
        Try
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID"
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@UserID", lngUserID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using _dtData As New clsDbxUsers.clsDtxUsers
                        sdaAdapter.Fill(_dtData)
                        If _dtData.Rows.Count > 0 Then
                            _drData = DirectCast(_dtData.Rows(0), clsDbxUsers.clsDrxUsers)
                        End If
                    End Using
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
        Return _drData
    End Function

    ''' <summary>
    ''' Returns a all records from the table.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned data table.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <returns>A clsDbxUsers.clsDtxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxUsers.clsDtxUsers
        ' Returns every row of xUsers in the order the server gives, with no filter.
        Try
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' This table is not inside a Using block, so it stays intact for the caller,
                    ' who owns it.
                    Dim _dtData As New clsDbxUsers.clsDtxUsers
                    sdaAdapter.Fill(_dtData)
                    Return _dtData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns a table with the &quot;Users&quot; data table filled with all records sorted as defined.
    ''' </summary>
    ''' <param name="strOrderBy">Sort order to apply to output.</param>
    ''' <param name="scConnection">Connection which is used to fill the returned data table.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <returns>A clsDbxUsers.clsDtxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxUsers.clsDtxUsers
        Try
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] ORDER BY " & BuildOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dtData As New clsDbxUsers.clsDtxUsers
                    sdaAdapter.Fill(_dtData)
                    Return _dtData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns a table with the &quot;Users&quot; data table filled with the records matching WHERE condition.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned data table.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <param name="aspParams"><see cref="SqlParameter">Parameters</see> containing where clause information.</param>
    ''' <returns>A clsDbxUsers.clsDtxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    ''' <exclude />
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxUsers.clsDtxUsers
        Try
            Dim lstEqualsWhereClauses As New List(Of String)
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                End If
                lstEqualsWhereClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next
            If lstEqualsWhereClauses.Count > 0 Then
                strSQLQuery &= " WHERE " & String.Join(" AND ", lstEqualsWhereClauses.ToArray)
            End If
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dtData As New clsDbxUsers.clsDtxUsers
                    sdaAdapter.Fill(_dtData)
                    Return _dtData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns a table with the &quot;Users&quot; data table filled with the records matching WHERE condition.
    ''' </summary>
    ''' <param name="strOrderBy">Sort order to apply to output.</param>
    ''' <param name="scConnection">Connection which is used to fill the returned data table.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <param name="aspParams"><see cref="SqlParameter">Parameters</see> containing where clause information.</param>
    ''' <returns>A clsDbxUsers.clsDtxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxUsers.clsDtxUsers
        Try
            Dim lstEqualsWhereClauses As New List(Of String)
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                End If
                lstEqualsWhereClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next
            If lstEqualsWhereClauses.Count > 0 Then
                strSQLQuery &= " WHERE " & String.Join(" AND ", lstEqualsWhereClauses.ToArray)
            End If
            ' ORDER BY must follow the WHERE clause, so it is appended only after the conditions.
            ' BuildOrderBy runs before the command exists, so a bad sort order fails without any
            ' database call.
            strSQLQuery &= " ORDER BY " & BuildOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dtData As New clsDbxUsers.clsDtxUsers
                    sdaAdapter.Fill(_dtData)
                    Return _dtData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Returns a table with the &quot;Users&quot; data table filled with the records matching WHERE condition.
    ''' </summary>
    ''' <param name="scConnection">Connection which is used to fill the returned data table.</param>
    ''' <param name="stTransaction">Transaction the connection uses.</param>
    ''' <param name="aspParams"><see cref="SqlParameter">Parameters</see> containing where clause information.</param>
    ''' <returns>A clsDbxUsers.clsDtxUsers object filled with the data retrieved from the <b>xUsers</b> table.</returns>
    ''' <remarks>
    ''' All where conditions are considered to be &quot;LIKE&quot; operations if the parameter value is a string.  If the parameter 
    ''' value is not a string, an EQUALS operation is used instead of a LIKE operation.
    ''' <para />
    ''' Transaction must be begun before calling this function.  If the function fails to retrieve data an exception is thrown.
    ''' </remarks>
    ''' <exclude />
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxUsers.clsDtxUsers
        Try
            Dim lstLikeClauses As New List(Of String)
            Dim strSQLQuery As String = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"
            For Each _param As SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@"c) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                End If
                If TypeOf _param.Value Is String Then
                    lstLikeClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    lstLikeClauses.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next
            If lstLikeClauses.Count > 0 Then
                strSQLQuery &= " WHERE " & String.Join(" AND ", lstLikeClauses.ToArray)
            End If
            Using scCommand As New SqlCommand(strSQLQuery, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim _dtData As New clsDbxUsers.clsDtxUsers
                    sdaAdapter.Fill(_dtData)
                    Return _dtData
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            '-- Re-throw
            Throw
        Catch exc As Exception
            Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & exc.Message, exc)
        End Try
    End Function

#End Region

End Class
