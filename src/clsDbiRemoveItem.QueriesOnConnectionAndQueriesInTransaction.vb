' Reads rows of the iRemoveItem table into the typed containers clsDsiRemoveItem (a data set) and
' clsDriRemoveItem (a single row). Each query method builds a SELECT of the eleven listed columns.
' It may add a WHERE clause made from the names of the SqlParameter objects passed in, using
' equality, or LIKE for string values in the Like variants, and may add an ORDER BY produced by
' BuildOrderBy; a SqlDataAdapter then fills the result. The GetDataSet and GetRecord methods run
' on a bare connection and return the whole filled data set, while the GetDataRow methods run
' inside a caller's transaction and return only the first row or Nothing. No state is kept between
' calls, and every failure other than a thread abort reaches the caller as an ApplicationException
' wrapping the original.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRemoveItem

#Region "Data Retrieval Methods"

    ''' <summary>
    ''' Retrieve all database records 
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem
        ' With no parameters every row is returned; otherwise each parameter both names a column
        ' and supplies its value, and all conditions must hold together. The caller keeps
        ' ownership of the connection: Fill opens it only if it is closed and closes it again
        ' afterwards, leaving an already open connection open.
        Try
            Dim lstQueryConditions As New List(Of String)
            ' The selected column list is fixed, but a condition may name any column of
            ' iRemoveItem, including one not selected here.
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                ' The '@' check runs inside the Try, so a badly named parameter reaches the caller
                ' wrapped in the outer ApplicationException, with this message after the table
                ' prefix.
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParameter.ParameterName)

                ' The column name is the parameter name with '@' trimmed from both ends; Option
                ' Strict Off lets the one-character string "@" pass as the Char that Trim expects.
                ' For example, @RemoveItemLot yields "[RemoveItemLot] = @RemoveItemLot", and a
                ' name that is not a column of iRemoveItem is rejected by the server when Fill
                ' runs.
                lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                ' Parameters @InventoryID and @RemoveItemIsActive give " WHERE [InventoryID] =
                ' @InventoryID AND [RemoveItemIsActive] = @RemoveItemIsActive"; with none, no
                ' WHERE is added.
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If

            ' No transaction is passed, and SqlClient refuses to run a command on a connection
            ' with a pending local transaction unless the command carries it; the GetDataRow
            ' methods accept one for that case.
            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)
                ' The same parameter objects whose names built the conditions now bind the values
                ' to those placeholders by name.
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    ' A new data set is made per call, so results from separate calls never merge.
                    Dim odsDataSet As New clsDsiRemoveItem
                    ' Fill writes into the typed set's table named "iRemoveItem"; when no row
                    ' matches, that table is simply empty and the set is still returned.
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    ' Returning inside the Using blocks still disposes the adapter and command;
                    ' the data set is not disposed and passes to the caller.
                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped; every other failure
            ' becomes an ApplicationException that keeps the original as InnerException.
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve all database records, and sort by specified order.
    ''' </summary>
    Friend Shared Function GetDataSetSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem
        ' Same filter as GetDataSet plus a caller-chosen sort. strOrderBy is required because
        ' BuildOrderBy rejects Nothing or an empty string, and that rejection is wrapped by the
        ' catch below too.
        Try
            Dim lstQueryConditions As New List(Of String)
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParameter.ParameterName)

                ' Only equality is used here, even for string values; GetDataSetLikeSort is the
                ' pattern-matching counterpart.
                lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If
            ' ORDER BY goes after the WHERE clause, as SQL requires; strOrderBy "RemoveItemDate
            ' DESC" adds " ORDER BY [RemoveItemDate] DESC".
            strQuery &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve all database records that are like parameters specified.
    ''' </summary>
    Friend Shared Function GetDataSetLike _
        (ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem
        ' Differs from GetDataSet only in how conditions are built: a parameter whose Value is a
        ' String is matched with LIKE, so the caller supplies any wildcards, such as "%A1%" to
        ' match values containing A1.
        Try
            Dim lstQueryConditions As New List(Of String)
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        pmParameter.ParameterName)

                ' The test is on the runtime type of Value, so Guid, Date, numeric, Boolean and
                ' DBNull values take the equality branch. For example, @RemoveItemLot = "L%" gives
                ' "[RemoveItemLot] LIKE @RemoveItemLot", while @RemoveItemQuantity = 5 gives
                ' "[RemoveItemQuantity] = @RemoveItemQuantity".
                If TypeOf pmParameter.Value Is String Then
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] LIKE " & pmParameter.ParameterName)
                Else
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
                End If
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                ' Both kinds of condition are joined with AND, so in the example above a row needs
                ' a lot starting with L and a quantity of 5.
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve all database records that are like parameters specified, and sort by specified order
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem
        ' Combines the LIKE-or-equality filter of GetDataSetLike with BuildOrderBy sorting; the
        ' sort text is checked before the query runs, so a bad sort fails even when no row would
        ' match.
        Try
            Dim lstQueryConditions As New List(Of String)
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        pmParameter.ParameterName)

                ' As in GetDataSetLike, text values use LIKE and every other value uses =.
                If TypeOf pmParameter.Value Is String Then
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] LIKE " & pmParameter.ParameterName)
                Else
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
                End If
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If
            ' Sort terms are emitted in the order given, so "RemoveItemLot, RemoveItemDate DESC"
            ' sorts by lot first and breaks ties with the latest date first.
            strQuery &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a single database record from the table based on the primary key provided.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidRemoveItemID As System.Guid) As clsDsiRemoveItem
        ' Looks up rows by RemoveItemID through the fixed placeholder @RemoveItemID, so no
        ' caller-supplied names reach the SQL; when no row has that value, the returned set holds
        ' an empty table.
        Try
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]" & _
            " WHERE [RemoveItemID] = @RemoveItemID"

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)

                ' AddWithValue infers the parameter type from the Guid, so the value is sent as a
                ' uniqueidentifier.
                cmCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a single database record from the table based on the primary key provided, and sort by specified order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, ByVal guidRemoveItemID As System.Guid) As clsDsiRemoveItem
        ' The filter is on RemoveItemID only, yet strOrderBy must still pass BuildOrderBy, so an
        ' empty sort fails here although the same lookup succeeds through GetDataSet.
        Try
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]" & _
            " WHERE [RemoveItemID] = @RemoveItemID" & _
                " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)

                cmCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a single database row from the table based on the primary key provided.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidRemoveItemID As System.Guid) As clsDsiRemoveItem
        ' Runs the same query as the key-based GetDataSet and returns the same data set; only the
        ' method named in the error message differs.
        Try
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]" & _
            " WHERE [RemoveItemID] = @RemoveItemID"

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)

                cmCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetRecord: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve all database records 
    ''' </summary>
    Friend Shared Function GetRecord _
        (ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem
        ' Same equality filter as the parameter-array GetDataSet, returning the whole filled data
        ' set rather than a single row.
        Try
            Dim lstQueryConditions As New List(Of String)
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParameter.ParameterName)

                lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                ' A single parameter @RemoveItemMachine yields " WHERE [RemoveItemMachine] =
                ' @RemoveItemMachine".
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetRecord: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve all database records that are like parameters specified.
    ''' </summary>
    Friend Shared Function GetRecordLike _
        (ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem
        ' Same strings-use-LIKE, others-use-equals filter as GetDataSetLike, with errors reported
        ' under the GetRecord name.
        Try
            Dim lstQueryConditions As New List(Of String)
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        pmParameter.ParameterName)

                If TypeOf pmParameter.Value Is String Then
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] LIKE " & pmParameter.ParameterName)
                Else
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
                End If
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection)
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Dim odsDataSet As New clsDsiRemoveItem
                    adAdapter.Fill(odsDataSet, "iRemoveItem")

                    Return odsDataSet
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetRecord: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try
    End Function

#End Region

#Region "Table Data Row Retrieval Methods"

    ''' <summary>
    ''' Retrieve a table adapter data row based on a database query which returns a set of rows.
    ''' </summary>
    Friend Shared Function GetDataRow _
        (ByVal scConnection As SqlClient.SqlConnection, _
         ByVal stTransaction As SqlClient.SqlTransaction) As clsDriRemoveItem
        ' Starts as Nothing so that an empty result returns Nothing rather than a row.
        Dim drRemoveItem As clsDriRemoveItem = Nothing

        Try
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Passing stTransaction lets the command run on a connection holding a pending local
            ' transaction, and the rows read include that transaction's own uncommitted changes;
            ' with Nothing the command runs outside any transaction.
            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Using dtRemoveItem As New clsDtiRemoveItem
                        ' The whole iRemoveItem table is loaded here, because the query has no
                        ' WHERE, even though at most one row is kept.
                        adAdapter.Fill(dtRemoveItem)
                        If dtRemoveItem.Rows.Count > 0 Then
                            ' Without WHERE or ORDER BY the query does not fix which row comes
                            ' first. Option Strict Off allows the DataRow from Rows(0) to be
                            ' assigned to clsDriRemoveItem without a cast, and the conversion is
                            ' checked at run time.
                            drRemoveItem = dtRemoveItem.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try

        ' The return sits after the Try, so a found row and the Nothing case leave through the
        ' same exit.
        Return drRemoveItem
    End Function

    ''' <summary>
    ''' Retrieve a table adapter data row based on a database query which returns a set of rows.
    ''' </summary>
    Friend Shared Function GetDataRow _
        (ByVal scConnection As SqlClient.SqlConnection, _
         ByVal stTransaction As SqlClient.SqlTransaction, _
         ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRemoveItem
        ' Same column-equality filter as GetDataSet, but run inside stTransaction and reduced to
        ' the first matching row, or Nothing when none match.
        Dim drRemoveItem As clsDriRemoveItem = Nothing

        Try
            Dim lstQueryConditions As New List(Of String)
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParameter.ParameterName)

                lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                ' When several rows match, only the first returned is kept, and with no ORDER BY
                ' the query does not fix which one that is.
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Using dtRemoveItem As New clsDtiRemoveItem
                        ' Fill loads every matching row into the table before the first is taken.
                        adAdapter.Fill(dtRemoveItem)
                        If dtRemoveItem.Rows.Count > 0 Then
                            drRemoveItem = dtRemoveItem.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try

        Return drRemoveItem
    End Function

    ''' <summary>
    ''' Retrieve a table adapter data row based on a database query which returns a set of rows.
    ''' </summary>
    Friend Shared Function GetDataRowLike _
         (ByVal scConnection As SqlClient.SqlConnection, _
         ByVal stTransaction As SqlClient.SqlTransaction, _
         ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRemoveItem
        ' LIKE variant of GetDataRow: a pattern such as "P%" on @RemoveItemPallet returns one
        ' pallet starting with P, again with no fixed order among several matches.
        Dim drRemoveItem As clsDriRemoveItem = Nothing

        Try
            Dim lstQueryConditions As New List(Of String)
            Dim strQuery As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            ' Add all conditional query parameters and values
            For Each pmParameter As SqlClient.SqlParameter In aspParams
                If Not pmParameter.ParameterName.StartsWith("@") _
                    Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                        pmParameter.ParameterName)

                If TypeOf pmParameter.Value Is String Then
                    ' Only String values reach this LIKE branch; the fallback below keeps exact
                    ' equality for keys, dates and numbers.
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] LIKE " & pmParameter.ParameterName)
                Else
                    lstQueryConditions.Add("[" & pmParameter.ParameterName.Trim("@") & "] = " & pmParameter.ParameterName)
                End If
            Next

            ' Append each conditional query parameter to the query.
            If lstQueryConditions.Count > 0 Then
                strQuery &= " WHERE " & Join(lstQueryConditions.ToArray, " AND ")
            End If

            Using cmCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)
                cmCommand.Parameters.AddRange(aspParams)

                Using adAdapter As New SqlClient.SqlDataAdapter(cmCommand)
                    Using dtRemoveItem As New clsDtiRemoveItem
                        adAdapter.Fill(dtRemoveItem)
                        If dtRemoveItem.Rows.Count > 0 Then
                            drRemoveItem = dtRemoveItem.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch tcException As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & exError.Message, _
                    exError)
        End Try

        Return drRemoveItem
    End Function
#End Region

    ''' <summary>
    ''' Build an ORDER BY list from columns of the iRemoveItem table, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' This fixed list of the eleven selectable columns is the only source of column names
        ' written into ORDER BY; a name from the input is used only to find its entry here.
        Dim astrColumns() As String = {"RemoveItemID", "RemoveItemDate", "InventoryID", "RemoveItemQuantity", "RemoveItemPallet", "RemoveItemLot", "RemoveItemSerial", "RemoveItemMachine", "RemoveItemIsActive", "RemoveItemGrouping", "RemoveItemCustomer"}
        ' Each term may carry an optional "iRemoveItem." prefix with optional brackets, must name
        ' one word-character column, and may end in ASC or DESC. Surrounding spaces are ignored
        ' and matching ignores case; group 1 captures the column and group 2 the direction.
        Dim rxTerm As New Regex("^\s*(?:\[?iRemoveItem\]?\.)?\[?(\w+)\]?(?:\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase)
        Dim lstTerms As New List(Of String)

        ' Nothing is treated as an empty string, which splits into one empty term; that term fails
        ' the regex, so an empty or missing sort always throws, as does a trailing comma such as
        ' "RemoveItemDate,".
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            Dim mtTerm As Match = rxTerm.Match(strTerm)
            ' strColumn stays Nothing unless the term both matches the regex and names a listed
            ' column.
            Dim strColumn As String = Nothing

            If mtTerm.Success Then
                For Each strName As String In astrColumns
                    ' The comparison ignores case, but the list's own spelling is kept, so
                    ' "removeitemdate" is written as [RemoveItemDate].
                    If String.Equals(strName, mtTerm.Groups(1).Value, StringComparison.OrdinalIgnoreCase) Then
                        strColumn = strName
                        Exit For
                    End If
                Next
            End If

            ' A term the regex rejects and a word not in the list both end here; the message
            ' quotes the whole input, not only the bad term.
            If strColumn Is Nothing Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            If mtTerm.Groups(2).Success Then
                ' The direction is upper-cased, so "[iRemoveItem].inventoryid desc" becomes
                ' "[InventoryID] DESC"; the table prefix is dropped.
                lstTerms.Add("[" & strColumn & "] " & mtTerm.Groups(2).Value.ToUpperInvariant())
            Else
                ' Without a direction the term is left bare, so SQL Server's default ascending
                ' order applies.
                lstTerms.Add("[" & strColumn & "]")
            End If
        Next

        ' Terms are rejoined with ", " in input order, so "RemoveItemLot, RemoveItemDate desc"
        ' returns "[RemoveItemLot], [RemoveItemDate] DESC". Since every term must pass the checks
        ' above, the result is never empty.
        Return Join(lstTerms.ToArray, ", ")
    End Function

End Class
