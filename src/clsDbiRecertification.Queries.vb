' Builds and runs SELECT queries against the iRecertification table and returns the rows as a
' clsDtiRecertification table or a clsDsiRecertification dataset. Each method starts from the same
' fixed column list. Some add a WHERE clause built from the names of caller-supplied
' SqlParameters, using equality, or LIKE for string values in the Like variants. Some add an ORDER
' BY clause that is first passed to CheckOrderBy. Every method then opens its own connection from
' ApplicationVariables.gConnectionString, fills the result with a SqlDataAdapter and closes the
' connection, so no state carries over between calls. Any failure other than a thread abort is
' rethrown as an ApplicationException that names the table and keeps the original as the inner
' exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertification

#Region "'    GetDataTable routines"

    ''' <summary>
    ''' Returns the rows whose columns equal every supplied parameter, matched by name, with the
    ''' conditions joined by AND. Called with no parameters, the ParamArray is empty and the whole
    ''' table is returned.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
        Try

            Dim strWhere As List(Of String)

            ' Holds one condition string per parameter, in the order the parameters were passed,
            ' so the WHERE text follows the caller's order.
            strWhere = New List(Of String)

            ' The filled table takes its columns from this list, and every query in this file
            ' repeats it, so the copies must stay identical for all methods to return rows of the
            ' same shape.
            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Dim aspParam As SqlParameter

            For Each aspParam In aspParams
                ' The parameter name serves as both the column name and the placeholder, so a name
                ' without a leading '@' is rejected before any SQL is sent. For example, "JobID"
                ' throws here. The general handler below catches this exception and rewraps it, so
                ' callers see it as the inner exception.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name to get the column, so @ContactID
                ' gives "[ContactID] = @ContactID". The column comes only from the parameter name
                ' and never from its value, which travels as a bound parameter.
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            ' Checking the count keeps an empty parameter list from leaving a bare " WHERE ". Two
            ' parameters, @JobID and @ContactID, give " WHERE [JobID] = @JobID AND [ContactID] =
            ' @ContactID".
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' A new connection is opened on each call. The nested Using blocks dispose the
            ' connection, command and adapter even when Open or Fill throws.
            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    ' Attaches the same parameter objects whose names were used in the WHERE text,
                    ' so every placeholder has a value. A SqlParameter can belong to only one
                    ' command's parameter collection, and disposing the command does not detach
                    ' it, so callers should pass new parameter objects on each call.
                    cmdIntegraWorks.Parameters.AddRange(aspParams)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        ' Assigning to the function name sets the return value. If Fill throws,
                        ' control leaves through the catch below, so a caller never receives a
                        ' partly filled table.
                        GetDataTable = New clsDtiRecertification
                        dtaIntegraWorks.Fill(GetDataTable)
                    End Using
                End Using
                ' Fill leaves an already open connection open, so it is closed here. If an
                ' exception skips this line, Dispose at End Using closes it instead.
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrowing the thread abort unchanged keeps it from being wrapped by the general
            ' handler below.
            Throw
        Catch ex As Exception
            ' Every other failure, including a rejected parameter name and any database error, is
            ' wrapped with the table name and the original message, and the original exception is
            ' kept as InnerException.
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same equality filter as GetDataTable(ParamArray) and adds an ORDER BY clause taken
    ''' from strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
        Try

            ' CheckOrderBy runs before any SQL is built, so if it throws, no connection has been
            ' opened.
            CheckOrderBy(strOrderBy)

            Dim strWhere As List(Of String)

            strWhere = New List(Of String)

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Dim aspParam As SqlParameter

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' ORDER BY goes after the optional WHERE, as SQL requires. For example,
            ' "[RecertificationDate] DESC" with @JobID gives "... WHERE [JobID] = @JobID ORDER BY
            ' [RecertificationDate] DESC". The strOrderBy text enters the statement as written,
            ' not as a parameter.
            strSelect &= " ORDER BY " & strOrderBy

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    ' Parameters are attached exactly as in GetDataTable(ParamArray), so the same
                    ' one-collection rule applies.
                    cmdIntegraWorks.Parameters.AddRange(aspParams)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataTableSort = New clsDtiRecertification
                        dtaIntegraWorks.Fill(GetDataTableSort)
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataTable(ParamArray), except that string-valued parameters are compared with
    ''' LIKE. The caller puts any wildcards into the value itself, and non-string values still use
    ''' equality.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
        Try

            Dim strWhere As List(Of String)

            strWhere = New List(Of String)

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Dim aspParam As SqlParameter

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' The runtime type of Value decides the operator, not SqlDbType. "North%" for
                ' @RecertificationBuildingName gives "[RecertificationBuildingName] LIKE
                ' @RecertificationBuildingName" and matches names beginning with North, while a
                ' Guid for @JobID gives "[JobID] = @JobID". A Nothing or DBNull value is not a
                ' String, so it gets '=', and because a comparison with NULL is never true it
                ' matches no rows.
                If TypeOf (aspParam.Value) Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    cmdIntegraWorks.Parameters.AddRange(aspParams)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataTableLike = New clsDtiRecertification
                        dtaIntegraWorks.Fill(GetDataTableLike)
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE rules of GetDataTableLike with the ORDER BY of GetDataTableSort, so the
    ''' final statement reads SELECT, then WHERE, then ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
        Try

            ' Checked before the loop, so a rejected ordering fails before any parameter names are
            ' examined.
            CheckOrderBy(strOrderBy)

            Dim strWhere As List(Of String)

            strWhere = New List(Of String)

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Dim aspParam As SqlParameter

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' The value's type picks the operator as in GetDataTableLike. A string with no
                ' wildcard characters behaves much like an equality match.
                If TypeOf (aspParam.Value) Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Appended only after the whole WHERE clause is joined, so the conditions never follow
            ' the ORDER BY.
            strSelect &= " ORDER BY " & strOrderBy

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    cmdIntegraWorks.Parameters.AddRange(aspParams)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataTableLikeSort = New clsDtiRecertification
                        dtaIntegraWorks.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches rows by RecertificationID alone. A Guid is not a SqlParameter, so a call with a Guid
    ''' argument binds to this overload and not to the ParamArray one. An ID with no matching row
    ''' yields an empty table, not an error.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidRecertificationID As System.Guid) As clsDtiRecertification
        Try

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID"

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    ' AddWithValue infers a uniqueidentifier parameter from the Guid, matching the
                    ' fixed @RecertificationID placeholder written into the statement.
                    cmdIntegraWorks.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataTable = New clsDtiRecertification
                        dtaIntegraWorks.Fill(GetDataTable)
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Performs the same single-ID lookup with an ordering. The WHERE clause is fixed, so the whole
    ''' statement is built in one expression once strOrderBy has passed CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidRecertificationID As System.Guid) As clsDtiRecertification
        Try

            CheckOrderBy(strOrderBy)

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID ORDER BY " & strOrderBy

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    cmdIntegraWorks.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataTableSort = New clsDtiRecertification
                        dtaIntegraWorks.Fill(GetDataTableSort)
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "'    GetDataSet routines"

    ''' <summary>
    ''' Returns the whole table as a dataset. A call with no arguments binds here in preference to
    ''' GetDataSet(ParamArray), which would build the same unfiltered query anyway.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiRecertification
        Try

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataSet = New clsDsiRecertification
                        ' Passing a source table name makes the adapter fill the dataset table
                        ' named iRecertification, creating one if the dataset has no table by that
                        ' name.
                        dtaIntegraWorks.Fill(GetDataSet, "iRecertification")
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole table, ordered. There is no WHERE clause, so ORDER BY follows FROM
    ''' directly.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiRecertification
        Try

            CheckOrderBy(strOrderBy)

            ' Concatenated only after CheckOrderBy has returned, so a rejected value never reaches
            ' a command.
            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] ORDER BY " & strOrderBy

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataSetSort = New clsDsiRecertification
                        dtaIntegraWorks.Fill(GetDataSetSort, "iRecertification")
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset form of GetDataTable(ParamArray). It applies the same '@' check and name-to-column
    ''' rule, uses equality on every parameter and fills the iRecertification table of the returned
    ''' dataset.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification
        Try

            Dim strWhere As List(Of String)

            strWhere = New List(Of String)

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Dim aspParam As SqlParameter

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            If strWhere.Count > 0 Then
                ' With no parameters this is skipped and every row is returned, the same result as
                ' the parameterless GetDataSet.
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    cmdIntegraWorks.Parameters.AddRange(aspParams)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataSet = New clsDsiRecertification
                        ' Fills the iRecertification table as in the parameterless GetDataSet, so
                        ' every dataset method here places its rows under that one name.
                        dtaIntegraWorks.Fill(GetDataSet, "iRecertification")
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset form of GetDataTableSort. It applies the equality conditions from the parameters,
    ''' then the ordering from strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification
        Try

            CheckOrderBy(strOrderBy)

            Dim strWhere As List(Of String)

            strWhere = New List(Of String)

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Dim aspParam As SqlParameter

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' As in the table methods, the ORDER BY is added after any WHERE. With no parameters
            ' the statement is the same as GetDataSetSort(strOrderBy).
            strSelect &= " ORDER BY " & strOrderBy

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    cmdIntegraWorks.Parameters.AddRange(aspParams)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataSetSort = New clsDsiRecertification
                        dtaIntegraWorks.Fill(GetDataSetSort, "iRecertification")
                    End Using
                End Using
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset form of GetDataTableLike. String values use LIKE with caller-supplied wildcards, and
    ''' all other values use equality.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification
        Try

            Dim strWhere As List(Of String)

            strWhere = New List(Of String)

            Dim strSelect As String = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

            Dim aspParam As SqlParameter

            For Each aspParam In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Both operators can appear in one query. "%Hall" for @RecertificationBuildingName
                ' with a Guid for @ContactID gives "[RecertificationBuildingName] LIKE
                ' @RecertificationBuildingName AND [ContactID] = @ContactID".
                If TypeOf (aspParam.Value) Is String Then
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
                Else
                    strWhere.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
                End If
            Next
            If strWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            Using conIntegraWorks As New SqlConnection(ApplicationVariables.gConnectionString)
                conIntegraWorks.Open()
                Using cmdIntegraWorks As New SqlCommand(strSelect, conIntegraWorks)
                    cmdIntegraWorks.Parameters.AddRange(aspParams)
                    Using dtaIntegraWorks As New SqlDataAdapter(cmdIntegraWorks)
                        GetDataSetLike = New clsDsiRecertification
                        dtaIntegraWorks.Fill(GetDataSetLike, "iRecertification")
                    End Using
                End Using
                ' Reached only after the adapter and command have been disposed and Fill has
                ' succeeded. On failure, the outer Using closes the connection instead.
                conIntegraWorks.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, as in every method above.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
        End Try
    End Function

#End Region


End Class
