Option Strict Off

Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiKitItems

#Region " Methods "

    '''<summary>Get the rows for the current select.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataTable.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                ' The column name is derived from the parameter name, so the prefix is checked
                ' first. This exception is thrown inside Try, so callers receive it wrapped by the
                ' Catch below.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' The column comes from the parameter name with its "@" removed, so "@KitID"
                ' filters on [KitID]. A name that is not a column of iKitItems fails at the
                ' server. Filters are joined with AND, so a row must match every one.
                sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            ' With no parameters, no WHERE clause is added and every row of the table is returned.
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                ' The caller's parameter objects join this command's collection. None may already
                ' belong to another command's collection, or AddRange throws.
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dtTemp As New clsDtiKitItems
                    ' Fill opens a closed connection and closes it again afterwards, and it leaves
                    ' an open connection open. When no rows match, the table comes back empty
                    ' rather than as Nothing.
                    sdaAdapter.Fill(dtTemp)
                    Return dtTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not wrapped like other errors.
            Throw

        Catch ex As Exception
            ' Every other failure, including the validation errors above, is wrapped with the
            ' table name in the message. The original exception is kept as the inner exception.
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataTable: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select, in sorted order.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<param name="strOrderBy">A comma-delimited list of column names
    ''' on which to sort.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataTable.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                ' The rules match GetDataTable: each name must start with "@" and name a column.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' Filters here are equality only. Wildcard matching is done by GetDataTableSort's
                ' Like counterpart.
                sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            ' ORDER BY must follow the WHERE clause. An invalid sort list throws here, before any
            ' command is built.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dtTemp As New clsDtiKitItems
                    sdaAdapter.Fill(dtTemp)
                    Return dtTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataTable: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select, with filtering that allows
    ''' for wildcards.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataTable.</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' String values use LIKE, so "%" and "_" inside them act as wildcards. Every other
                ' value type compares with "=". The type is read from Value while the query is
                ' built, so Value must already be set.
                If TypeOf (spCurrent.Value) Is String Then
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    ' A DBNull value takes this branch. Under the default ANSI_NULLS setting, "=
                    ' NULL" matches no row.
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' Without parameters, no WHERE clause is added and the whole table is returned.
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dtTemp As New clsDtiKitItems
                    sdaAdapter.Fill(dtTemp)
                    Return dtTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataTable: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select, with filtering that
    ''' allows for wildcards, in sorted order.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataTable.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' Strings are matched with LIKE and everything else with "=", as in
                ' GetDataTableLike.
                If TypeOf (spCurrent.Value) Is String Then
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            ' The sort list is checked and appended after the WHERE clause.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dtTemp As New clsDtiKitItems
                    sdaAdapter.Fill(dtTemp)
                    Return dtTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataTable: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Find the unique row.</summary>
    '''<param name="lngKitItemID">The value for the KitItemID column.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The row in a standard iKitItemsDataTable.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngKitItemID As Int64) As clsDtiKitItems
        Try
            ' This is a fixed query. The ID is always sent as a parameter and never placed in the
            ' text.
            Const strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems] " & _
                    "WHERE [KitItemID] = @KitItemID"
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                ' AddWithValue infers bigint from the Int64 value. If no row has this ID, the
                ' returned table is empty.
                sqlComm.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dtTemp As New clsDtiKitItems
                    sdaAdapter.Fill(dtTemp)
                    Return dtTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataTable: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Find the unique row, in sorted order.</summary>
    '''<param name="lngKitItemID">The value for the KitItemID column.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<param name="strOrderBy">A comma-delimited list of column names
    ''' on which to sort.</param>
    '''<returns>The row in a standard iKitItemsDataTable.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngKitItemID As Int64) As clsDtiKitItems
        Try
            ' CheckOrderBy runs while the string is built, so a bad sort list throws before the
            ' command exists and reaches the caller wrapped.
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems] " & _
                    "WHERE [KitItemID] = @KitItemID ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                sqlComm.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dtTemp As New clsDtiKitItems
                    sdaAdapter.Fill(dtTemp)
                    Return dtTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataTable: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select.</summary>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiKitItems
        Try
            ' There is no filter, so every row in iKitItems is loaded.
            Const strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    ' The name "iKitItems" sends the rows into the data set's table of that name.
                    ' Under a name the data set lacks, Fill would add a new untyped table instead.
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select, in sorted order.</summary>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<param name="strOrderBy">A comma-delimited list of column names
    ''' on which to sort.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiKitItems
        Try
            ' The sort list is checked before the query runs, and an invalid one reaches the
            ' caller wrapped.
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems] ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    ' The same table name as GetDataSet is used, so the rows land in the typed
                    ' table.
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' Filters here are equality only, joined with AND. Wildcard matching is done by
                ' GetDataSetLike.
                sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                ' None of the caller's parameter objects may already belong to another command's
                ' collection.
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    ' When no rows match, the data set's table is left empty.
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select, in sorted order.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<param name="strOrderBy">A comma-delimited list of column names
    ''' on which to sort.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' As in GetDataSet, "@KitID" filters on [KitID].
                sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            ' ORDER BY must come after the WHERE clause, and its text is checked first.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select, with filtering that allows
    ''' for wildcards.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' Strings use LIKE, so "%" and "_" act as wildcards. Other types, DBNull included,
                ' compare with "=".
                If TypeOf (spCurrent.Value) Is String Then
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                ' The parameter values are never placed in the query text. Only their names appear
                ' there.
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Get the rows for the current select, with filtering that allows
    ''' for wildcards, in sorted order.</summary>
    '''<param name="aspParams">Zero or more SqlParameter objects used to filter rows.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The iKitItems data in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems
        Try
            Dim sbSelect As New List(Of String)
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems]"
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & spCurrent.ParameterName)
                End If
                ' Strings are matched with LIKE and everything else with "=", as in
                ' GetDataSetLike.
                If TypeOf (spCurrent.Value) Is String Then
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    sbSelect.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            If sbSelect.Count > 0 Then
                strSelect &= " WHERE " & Join(sbSelect.ToArray, " AND ")
            End If
            ' The sort list is checked and appended after the WHERE clause.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                sqlComm.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Find the unique row.</summary>
    '''<param name="lngKitItemID">The value for the KitItemID column.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<returns>The row in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngKitItemID As Int64) As clsDsiKitItems
        Try
            Const strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems] " & _
                    "WHERE [KitItemID] = @KitItemID"
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                ' The Int64 value is sent as bigint. A missing ID leaves the table empty.
                sqlComm.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function

    '''<summary>Find the unique row, in sorted order.</summary>
    '''<param name="lngKitItemID">The value for the KitItemID column.</param>
    '''<param name="scConnection">A SqlConnection to the database.</param>
    '''<param name="strOrderBy">A comma-delimited list of column names
    ''' on which to sort.</param>
    '''<returns>The row in a standard iKitItemsDataSet.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngKitItemID As Int64) As clsDsiKitItems
        Try
            ' The sort list is checked while the string is built, before any command is created.
            Dim strSelect As String = _
                    "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] " & _
                    "FROM [iKitItems] " & _
                    "WHERE [KitItemID] = @KitItemID ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqlComm As New SqlCommand(strSelect, scConnection)
                ' The ID is sent as a parameter, so only the sort text is concatenated, and that
                ' text has passed CheckOrderBy.
                sqlComm.Parameters.AddWithValue("@KitItemID", lngKitItemID)
                Using sdaAdapter As New SqlDataAdapter(sqlComm)
                    Dim dsTemp As New clsDsiKitItems
                    sdaAdapter.Fill(dsTemp, "iKitItems")
                    Return dsTemp
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                    "clsDbiKitItems.GetDataSet: " & _
                    "Error retrieving data from table ""iKitItems"": " & _
                    ex.Message, ex)
        End Try
    End Function


#End Region

End Class
