Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiMobileDevice


#Region " Select Commands "

    ''' <summary>
    ''' Returns every row in the validated order. The check runs first because strOrderBy is
    ''' concatenated into the SQL text, not passed as a parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiMobileDevice.clsDtiMobileDevice

        ' ThreadAbortException is rethrown unchanged so the general handler does not wrap it.
        ' Every other failure, including connection errors and the validation throws, leaves as
        ' ApplicationException with the original as InnerException.
        Try

            ' Validate order by clause
            ValidateOrderBy(strOrderBy)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] ORDER BY " & strOrderBy

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' The adapter opens scConnection if it is closed and closes it afterwards. An open
                ' connection is left open, so the caller keeps ownership of it and of the
                ' transaction.
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dtiReturn As New clsDbiMobileDevice.clsDtiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dtiReturn)

                    ' Return data table
                    Return dtiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns rows matching every supplied parameter by equality. With no parameters the whole
    ''' table comes back. Passing Nothing instead of an array fails in the loop and surfaces as the
    ''' ApplicationException below. When stTransaction is set it must belong to scConnection.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Each parameter name doubles as the column name. "@ContactID" yields
                    ' "[ContactID] = @ContactID", so a name that is not a column of iMobileDevice
                    ' fails at the server, not here. Trim removes every leading and trailing '@'.
                    ' This throw lands in the Catch below and is rewrapped.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                ' Conditions are always joined with AND. Example: "@ContactID" and
                ' "@MobileDeviceAction" give " WHERE [ContactID] = @ContactID AND
                ' [MobileDeviceAction] = @MobileDeviceAction".
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dtiReturn As New clsDbiMobileDevice.clsDtiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dtiReturn)

                    ' Return data table
                    Return dtiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Filters by equality as in the unsorted overload, then sorts. A call with no filter
    ''' parameters binds to the overload without a ParamArray, since Visual Basic prefers it.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                ' The WHERE clause must come before ORDER BY in the SQL text, so the sort is
                ' validated and appended only after the filter is built.
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Validate order by clause
            ValidateOrderBy(strOrderBy)

            ' Add Order By clause
            strSql &= " ORDER BY " & strOrderBy

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dtiReturn As New clsDbiMobileDevice.clsDtiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dtiReturn)

                    ' Return data table
                    Return dtiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                If TypeOf spParam.Value Is String Then

                    ' Allow wildcards
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else

                    ' Add to parameter list
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                ' Conditions are always joined with AND. A LIKE value without % or _ behaves as an
                ' exact match on that column.
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dtiReturn As New clsDbiMobileDevice.clsDtiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dtiReturn)

                    ' Return data table
                    Return dtiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Combines the LIKE rule for String values with a validated sort. Filter parameters must carry
    ''' the column name after the '@', as in the other overloads.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                If TypeOf spParam.Value Is String Then

                    ' Allow wildcards
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else

                    ' Add to parameter list
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Validate order by clause
            ValidateOrderBy(strOrderBy)

            ' Add Order By clause
            strSql &= " ORDER BY " & strOrderBy

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dtiReturn As New clsDbiMobileDevice.clsDtiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dtiReturn)

                    ' Return data table
                    Return dtiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' A Guid argument is not a SqlParameter, so calls passing an ID bind here rather than to the
    ''' ParamArray overload. Returns an empty table when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidMobileDeviceID As Guid) As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID"

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dtiReturn As New clsDbiMobileDevice.clsDtiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dtiReturn)

                    ' Return data table
                    Return dtiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' The sort applies only among rows sharing the one MobileDeviceID. The order text is validated
    ''' before it is concatenated.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidMobileDeviceID As Guid) As clsDbiMobileDevice.clsDtiMobileDevice

        Try

            ' Validate order by clause
            ValidateOrderBy(strOrderBy)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] WHERE [MobileDeviceID] = @MobileDeviceID ORDER BY " & strOrderBy

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddWithValue("@MobileDeviceID", guidMobileDeviceID)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dtiReturn As New clsDbiMobileDevice.clsDtiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dtiReturn)

                    ' Return data table
                    Return dtiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataTable: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns the whole table inside the typed dataset rather than as a bare table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiMobileDevice

        Try

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Fill targets the table named "iMobileDevice". If the typed dataset named its
                ' table differently, Fill would add a separate untyped table instead of filling
                ' the typed one.
                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dsiReturn, "iMobileDevice")

                    ' Return data table
                    Return dsiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Dataset form of the sorted read. The order text is validated before it is concatenated.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiMobileDevice

        Try

            ' Validate order by clause
            ValidateOrderBy(strOrderBy)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice] ORDER BY " & strOrderBy

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dsiReturn, "iMobileDevice")

                    ' Return data table
                    Return dsiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Dataset form of the equality filter. Parameter names must match column names after the '@'.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dsiReturn, "iMobileDevice")

                    ' Return data table
                    Return dsiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Dataset form of the filtered sort. The WHERE clause is built before the ORDER BY text is
    ''' checked and appended.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Validate order by clause
            ValidateOrderBy(strOrderBy)

            ' Add Order By clause
            strSql &= " ORDER BY " & strOrderBy

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dsiReturn, "iMobileDevice")

                    ' Return data table
                    Return dsiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Dataset form of the LIKE filter. Only String values use LIKE, and other types compare with
    ''' "=".
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                If TypeOf spParam.Value Is String Then

                    ' Allow wildcards
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else

                    ' Add to parameter list
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dsiReturn, "iMobileDevice")

                    ' Return data table
                    Return dsiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Dataset form of the LIKE filter with a validated sort. All conditions are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiMobileDevice

        Try

            ' Initialize parameter list
            Dim lstParamList As New List(Of String)

            ' Initialize sql string
            Dim strSql As String = "SELECT [MobileDeviceID], [MobileDeviceName], [MobileDeviceDate], [ContactID], [MobileDeviceAction] FROM [iMobileDevice]"

            ' Loop through each parameter
            For Each spParam As SqlParameter In aspParams

                ' Check for correct parameter naming
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Add to parameter list
                If TypeOf spParam.Value Is String Then

                    ' Allow wildcards
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else

                    ' Add to parameter list
                    lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' Check for parameters
            If lstParamList.Count > 0 Then
                strSql &= " WHERE " & Join(lstParamList.ToArray, " AND ")
            End If

            ' Validate order by clause
            ValidateOrderBy(strOrderBy)

            ' Add Order By clause
            strSql &= " ORDER BY " & strOrderBy

            ' Create sql command
            Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameters to command
                cmdCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlDataAdapter(cmdCommand)

                    ' Create data table
                    Dim dsiReturn As New clsDsiMobileDevice

                    ' Fill the data table
                    daAdapter.Fill(dsiReturn, "iMobileDevice")

                    ' Return data table
                    Return dsiReturn
                End Using
            End Using
        Catch threadEx As System.Threading.ThreadAbortException

            ' Rethrow thread exception
            Throw

        Catch ex As Exception

            ' Throw exception
            Throw New ApplicationException("clsDbiMobileDevice.GetDataSet: Error retrieving data from table ""iMobileDevice"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Accepts a comma-separated list of column names, each optionally followed by ASC or DESC in
    ''' any letter case. Names may hold letters, digits, underscores, dots and square brackets.
    ''' Example: "[MobileDeviceName] desc, MobileDeviceDate" passes, while any text with a quote,
    ''' semicolon, parenthesis, hyphen or an extra word after the direction fails. Callers append
    ''' the checked string straight into the SQL text, so this must run before every concatenation
    ''' of strOrderBy. Nothing, empty or whitespace-only input passes this check.
    ''' </summary>
    Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)

        ' Allow only column names with an optional sort direction
        If strOrderBy IsNot Nothing AndAlso strOrderBy.Trim.Length > 0 AndAlso Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
            ' Every caller invokes this inside its Try, so this exception reaches the caller
            ' wrapped in a second ApplicationException carrying the method's message prefix.
            Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
        End If

    End Sub

#End Region

End Class
