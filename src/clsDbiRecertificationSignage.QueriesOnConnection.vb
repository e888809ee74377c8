Partial Friend NotInheritable Class clsDbiRecertificationSignage


#Region "Data Retrieval Methods"

    ''' <summary>
    ''' Returns the first clsDriRecertificationSignage found matching the specified comparison criteria; by default, only non-deleted records.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    ''' <param name="aspParams"> An array of SqlParameter containing the desired WHERE criteria. </param>
    ''' <returns> Returns the first DataRow found, or Nothing if no record has been located. </returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRecertificationSignage

        Dim drRow As clsDriRecertificationSignage = Nothing

        Try
            ' Parse the given Parameters into a WHERE clause
            Dim astrWhere As New List(Of String)
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam As SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                If TypeOf scParam.Value Is String Then
                    astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next scParam
            If astrWhere.Count > 0 Then strSqlQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            ' Create the command with which to retrieve the data
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameters; their order derives from the Join() statement above
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    Using dtiTable As New clsDtiRecertificationSignage()
                        sdaAdapter.Fill(dtiTable)
                        If dtiTable.Rows.Count > 0 Then drRow = DirectCast(dtiTable.Rows(0), clsDriRecertificationSignage)
                    End Using

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return drRow

    End Function

    ''' <summary>
    ''' Returns the clsDriRecertificationSignage matching the given primary key(s).
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    ''' <returns> Returns the DataRow found, or Nothing if no record has been located. </returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationSignageID As Guid) As clsDriRecertificationSignage

        Dim drRow As clsDriRecertificationSignage = Nothing

        Try

            ' Create the command with which to retrieve the data
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameter
                scCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    Using dtiTable As New clsDtiRecertificationSignage()
                        sdaAdapter.Fill(dtiTable)
                        If dtiTable.Rows.Count > 0 Then drRow = DirectCast(dtiTable.Rows(0), clsDriRecertificationSignage)
                    End Using

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return drRow

    End Function

    ''' <summary>
    ''' Returns all records in iRecertificationSignage.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try

            ' Create the command with which to retrieve the data
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns all records in iRecertificationSignage.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try

            ' Create the command with which to retrieve the data
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns all records matching the specified comparison criteria.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    ''' <param name="aspParams"> An array of SqlParameter containing the desired WHERE criteria. </param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try
            Dim astrWhere As New List(Of String)

            ' Parse the given Parameters into a WHERE clause
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam As SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next scParam
            If astrWhere.Count > 0 Then strSqlQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            ' Create the command with which to retrieve the data
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameters; their order derives from the Join() statement above
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns all records matching the specified comparison criteria in the given order.
    ''' </summary>
    ''' <param name="strOrderBy"> The clause by which to sort the Data; useful for sorting by Precedence. </param>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    ''' <param name="aspParams"> An array of SqlParameter containing the desired WHERE criteria. </param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try
            Dim astrWhere As New List(Of String)

            ' Parse the given Parameters into a WHERE clause
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam As SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next scParam
            If astrWhere.Count > 0 Then strSqlQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            strSqlQuery &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            ' Create the command with which to retrieve the data
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameters; their order derives from the Join() statement above
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns all records matching the specified comparison criteria.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    ''' <param name="aspParams"> An array of SqlParameter containing the desired WHERE criteria. </param>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try
            Dim astrWhere As New List(Of String)

            ' Parse the given Parameters into a WHERE clause
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam As SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                If TypeOf scParam.Value Is String Then
                    astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next scParam
            If astrWhere.Count > 0 Then strSqlQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            ' Create the command with which to retrieve the data
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameters; their order derives from the Join() statement above
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns all records matching the specified comparison criteria.
    ''' </summary>
    ''' <param name="strOrderBy"> The clause by which to sort the Data; useful for sorting by Precedence. </param>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    ''' <param name="aspParams"> An array of SqlParameter containing the desired WHERE criteria. </param>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try
            Dim astrWhere As New List(Of String)

            ' Parse the given Parameters into a WHERE clause
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam As SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                If TypeOf scParam.Value Is String Then
                    astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next scParam
            If astrWhere.Count > 0 Then strSqlQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            strSqlQuery &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            ' Create the command with which to retrieve the data
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameters; their order derives from the Join() statement above
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns the records in iRecertificationSignage matching the given primary key.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationSignageID As Guid) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try

            ' Create the command with which to retrieve the data
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameter
                scCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns the records in iRecertificationSignage matching the given primary key, in the given order.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationSignageID As Guid) As clsDtiRecertificationSignage

        Dim dtiTable As clsDtiRecertificationSignage

        Try

            ' Create the command with which to retrieve the data
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameter
                scCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dtiTable = New clsDtiRecertificationSignage()
                    sdaAdapter.Fill(dtiTable)

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataTable: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dtiTable

    End Function

    ''' <summary>
    ''' Returns all records in iRecertificationSignage.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiRecertificationSignage

        Dim dsiSet As clsDsiRecertificationSignage

        Try

            ' Create the command with which to retrieve the data
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dsiSet = New clsDsiRecertificationSignage()
                    sdaAdapter.Fill(dsiSet, "iRecertificationSignage")

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dsiSet

    End Function

    ''' <summary>
    ''' Returns all records in iRecertificationSignage.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiRecertificationSignage

        Dim dsiSet As clsDsiRecertificationSignage

        Try

            ' Create the command with which to retrieve the data
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dsiSet = New clsDsiRecertificationSignage()
                    sdaAdapter.Fill(dsiSet, "iRecertificationSignage")

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dsiSet

    End Function

    ''' <summary>
    ''' Returns all records matching the specified comparison criteria.
    ''' </summary>
    ''' <param name="scConnection"> The connection with which to execute the SqlCommand. </param>
    ''' <param name="aspParams"> An array of SqlParameter containing the desired WHERE criteria. </param>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationSignage

        Dim dsiSet As clsDsiRecertificationSignage

        Try
            Dim astrWhere As New List(Of String)

            ' Parse the given Parameters into a WHERE clause
            Dim strSqlQuery As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam As SqlClient.SqlParameter In aspParams
                If Not scParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next scParam
            If astrWhere.Count > 0 Then strSqlQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            ' Create the command with which to retrieve the data
            Using scCommand As New SqlClient.SqlCommand(strSqlQuery, scConnection)

                ' Add the parameters; their order derives from the Join() statement above
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' Fill the table based on the parameters
                    dsiSet = New clsDsiRecertificationSignage()
                    sdaAdapter.Fill(dsiSet, "iRecertificationSignage")

                End Using

            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        ' Return the results to the calling procedure
        Return dsiSet

    End Function

    ''' <summary>
    ''' Ensures that the ORDER BY clause holds only column names, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        Const strColumn As String = "(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))?(\s+(ASC|DESC))?"
        If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        Return strOrderBy
    End Function

#End Region


End Class
