' Reads rows from the iGoodsReceived table over a connection the caller supplies, and returns
' either a filled typed dataset or a single typed row. The filtered methods build their WHERE
' clause from SqlParameter names: each name, without its leading @, becomes a bracketed column,
' and the clauses are joined with AND. The Like variants compare string values with LIKE and all
' other values with =. The Sort variants add ORDER BY text only after CheckOrderBy has matched it
' against a pattern of column names. The Row methods run the query inside the given transaction
' and return Nothing when no row matches, and every method turns any failure other than a thread
' abort into an ApplicationException that wraps the original.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiGoodsReceived

#Region "Table Way"

    ''' <summary>
    ''' Guards the ORDER BY text, which is concatenated into SQL rather than passed as a parameter.
    ''' The text is returned unchanged when it is a comma-separated list of terms, for example
    ''' "GoodsReceivedDateTime DESC, [ItemID]" or "g.[ItemID] asc". Anything else throws, including
    ''' Nothing, an empty or blank string, a semicolon, parentheses or a quoted literal.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' One sort term is an optional qualifier followed by a dot, then a column name, then an
        ' optional ASC or DESC. Each name may be bracketed, but \w+ allows only letters, digits
        ' and underscores, so a bracketed name that contains a space is rejected.
        Const strTerm As String = "(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?"
        ' The ^ and $ anchors force the whole string to be a list of terms, not just to contain
        ' one. IgnoreCase lets "asc" and "Desc" through. The null check comes first because
        ' Regex.IsMatch does not accept Nothing.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*" & strTerm & "(\s*,\s*" & strTerm & ")*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        End If
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Returns every row of the table in the requested order. The sort text is checked inside the
    ''' Try, so a rejected sort also comes back wrapped by the catch below.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiGoodsReceived
        Try
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] ORDER BY " &
                CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    ' Fill loads the rows into the dataset's table named iGoodsReceived. If the
                    ' connection is closed, Fill opens it for the query and closes it again; if
                    ' the connection is already open, it is left open.
                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            ' Any other exception, including the @-name check and CheckOrderBy failures, is
            ' rethrown with a prefixed message, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data " &
                "from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The column name is taken from the parameter name, so the @ is required both to
                ' strip it and to make the name a valid SQL placeholder. The first bad name stops
                ' the call before any query runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes @ from both ends of the name. The rest of the name is placed in the
                ' SQL text as a column, so a parameter name must match a column of iGoodsReceived,
                ' or the server rejects the query.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same parameter objects are attached, so their values bind the placeholders
                ' written into the WHERE text. ADO.NET refuses a parameter object that is already
                ' held by another command's parameter collection.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data " &
                "from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Combines the equality filter of the previous method with a checked sort. ORDER BY is
    ''' appended after the WHERE clause, as SQL requires.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' The sort text is checked after the WHERE loop, so an invalid parameter name is
            ' reported before an invalid sort. Either error stops the call before the command is
            ' created.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data " &
                "from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of the parameter's Value, not on its
                ' SqlDbType. A Value of Nothing or DBNull is not a String, so it gets =.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data " &
                "from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' The LIKE filter of GetDataSetLike followed by a checked ORDER BY. It uses the same @ check
    ''' and the same rule for choosing between string and non-string values.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data " &
                "from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Record Way"

    ''' <summary>
    ''' Looks up rows by GoodsReceivedID with a fixed, typed parameter instead of a caller-built
    ''' list. If no row matches, the returned dataset has an empty table rather than raising an
    ''' error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngGoodsReceivedID As Long) As clsDsiGoodsReceived
        Try
            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " &
                    "FROM [iGoodsReceived] " &
                    "WHERE [GoodsReceivedID] = @GoodsReceivedID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, so the ID is sent as a
                ' bigint value.
                scCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data " &
                "from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' The same ID lookup with a checked ORDER BY added. The sort is validated while the SQL string
    ''' is built, so a bad sort throws before the command exists.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngGoodsReceivedID As Long) As clsDsiGoodsReceived
        Try
            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " &
                    "FROM [iGoodsReceived] " &
                    "WHERE [GoodsReceivedID] = @GoodsReceivedID " &
                    "ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data " &
                "from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as the GetDataSet overload that takes a Long, and returns the same
    ''' dataset. Only the prefix of the wrapped error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngGoodsReceivedID As Long) As clsDsiGoodsReceived
        Try
            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] " &
                    "FROM [iGoodsReceived] " &
                    "WHERE [GoodsReceivedID] = @GoodsReceivedID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetRecord: Error retrieving data from table " &
                """iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Builds the same equality WHERE clause as the GetDataSet overload that takes parameters. It
    ''' returns every matching row in the dataset, not just one.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetRecord: Error retrieving data from table " &
                """iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Uses the LIKE-for-strings rule of GetDataSetLike and returns all matching rows in a dataset.
    ''' Only the wrapped error message differs.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtlData As New clsDsiGoodsReceived

                    sdaAdapter.Fill(dtlData, "iGoodsReceived")
                    Return dtlData
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetRecord: Error retrieving data from table " &
                """iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Row Way"

    ''' <summary>
    ''' Reads the whole table into a standalone typed DataTable and returns its first row. There is
    ''' no ORDER BY, so the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDbiGoodsReceived.clsDriGoodsReceived
        Dim objRow As clsDbiGoodsReceived.clsDriGoodsReceived = Nothing
        Try
            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"

            ' The command is enlisted in the caller's transaction. SqlClient requires this when
            ' the connection has a pending local transaction; Nothing is accepted when there is
            ' none.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtlData As New clsDbiGoodsReceived.clsDtiGoodsReceived
                        sdaAdapter.Fill(dtlData)
                        ' Only the first row is kept. An empty result leaves objRow as Nothing, so
                        ' callers must check for Nothing instead of catching an error.
                        If dtlData.Rows.Count > 0 Then objRow = dtlData.Rows(0)
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table " &
                """iGoodsReceived"": " & ex.Message, ex)
        End Try
        ' The return is placed after the Try so that the no-rows case falls through with Nothing.
        Return objRow
    End Function

    ''' <summary>
    ''' Builds the same equality WHERE clause as the dataset methods, but inside the caller's
    ''' transaction. It returns the first match or Nothing, and any further matches are discarded.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiGoodsReceived.clsDriGoodsReceived
        Dim objRow As clsDbiGoodsReceived.clsDriGoodsReceived = Nothing
        Try
            Dim lstWhere As New List(Of String)
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String =
                "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtlData As New clsDbiGoodsReceived.clsDtiGoodsReceived
                        sdaAdapter.Fill(dtlData)
                        ' When several rows match, the row returned depends on the order the
                        ' server delivers them in, because no sort is applied here.
                        If dtlData.Rows.Count > 0 Then objRow = dtlData.Rows(0)
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            ' Don't do anything.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table " &
                """iGoodsReceived"": " & ex.Message, ex)
        End Try
        Return objRow
    End Function

#End Region

End Class
