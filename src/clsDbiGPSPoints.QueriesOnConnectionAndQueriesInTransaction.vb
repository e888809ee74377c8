' Loads rows of the iGPSPoints table into the typed data set, data table or data row classes
' through SqlCommand and SqlDataAdapter. Most overloads build a WHERE clause from the caller's
' SqlParameters: each name without its '@' is used as a column name, and the conditions are joined
' with AND. The Like variants compare string values with LIKE and all other values with =. The
' Sort variants append a pattern-checked ORDER BY, and the DataRow and DataTable methods run their
' command inside the caller's SqlTransaction. Every failure except a thread abort is rethrown as
' an ApplicationException that names the method label and the table.
#Region "Namespaces"

Imports System.Data.SqlClient
Imports System.Data
Imports System.Text.RegularExpressions

#End Region 'Namespaces
#Region "iGPSPoints"

Partial Friend NotInheritable Class clsDbiGPSPoints

#Region "Selects"

#Region "DataSet"
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        Try
            Dim alstrClauses As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Dim spParam As SqlParameter
            ' Every parameter must be named after a column, because its name supplies both the
            ' column and the placeholder in the SQL text.
            For Each spParam In aspParams
                ' This check runs before any SQL is sent, so one badly named parameter stops the
                ' whole query with no database round trip.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@ItemID" yields the column
                ' "[ItemID]". The untrimmed name stays as the placeholder that the bound parameter
                ' fills.
                alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            ' With no parameters, no WHERE is added and the query returns every row of the table.
            If alstrClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrClauses.ToArray, " AND ")
            End If
            ' Only word characters, whitespace, square brackets, commas and dots pass, because the
            ' text is concatenated into the SQL. "[GPSPointsDate] DESC, [TaskID]" is accepted,
            ' while anything containing ';', quotes or '(' is rejected before the query runs.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            strSQL &= " ORDER BY " & strOrderBy
            Using daAdapter As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached to this command, so their
                ' names must match the placeholders written into the WHERE clause above.
                daAdapter.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    ' Fill writes into the data set table named "iGPSPoints". SqlDataAdapter opens
                    ' a closed connection for the fill and closes it again afterwards.
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not wrapped like the other errors
            ' below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended after
            ' the method label and table name.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetSort

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        Try
            Dim alstrClauses As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on the parameter's DbType.
                ' A Guid, a date, a number or DBNull.Value therefore always gets an equality test.
                If TypeOf spParam.Value Is String Then
                    ' The string value is used as the pattern as given. A value without '%' or '_'
                    ' compares like an equality test.
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Values that are not strings keep exact matching, as in the plain filtered
                    ' overloads.
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If alstrClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrClauses.ToArray, " AND ")
            End If
            Using daAdapter As New SqlCommand(strSQL, scConnection)
                daAdapter.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetLike

    ''' <summary>
    ''' Combines the LIKE/= filtering of GetDataSetLike with the checked ORDER BY of GetDataSetSort.
    ''' The WHERE clause is built first, the sort is appended after it, and the result is filled
    ''' into a new typed data set.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        Try
            Dim alstrClauses As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If alstrClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrClauses.ToArray, " AND ")
            End If
            ' The pattern is the same as in the other Sort overloads, so a sort accepted by one of
            ' them is accepted by all.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            strSQL &= " ORDER BY " & strOrderBy
            Using daAdapter As New SqlCommand(strSQL, scConnection)
                daAdapter.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetLikeSort

    ''' <summary>
    ''' Selects by primary key value into a new data set. If the key is not present, the returned
    ''' data set contains an empty iGPSPoints table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidGPSPointsID As System.Guid) As clsDsiGPSPoints

        Try
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID"
            Using daAdapter As New SqlCommand(strSQL, scConnection)

                ' AddWithValue infers the parameter type from the Guid, so the placeholder is
                ' compared as a uniqueidentifier.
                daAdapter.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSet

    ''' <summary>
    ''' Key lookup with a sort clause appended. The ORDER BY is checked before the SQL text is
    ''' assembled.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidGPSPointsID As System.Guid) As clsDsiGPSPoints

        Try
            ' The check runs first because strOrderBy is concatenated directly into strSQL on the
            ' next statement.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID ORDER BY " & strOrderBy
            Using daAdapter As New SqlCommand(strSQL, scConnection)
                daAdapter.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetSort

#End Region 'DataSet
#Region "Record"
    ''' <summary>
    ''' Runs the same key query as GetDataSet(Guid). It differs only in the label used in the
    ''' wrapped error message, and it returns a data set that holds zero or one matching rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidGPSPointsID As System.Guid) As clsDsiGPSPoints

        Try
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID"
            Using daAdapter As New SqlCommand(strSQL, scConnection)
                daAdapter.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetRecord: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetRecord


    ''' <summary>
    ''' Despite the name, this returns every row matching all the parameters. Nothing limits the
    ''' result to one row, and with no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        Try
            Dim alstrClauses As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            If alstrClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrClauses.ToArray, " AND ")
            End If
            Using daAdapter As New SqlCommand(strSQL, scConnection)
                daAdapter.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetRecord: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetRecord

    ''' <summary>
    ''' Uses the LIKE-for-strings filter of GetDataSetLike with the GetRecord error label. A
    ''' wildcard pattern can return many rows in the returned data set.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        Try
            Dim alstrClauses As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' As in the other Like methods, only a String value switches the condition to
                ' LIKE.
                If TypeOf spParam.Value Is String Then
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If alstrClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrClauses.ToArray, " AND ")
            End If
            Using daAdapter As New SqlCommand(strSQL, scConnection)
                daAdapter.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataSet As New clsDsiGPSPoints
                    sdaAdapter.Fill(objDataSet, "iGPSPoints")
                    Return objDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetRecord: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetRecordLike

#End Region 'Record
#Region "DataRow"


    ''' <summary>
    ''' Reads the whole table within the given transaction and returns only its first row, or
    ''' Nothing when the table is empty. With no ORDER BY, which row comes first is up to the
    ''' server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriGPSPoints

        Dim objReturnValue As clsDriGPSPoints = Nothing
        Try
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            ' Passing the transaction enlists the command in it. SqlClient refuses to run a
            ' command on a connection that has a pending local transaction unless the command
            ' carries that transaction. Nothing is accepted when no transaction is open.
            Using daAdapter As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Using objDataTable As New clsDtiGPSPoints
                        ' This fills a standalone typed table directly, so no data set table name
                        ' is involved.
                        sdaAdapter.Fill(objDataTable)
                        ' An empty result leaves objReturnValue as Nothing, which callers must
                        ' handle. When several rows match, all but the first are discarded.
                        If objDataTable.Rows.Count > 0 Then
                            objReturnValue = objDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
        Return objReturnValue
    End Function

    ''' <summary>
    ''' Same filtered query as GetRecord(params), but run inside the transaction. Only the first
    ''' matching row is returned, or Nothing when no rows match.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDriGPSPoints
        Dim objReturnValue As clsDriGPSPoints = Nothing
        Try
            Dim alstrClauses As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every condition is an equality test here, even for string values. The Like
                ' overload below is the one that uses LIKE.
                alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next spParam
            If alstrClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrClauses.ToArray, " AND ")
            End If
            Using daAdapter As New SqlCommand(strSQL, scConnection, stTransaction)
                daAdapter.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Using objDataTable As New clsDtiGPSPoints
                        sdaAdapter.Fill(objDataTable)
                        If objDataTable.Rows.Count > 0 Then
                            objReturnValue = objDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
        Return objReturnValue
    End Function
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
ByVal ParamArray aspParams() As SqlParameter) As clsDriGPSPoints
        Dim objReturnValue As clsDriGPSPoints = Nothing
        Try
            Dim alstrClauses As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String-typed values become LIKE patterns, exactly as in GetDataSetLike.
                If TypeOf spParam.Value Is String Then
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            If alstrClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(alstrClauses.ToArray, " AND ")
            End If
            Using daAdapter As New SqlCommand(strSQL, scConnection, stTransaction)
                daAdapter.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Using objDataTable As New clsDtiGPSPoints
                        sdaAdapter.Fill(objDataTable)
                        If objDataTable.Rows.Count > 0 Then
                            objReturnValue = objDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
        Return objReturnValue
    End Function
    ''' <summary>
    ''' Key lookup within the transaction. It yields the single matching row, or Nothing when the
    ''' key is not in the table.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal guidGPSPointsID As System.Guid) As clsDriGPSPoints

        Dim objReturnValue As clsDriGPSPoints = Nothing
        Try
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID"
            Using daAdapter As New SqlCommand(strSQL, scConnection, stTransaction)
                daAdapter.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Using objDataTable As New clsDtiGPSPoints
                        sdaAdapter.Fill(objDataTable)
                        ' The WHERE clause here compares only the one key column, and only the
                        ' first row returned is kept.
                        If objDataTable.Rows.Count > 0 Then
                            objReturnValue = objDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
        Return objReturnValue
    End Function

#End Region 'DataRow
#Region "DataTable"
    ''' <summary>
    ''' Fills a new typed table with every row of iGPSPoints, read within the given transaction and
    ''' in no particular order.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiGPSPoints

        Try
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber]" & _
             " FROM [iGPSPoints]"
            Using daAdapter As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(daAdapter)
                    Dim objDataTable As New clsDtiGPSPoints
                    ' Unlike the DataRow methods, the table is not inside a Using block, so it is
                    ' returned to the caller intact and undisposed.
                    sdaAdapter.Fill(objDataTable)
                    Return objDataTable
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataTable: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function 'GetDataTable
#End Region 'DataTable
#End Region 'Selects
End Class 'clsDbiGPSPoints
#End Region 'iGPSPoints
