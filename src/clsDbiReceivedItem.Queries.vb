Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiReceivedItem

#Region "Data Table retrieving methods"
    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by.</param>
    ''' <param name="aspParams">Optional list of parameters to match return values by.</param>
    ''' <returns>New instance of class "clsDtiReceivedItem".</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbiReceivedItem.clsDtiReceivedItem
        Try
            Dim lstWhere As New List(Of String) 'Create a new list
            ' The column list is repeated in every method of this class. Each copy must match the
            ' columns of the typed table, or Fill will not put values into the typed columns.
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]" 'Create query
            Dim oParam As SqlParameter
            For Each oParam In aspParams 'Loop through parameters
                ' Without the leading '@' the name could not be used both as the placeholder and
                ' as the source of the column name, so it is rejected before any SQL is built.
                If Not oParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                                          & oParam.ParameterName)
                End If
                ' The column name comes from the parameter name with the '@' trimmed from both
                ' ends, so each parameter must be named after a column. For example, @InventoryID
                ' gives "[InventoryID] = @InventoryID". Only the name becomes SQL text; the value
                ' is always sent as a bound parameter.
                lstWhere.Add("[" & oParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & oParam.ParameterName)
            Next
            ' With no parameters there is no WHERE clause, and the whole table is returned.
            ' Several parameters are joined with AND, so every one must match.
            If lstWhere.Count > 0 Then 'Add where clause
                sSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' The WHERE clause is complete before the sort text is checked and appended, so ORDER
            ' BY always comes last in the statement.
            CheckOrderBy(strOrderBy)
            sSql &= " ORDER BY " & strOrderBy 'Sort
            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                ' The connection is opened here, so Fill uses it as it is and leaves the closing
                ' to this block.
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    ' The caller's own SqlParameter objects are attached to this command. A
                    ' parameter can belong to only one collection at a time, so callers should
                    ' pass new parameter objects for each call.
                    cmm.Parameters.AddRange(aspParams)
                    Using da = New SqlDataAdapter(cmm)
                        ' The result is created only after the query text and parameters are
                        ' ready. If Fill fails, the wrapped exception is raised and no partly
                        ' filled table is returned.
                        GetDataTableSort = New clsDtiReceivedItem
                        da.Fill(GetDataTableSort)
                    End Using
                End Using
                ' If an exception occurs, this line is skipped, but the Using block still closes
                ' the connection.
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            ' This catch also wraps the ApplicationException thrown for a bad parameter name or
            ' sort expression. Callers therefore find that message on the inner exception.
            ' ThreadAbortException is rethrown above so that it keeps its type.
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="aspParams">Optional list of parameters to match return values by.</param>
    ''' <returns>New instance of class "clsDtiReceivedItem".</returns>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiReceivedItem.clsDtiReceivedItem
        Try
            Dim lstWhere As New List(Of String)
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]" 'Create query
            Dim param As SqlParameter
            For Each param In aspParams 'Loop through parameters
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                                          & param.ParameterName)
                End If
                ' The choice between LIKE and = depends on the .NET type of Value, not on
                ' SqlDbType. Only a String value gets LIKE, and the caller puts any % or _
                ' wildcards in the value itself. A value of Nothing or DBNull is not a String, so
                ' it falls through to =.
                If TypeOf param.Value Is String Then
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & param.ParameterName) 'LIKE parameters for strings
                Else
                    ' Guids, dates, numbers and booleans are compared exactly, because LIKE only
                    ' makes sense for text.
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & param.ParameterName) 'Regular parameters for other types
                End If
            Next
            If lstWhere.Count > 0 Then 'Add where clause
                sSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    cmm.Parameters.AddRange(aspParams)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataTableLike = New clsDtiReceivedItem
                        da.Fill(GetDataTableLike)
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem". Performs a LIKE query
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by.</param>
    ''' <param name="aspParams">Optional list of parameters to match return values by.</param>
    ''' <returns>New instance of class "clsDtiReceivedItem".</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
    As clsDbiReceivedItem.clsDtiReceivedItem
        Try
            Dim lstWhere As New List(Of String) 'Create new list
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]" 'Create query
            Dim param As SqlParameter
            For Each param In aspParams 'Loop through parameters
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                                          & param.ParameterName)
                End If
                If TypeOf param.Value Is String Then
                    ' Same rule as GetDataTableLike: String values use LIKE with the caller's own
                    ' wildcards.
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & param.ParameterName)
                Else
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & param.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then 'Add where clause
                sSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' Checked here, after the WHERE clause and before the ORDER BY text is added.
            CheckOrderBy(strOrderBy)
            sSql &= " ORDER BY " & strOrderBy 'Sort
            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    cmm.Parameters.AddRange(aspParams)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataTableLikeSort = New clsDtiReceivedItem
                        da.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <returns>New instance of class "clsDtiReceivedItem".</returns>
    Friend Shared Function GetDataTable(ByVal guidiReceivedItemID As Guid) As clsDbiReceivedItem.clsDtiReceivedItem
        Try
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem] WHERE [iReceivedItemID] = @iReceivedItemID" 'Create Query

            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    ' A Guid value makes AddWithValue send a uniqueidentifier. An ID with no
                    ' matching row gives an empty table, not an error.
                    cmm.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataTable = New clsDtiReceivedItem
                        da.Fill(GetDataTable)
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by.</param>
    ''' <returns>New instance of class "clsDtiReceivedItem".</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidiReceivedItemID As Guid) _
    As clsDbiReceivedItem.clsDtiReceivedItem
        Try
            ' The sort text is checked before it is joined into the query string.
            CheckOrderBy(strOrderBy)
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem] WHERE [iReceivedItemID] = @iReceivedItemID" & " ORDER BY " & strOrderBy 'Create query and sort

            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    ' Same typed Guid binding as GetDataTable; the sort only matters if more than
                    ' one row shares the ID.
                    cmm.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataTableSort = New clsDtiReceivedItem
                        da.Fill(GetDataTableSort)
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataTable: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Data Set retrieving methods"
    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <returns>New instance of class "clsDsiReceivedItem".</returns>
    Friend Overloads Shared Function GetDataSet() As clsDsiReceivedItem
        Try
            ' No filter: every row of the table is read into the data set.
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"
            Using cnn = New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataSet = New clsDsiReceivedItem
                        ' The rows go into the data set table named "iReceivedItem". This name
                        ' must match the typed table's name, or Fill adds a separate untyped table
                        ' instead.
                        da.Fill(GetDataSet, "iReceivedItem")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataSet: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="strOrderBy">Column or columns to sort by.</param>
    ''' <returns>New instance of class "clsDsiReceivedItem".</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
    As clsDsiReceivedItem
        Try
            ' Without parameters there is no WHERE clause, so the checked sort text follows the
            ' FROM directly.
            CheckOrderBy(strOrderBy)
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]" & " ORDER BY " & strOrderBy
            Using cnn = New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataSetSort = New clsDsiReceivedItem
                        da.Fill(GetDataSetSort, "iReceivedItem")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataSet: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="aspParams">Optional list of parameters to match return values by.</param>
    ''' <returns>New instance of class "clsDsiReceivedItem".</returns>
    Friend Overloads Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiReceivedItem
        Try
            Dim lstWhere As New List(Of String)
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"
            Dim param As SqlParameter
            For Each param In aspParams 'Loop through parameters
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                                          & param.ParameterName)
                End If
                ' Exact match only: every parameter becomes "[Column] = @Column", whatever the
                ' type of its value.
                lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & param.ParameterName)
            Next
            If lstWhere.Count > 0 Then 'Add where clause
                sSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    cmm.Parameters.AddRange(aspParams)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataSet = New clsDsiReceivedItem
                        ' Fill uses the same table name as the other GetDataSet methods, so the
                        ' rows land in the typed table.
                        da.Fill(GetDataSet, "iReceivedItem")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataSet: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="aspParams">Optional list of parameters to match return values by.</param>
    ''' <param name="strOrderBy">Column or columns to sort by.</param>
    ''' <returns>New instance of class "clsDsiReceivedItem".</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
    As clsDsiReceivedItem
        Try
            Dim lstWhere As New List(Of String)
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"
            Dim param As SqlParameter
            For Each param In aspParams 'Loop through parameters
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                                          & param.ParameterName)
                End If
                ' Exact match, like GetDataSet. The sort text is checked and appended only after
                ' this loop.
                lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & param.ParameterName)
            Next
            If lstWhere.Count > 0 Then 'Add where clause
                sSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            CheckOrderBy(strOrderBy)
            sSql &= " ORDER BY " & strOrderBy 'Sort
            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    cmm.Parameters.AddRange(aspParams)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataSetSort = New clsDsiReceivedItem
                        da.Fill(GetDataSetSort, "iReceivedItem")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataSet: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="aspParams">Optional list of parameters to match return values by.</param>
    ''' <returns>New instance of class "clsDsiReceivedItem".</returns>
    Friend Overloads Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) _
    As clsDsiReceivedItem
        Try
            Dim lstWhere As New List(Of String)
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"
            Dim param As SqlParameter
            For Each param In aspParams 'Loop through parameters
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                                          & param.ParameterName)
                End If
                If TypeOf param.Value Is String Then
                    ' String values use LIKE with wildcards supplied in the value; every other
                    ' type uses =.
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & param.ParameterName)
                Else
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & param.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then 'Add where clause
                sSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    cmm.Parameters.AddRange(aspParams)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataSetLike = New clsDsiReceivedItem
                        da.Fill(GetDataSetLike, "iReceivedItem")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataSet: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <param name="aspParams">Optional list of parameters to match return values by.</param>
    ''' <returns>New instance of class "clsDsiReceivedItem".</returns>
    Friend Overloads Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
    As clsDsiReceivedItem
        Try
            Dim lstWhere As New List(Of String)
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem]"
            Dim param As SqlParameter
            For Each param In aspParams 'Loop through parameters
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " _
                                                          & param.ParameterName)
                End If
                If TypeOf param.Value Is String Then
                    ' Same LIKE or = choice as GetDataSetLike, made per parameter from the type of
                    ' its Value.
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] LIKE " & param.ParameterName)
                Else
                    lstWhere.Add("[" & param.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & param.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then 'Add where clause
                sSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            CheckOrderBy(strOrderBy)
            sSql &= " ORDER BY " & strOrderBy
            Using cnn = New SqlConnection(gConnectionString) 'Open and execute query
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    cmm.Parameters.AddRange(aspParams)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataSetLikeSort = New clsDsiReceivedItem
                        da.Fill(GetDataSetLikeSort, "iReceivedItem")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataSet: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Creates a new instance of a class for reading/writing to the table "iReceivedItem".
    ''' </summary>
    ''' <returns>New instance of class "clsDsiReceivedItem".</returns>
    Friend Overloads Shared Function GetDataSet(ByVal guidiReceivedItemID As Guid) As clsDsiReceivedItem
        Try
            Dim sSql As String = "SELECT [iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], " & _
                "[InventoryID], [ReceivedItemIsItem] FROM [iReceivedItem] WHERE [iReceivedItemID] = @iReceivedItemID"
            Using cnn = New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmm = New SqlCommand(sSql, cnn)
                    ' The ID is always bound as a parameter, so this query needs no name or sort
                    ' check.
                    cmm.Parameters.AddWithValue("@iReceivedItemID", guidiReceivedItemID)
                    Using da = New SqlDataAdapter(cmm)
                        GetDataSet = New clsDsiReceivedItem
                        da.Fill(GetDataSet, "iReceivedItem")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            'No need to do anything
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiReceivedItem.GetDataSet: Error retrieving data from table ""iReceivedItem"": " _
                                                  & ex.Message, ex)
        End Try
    End Function
#End Region


End Class
