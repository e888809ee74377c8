Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbxPriceView

#Region "Methods"

    ''' <summary>
    ''' Gets all records with parameters
    ''' </summary>
    ''' <param name="strOrderBy">Sort parameter for the query (i.e. "[LastName] ASC, [FirstName] ASC")</param>
    ''' <param name="scConnection">Open Connection to Query the DB</param>
    ''' <param name="aspParams">Parameters to limit your search</param>
    ''' <returns>clsDsxPriceView with sort and parameter criteria</returns>
    ''' <remarks>All string parameters will be queried using the 'like' sql command</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDsxPriceView

        Try
            Dim listConstraints As New List(Of String)
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            'Build Constraint list
            For Each spParam As SqlParameter In aspParams
                'Error check parameter name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the caller receives it wrapped by the
                    ' general Catch below, with the read-error prefix, and not on its own.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Only a String value gets LIKE, and it is used as the pattern exactly as given,
                ' so the caller puts any wildcards such as % into the value. Guid, numeric,
                ' Boolean and DBNull values are compared with =.
                If TypeOf spParam.Value Is String Then
                    ' Trim("@"c) strips every leading and trailing '@', so the rest of the
                    ' parameter name must be the column name. For example, "@PrivilegeID" becomes
                    ' "[PrivilegeID] LIKE @PrivilegeID".
                    listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            'Add Constraints to SQL
            If listConstraints.Count > 0 Then
                ' Constraints are joined with AND, so a row must satisfy every parameter. With no
                ' parameters the WHERE is left off and the whole table is read.
                strSQL &= " WHERE " & Join(listConstraints.ToArray, " AND ")
            End If

            'Add Sort to SQL
            strSQL &= " ORDER BY " & strOrderBy

            ' strOrderBy has been appended unchanged, so it must be a non-empty SQL sort list. An
            ' empty string leaves a bare ORDER BY, the query fails, and the caller gets the
            ' wrapped ApplicationException.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddRange attaches the caller's own parameter objects. A SqlParameter can sit in
                ' only one parameter collection at a time, so passing one already added to another
                ' command makes this throw.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxPOView As New clsDsxPriceView
                    ' The table name "xPriceView" makes the adapter fill the typed table of that
                    ' name. Without it the rows would go into a new table called "Table".
                    sdaAdapter.Fill(dsxPOView, "xPriceView")
                    ' A data set is returned even when nothing matches, so callers test the
                    ' table's row count, not Nothing.
                    Return dsxPOView
                End Using
            End Using

        Catch exError As ThreadAbortException
            ' ThreadAbortException is rethrown as is so that an abort is never wrapped in an
            ' ApplicationException. This Catch must stay ahead of the general one, because the
            ' first matching Catch wins.
            Throw

        Catch exError As Exception
            ' Every other failure is wrapped here with the original kept as InnerException. That
            ' includes the missing '@' check above and any SQL error, such as a bad sort list.
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets the records with the given price view id in a DSX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="guidPriceViewID">priceview id to retrieve from the db</param>
    ''' <returns>clsDsxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidPriceViewID As Guid) As clsDsxPriceView

        Try
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers uniqueidentifier from the Guid. An id with no row gives an
                ' empty table, not an error.
                scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxPOView As New clsDsxPriceView
                    sdaAdapter.Fill(dsxPOView, "xPriceView")
                    Return dsxPOView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidPriceViewID As Guid) As clsDsxPriceView

        Try
            Dim strSQL As String

            ' The sort list is appended unchanged after the id filter, so it must name columns of
            ' xPriceView and must not be empty.
            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxPOView As New clsDsxPriceView
                    sdaAdapter.Fill(dsxPOView, "xPriceView")
                    Return dsxPOView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets one record to fill in an empty DSX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="guidPriceViewID">priceview id to retrieve from the db</param>
    ''' <returns>clsDsxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidPriceViewID As Guid) As clsDsxPriceView

        Try
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxPriceView As New clsDsxPriceView
                    sdaAdapter.Fill(dsxPriceView, "xPriceView")
                    Return dsxPriceView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetRecord: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets one record to fill in an empty DSX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="aspParams">Parameter to retrieve record from db</param>
    ''' <returns>clsDsxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDsxPriceView

        Try
            Dim listConstraints As New List(Of String)
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            'Build Constraint list
            For Each spParam As SqlParameter In aspParams
                'Error check parameter name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Every parameter is compared with =, strings included, so a value such as "A%" is
                ' matched literally here. It is only treated as a pattern by the Like variants.
                listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            'Add Constraints to SQL
            If listConstraints.Count > 0 Then
                ' With no parameters every row of xPriceView is returned, not a single record.
                strSQL &= " WHERE " & Join(listConstraints.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' These are the same parameter objects the caller passed, so they end up attached
                ' to this command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxPriceView As New clsDsxPriceView
                    sdaAdapter.Fill(dsxPriceView, "xPriceView")
                    Return dsxPriceView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetRecord: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets one record to fill in an empty DSX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="aspParams">Parameter to retrieve record from db</param>
    ''' <returns>clsDsxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ParamArray ByVal aspParams() As SqlParameter) As clsDsxPriceView

        Try
            Dim listConstraints As New List(Of String)
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            'Build Constraint list
            For Each spParam As SqlParameter In aspParams
                'Error check parameter name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Strings become LIKE patterns and all other values use =. The name rule is the
                ' same as in GetDataSetLikeSort.
                If TypeOf spParam.Value Is String Then
                    listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            'Add Constraints to SQL
            If listConstraints.Count > 0 Then
                strSQL &= " WHERE " & Join(listConstraints.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dsxPriceView As New clsDsxPriceView
                    sdaAdapter.Fill(dsxPriceView, "xPriceView")
                    Return dsxPriceView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetRecord: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets all records to fill in an empty DTX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="stTransaction">Database transaction to perform commands within</param>
    ''' <returns>clsDbxPriceView.clsDrxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxPriceView.clsDrxPriceView

        Dim drxReturnedRow As clsDbxPriceView.clsDrxPriceView = Nothing

        Try
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            ' When the connection has an open local transaction, SqlCommand will only run if that
            ' transaction is set on it. stTransaction must belong to scConnection.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPriceView As New clsDbxPriceView.clsDtxPriceView
                        ' Fill with no table name loads straight into this typed table.
                        sdaAdapter.Fill(dtxPriceView)
                        ' Only the first row is kept. There is no WHERE and no ORDER BY, so which
                        ' row comes first is up to the server.
                        If dtxPriceView.Rows.Count > 0 Then drxReturnedRow = dtxPriceView.Rows(0)
                    End Using
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

        ' Nothing means the table had no rows. Callers must check for it before reading columns.
        Return drxReturnedRow

    End Function

    ''' <summary>
    ''' Gets all records to fill in an empty DTX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="stTransaction">Database transaction to perform commands within</param>
    ''' <param name="aspParams">Parameter to retrieve record from db</param>
    ''' <returns>clsDbxPriceView.clsDrxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ParamArray ByVal aspParams() As SqlParameter) As clsDbxPriceView.clsDrxPriceView

        Dim drxReturnedRow As clsDbxPriceView.clsDrxPriceView = Nothing

        Try
            Dim listConstraints As New List(Of String)
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            'Build Constraint list
            For Each spParam As SqlParameter In aspParams
                'Error check parameter name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The match is exact with =, even for string values. The parameter name minus '@'
                ' must be the column name.
                listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            'Add Constraints to SQL
            If listConstraints.Count > 0 Then
                strSQL &= " WHERE " & Join(listConstraints.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPriceView As New clsDbxPriceView.clsDtxPriceView
                        sdaAdapter.Fill(dtxPriceView)
                        ' If the parameters match several rows, only the first is returned, in no
                        ' fixed order. If none match, the result is Nothing.
                        If dtxPriceView.Rows.Count > 0 Then drxReturnedRow = dtxPriceView.Rows(0)
                    End Using
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

        Return drxReturnedRow

    End Function

    ''' <summary>
    ''' Gets all records to fill in an empty DTX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="stTransaction">Database transaction to perform commands within</param>
    ''' <param name="aspParams">Parameter to retrieve record from db</param>
    ''' <returns>clsDbxPriceView.clsDrxPriceView</returns>
    ''' <remarks>Uses the SQL LIKE operator for all string type parameters</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ParamArray ByVal aspParams() As SqlParameter) As clsDbxPriceView.clsDrxPriceView

        Dim drxReturnedRow As clsDbxPriceView.clsDrxPriceView = Nothing

        Try
            Dim listConstraints As New List(Of String)
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            'Build Constraint list
            For Each spParam As SqlParameter In aspParams
                'Error check parameter name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Strings use LIKE with the caller's own wildcards. Other values use =.
                If TypeOf spParam.Value Is String Then
                    listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            'Add Constraints to SQL
            If listConstraints.Count > 0 Then
                strSQL &= " WHERE " & Join(listConstraints.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPriceView As New clsDbxPriceView.clsDtxPriceView
                        sdaAdapter.Fill(dtxPriceView)
                        ' The first matching row, in no fixed order, or Nothing when nothing
                        ' matches.
                        If dtxPriceView.Rows.Count > 0 Then drxReturnedRow = dtxPriceView.Rows(0)
                    End Using
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

        Return drxReturnedRow

    End Function

    ''' <summary>
    ''' Gets one record to fill in an empty DRX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="stTransaction">Database transaction to perform commands within</param>
    ''' <param name="guidPriceViewID">PriceView ID to retrieve record from db</param>
    ''' <returns>clsDbxPriceView.clsDrxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidPriceViewID As Guid) As clsDbxPriceView.clsDrxPriceView

        Dim drxPriceView As clsDbxPriceView.clsDrxPriceView = Nothing

        Try
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtxPriceView As New clsDbxPriceView.clsDtxPriceView
                        sdaAdapter.Fill(dtxPriceView)
                        ' Nothing when no row has this id.
                        If dtxPriceView.Rows.Count > 0 Then drxPriceView = dtxPriceView.Rows(0)
                    End Using
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

        Return drxPriceView

    End Function

    ''' <summary>
    ''' Gets all records to fill in an emply DTX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="stTransaction">Database transaction to perform commands within</param>
    ''' <returns>clsDbxPriceView.clsDtxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxPriceView.clsDtxPriceView

        Try
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' This table is not disposed here; it is handed to the caller, who owns it
                    ' from then on.
                    Dim dtxPriceView As New clsDbxPriceView.clsDtxPriceView
                    sdaAdapter.Fill(dtxPriceView)
                    Return dtxPriceView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets all records to fill in an empty DTX
    ''' </summary>
    ''' <param name="strOrderBy">Sort parameter for the query (i.e. "[LastName] ASC, [FirstName] ASC")</param>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="stTransaction">Database transaction to perform commands within</param>
    ''' <returns>clsDbxPriceView.clsDtxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxPriceView.clsDtxPriceView

        Try
            Dim strSQL As String

            ' strOrderBy is appended unchanged and must be a non-empty sort list. An empty value
            ' leaves a bare ORDER BY and the read fails.
            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtxPriceView As New clsDbxPriceView.clsDtxPriceView
                    sdaAdapter.Fill(dtxPriceView)
                    Return dtxPriceView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

    ''' <summary>
    ''' Gets all records to fill in an empty DTX
    ''' </summary>
    ''' <param name="scConnection">Open connection to SQL database</param>
    ''' <param name="stTransaction">Database transaction to perform commands within</param>
    ''' <param name="aspParams">Parameter to retrieve record from db</param>
    ''' <returns>clsDbxPriceView.clsDtxPriceView</returns>
    ''' <remarks>None</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ParamArray ByVal aspParams() As SqlParameter) As clsDbxPriceView.clsDtxPriceView

        Try
            Dim listConstraints As New List(Of String)
            Dim strSQL As String

            strSQL = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

            'Build Constraint list
            For Each spParam As SqlParameter In aspParams
                'Error check parameter name
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Exact = comparison for every type. There is no LIKE variant of GetDataTable.
                listConstraints.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            'Add Constraints to SQL
            If listConstraints.Count > 0 Then
                ' No parameters means the whole table.
                strSQL &= " WHERE " & Join(listConstraints.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's parameter objects join this command's collection and can't be added
                ' to another command's collection while they remain here.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtxPriceView As New clsDbxPriceView.clsDtxPriceView
                    sdaAdapter.Fill(dtxPriceView)
                    Return dtxPriceView
                End Using
            End Using

        Catch exError As ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & exError.Message, exError)

        End Try

    End Function

#End Region

End Class
