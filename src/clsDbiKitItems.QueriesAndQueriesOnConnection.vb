Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiKitItems

#Region " Data Retrieval Methods "

    ''' <summary>
    ''' Filters on any mix of columns, joined with AND. With no parameters there is no WHERE clause
    ''' and every row is returned.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems

        Try

            'Initialize the conditions array list
            Dim alConditions As New List(Of String)

            'declare working variables
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Add the parameters to the select statement
            For Each spParam As SqlParameter In aspParams

                'make sure the parameter name has a leading `@`, which is a common mistake
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'Add the condition to the list of conditions
                If TypeOf (spParam.Value) Is String Then
                    ' The column name is the parameter name with '@' trimmed from both ends,
                    ' placed in brackets in the SQL, so every parameter name must match a column.
                    ' A string value is compared with LIKE, so the caller supplies any % or _
                    ' wildcards. Without them the match is exact.
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " LIKE " & spParam.ParameterName)
                Else
                    ' Every non-string value, DBNull included, is compared with "=". Under the
                    ' default ANSI_NULLS setting, a DBNull value matches no row.
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If

            Next

            'Update the select statement to include all conditions that were given
            If alConditions.Count > 0 Then strSelect &= " WHERE " & Join(alConditions.ToArray, " AND ")

            'Load the dataset with records from the database
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    ' The command takes the caller's SqlParameter objects themselves. A parameter
                    ' already held by another command's collection makes AddRange throw, so pass
                    ' new ones for each call.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dstData As New clsDsiKitItems
                        ' The source-table name must match the table name in the typed data set,
                        ' or Fill adds a separate untyped table for the rows.
                        sdaAdapter.Fill(dstData, "iKitItems")
                        ' Returning inside the Using blocks disposes the adapter, command and
                        ' connection on the way out, so the connection is released on this path.
                        Return dstData
                    End Using 'sdaAdapter
                End Using 'scCommand
                scConnection.Close()
            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            ' Rethrown as is, so a thread abort keeps its own type instead of being wrapped by the
            ' handler below.
            Throw

        Catch excError As Exception

            ' Every other failure, including a parameter name without '@', leaves as an
            ' ApplicationException. The original exception is kept as InnerException and its
            ' message is appended.
            Throw New ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Works like GetDataSetLike, with the checked sort appended after the WHERE clause, since
    ''' ORDER BY must come last. A rejected sort throws before the connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems

        Try

            'Initialize the conditions array list
            Dim alConditions As New List(Of String)

            'declare working variables
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Add the parameters to the select statement
            For Each spParam As SqlParameter In aspParams

                'make sure the parameter name has a leading `@`, which is a common mistake
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'Add the condition to the list of conditions
                If TypeOf (spParam.Value) Is String Then
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " LIKE " & spParam.ParameterName)
                Else
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If

            Next

            'Update the select statement to include all conditions that were given
            If alConditions.Count > 0 Then strSelect &= " WHERE " & Join(alConditions.ToArray, " AND ")

            'Append the sort
            strSelect &= " ORDER BY " & CheckedKitItemsOrderBy(strOrderBy)

            'Load the dataset with records from the database
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dstData As New clsDsiKitItems
                        sdaAdapter.Fill(dstData, "iKitItems")
                        Return dstData
                    End Using 'sdaAdapter
                End Using 'scCommand
                scConnection.Close()
            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            ' A rejected sort expression also arrives here and is wrapped in the same way.
            Throw New ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Exact match on the key. A key with no record gives a data set with no rows, not an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngKitItemID As Long) As clsDsiKitItems

        Try

            'declare working variables
            Const strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID"

            'Load the datatable with records from the database
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    ' A Long value makes this a bigint parameter.
                    scCommand.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dstData As New clsDsiKitItems
                        sdaAdapter.Fill(dstData, "iKitItems")
                        Return dstData
                    End Using 'sdaAdapter
                End Using 'scCommand
                scConnection.Close()
            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' The sort string comes first here, before the key. It is checked before the connection is
    ''' opened.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngKitItemID As Long) As clsDsiKitItems

        Try

            'declare working variables
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID ORDER BY " & CheckedKitItemsOrderBy(strOrderBy)

            'Load the datatable with records from the database
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dstData As New clsDsiKitItems
                        sdaAdapter.Fill(dstData, "iKitItems")
                        Return dstData
                    End Using 'sdaAdapter
                End Using 'scCommand
                scConnection.Close()
            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Runs the same query as GetDataSet(Long), but failures are reported under the GetRecord name.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngKitItemID As Long) As clsDsiKitItems

        Try

            'declare working variables
            Const strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID"

            'Load the datatable with records from the database
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dstData As New clsDsiKitItems
                        sdaAdapter.Fill(dstData, "iKitItems")
                        Return dstData
                    End Using 'sdaAdapter
                End Using 'scCommand
                scConnection.Close()
            End Using 'scConnection


        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetRecord: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Unlike the Like variants, string values are matched with "=" here, so % and _ are taken as
    ''' literal characters.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems

        Try

            'Initialize the conditions array list
            Dim alConditions As New List(Of String)

            'declare working variables
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Add the parameters to the select statement
            For Each spParam As SqlParameter In aspParams

                'make sure the parameter name has a leading `@`, which is a common mistake
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'Add the condition to the list of conditions
                alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)

            Next

            'Update the select statement to include all conditions that were given
            If alConditions.Count > 0 Then strSelect &= " WHERE " & Join(alConditions.ToArray, " AND ")

            'Load the datatable with records from the database
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dstData As New clsDsiKitItems
                        sdaAdapter.Fill(dstData, "iKitItems")
                        Return dstData
                    End Using 'sdaAdapter
                End Using 'scCommand
                scConnection.Close()
            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetRecord: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' String values are matched with LIKE and other values with "=", as in GetDataSetLike.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems

        Try

            'Initialize the conditions array list
            Dim alConditions As New List(Of String)

            'declare working variables
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Add the parameters to the select statement
            For Each spParam As SqlParameter In aspParams

                'make sure the parameter name has a leading `@`, which is a common mistake
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'Add the condition to the list of conditions
                If TypeOf (spParam.Value) Is String Then
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " LIKE " & spParam.ParameterName)
                Else
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If

            Next

            'Update the select statement to include all conditions that were given
            If alConditions.Count > 0 Then strSelect &= " WHERE " & Join(alConditions.ToArray, " AND ")

            'Load the datatable with records from the database
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Dim dstData As New clsDsiKitItems
                        sdaAdapter.Fill(dstData, "iKitItems")
                        Return dstData
                    End Using 'sdaAdapter
                End Using 'scCommand
                scConnection.Close()
            End Using 'scConnection

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetRecord: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' The caller owns the connection, and it is not disposed here. Fill opens it if it is closed
    ''' and closes it again afterwards.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriKitItems

        Dim driKitItems As clsDriKitItems = Nothing

        Try

            'declare working variables
            '--------------------------
            Const strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Load the datatable with records from the database
            '--------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiKitItems As New clsDtiKitItems
                        sdaAdapter.Fill(dtiKitItems)
                        ' With no WHERE clause and no ORDER BY, the server decides which row comes
                        ' first. An empty table gives Nothing.
                        If dtiKitItems.Rows.Count > 0 Then driKitItems = dtiKitItems.Rows(0)
                    End Using
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

        Return driKitItems

    End Function

    ''' <summary>
    ''' Follows the same connection rules as the overload above, and every value, strings included,
    ''' is compared with "=".
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriKitItems

        Dim driKitItems As clsDriKitItems = Nothing

        Try

            'Initialize the conditions list
            Dim alConditions As New List(Of String)

            'declare working variables
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Add the parameters to the select statement
            For Each spParam As SqlParameter In aspParams

                'make sure the parameter name has a leading `@`, which is a common mistake
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'Add the condition to the list of conditions
                alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)

            Next

            'Update the select statement to include all conditions that were given
            If alConditions.Count > 0 Then strSelect &= " WHERE " & Join(alConditions.ToArray, " AND ")

            'Load the datatable with records from the database
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiKitItems As New clsDtiKitItems
                        sdaAdapter.Fill(dtiKitItems)
                        ' When several rows match, only the first is returned. With no ORDER BY,
                        ' which row that is can vary.
                        If dtiKitItems.Rows.Count > 0 Then driKitItems = dtiKitItems.Rows(0)
                    End Using
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

        Return driKitItems

    End Function

    ''' <summary>
    ''' Strings match with LIKE as in GetDataSetLike. The result is the first matching row, or
    ''' Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriKitItems

        Dim driKitItems As clsDriKitItems = Nothing

        Try

            'Initialize the conditions list
            Dim alConditions As New List(Of String)

            'declare working variables
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Add the parameters to the select statement
            For Each spParam As SqlParameter In aspParams

                'make sure the parameter name has a leading `@`, which is a common mistake
                If (Not spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                'Add the condition to the list of conditions
                If TypeOf (spParam.Value) Is String Then
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " LIKE " & spParam.ParameterName)
                Else
                    alConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & " = " & spParam.ParameterName)
                End If

            Next

            'Update the select statement to include all conditions that were given
            If alConditions.Count > 0 Then strSelect &= " WHERE " & Join(alConditions.ToArray, " AND ")

            'Load the datatable with records from the database
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiKitItems As New clsDtiKitItems
                        sdaAdapter.Fill(dtiKitItems)
                        If dtiKitItems.Rows.Count > 0 Then driKitItems = dtiKitItems.Rows(0)
                    End Using
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

        Return driKitItems

    End Function

    ''' <summary>
    ''' Returns Nothing when no row has the key.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngKitItemID As Long) As clsDriKitItems

        Dim driKitItems As clsDriKitItems = Nothing

        Try

            'declare working variables
            '--------------------------
            Const strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID"

            'Load the datatable with records from the database
            '--------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtiKitItems As New clsDtiKitItems
                        sdaAdapter.Fill(dtiKitItems)
                        If dtiKitItems.Rows.Count > 0 Then driKitItems = dtiKitItems.Rows(0)
                    End Using
                End Using
            End Using


        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

        Return driKitItems

    End Function

    ''' <summary>
    ''' The returned table is not disposed and belongs to the caller. The connection is handled as
    ''' in GetDataRow.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiKitItems

        Try

            'declare working variables
            '--------------------------
            Const strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

            'Load the datatable with records from the database
            '--------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiKitItems As New clsDtiKitItems
                    sdaAdapter.Fill(dtiKitItems)
                    Return dtiKitItems
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' The sort string comes before the connection here. A rejected sort throws before any query
    ''' runs.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiKitItems

        Try

            'declare working variables
            '--------------------------
            Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] ORDER BY " & CheckedKitItemsOrderBy(strOrderBy)

            'Load the datatable with records from the database
            '--------------------------------------------------
            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Dim dtiKitItems As New clsDtiKitItems
                    sdaAdapter.Fill(dtiKitItems)
                    Return dtiKitItems
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Guards the sort text, which is appended to the SQL exactly as given. Each comma-separated
    ''' term must be one of the four columns, with or without brackets, followed by at most ASC or
    ''' DESC, or an ApplicationException is thrown. A Nothing value is returned without any check.
    ''' </summary>
    Private Shared Function CheckedKitItemsOrderBy(ByVal strOrderBy As String) As String

        'Only the table's columns, each with an optional ASC or DESC, may be used for sorting
        If strOrderBy Is Nothing Then Return strOrderBy
        ' Sorting on a column is allowed only if it is in this list, so it must stay in step with
        ' the selected columns.
        Dim astrColumns() As String = {"KitItemID", "KitID", "ItemID", "KitItemQuantity"}
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Only spaces and tabs separate words, so a line break between a column and its
            ' direction leaves one unknown word and the term is rejected.
            Dim astrWords() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Brackets are stripped only for this check, and the returned text keeps them.
            ' Example: "[KitID] desc, ItemID" passes. "KitID DESC NULLS" fails because it has
            ' three words, and "KitID," fails because its empty last term has no words.
            Dim blnValid As Boolean = astrWords.Length >= 1 AndAlso astrWords.Length <= 2 AndAlso astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase)
            If blnValid AndAlso astrWords.Length = 2 Then blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
            If Not blnValid Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        Next
        ' The caller's string is returned as given, not rebuilt, so its own case and spacing reach
        ' the SQL.
        Return strOrderBy

    End Function

#End Region

End Class
