Option Explicit On
Option Strict On
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemTracking

    ''' <summary>
    ''' This list is used for both filter parameter names and sort columns, and matches the SELECT
    ''' list of every query below. A name added here becomes usable in WHERE and ORDER BY text.
    ''' </summary>
    Private Shared ReadOnly mastrColumns() As String = {"ItemTrackingID", "ItemTrackingSerialNumber", "PalletID", "LotID", "IsInInventory", "InventoryID"}

    ''' <summary>
    ''' Returns True when the name is a column of the iItemTracking table.
    ''' </summary>
    Private Shared Function IsColumn(ByVal strName As String) As Boolean
        ' Case is ignored, so "@palletid" is accepted and the condition keeps the caller's
        ' spelling, "[palletid] = @palletid". That relies on the database resolving column names
        ' regardless of case. A null name matches nothing.
        Return Array.Exists(mastrColumns, Function(zstrColumn) String.Equals(zstrColumn, strName, StringComparison.OrdinalIgnoreCase))
    End Function


#Region "Methods"

#Region "GetDataTable Methods"

    ''' <summary>
    ''' Returns a DataTable filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataTable</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDtiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            ' Each parameter's name does double duty. Without its "@" it is the column filtered
            ' on, and as is it is the placeholder, so a filter on PalletID must be named
            ' "@PalletID". All conditions are combined with AND.
            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                Else
                    ' Example: parameters @PalletID and @IsInInventory give "WHERE [PalletID] =
                    ' @PalletID AND [IsInInventory] = @IsInInventory". A DBNull value matches no
                    ' rows, because "= NULL" is never true under SQL Server's default null
                    ' handling.
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            ' With no parameters there is no WHERE clause and every row of the table is returned.
            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' When the connection has an open transaction, stTransaction must be that transaction
            ' or SqlClient refuses to run the command.
            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                ' A SqlParameter can belong to only one SqlParameterCollection at a time, and
                ' disposing the command does not release it. Passing the same parameter objects to
                ' a second call makes AddRange throw, so build new ones for each call.
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdtaTable As New clsDtiItemTracking

                    ' No matching row gives an empty table, not an error.
                    zdadAdapter.Fill(zdtaTable)

                    Return zdtaTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped. The runtime raises it again at the end of
            ' any catch block, so wrapping it would gain nothing.
            Throw
        Catch ex As Exception
            ' The validation errors thrown above also end up here, so callers receive them as the
            ' inner exception under this prefix.
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataTable filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="strOrderBy">Required. Sort expression for query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataTable</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDtiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' The sort expression is checked after the filter is built. An invalid one throws
            ' before any command is created, and the catch below wraps the error.
            zstrSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdtaTable As New clsDtiItemTracking

                    zdadAdapter.Fill(zdtaTable)

                    Return zdtaTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataTable filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataTable</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDtiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                ElseIf TypeOf (nstrParameter.Value) Is String Then
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] LIKE " & nstrParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdtaTable As New clsDtiItemTracking

                    zdadAdapter.Fill(zdtaTable)

                    Return zdtaTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataTable filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="strOrderBy">Required. Sort expression for query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataTable</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDtiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                ElseIf TypeOf (nstrParameter.Value) Is String Then
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] LIKE " & nstrParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' An invalid or empty sort expression throws here, before the query runs.
            zstrSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdtaTable As New clsDtiItemTracking

                    zdadAdapter.Fill(zdtaTable)

                    Return zdtaTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a single-row DataTable from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="lngItemTrackingID">Required. Long. Column getting SELECTed by the query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <returns>DataTable</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal lngItemTrackingID As Long) As clsDtiItemTracking
        Try
            ' Filters on ItemTrackingID only. An ID with no row returns an empty table rather than
            ' throwing.
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID"

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                ' A Long value gives a bigint parameter.
                zcmmCommand.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdtaTable As New clsDtiItemTracking

                    zdadAdapter.Fill(zdtaTable)

                    Return zdtaTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a single-row DataTable from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="strOrderBy">Required. Sort expression for query.</param>
    ''' <param name="lngItemTrackingID">Required. Long. Column getting SELECTed by the query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <returns>DataTable</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal lngItemTrackingID As Long) As clsDtiItemTracking
        Try
            ' The sort expression is validated even though the filter is a single ID, so an empty
            ' or invalid one still throws.
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID ORDER BY " & CheckOrderBy(strOrderBy)

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                zcmmCommand.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdtaTable As New clsDtiItemTracking

                    zdadAdapter.Fill(zdtaTable)

                    Return zdtaTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region "GetDataSet Methods"

    ''' <summary>
    ''' Returns a strongly-typed DataSet filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <returns>DataSet</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDsiItemTracking
        Try
            ' A call with only a connection and transaction binds to this overload rather than the
            ' ParamArray one, because Visual Basic prefers a match that needs no ParamArray
            ' expansion. Both return every row.
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdsDataSet As New clsDsiItemTracking

                    ' Rows go into the data set's table named "iItemTracking". If the data set has
                    ' no table by that name, Fill adds a new one, so this name must match the
                    ' typed data set's table.
                    zdadAdapter.Fill(zdsDataSet, "iItemTracking")

                    Return zdsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a strongly-typed DataSet filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="strOrderBy">Required. Sort expression for query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <returns>DataSet</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction) As clsDsiItemTracking
        Try
            ' CheckOrderBy runs inside the Try, so a rejected sort expression comes out wrapped in
            ' the GetDataSet error.
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] ORDER BY " & CheckOrderBy(strOrderBy)

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdsDataSet As New clsDsiItemTracking

                    zdadAdapter.Fill(zdsDataSet, "iItemTracking")

                    Return zdsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a strongly-typed DataSet filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataSet</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDsiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            ' Same naming rule as GetDataTable: each parameter is "@" plus a column name, and the
            ' conditions are joined with AND.
            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                ' As in GetDataTable, these parameter objects stay attached to this command's
                ' collection and cannot be passed to another call.
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdsDataSet As New clsDsiItemTracking

                    zdadAdapter.Fill(zdsDataSet, "iItemTracking")

                    Return zdsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a strongly-typed DataSet filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="strOrderBy">Required. Sort expression for query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataSet</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDsiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' An invalid or empty sort expression throws here, before the query runs.
            zstrSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdsDataSet As New clsDsiItemTracking

                    zdadAdapter.Fill(zdsDataSet, "iItemTracking")

                    Return zdsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a strongly-typed DataSet filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataSet</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDsiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                ElseIf TypeOf (nstrParameter.Value) Is String Then
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] LIKE " & nstrParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdsDataSet As New clsDsiItemTracking

                    zdadAdapter.Fill(zdsDataSet, "iItemTracking")

                    Return zdsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a strongly-typed DataSet filled with the rows from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="strOrderBy">Required. Sort expression for query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <param name="aspParams">Array of SqlParameter objects used to specify conditions and sort expressions in the SQL statement.</param>
    ''' <returns>DataSet</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection, _
                                              ByVal stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDsiItemTracking
        Try
            Dim lstrWhere As New List(Of String)
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking]"
            Dim nstrParameter As SqlParameter

            For Each nstrParameter In aspParams
                If Not nstrParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & nstrParameter.ParameterName)
                ElseIf Not IsColumn(nstrParameter.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & nstrParameter.ParameterName)
                ElseIf TypeOf (nstrParameter.Value) Is String Then
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] LIKE " & nstrParameter.ParameterName)
                Else
                    lstrWhere.Add("[" & nstrParameter.ParameterName.Trim("@"c) & "] = " & nstrParameter.ParameterName)
                End If
            Next nstrParameter

            If lstrWhere.Count > 0 Then
                zstrSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            zstrSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                zcmmCommand.Parameters.AddRange(aspParams)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdsDataSet As New clsDsiItemTracking

                    zdadAdapter.Fill(zdsDataSet, "iItemTracking")

                    Return zdsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a single-row strongly-typed DataSet filled with the row from the iItemTracking table in the Cyrofen database.
    ''' </summary>
    ''' <param name="lngItemTrackingID">Required. Long. Column getting SELECTed by the query.</param>
    ''' <param name="scConnection">Required. SqlConnection object used to access the database.</param>
    ''' <param name="stTransaction">Required. SqlTransaction object used to process a series of SQL commands that must all succeed or fail as a group.</param>
    ''' <returns>DataSet</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal lngItemTrackingID As Long) As clsDsiItemTracking
        Try
            Dim zstrSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID] FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID"

            Using zcmmCommand As New SqlCommand(zstrSQL, scConnection, stTransaction)
                ' An ID with no row leaves the "iItemTracking" table of the data set empty rather
                ' than throwing.
                zcmmCommand.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)

                Using zdadAdapter As New SqlDataAdapter(zcmmCommand)
                    Dim zdsDataSet As New clsDsiItemTracking

                    zdadAdapter.Fill(zdsDataSet, "iItemTracking")

                    Return zdsDataSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

End Class
