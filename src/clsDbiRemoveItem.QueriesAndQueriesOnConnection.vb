Option Strict On
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading
Imports CyrofenInventoryBusinessFramework.clsGlobalVariables

Partial Friend NotInheritable Class clsDbiRemoveItem

    '**********************************************************************************************
    'GetDataSet - This function will grab an entire table and put it in a datase
    '**********************************************************************************************
    Friend Shared Function GetDataSet() As clsDsiRemoveItem

        ' Loads every row of iRemoveItem without a filter. With no ORDER BY, the row order is
        ' whatever the server returns.
        Try

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSet = New clsDsiRemoveItem
                        ' Rows go to the data set's table named iRemoveItem. If the data set has
                        ' no table of that name, Fill adds a new one under it instead.
                        sdaAdapter.Fill(GetDataSet, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            ' This clause must stay after the ThreadAbortException clause; placed first, it would
            ' also catch thread aborts and wrap them. Every other failure, such as opening the
            ' connection or running the SQL, is rethrown as an ApplicationException carrying the
            ' original message and the original exception as inner exception.
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetDataSetSort - This function will grab an entire table and put it in a datase
    '**********************************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiRemoveItem

        ' Loads the whole table sorted by strOrderBy. The sort text is validated while the SQL is
        ' built, before the connection opens. A rejected sort text reaches the caller wrapped by
        ' the Catch below.
        Try

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem] " & _
             "ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSetSort = New clsDsiRemoveItem
                        ' The data set is created only after the connection has opened. If the
                        ' open fails, nothing is returned and the caller gets the wrapped
                        ' exception.
                        sdaAdapter.Fill(GetDataSetSort, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetDataSet - This function will grab a set of records based on a paramter array
    '**********************************************************************************************
    Friend Shared Function GetDataSet( _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem

        ' Loads the rows whose columns equal the given parameters. The SqlParameter objects are
        ' added to this command's collection, and a SqlParameter can belong to only one collection
        ' at a time, so the same objects cannot be passed into a later call. A Nothing entry in
        ' the array fails on ParameterName and is wrapped like any other error.
        Try

            'This list will hold all parameter pieces
            Dim alParts As New List(Of String)

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Check all the params
            For Each spParam As SqlParameter In aspParams

                'Make sure this parameter has the proper format
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Both name checks run before any connection is opened, so a badly named
                    ' parameter costs no round trip. The ApplicationException thrown here is
                    ' caught by the general Catch of this method and rethrown wrapped, so callers
                    ' find it as the inner exception.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The pattern allows exactly one leading @ followed by letters, digits and
                ' underscores. The column name made from it therefore holds no square bracket or
                ' space and stays inside the brackets built below. The StartsWith test above is
                ' covered by this pattern as well and only gives a more specific message.
                If Not Regex.IsMatch(spParam.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If

                'This parameter looks good add it to the list
                alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)

            Next

            'Is there a WHERE clause?
            If alParts.Count > 0 Then
                ' With parameters @InventoryID and @RemoveItemIsActive the query ends in "WHERE
                ' [InventoryID] = @InventoryID AND [RemoveItemIsActive] = @RemoveItemIsActive".
                ' Each parameter name must therefore equal a column name of iRemoveItem, and
                ' conditions are always joined with AND. An empty ParamArray leaves out the WHERE
                ' and loads the whole table.
                strSQL &= " WHERE " & Join(alParts.ToArray, " AND ")
            End If

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSet = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetDataSet, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            ' The name checks above throw inside the Try, so their errors also land here and are
            ' wrapped a second time, with this prefix before their own text.
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************
    '**********************************************************************************************
    'GetDataSetSort - This function will grab a set of records based on a paramter array
    '**********************************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem

        ' Equality filters plus a sort. The conditions are appended before the ORDER BY because
        ' SQL requires WHERE to come first. Moving the sort append above the WHERE would produce
        ' text the server rejects.
        Try

            'This list will hold all parameter pieces
            Dim alParts As New List(Of String)

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Check all the params
            For Each spParam As SqlParameter In aspParams

                'Make sure this parameter has the proper format
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not Regex.IsMatch(spParam.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If

                'This parameter looks good add it to the list
                alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)

            Next

            'Is there a WHERE clause?
            If alParts.Count > 0 Then
                strSQL &= " WHERE " & Join(alParts.ToArray, " AND ")
            End If

            'Sort by the order by
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSetSort = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetDataSetSort, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetDataSetLike - This function will grab a set of records based on a paramter array using
    '  the LIKE in the WHERE clause
    '**********************************************************************************************
    Friend Shared Function GetDataSetLike( _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem

        ' Like the parameter version of GetDataSet, but String values are matched with LIKE. The
        ' same naming rules apply, and the same one-collection limit applies to the SqlParameter
        ' objects.
        Try

            'This list will hold all parameter pieces
            Dim alParts As New List(Of String)

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Check all the params
            For Each spParam As SqlParameter In aspParams

                'Make sure this parameter has the proper format
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not Regex.IsMatch(spParam.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If

                'This parameter looks good add it to the list
                If TypeOf (spParam.Value) Is String Then
                    alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                spParam.ParameterName)
                Else
                    alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                spParam.ParameterName)
                End If

            Next

            'Is there a WHERE clause?
            If alParts.Count > 0 Then
                strSQL &= " WHERE " & Join(alParts.ToArray, " AND ")
            End If

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSetLike = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetDataSetLike, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetDataSetLikeSort - This function will grab a set of records based on a paramter array using
    '  the LIKE in the WHERE clause
    '**********************************************************************************************
    Friend Shared Function GetDataSetLikeSort( _
     ByVal strOrderBy As String, _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem

        ' Pattern filters plus a sort. Parameter names and sort text are both checked before the
        ' connection opens, and the ORDER BY is appended after the WHERE.
        Try

            'This list will hold all parameter pieces
            Dim alParts As New List(Of String)

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Check all the params
            For Each spParam As SqlParameter In aspParams

                'Make sure this parameter has the proper format
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not Regex.IsMatch(spParam.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If

                'This parameter looks good add it to the list
                If TypeOf (spParam.Value) Is String Then
                    ' Same rule as in GetDataSetLike: only String values get LIKE, and any % or _
                    ' wildcards must already be in the value.
                    alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                spParam.ParameterName)
                Else
                    alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                spParam.ParameterName)
                End If

            Next

            'Is there a WHERE clause?
            If alParts.Count > 0 Then
                strSQL &= " WHERE " & Join(alParts.ToArray, " AND ")
            End If

            'Sort by the order by
            strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSetLikeSort = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetDataSetLikeSort, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetDataSet - This function will grab a specific record
    '**********************************************************************************************
    Friend Shared Function GetDataSet(ByVal guidRemoveItemID As Guid) As clsDsiRemoveItem

        ' AddWithValue takes the parameter type from the Guid. An ID with no row gives a data set
        ' whose table is empty, not Nothing.
        Try

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]" & _
             " WHERE [RemoveItemID] = @RemoveItemID"

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Create the parameter
                    scCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSet = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetDataSet, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetDataSetSort - This function will grab a specific record
    '**********************************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
     ByVal guidRemoveItemID As Guid) As clsDsiRemoveItem

        ' The ORDER BY text is validated while the SQL is built, so invalid sort text throws
        ' before any connection is opened, even though the filter is on a single ID.
        Try

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]" & _
             " WHERE [RemoveItemID] = @RemoveItemID " & _
             "ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Create the parameter
                    scCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetDataSetSort = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetDataSetSort, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataSet: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetRecord - This function will retrieve a single record from the database and place it 
    '  into a dataset
    '**********************************************************************************************
    Friend Shared Function GetRecord(ByVal guidRemoveItemID As Guid) As clsDsiRemoveItem

        ' Runs the same query as GetDataSet with a Guid. An ID with no row still returns a data
        ' set, with an empty table rather than Nothing.
        Try

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]" & _
             " WHERE [RemoveItemID] = @RemoveItemID"

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Create the parameter
                    scCommand.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetRecord = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetRecord, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetRecord: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetRecord - This function will grab a set of records based on a paramter array
    '**********************************************************************************************
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem

        ' Loads every row matching the parameters, so more than one row can come back. An empty
        ' ParamArray loads the whole table.
        Try

            'This list will hold all parameter pieces
            Dim alParts As New List(Of String)

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Check all the params
            For Each spParam As SqlParameter In aspParams

                'Make sure this parameter has the proper format
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not Regex.IsMatch(spParam.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If

                'This parameter looks good add it to the list
                alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                            spParam.ParameterName)

            Next

            'Is there a WHERE clause?
            If alParts.Count > 0 Then
                strSQL &= " WHERE " & Join(alParts.ToArray, " AND ")
            End If

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetRecord = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetRecord, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetRecord: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetRecordLike - This function will grab a set of records based on a paramter array using
    '  the LIKE in the WHERE clause
    '**********************************************************************************************
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRemoveItem

        ' Loads every matching row, with String values compared by LIKE. An empty ParamArray loads
        ' the whole table.
        Try

            'This list will hold all parameter pieces
            Dim alParts As New List(Of String)

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Check all the params
            For Each spParam As SqlParameter In aspParams

                'Make sure this parameter has the proper format
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If Not Regex.IsMatch(spParam.ParameterName, "^@\w+$") Then
                    Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
                End If

                'This parameter looks good add it to the list
                If TypeOf (spParam.Value) Is String Then
                    ' Same rule as in GetDataSetLike: only String values get LIKE, and wildcards
                    ' come from the caller's value.
                    alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                spParam.ParameterName)
                Else
                    alParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                                spParam.ParameterName)
                End If

            Next

            'Is there a WHERE clause?
            If alParts.Count > 0 Then
                strSQL &= " WHERE " & Join(alParts.ToArray, " AND ")
            End If

            'Create the connection
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                'Open the connection
                scConnection.Open()

                'Create the command
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Create the adapter
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        'Fill the data table
                        GetRecordLike = New clsDsiRemoveItem
                        sdaAdapter.Fill(GetRecordLike, "iRemoveItem")

                    End Using

                End Using

                'Close connection
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetRecord: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'GetDataRow - This function will retrieve the first record of the table as a single row
    '**********************************************************************************************
    Friend Shared Function GetDataRow( _
     ByVal scConnection As SqlClient.SqlConnection) As clsDriRemoveItem

        'No row until one is found
        Dim driRemoveItem As clsDriRemoveItem = Nothing

        ' Runs on the caller's connection, which this method neither opens nor disposes. If that
        ' connection is closed, Fill opens it for the call and closes it again afterwards. The
        ' query has no WHERE or ORDER BY, so every row is read, only the first one the server
        ' returns is kept, and which row that is is not fixed by the query. An empty table returns
        ' Nothing.
        Try

            'Create the command string
            Dim strSQL As String = "SELECT " & _
             "[RemoveItemID], " & _
             "[RemoveItemDate], " & _
             "[InventoryID], " & _
             "[RemoveItemQuantity], " & _
             "[RemoveItemPallet], " & _
             "[RemoveItemLot], " & _
             "[RemoveItemSerial], " & _
             "[RemoveItemMachine], " & _
             "[RemoveItemIsActive], " & _
             "[RemoveItemGrouping], " & _
             "[RemoveItemCustomer] " & _
             "FROM [iRemoveItem]"

            'Create the command
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Create the adapter
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    'Create and fill the data table
                    Using dtiRemoveItem As New clsDtiRemoveItem

                        'Fill the data adapter
                        sdaAdapter.Fill(dtiRemoveItem)

                        'Check for the row being present
                        If dtiRemoveItem.Rows.Count > 0 Then
                            ' DirectCast needs the table to produce clsDriRemoveItem rows; any
                            ' other row type raises InvalidCastException, which the Catch below
                            ' wraps.
                            driRemoveItem = DirectCast(dtiRemoveItem.Rows(0), clsDriRemoveItem)
                        End If

                    End Using

                End Using

            End Using

        Catch ex As ThreadAbortException
            'Do not log this error
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & ex.Message, ex)
        End Try

        'Return the row
        Return driRemoveItem

    End Function
    '**********************************************************************************************

    '**********************************************************************************************
    'ValidateOrderBy - Only column names, commas and sort directions may go into the ORDER BY
    '**********************************************************************************************
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' The sort text cannot travel as a SqlParameter, because parameters carry values and not
        ' column names, so it is spliced into the SQL text. This pattern limits it to a
        ' comma-separated list of column names. Each name may be in square brackets, may carry one
        ' leading table name and a dot, and may be followed by ASC or DESC in any letter case. For
        ' example "[RemoveItemDate] DESC, InventoryID" passes. "LEN(RemoveItemLot)" and
        ' "RemoveItemDate DESC NULLS" fail, because parentheses and extra words are not allowed.
        ' Nothing fails, and so does text without a column name.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, _
         "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", _
         RegexOptions.IgnoreCase) Then
            ' Names are not checked against the columns of iRemoveItem here. A name that fits the
            ' pattern but does not exist fails only when the server runs the query.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If

        ' The text comes back unchanged, surrounding spaces included, so the caller's spelling
        ' reaches the ORDER BY as given.
        Return strOrderBy

    End Function
    '**********************************************************************************************

End Class
