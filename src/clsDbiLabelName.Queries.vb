Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiLabelName

#Region "Get Row"

#Region "Get Row by Params"

#Region "Equals"

    ''' <summary>Gets a data row from the "iLabelName" table.</summary>
    ''' <param name="aspParams">A list of parameters to constraint the data retrieved;
    ''' none, get every row; one, get every row where the conditions are met;
    ''' many; get every row where the conditions are met, as specified by the "AND" boolean operator.</param>
    ''' <returns>A clsDriLabelName object.</returns>
    Friend Shared Function GetDataRow(ParamArray aspParams() As SqlParameter) As clsDriLabelName

        Try

            Dim driData As clsDriLabelName = Nothing
            Dim asWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            ' Names are checked before any connection opens, so a bad name fails without a round
            ' trip. Each parameter adds one condition, and duplicate names give duplicate
            ' conditions.
            For Each spParam As SqlParameter In aspParams
                ' A parameter whose name is Nothing fails on StartsWith with a
                ' NullReferenceException, which the Catch below wraps.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf IsValidParameterName(spParam.ParameterName) = False Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                Else
                    ' The parameter name without its '@' doubles as the column name, so
                    ' "@LabelNameForm" yields "[LabelNameForm] = @LabelNameForm". A name reaches
                    ' the SQL text only after it has matched ^@\w+$ above, which keeps brackets,
                    ' spaces and quotes out of the statement.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If asWhere.Count > 0 Then
                ' Conditions are joined with AND: two parameters give "WHERE [LabelNameForm] =
                ' @LabelNameForm AND [LabelNameText] = @LabelNameText". With no parameters there
                ' is no WHERE, and every row is read.
                strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    ' A SqlParameter can belong to only one SqlParameterCollection at a time.
                    ' Passing the same parameter objects to a second call can fail with an
                    ' ArgumentException, so build new parameters for each call.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        Using dtiData As New clsDbiLabelName.clsDtiLabelName
                            daAdapter.Fill(dtiData)
                            ' Only the first row is returned and the rest are dropped. The query
                            ' has no ORDER BY, so SQL Server does not fix which matching row comes
                            ' first. Nothing is returned when no row matches.
                            If dtiData.Rows.Count > 0 Then
                                driData = dtiData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return driData

        Catch exThreadAbort As Threading.ThreadAbortException
            ' The abort is rethrown untouched so that the general Catch below does not turn it
            ' into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure is rewrapped, including the name checks thrown inside this Try.
            ' Callers then see one ApplicationException carrying the method prefix, with the first
            ' error kept as InnerException.
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Like"

    ''' <summary>Gets a data row from the "iLabelName" table.</summary>
    ''' <param name="aspParams">A list of parameters to constraint the data retrieved;
    ''' none, get every row; one, get every row where the conditions are met;
    ''' many; get every row where the conditions are met, as specified by the "AND" boolean operator.</param>
    ''' <returns>A clsDriLabelName object.</returns>
    Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlParameter) As clsDriLabelName

        Try

            Dim driData As clsDriLabelName = Nothing
            Dim asWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf IsValidParameterName(spParam.ParameterName) = False Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                Else
                    ' Only String values get LIKE, so the caller puts any % or _ wildcards inside
                    ' the value. "Till%" matches every text starting with "Till", and a value with
                    ' no wildcard behaves like an exact match. Other types, including Nothing and
                    ' DBNull, fall to "=".
                    If TypeOf spParam.Value Is String Then
                        asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                    Else
                        asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            If asWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        Using dtiData As New clsDbiLabelName.clsDtiLabelName
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                ' The single-row rule matches GetDataRow: first row only, and
                                ' Nothing when no row matches.
                                driData = dtiData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return driData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

#Region "Get Row: Get all columns by Key"

    ''' <summary>Gets a data row from the "iLabelName" table.</summary>
    ''' <param name="guidLabelNameID">The LabelNameID of the specific data row to retrieve.</param>
    ''' <returns>A clsDriLabelName object.</returns>
    Friend Shared Function GetDataRow(ByVal guidLabelNameID As Guid) As clsDriLabelName

        Try

            Dim driData As clsDriLabelName = Nothing
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] WHERE [LabelNameID] = @LabelNameID"

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    ' A Guid value makes AddWithValue send the parameter as uniqueidentifier.
                    cmdCommand.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        Using dtiData As New clsDbiLabelName.clsDtiLabelName
                            daAdapter.Fill(dtiData)
                            If dtiData.Rows.Count > 0 Then
                                ' A key with no row gives Nothing rather than an exception.
                                driData = dtiData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return driData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

#Region "Get Table"

    ''' <summary>Gets a data table from the "iLabelName" table.</summary>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTable() As clsDtiLabelName

        Try

            Dim dtiData As clsDtiLabelName
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Gets a data table from the "iLabelName" table, sorted by the parameter.</summary>
    ''' <param name="strOrderBy">The column to sort the returned table by.</param>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiLabelName

        Try

            Dim dtiData As clsDtiLabelName
            ' ValidateOrderBy throws before the connection opens. Its exception is wrapped by the
            ' general Catch below like any database error.
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

#Region "Get Table with Params"

#Region "Equals"

    ''' <summary>Gets a data table from the "iLabelName" table.</summary>
    ''' <param name="aspParams">A list of parameters to constraint the data retrieved;
    ''' none, get every row; one, get every row where the conditions are met;
    ''' many; get every row where the conditions are met, as specified by the "AND" boolean operator.</param>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTable(ParamArray aspParams() As SqlParameter) As clsDtiLabelName

        ' VB binds a call with no arguments to the parameterless GetDataTable. This overload sees
        ' an empty array only when one is passed explicitly, and the result is then the same
        ' unfiltered table.
        Try

            Dim dtiData As clsDtiLabelName
            Dim asWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf IsValidParameterName(spParam.ParameterName) = False Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If asWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If


            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    ' The parameters are added after the WHERE text is final, so every placeholder
                    ' in strSQL has a matching value.
                    cmdCommand.Parameters.AddRange(aspParams) 'Append Parameters
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Gets a data table from the "iLabelName" table.</summary>
    ''' <param name="aspParams">A list of parameters to constraint the data retrieved;
    ''' none, get every row; one, get every row where the conditions are met;
    ''' many; get every row where the conditions are met, as specified by the "AND" boolean operator.</param>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtiLabelName

        Try

            Dim dtiData As clsDtiLabelName
            Dim asWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf IsValidParameterName(spParam.ParameterName) = False Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                Else
                    asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If asWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended only after the conditions
            ' are joined.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    cmdCommand.Parameters.AddRange(aspParams) 'Append Parameters
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Like"

    ''' <summary>Gets a data table from the "iLabelName" table.</summary>
    ''' <param name="aspParams">A list of parameters to constraint the data retrieved;
    ''' none, get every row; one, get every row where the conditions are met;
    ''' many; get every row where the conditions are met, as specified by the "AND" boolean operator.</param>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlParameter) As clsDtiLabelName

        Try

            Dim dtiData As clsDtiLabelName
            Dim asWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf IsValidParameterName(spParam.ParameterName) = False Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                Else
                    ' This follows the same rule as GetDataRowLike: strings use LIKE with
                    ' wildcards supplied by the caller, and every other value uses "=".
                    If TypeOf spParam.Value Is String Then
                        asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                    Else
                        asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            If asWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If


            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    cmdCommand.Parameters.AddRange(aspParams) 'Append Parameters
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Gets a data table from the "iLabelName" table, sorted by the parameter.</summary>
    ''' <param name="aspParams">A list of parameters to constraint the data retrieved;
    ''' none, get every row; one, get every row where the conditions are met;
    ''' many; get every row where the conditions are met, as specified by the "AND" boolean operator.</param>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtiLabelName

        Try

            Dim dtiData As clsDtiLabelName
            Dim asWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf IsValidParameterName(spParam.ParameterName) = False Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                Else
                    ' Strings use LIKE and every other value uses "=", as in GetDataTableLike.
                    If TypeOf spParam.Value Is String Then
                        asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                    Else
                        asWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            If asWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")
            End If

            ' The sort is checked after the WHERE clause is built but before the connection opens,
            ' so a bad sort also fails without a round trip.
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    cmdCommand.Parameters.AddRange(aspParams) 'Append Parameters
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

#Region "Get Table: Get all columns by Key"

    ''' <summary>Gets a data table from the "iLabelName" table.</summary>
    ''' <param name="guidLabelNameID">Used as a SQL WHERE condition to constraint the results against the LabelNameID column of type System.Guid.</param>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTable(ByVal guidLabelNameID As Guid) As clsDtiLabelName

        Try

            Dim dtiData As clsDtiLabelName
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] WHERE [LabelNameID] = @LabelNameID"

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    cmdCommand.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>Gets a data table from the "iLabelName" table, sorted by the parameter.</summary>
    ''' <param name="guidLabelNameID">Used as a SQL WHERE condition to constraint the results against the LabelNameID column of type System.Guid.</param>
    ''' <returns>A clsDtiLabelName object filled with data.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidLabelNameID As Guid) As clsDtiLabelName

        Try

            Dim dtiData As clsDtiLabelName
            ' The key condition comes before ORDER BY, and the sort expression is checked before
            ' the connection opens.
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] WHERE [LabelNameID] = @LabelNameID ORDER BY " & ValidateOrderBy(strOrderBy)

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    cmdCommand.Parameters.AddWithValue("@LabelNameID", guidLabelNameID)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dtiData = New clsDbiLabelName.clsDtiLabelName
                        daAdapter.Fill(dtiData)
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dtiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataTable: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

#Region "Get DataSet"

    ''' <summary>Gets a data set filled from the "iLabelName" table.</summary>
    Friend Shared Function GetDataSet() As clsDsiLabelName

        Try

            Dim dsiData As clsDsiLabelName
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dsiData = New clsDsiLabelName
                        ' Fill writes into the set's table named "iLabelName", and it adds a new
                        ' table with that name if the set has none.
                        daAdapter.Fill(dsiData, "iLabelName")
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dsiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Gets a data set filled from the "iLabelName" table, sorted by the parameter.</summary>
    ''' <param name="strOrderBy">The column to sort the returned table by.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiLabelName

        Try

            Dim dsiData As clsDsiLabelName
            Dim strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using conConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conConnection.Open()
                Using cmdCommand As New SqlCommand(strSQL, conConnection)
                    Using daAdapter As New SqlDataAdapter(cmdCommand)
                        dsiData = New clsDsiLabelName
                        ' The table name here must stay the same as in GetDataSet so both methods
                        ' fill the same table of the set.
                        daAdapter.Fill(dsiData, "iLabelName")
                    End Using
                End Using
                conConnection.Close()
            End Using

            Return dsiData

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiLabelName.GetDataSet: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)
        End Try
    End Function


#End Region

#Region "Validation"

    ''' <summary>Checks that a parameter name is a plain identifier that may be used as a column name.</summary>
    Private Shared Function IsValidParameterName(ByVal strName As String) As Boolean
        ' Nothing is treated as an empty string and fails the pattern. \w also admits digits and
        ' underscores, in any position after the '@'.
        Return Regex.IsMatch(If(strName, String.Empty), "^@\w+$")
    End Function

    ''' <summary>Checks that a sort expression only holds column names with an optional direction.</summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' One sort item is a bare or bracketed name, optionally qualified by one prefix and a dot,
        ' then an optional ASC or DESC in any case. "[LabelNameForm] DESC, LabelNameText" passes.
        ' "LabelNameText + 1" fails, and so does a bracketed name holding a space.
        Dim strItem As String = "(\[\w+\]|\w+)(\.(\[\w+\]|\w+))?(\s+(ASC|DESC))?"
        ' Nothing or an empty string fails, because the pattern needs at least one item.
        If Not Regex.IsMatch(If(strOrderBy, String.Empty), "^\s*" & strItem & "(\s*,\s*" & strItem & ")*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
        ' The input comes back unchanged, so its spacing and casing reach the SQL exactly as
        ' given.
        Return strOrderBy
    End Function

#End Region

End Class
