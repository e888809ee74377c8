Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxPrivileges

#Region "Get Data"

#Region "Data Row"

    ''' <summary>
    ''' Returns a data row matching the criteria </summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="aspParams">SQL parameters to use in WHERE clause</param>
    Friend Shared Function GetDataRowLike(
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams As SqlParameter()) _
     As clsDrxPrivileges

        ' Returns the first matching row, or Nothing when no row matches. There is no ORDER BY, so
        ' when several rows match, the server decides which one comes first. The parameter objects
        ' are added to this command's collection. A SqlParameter already held by another command's
        ' collection cannot be added again, so pass new parameter objects on each call.
        Dim drxReturn As clsDrxPrivileges = Nothing

        ' ThreadAbortException is rethrown as it is, so an abort is not turned into a data error.
        ' Any other failure reaches the caller as an ApplicationException that carries the
        ' original exception as InnerException.
        Try
            'Build the criteria clause and the command text
            Dim strCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParam As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so each name must be "@"
                ' followed by a column of xPrivileges. For example "@PrivilegeLevel" becomes
                ' "[PrivilegeLevel] = @PrivilegeLevel". This exception is raised inside the Try,
                ' so the caller receives it wrapped in the ApplicationException thrown below.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values are compared with LIKE, so the caller supplies any wildcards, and
                ' a string with no wildcards acts as an equality test. Every other value, DBNull
                ' included, uses =. Under SQL Server's default ANSI_NULLS setting = never matches
                ' a NULL column, so a DBNull filter returns no rows.
                If TypeOf spParam.Value Is String Then
                    strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' With no parameters there is no WHERE clause, so every row is read and the first one
            ' is returned. Several parameters are combined with AND, so a row must meet all of
            ' them.
            If strCriteria.Count > 0 Then strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddRange(aspParams)
                'Create the adapter
                Using sdaGcB As New SqlDataAdapter(scmdGet)
                    Using dtxReturn As New clsDtxPrivileges
                        'Fill the table
                        sdaGcB.Fill(dtxReturn)
                        'Return the row that matches the criteria
                        If dtxReturn.Rows.Count > 0 Then drxReturn = DirectCast(dtxReturn.Rows(0), clsDrxPrivileges)
                    End Using 'dtxReturn
                End Using 'sdaGcB
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        ' Nothing here means that no row matched, never a failure, because every failure throws.
        Return drxReturn

    End Function

    ''' <summary>
    ''' Returns a data row matching the primary key </summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="lngPrivilegeID">xPrivileges.PrivilegeID to use in WHERE clause</param>
    Friend Shared Function GetDataRow(
     ByVal scConnection As SqlConnection,
     ByVal lngPrivilegeID As Long) _
     As clsDrxPrivileges

        ' lngPrivilegeID is a Long, so AddWithValue types the parameter as bigint. Only the first
        ' row returned is used, and Nothing means no record has this ID.
        Dim drxReturn As clsDrxPrivileges = Nothing

        Try
            'Build the criteria clause and the command text
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID"

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                'Create the adapter
                Using sdaGR As New SqlDataAdapter(scmdGet)
                    Using dtxReturn As New clsDtxPrivileges
                        'Fill the table
                        sdaGR.Fill(dtxReturn)
                        'Return the row that matches the primary key
                        If dtxReturn.Rows.Count > 0 Then drxReturn = DirectCast(dtxReturn.Rows(0), clsDrxPrivileges)
                    End Using 'dtxReturn
                End Using 'sdaGR
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return drxReturn

    End Function

#End Region 'Data Row

#Region "Data Table"

    ''' <summary>
    ''' Returns a data table containing all records</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    Friend Shared Function GetDataTable(
     ByVal scConnection As SqlConnection) _
     As clsDtxPrivileges

        ' The table is handed to the caller, who owns it and disposes of it. That is why it is not
        ' in a Using block as it is in the row functions. If Fill fails, the function throws and
        ' returns no partly filled table.
        Dim dtxReturn As clsDtxPrivileges

        Try
            'Build the command text
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

    ''' <summary>
    ''' Returns a data table containing all records</summary>
    ''' <param name="strOrderBy">The field which determines the sort order of the table </param>
    ''' <param name="scConnection">SQL connection to use</param>
    Friend Shared Function GetDataTableSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection) _
     As clsDtxPrivileges

        Dim dtxReturn As clsDtxPrivileges

        ' The sort clause is checked before any command is built. A rejected clause throws
        ' ArgumentException, which the catch below wraps.
        Try
            'Build the command text
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] ORDER BY " & ValidatedOrderBy(strOrderBy)
            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

    ''' <summary>
    ''' Returns a data table containing records matching the criteria</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="aspParams">SQL parameters to use in WHERE clause</param>
    Friend Shared Function GetDataTable(
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams As SqlParameter()) _
     As clsDtxPrivileges

        Dim dtxReturn As clsDtxPrivileges

        Try
            'Build the criteria clause and the command text
            Dim strCriteria As New List(Of String)
            ' Unlike GetDataTableLike, every value here is matched with =, strings included. A "%"
            ' or "_" in a value is therefore compared literally and is not a wildcard.
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' This uses the same naming rule as GetDataRowLike, where "@Name" filters column
                ' [Name]. An empty parameter list gives no WHERE clause and returns every row.
                strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If strCriteria.Count > 0 Then strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddRange(aspParams)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

    ''' <summary>
    ''' Returns a data table containing records matching the criteria</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="aspParams">SQL parameters to use in WHERE clause</param>
    ''' <param name="strOrderBy">The field which determines the sort order of the table </param>
    Friend Shared Function GetDataTableSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams As SqlParameter()) _
     As clsDtxPrivileges

        Dim dtxReturn As clsDtxPrivileges

        Try
            'Build the criteria clause and the command text
            Dim strCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If strCriteria.Count > 0 Then strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            ' ORDER BY is appended after the optional WHERE clause because SQL requires that
            ' order. It is added whether or not any criteria were given.
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddRange(aspParams)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

    ''' <summary>
    ''' Returns a data table containing records matching the criteria</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="aspParams">SQL parameters to use in WHERE clause</param>
    Friend Shared Function GetDataTableLike(
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams As SqlParameter()) _
     As clsDtxPrivileges

        Dim dtxReturn As clsDtxPrivileges

        Try
            'Build the criteria clause and the command text
            Dim strCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values use LIKE and all others use =, as in GetDataRowLike. An empty
                ' parameter list returns the whole table.
                If TypeOf spParam.Value Is String Then
                    strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If strCriteria.Count > 0 Then strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddRange(aspParams)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

    ''' <summary>
    ''' Returns a data table containing records matching the criteria</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="aspParams">SQL parameters to use in WHERE clause</param>
    ''' <param name="strOrderBy">The field which determines the sort order of the table </param>
    Friend Shared Function GetDataTableLikeSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams As SqlParameter()) _
     As clsDtxPrivileges

        Dim dtxReturn As clsDtxPrivileges

        Try
            'Build the criteria clause and the command text
            Dim strCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If strCriteria.Count > 0 Then strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            ' The sort clause follows the WHERE clause. A clause that fails the check throws
            ' before the query is sent.
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddRange(aspParams)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

    ''' <summary>
    ''' Returns a data table containing all the records which match the primary key</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    Friend Shared Function GetDataTable(
     ByVal scConnection As SqlConnection,
     ByVal lngPrivilegeID As Long) _
     As clsDtxPrivileges

        ' This returns a table rather than a row, so an ID with no record gives an empty table
        ' instead of Nothing.
        Dim dtxReturn As clsDtxPrivileges

        Try
            'Build the command text
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID"
            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

    ''' <summary>
    ''' Returns a data table containing all the records which match the primary key</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="strOrderBy">The field which determines the sort order of the table </param>
    Friend Shared Function GetDataTableSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection,
     ByVal lngPrivilegeID As Long) _
     As clsDtxPrivileges

        Dim dtxReturn As clsDtxPrivileges

        Try
            'Build the command text
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] WHERE [PrivilegeID] = @PrivilegeID ORDER BY " & ValidatedOrderBy(strOrderBy)
            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddWithValue("@PrivilegeID", lngPrivilegeID)
                'Create the adapter
                Using sdaGT As New SqlDataAdapter(scmdGet)
                    'Create a table
                    dtxReturn = New clsDtxPrivileges
                    'Fill the table
                    sdaGT.Fill(dtxReturn)
                End Using 'sdaGT
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataTable: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dtxReturn

    End Function

#End Region 'Data Table

#Region "Data Set"

    ''' <summary>
    ''' Returns a data set containing all records</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    Friend Shared Function GetDataSet(
     ByVal scConnection As SqlConnection) _
     As clsDsxPrivileges

        ' Fill puts the rows into the data set's table named "xPrivileges" and creates that table
        ' if the set has none by that name. Every data set function here uses that same name, so
        ' callers can look the table up by it.
        Dim dsxReturn As clsDsxPrivileges

        Try
            'Build the command text
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Create the adapter
                Using sdaGDS As New SqlDataAdapter(scmdGet)
                    'Create a dataset
                    dsxReturn = New clsDsxPrivileges
                    'Fill the dataset
                    sdaGDS.Fill(dsxReturn, "xPrivileges")
                End Using 'sdaGDS
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dsxReturn

    End Function

    ''' <summary>
    ''' Returns a data set containing all records</summary>
    ''' <param name="strOrderBy">The field which determines the sort order of the table </param>
    ''' <param name="scConnection">SQL connection to use</param>
    Friend Shared Function GetDataSetSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection) _
     As clsDsxPrivileges

        Dim dsxReturn As clsDsxPrivileges

        Try
            'Build the command text
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges] ORDER BY " & ValidatedOrderBy(strOrderBy)
            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Create the adapter
                Using sdaGDS As New SqlDataAdapter(scmdGet)
                    'Create a dataset
                    dsxReturn = New clsDsxPrivileges
                    'Fill the dataset
                    sdaGDS.Fill(dsxReturn, "xPrivileges")
                End Using 'sdaGDS
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dsxReturn

    End Function

    ''' <summary>
    ''' Returns a data set containing records matching the criteria</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="aspParams">SQL parameters to use in WHERE clause</param>
    Friend Shared Function GetDataSet(
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams As SqlParameter()) _
     As clsDsxPrivileges

        ' Every value is matched with =, strings included, so this overload never does pattern
        ' matching. An empty parameter list returns every row.
        Dim dsxReturn As clsDsxPrivileges

        Try
            'Build the criteria clause and the command text
            Dim strCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If strCriteria.Count > 0 Then strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddRange(aspParams)
                'Create the adapter
                Using sdaGDS As New SqlDataAdapter(scmdGet)
                    'Create a dataset
                    dsxReturn = New clsDsxPrivileges
                    'Fill the dataset
                    sdaGDS.Fill(dsxReturn, "xPrivileges")
                End Using 'sdaGDS
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dsxReturn

    End Function

    ''' <summary>
    ''' Returns a data set containing records matching the criteria</summary>
    ''' <param name="scConnection">SQL connection to use</param>
    ''' <param name="aspParams">SQL parameters to use in WHERE clause</param>
    Friend Shared Function GetDataSetSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams As SqlParameter()) _
     As clsDsxPrivileges

        Dim dsxReturn As clsDsxPrivileges

        Try
            'Build the criteria clause and the command text
            Dim strCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If strCriteria.Count > 0 Then strSQL &= " WHERE " & Join(strCriteria.ToArray, " AND ")
            ' ORDER BY comes after the optional WHERE clause. The sort clause is checked first and
            ' throws if it is rejected.
            strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            'Create a SQLCommand
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                'Add the SQL parameters
                scmdGet.Parameters.AddRange(aspParams)
                'Create the adapter
                Using sdaGDS As New SqlDataAdapter(scmdGet)
                    'Create a dataset
                    dsxReturn = New clsDsxPrivileges
                    'Fill the dataset
                    sdaGDS.Fill(dsxReturn, "xPrivileges")
                End Using 'sdaGDS
            End Using 'scmdGet
        Catch ex As Threading.ThreadAbortException
            'Allow this one thru
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPrivileges.GetDataSet: Error retrieving data from table ""xPrivileges"": " & ex.Message, ex)
        End Try
        Return dsxReturn

    End Function

#End Region 'Dataset

    ''' <summary>
    ''' Returns the sort clause if it only lists columns, each optionally followed by ASC or DESC</summary>
    ''' <param name="strOrderBy">The sort clause to check</param>
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String

        ' Accepts one or more comma-separated column names made of word characters, brackets and
        ' dots, each optionally followed by ASC or DESC in any letter case, with spaces allowed
        ' around them. For example "PrivilegeLevel DESC, [PrivilegeID]" passes, while Nothing, an
        ' empty string, "PrivilegeLevel DESC;" or a name with a space inside is rejected. Names
        ' are not checked against the table, so an unknown column passes here and fails at the
        ' server instead.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*[\w\[\]\.]+(\s+(ASC|DESC))?(\s*,\s*[\w\[\]\.]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        End If
        ' The clause is returned unchanged, surrounding spaces included, because callers append it
        ' straight after ORDER BY.
        Return strOrderBy

    End Function

#End Region 'Get Data

End Class
