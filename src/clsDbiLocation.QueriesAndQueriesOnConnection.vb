' Reads rows of the iLocation table (LocationID, LocationName, SiteID and LocationIsActive) into
' typed sets, typed tables or single typed rows. Filtered variants build a WHERE clause from the
' caller's SqlParameter objects: each parameter name, without its '@', becomes the column it
' tests, and the tests are joined with AND. The Like variants use LIKE for string values. Sort
' variants append an ORDER BY expression that CheckOrderBy screens first. Methods without a
' connection argument open and dispose their own from ApplicationVariables.gConnectionString, and
' the others run on the caller's connection.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiLocation

    ''' <summary>
    ''' Screens a sort expression before it is joined into SQL text, since an ORDER BY column list
    ''' cannot be passed as a parameter. For example, "[LocationName] DESC, SiteID" passes, and
    ''' "LocationID-1" fails on the '-'. Null or empty text is returned as is without any check.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
        For Each chrValue As Char In strOrderBy
            ' Allowed characters are letters, digits, underscore, space, comma, square brackets
            ' and period. Char.IsLetterOrDigit accepts any Unicode letter or digit, not only ASCII
            ' ones.
            If Not (Char.IsLetterOrDigit(chrValue) OrElse "_ ,[].".IndexOf(chrValue) >= 0) Then
                ' This is thrown inside the callers' Try blocks, so callers receive it wrapped in
                ' a second ApplicationException, with this one as the inner exception.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Reads the rows that match every parameter by equality into a new set, sorted by the screened
    ''' expression. With no parameters there is no WHERE clause, so every row is returned in the
    ''' given order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsiLocation
        Try
            Dim dsData As clsDsiLocation
            Dim saWhere As New List(Of String)
            ' The column list is fixed, and each query in this class starts from this same text.
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                ' Names must begin with '@' because each name serves as the SQL placeholder and,
                ' once stripped, as the column name.
                If Not spParam.ParameterName.StartsWith("@"c) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A parameter named "@SiteID" gives "[SiteID] = @SiteID". Trim removes '@' from
                ' both ends of the name, not just the front.
                saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If saWhere.Count > 0 Then
                ' Two parameters, @SiteID and @LocationIsActive, yield " WHERE [SiteID] = @SiteID
                ' AND [LocationIsActive] = @LocationIsActive".
                strSQL &= " WHERE " & Join(saWhere.ToArray, " AND ")
            End If
            ' The sort is checked while the text is built, so a bad expression fails before any
            ' connection is opened.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' The Using block disposes the connection even when Open or Fill throws. The explicit
            ' Close further down runs only on success.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's own parameter objects are attached to this command, so the
                    ' placeholders in the WHERE text resolve to their values.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        ' The set is declared outside the Using blocks so it can be returned after
                        ' they dispose the adapter, command and connection.
                        dsData = New clsDsiLocation
                        ' Rows land in the set's table named "iLocation". Fill maps result columns
                        ' to that table's columns by name.
                        sdaDataAdapter.Fill(dsData, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            ' Every other failure is wrapped with the original message and the original exception
            ' as inner exception. This includes the ApplicationException for a bad parameter name
            ' or sort expression.
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters like GetDataSetSort, but string-valued parameters are matched with LIKE. No ORDER BY
    ''' is added, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsiLocation
        Try
            Dim dsData As clsDsiLocation
            Dim saWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The operator is chosen by the runtime type of Value. A String such as "North%"
                ' gives "[LocationName] LIKE @LocationName", while a Long, a Boolean or Nothing
                ' gives '='. No wildcards are added here, so the caller must put % or _ in the
                ' value for a partial match.
                If TypeOf spParam.Value Is String Then
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If saWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhere.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsiLocation
                        sdaDataAdapter.Fill(dsData, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equals filter of GetDataSetLike with the screened ORDER BY of
    ''' GetDataSetSort.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsiLocation
        Try
            Dim dsData As clsDsiLocation
            Dim saWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If saWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhere.ToArray, " AND ")
            End If
            ' The sort is appended after any WHERE text, which is the order SQL requires.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsiLocation
                        sdaDataAdapter.Fill(dsData, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the row whose LocationID equals the argument into a new set. When no such row
    ''' exists, the set's iLocation table is empty rather than the method returning Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngLocationID As Long) As clsDsiLocation
        Try
            Dim dsData As clsDsiLocation
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the parameter type from the Long argument, which maps to
                    ' bigint.
                    scCommand.Parameters.AddWithValue("@LocationID", lngLocationID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsiLocation
                        sdaDataAdapter.Fill(dsData, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads a single ID with a screened sort. The whole SQL text is built in one expression, so
    ''' CheckOrderBy runs before the connection is created.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngLocationID As Long) As clsDsiLocation
        Try
            Dim dsData As clsDsiLocation
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@LocationID", lngLocationID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsData = New clsDsiLocation
                        sdaDataAdapter.Fill(dsData, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataSet: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as GetDataSet(Long) and returns a set of the same shape. Only the method
    ''' name in the wrapped error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngLocationID As Long) As clsDsiLocation
        Try
            Dim dsRecord As clsDsiLocation
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddWithValue("@LocationID", lngLocationID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsRecord = New clsDsiLocation
                        sdaDataAdapter.Fill(dsRecord, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsRecord
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Applies an equality filter over the caller's parameters, with no sort. Every matching row is
    ''' returned, and with no parameters that means the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsiLocation
        Try
            Dim dsRecord As clsDsiLocation
            Dim saWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If saWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhere.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsRecord = New clsDsiLocation
                        sdaDataAdapter.Fill(dsRecord, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsRecord
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' The LIKE-for-strings variant of the parameter GetRecord. It returns all matching rows, not
    ''' just one.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsiLocation
        Try
            Dim dsRecord As clsDsiLocation
            Dim saWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If saWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhere.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsRecord = New clsDsiLocation
                        sdaDataAdapter.Fill(dsRecord, "iLocation")
                    End Using ' sdaDataAdapter
                End Using ' scCommand

                scConnection.Close()
            End Using ' scConnection

            Return dsRecord
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetRecord: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole table on the caller's connection and keeps only its first row, or Nothing
    ''' when the table is empty. No ORDER BY is sent, so the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriLocation
        Try
            Dim drData As clsDriLocation = Nothing
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"

            ' The connection is neither opened nor closed here. SqlDataAdapter.Fill opens a closed
            ' connection for the call and closes it again, and it leaves an already open
            ' connection open.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    ' The cast below relies on this typed table creating its rows as
                    ' clsDriLocation.
                    Using dtData As New clsDtiLocation
                        sdaDataAdapter.Fill(dtData)
                        ' With zero rows drData stays Nothing, so callers must check for it.
                        If dtData.Rows.Count > 0 Then
                            drData = CType(dtData.Rows(0), clsDriLocation)
                        End If
                    End Using ' dtData
                End Using ' sdaDataAdapter
            End Using ' scCommand

            Return drData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads a single row on the caller's connection using the equality filter. When several rows
    ''' match, only the first one the server returns is kept.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDriLocation
        Try
            Dim drData As clsDriLocation = Nothing
            Dim saWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                ' A missing '@' throws inside the Try and is reported as a GetDataRow error.
                If Not spParam.ParameterName.StartsWith("@"c) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If saWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The parameters join this command only, and the caller's connection carries the
                ' query.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    Using dtData As New clsDtiLocation
                        sdaDataAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            drData = CType(dtData.Rows(0), clsDriLocation)
                        End If
                    End Using ' dtData

                End Using ' sdaDataAdapter

            End Using ' scCommand

            Return drData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads a single row on the caller's connection, using LIKE for string-valued parameters and
    ''' '=' for all others.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDriLocation
        Try
            Dim drData As clsDriLocation = Nothing
            Dim saWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"
            Dim spParam As SqlParameter
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@"c) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, @LocationName with value "A%" matches any name beginning with A,
                ' and the first such row the server returns is kept.
                If TypeOf spParam.Value Is String Then
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    saWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If saWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    Using dtData As New clsDtiLocation
                        sdaDataAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            drData = CType(dtData.Rows(0), clsDriLocation)
                        End If
                    End Using ' dtData

                End Using ' sdaDataAdapter

            End Using ' scCommand

            Return drData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a single row by key on the caller's connection. A result of Nothing means no
    ''' location has this ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngLocationID As Long) As clsDriLocation
        Try
            Dim drData As clsDriLocation = Nothing
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation] WHERE [LocationID] = @LocationID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The ID is passed as a parameter rather than joined into the text, so the SQL
                ' string stays constant for every ID.
                scCommand.Parameters.AddWithValue("@LocationID", lngLocationID)

                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtData As New clsDtiLocation
                        sdaDataAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            drData = CType(dtData.Rows(0), clsDriLocation)
                        End If
                    End Using ' dtData
                End Using ' sdaDataAdapter
            End Using ' scCommand

            Return drData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataRow: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Fills a new typed table with every iLocation row using the caller's connection. The table is
    ''' created here but not disposed, so the caller owns it once it is returned.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiLocation
        Try
            Dim dtData As clsDtiLocation
            Dim strSQL As String = "SELECT [LocationID], [LocationName], [SiteID], [LocationIsActive] FROM [iLocation]"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    dtData = New clsDtiLocation
                    ' Fill adds rows to whatever the table already holds. Because the table is
                    ' new, the result holds exactly the rows read.
                    sdaDataAdapter.Fill(dtData)
                End Using ' sdaDataAdapter

            End Using ' scCommand

            Return dtData
        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiLocation.GetDataTable: Error retrieving data from table ""iLocation"": " & Ex.Message, Ex)
        End Try
    End Function

End Class
