Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertificationCondition

#Region "SELECT Methods"

#Region "GetDataRowLike() Method"

    ''' <summary>
    ''' Retrieves one row of data from the table using a WHERE lookup string with similar functionality to the LIKE syntax with criteria based on field properties (less nulls).
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="aspParams">Parameters array (<i>null</i> to select all rows).</param>
    ''' <returns><see cref="clsDriRecertificationCondition" />
    ''' The filled object (<i>null</i> if empty).
    ''' </returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRecertificationCondition
        Dim driRecertificationCondition As clsDriRecertificationCondition = Nothing
        Try

            Dim lstrWheres As New List(Of String)

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstrWheres.ToArray, " AND ")

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    Using dtiRecertificationCondition As New clsDtiRecertificationCondition
                        sdaSelect.Fill(dtiRecertificationCondition)
                        If dtiRecertificationCondition.Rows.Count > 0 Then driRecertificationCondition = CType(dtiRecertificationCondition.Rows(0), clsDriRecertificationCondition)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
        Return driRecertificationCondition
    End Function

#End Region

#Region "GetDataRow() Method"

    ''' <summary>
    ''' Retrieves one row of data from the table using the primary key field as spec.
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="guidRecertificationConditionID">The primary key field search criteria.</param>
    ''' <returns><see cref="clsDriRecertificationCondition" />
    ''' The filled object (<i>null</i> if empty).
    ''' </returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationConditionID As System.Guid) As clsDriRecertificationCondition
        Dim driRecertificationCondition As clsDriRecertificationCondition = Nothing
        Try

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]" & _
                " WHERE [RecertificationConditionID] = @RecertificationConditionID"

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    Using dtiRecertificationCondition As New clsDtiRecertificationCondition
                        sdaSelect.Fill(dtiRecertificationCondition)
                        If dtiRecertificationCondition.Rows.Count > 0 Then driRecertificationCondition = CType(dtiRecertificationCondition.Rows(0), clsDriRecertificationCondition)
                    End Using
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataRow: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
        Return driRecertificationCondition
    End Function

#End Region

#Region "GetDataTable() Method"

    ''' <summary>
    ''' Retrieves <b>all</b> records.
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiRecertificationCondition
        Try

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTable = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTable)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region


#Region "GetDataTableSort() Method"

    ''' <summary>
    ''' Retrieves <b>all</b> rows of data and returns a strongly-typed table.
    ''' </summary>
    ''' <param name="strOrderBy">The <i>ORDER BY</i> clause search criteria.</param>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiRecertificationCondition
        Try

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition] ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTableSort = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region


#Region "GetDataTable( aspParams ) Method"

    ''' <summary>
    ''' Retrieves a set of rows based on the <i>WHERE</i> clause.
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="aspParams">Parameters array (<i>null</i> to select all rows).</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Try

            Dim lstrWheres As New List(Of String)

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstrWheres.ToArray, " AND ")

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTable = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTable)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataTableSort( strOrderBy, aspParams ) Method"

    ''' <summary>
    ''' Retrieves a set of rows based on the <i>WHERE</i> clause.
    ''' </summary>
    ''' <param name="strOrderBy">The <i>ORDER BY</i> clause search criteria.</param>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="aspParams">Parameters array (<i>null</i> to select all rows).</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Try

            Dim lstrWheres As New List(Of String)

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstrWheres.ToArray, " AND ")
            strSQL = strSQL & " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTableSort = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataTableLike( aspParams ) Method"

    ''' <summary>
    ''' Retrieves a set of rows based on the <i>WHERE</i> clause with similar functionality to the LIKE syntax with criteria based on field properties (less nulls).
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="aspParams">Parameters array (<i>null</i> to select all rows).</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Try

            Dim lstrWheres As New List(Of String)

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstrWheres.ToArray, " AND ")

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTableLike = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTableLike)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataTableLikeSort( aspParams ) Method"

    ''' <summary>
    ''' Retrieves a set of rows based on the <i>WHERE</i> clause with similar functionality to the LIKE syntax with criteria based on field properties (less nulls).
    ''' </summary>
    ''' <param name="strOrderBy">The <i>ORDER BY</i> clause search criteria.</param>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="aspParams">Parameters array (<i>null</i> to select all rows).</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRecertificationCondition
        Try

            Dim lstrWheres As New List(Of String)

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstrWheres.ToArray, " AND ")
            strSQL = strSQL & " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTableLikeSort = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataTable( guidRecertificationConditionID ) Method"

    ''' <summary>
    ''' Retrieves a set of rows based on the <i>WHERE</i> clause against the primary key field.
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="guidRecertificationConditionID">The primary key field search criteria)</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationConditionID As System.Guid) As clsDtiRecertificationCondition
        Try

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]" & _
                " WHERE [RecertificationConditionID] = @RecertificationConditionID"

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTable = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTable)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataTableSort( strOrderBy, guidRecertificationConditionID ) Method"

    ''' <summary>
    ''' Retrieves a set of rows based on the <i>WHERE</i> clause against the primary key field.
    ''' </summary>
    ''' <param name="strOrderBy">The <i>ORDER BY</i> clause search criteria.</param>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="guidRecertificationConditionID">The primary key field search criteria)</param>
    ''' <returns><see cref="clsDtiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationConditionID As System.Guid) As clsDtiRecertificationCondition
        Try

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]" & _
                " WHERE [RecertificationConditionID] = @RecertificationConditionID" & " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddWithValue("@RecertificationConditionID", guidRecertificationConditionID)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTableSort = New clsDtiRecertificationCondition
                    sdaSelect.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataTable: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region


#Region "GetDataSet() Method"

    ''' <summary>
    ''' Retrieves <b>all</b> records.
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <returns><see cref="clsDsiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiRecertificationCondition
        Try

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataSet = New clsDsiRecertificationCondition
                    sdaSelect.Fill(GetDataSet, "iRecertificationCondition")
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "GetDataSetSort() Method"

    ''' <summary>
    ''' Retrieves <b>all</b> records.
    ''' </summary>
    ''' <param name="strOrderBy">The <i>ORDER BY</i> clause search criteria.</param>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <returns><see cref="clsDsiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiRecertificationCondition
        Try

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition] ORDER BY " & BuildOrderBy(strOrderBy)

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataSetSort = New clsDsiRecertificationCondition
                    sdaSelect.Fill(GetDataSetSort, "iRecertificationCondition")
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "GetDataSet( aspParams ) Method"

    ''' <summary>
    ''' Retrieves a set of rows based on the <i>WHERE</i> clause.
    ''' </summary>
    ''' <param name="scConnection">Active <see cref="System.Data.SqlClient.SqlConnection" /> object (required).</param>
    ''' <param name="aspParams">Parameters array (<i>null</i> to select all rows).</param>
    ''' <returns><see cref="clsDsiRecertificationCondition" />
    ''' The filled object.</returns>
    ''' <remarks>Transactioning and Connections are not handled by this function.</remarks>
    ''' <exception cref="ApplicationException">If a thread-abort occurs or any other error occurs.</exception>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRecertificationCondition
        Try

            Dim lstrWheres As New List(Of String)

            Dim strSQL As String = _
                "SELECT [RecertificationConditionID], [RecertificationCondition], [RecertificationConditionOrder]," & _
                " [RecertificationConditionIsActive] FROM [iRecertificationCondition]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstrWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstrWheres.Count > 0 Then strSQL &= " WHERE " & Join(lstrWheres.ToArray, " AND ")

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataSet = New clsDsiRecertificationCondition
                    sdaSelect.Fill(GetDataSet, "iRecertificationCondition")
                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRecertificationCondition.GetDataSet: Error retrieving data from table ""iRecertificationCondition"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim astrColumns() As String = {"RecertificationConditionID", "RecertificationCondition", "RecertificationConditionOrder", "RecertificationConditionIsActive"}
        Dim lstrTerms As New List(Of String)
        For Each strTerm As String In strOrderBy.Split(","c)
            Dim astrParts() As String = strTerm.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            Dim strColumn As String = astrParts(0)
            For Each strPrefix As String In New String() {"[iRecertificationCondition].", "iRecertificationCondition."}
                If strColumn.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then strColumn = strColumn.Substring(strPrefix.Length)
            Next
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            Dim strName As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strName Is Nothing Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            Dim strOut As String = "[" & strName & "]"
            If astrParts.Length = 2 Then
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
                strOut &= " " & strDirection
            End If
            lstrTerms.Add(strOut)
        Next
        Return Join(lstrTerms.ToArray, ", ")
    End Function

End Class
