#Region "Imports statements"

Option Strict On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Text.RegularExpressions

#End Region

''' <summary>
''' DBIL class for the ilnkTaskItems table
''' </summary>
Partial Friend NotInheritable Class clsDbilnkTaskItems

#Region "Public Methods"

    ''' <summary>
    ''' Gets a populated data table containing ilnkTaskItems records
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="aspParams">An array of SqlParameters used to filter the query</param>
    ''' <returns>A populated clsDtilnkTaskItems</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtilnkTaskItems
        Try
            Dim sWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            For Each p As SqlParameter In aspParams

                ' The parameter name, minus its '@', doubles as the column name. "@TaskID" yields
                ' "[TaskID] ... @TaskID", so every name must match a column of ilnkTaskItems or
                ' the server rejects the query.
                If Not p.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the Catch below wraps it once more.
                    ' Callers see this message after the "Error retrieving data" prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
                ElseIf TypeOf p.Value Is String Then
                    ' Only a String value switches to LIKE, so the caller supplies any wildcards:
                    ' "AB%" finds values starting with "AB", and a value with no wildcard behaves
                    ' much like equality. Trim("@"c) strips '@' from both ends of the name.
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] LIKE " & p.ParameterName)
                Else
                    ' Any non-String value is compared with "=", including Guid, numbers, dates
                    ' and Boolean.
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] = " & p.ParameterName)
                End If

            Next

            If (sWhereClause.Count > 0) Then

                ' Conditions are joined with AND, so a row must meet every parameter. With no
                ' parameters there is no WHERE clause and the whole table is loaded.
                strSQL += " WHERE " + Join(sWhereClause.ToArray(), " AND ")

            End If

            ' If stTransaction is given, it must belong to scConnection and that connection must
            ' be open. If the connection has a pending local transaction, SqlCommand refuses to
            ' run unless that transaction is passed here.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are attached here, not copies. ADO.NET
                ' lets a SqlParameter belong to only one parameter collection at a time.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtilnkTaskItems
                    ' Fill matches result columns to the typed table's columns by name, so the
                    ' SELECT list must keep those names. Fill opens a closed connection and closes
                    ' it again afterwards; an open one is left open. No matching row gives an
                    ' empty table, not an error.
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as is, so it is not wrapped into an
            ' ApplicationException by the catch below.
            Throw
        Catch ex As Exception
            ' Every other failure, such as a bad column name, a bad sort or a connection error,
            ' reaches the caller as an ApplicationException with the original as InnerException.
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data table containing ilnkTaskItems records
    ''' </summary>
    ''' <param name = "strOrderBy">Name of columns to sort the resulting table by</param>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="aspParams">An array of SqlParameters used to filter the query</param>
    ''' <returns>A populated clsDtilnkTaskItems</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtilnkTaskItems
        ' Builds the same filter as GetDataTableLike: LIKE for String values, "=" otherwise. It
        ' then appends the checked sort expression.
        Try
            Dim sWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            For Each p As SqlParameter In aspParams

                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
                ElseIf TypeOf p.Value Is String Then
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] LIKE " & p.ParameterName)
                Else
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] = " & p.ParameterName)
                End If

            Next

            If (sWhereClause.Count > 0) Then

                strSQL += " WHERE " + Join(sWhereClause.ToArray(), " AND ")

            End If

            ' The sort is checked before the command is built, so an expression with a disallowed
            ' character fails before any call to the server. ORDER BY must follow WHERE, so this
            ' append comes after the filter.
            strSQL += " ORDER BY " + SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtilnkTaskItems
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data table containing ilnkTaskItems records
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="guidilnkTaskItemsID">The value to assign to the [ilnkTaskItemsID] column to filter the query</param>
    ''' <returns>A populated clsDtilnkTaskItems</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidilnkTaskItemsID As Guid) As clsDtilnkTaskItems
        ' Loads rows whose key equals the given Guid; the result is an empty table when none
        ' match.
        Try
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                                   + " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Guid, so the parameter is sent as
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtilnkTaskItems
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data table containing ilnkTaskItems records sorted
    ''' </summary>
    ''' <param name = "strOrderBy">Name of columns to sort the resulting table by</param>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="guidilnkTaskItemsID">The value to assign to the [ilnkTaskItemsID] column to filter the query</param>
    ''' <returns>A populated clsDtilnkTaskItems</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidilnkTaskItemsID As Guid) As clsDtilnkTaskItems
        Try
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                                   + " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID" _
                                   + " ORDER BY " + SafeOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtilnkTaskItems
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data set containing ilnkTaskItems records
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsilnkTaskItems
        Try
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    ' The name "ilnkTaskItems" sends the rows into the typed data set's table of
                    ' that name. Without it, Fill would put them in a new table named "Table".
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data set containing ilnkTaskItems records sorted
    ''' </summary>
    ''' <param name = "strOrderBy">Name of columns to sort the resulting table by</param>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsilnkTaskItems
        Try
            ' Loads every row of the table, unfiltered, in the order given by the checked sort
            ' expression.
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                                   + " ORDER BY " + SafeOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data set containing ilnkTaskItems records
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="aspParams">An array of SqlParameters used to filter the query</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
        ' Unlike GetDataSetLike, this overload compares every parameter with "=", String values
        ' included, so wildcard characters match literally.
        Try
            Dim sWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            For Each p As SqlParameter In aspParams

                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
                Else
                    ' Strings use "=" here too, so "AB%" matches only a value that is exactly
                    ' "AB%".
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] = " & p.ParameterName)
                End If

            Next

            If (sWhereClause.Count > 0) Then

                strSQL += " WHERE " + Join(sWhereClause.ToArray(), " AND ")

            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data set containing ilnkTaskItems records sorted
    ''' </summary>
    ''' <param name = "strOrderBy">Name of columns to sort the resulting table by</param>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="aspParams">An array of SqlParameters used to filter the query</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
        ' Like the filtered GetDataSet above, every parameter is compared with "="; the checked
        ' sort is appended after the WHERE clause.
        Try
            Dim sWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            For Each p As SqlParameter In aspParams

                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
                Else
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] = " & p.ParameterName)
                End If

            Next

            If (sWhereClause.Count > 0) Then

                strSQL += " WHERE " + Join(sWhereClause.ToArray(), " AND ")

            End If

            strSQL += " ORDER BY " + SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data set containing ilnkTaskItems records
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="aspParams">An array of SqlParameters used to filter the query</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
        ' Data set counterpart of GetDataTableLike: LIKE for String values, "=" for all others.
        Try
            Dim sWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            For Each p As SqlParameter In aspParams

                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
                ElseIf TypeOf p.Value Is String Then
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] LIKE " & p.ParameterName)
                Else
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] = " & p.ParameterName)
                End If

            Next

            If (sWhereClause.Count > 0) Then

                strSQL += " WHERE " + Join(sWhereClause.ToArray(), " AND ")

            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data set containing ilnkTaskItems records sorted
    ''' </summary>
    ''' <param name = "strOrderBy">Name of columns to sort the resulting table by</param>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="aspParams">An array of SqlParameters used to filter the query</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
        ' Same filter as GetDataSetLike, then the checked sort expression after the WHERE clause.
        Try
            Dim sWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            For Each p As SqlParameter In aspParams

                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
                ElseIf TypeOf p.Value Is String Then
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] LIKE " & p.ParameterName)
                Else
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] = " & p.ParameterName)
                End If

            Next

            If (sWhereClause.Count > 0) Then

                strSQL += " WHERE " + Join(sWhereClause.ToArray(), " AND ")

            End If

            strSQL += " ORDER BY " + SafeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated data set containing ilnkTaskItems records
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="guidilnkTaskItemsID">The value to assign to the [ilnkTaskItemsID] column to filter the query</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidilnkTaskItemsID As Guid) As clsDsilnkTaskItems
        ' Same query as GetRecord by key; both return a clsDsilnkTaskItems with the rows in its
        ' "ilnkTaskItems" table.
        Try
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                                   + " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated ilnkTaskItemsRecord for a given unique id
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="guidilnkTaskItemsID">The value to assign to the [ilnkTaskItemsID] column to filter the query</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidilnkTaskItemsID As Guid) As clsDsilnkTaskItems
        ' Despite the name, a data set is returned, not a single row. Callers read the
        ' "ilnkTaskItems" table, which is empty when no row has this key.
        Try
            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]" _
                                   + " WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a populated ilnkTaskItemsRecord given a set of filter parameters
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use to connect to the database</param>
    ''' <param name="stTransaction">The SqlTransaction to assign to the query (Optional, can be Nothing. If specified, the SqlConnection must also be specified)</param>
    ''' <param name="aspParams">An array of SqlParameters used to filter the query</param>
    ''' <returns>A populated clsDsilnkTaskItems</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
        ' Every row matching all parameters is loaded, not only the first. A filter that is not
        ' unique can give several rows, and no parameters gives the whole table.
        Try
            Dim sWhereClause As New List(Of String)

            Dim strSQL As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"

            For Each p As SqlParameter In aspParams

                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
                Else
                    ' Equality only, as in the filtered GetDataSet; String values are not matched
                    ' as patterns.
                    sWhereClause.Add("[" + p.ParameterName.Trim("@"c) + "] = " & p.ParameterName)
                End If

            Next

            If (sWhereClause.Count > 0) Then

                strSQL += " WHERE " + Join(sWhereClause.ToArray(), " AND ")

            End If

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Dim dsDataSet As New clsDsilnkTaskItems()
                    sdaDataAdapter.Fill(dsDataSet, "ilnkTaskItems")
                    Return dsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems"": " + ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Checks that a sort expression holds only column names, brackets, commas, dots and spaces
    ''' </summary>
    ''' <param name = "strOrderBy">Name of columns to sort the resulting table by</param>
    ''' <returns>The unchanged sort expression</returns>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' Only word characters (letters, digits, underscore), whitespace, commas, dots and square
        ' brackets pass. For example "TaskID DESC, [ItemID]" passes, while "TaskID-1" fails on the
        ' hyphen. This checks characters only, not column names: an unknown column passes here and
        ' fails later at the server. A Nothing expression skips the match.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s,\.\[\]]*$") Then
            Throw New ApplicationException("Invalid sort expression: " + strOrderBy)
        End If
        ' The expression is returned exactly as given, not quoted or escaped, because callers
        ' append it straight into the SQL text.
        Return strOrderBy
    End Function

#End Region

End Class
