Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewItem


#Region " SELECT Methods "

    ''' <summary>
    ''' Returns an empty table, not Nothing, when no row has the key. The Long key is sent as
    ''' bigint. If scConnection is closed, Fill opens it and closes it again afterwards. A
    ''' non-Nothing stTransaction needs an open connection that it belongs to.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryNewItemID As Long) As clsDtiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataTable
        '
        ' Purpose:  This method retrieves InventoryNewItem records from the
        '           database by InventoryNewItemID key.
        '
        ' Inputs: lngInventoryNewItemID : The InventoryNewItem table's unique identifier
        '
        ' Returns:  clsDtiInventoryNewItem : DataTable containing one record
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Const strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] " & _
                "WHERE [InventoryNewItemID] = @InventoryNewItemID"

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                'Add parameter to command
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                ' Create the DataAdapter & DataTable
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Dim dtbReturn As New clsDtiInventoryNewItem
                    daToExecute.Fill(dtbReturn)
                    Return dtbReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that the general Catch below does not
            ' wrap it in ApplicationException.
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Same query as GetDataTable with an ORDER BY added. Despite "Optional", a Nothing or empty
    ''' strOrderBy throws, because the ORDER BY keyword is always written.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryNewItemID As Long) As clsDtiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataTableSort
        '
        ' Purpose:  This method retrieves InventoryNewItem records from the
        '           database by InventoryNewItemID key.
        '
        ' Inputs: strOrderBy : Optional ORDER BY columns
        '         lngInventoryNewItemID : The InventoryNewItem table's unique identifier
        '
        ' Returns:  clsDtiInventoryNewItem : DataTable containing one or more records
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] " & _
                "WHERE [InventoryNewItemID] = @InventoryNewItemID ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                'Add parameter to command
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                ' Create the DataAdapter & DataTable
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Dim dtbReturn As New clsDtiInventoryNewItem
                    daToExecute.Fill(dtbReturn)
                    Return dtbReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function


    ''' <summary>
    ''' Returns every row with no WHERE clause. An empty table yields a DataSet whose table has no
    ''' rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataSet
        '
        ' Purpose:  This method retrieves all InventoryNewItem DataRows
        '           in the database.
        '
        ' Inputs:   None
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing all records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Const strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Dim dstReturn As New clsDsiInventoryNewItem
                    ' Fill puts the rows into the DataSet table named "iInventoryNewItem" and adds
                    ' a table of that name if none exists, so this name must match the typed
                    ' DataSet.
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")
                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' All rows, sorted. Despite "Optional", a Nothing or empty strOrderBy throws.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataSetSort
        '
        ' Purpose:  This method retrieves all InventoryNewItem DataRows from
        '           the database and sorts them by the optional ORDER BY
        '           which is passed in SQL format.
        '
        ' Inputs:   strOrderBy : Optional ORDER BY columns
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing all records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] " & _
                "ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")
                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Exact-match search where each parameter name names a column. The same SqlParameter objects
    ''' are added to this command, and ADO.NET will not add a parameter that already belongs to
    ''' another command's collection, so callers build new parameter objects for each call.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataSet
        '
        ' Purpose:  This method retrieves InventoryNewItem 
        '           DataRows from the database.
        '
        ' Inputs:   aspParams : Array of Sql Parameters identifying search criteria
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            ' Build criteria portion of SQL SELECT command
            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            Dim pspSqlParameter As SqlParameter

            ' A Nothing entry fails on ParameterName and comes out as the wrapped
            ' ApplicationException below. Two parameters with the same name repeat the condition
            ' and declare the variable twice, which the server rejects.
            For Each pspSqlParameter In aspParams

                ' The leading '@' is required because the same name serves as the placeholder in
                ' the SQL text and must match the parameter added to the command.
                If Not pspSqlParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspSqlParameter.ParameterName)
                End If

                ' The column name comes from the parameter name with its '@' removed, so every
                ' name must equal a column of the table. For example, "@InventoryNewItemItemNo"
                ' becomes "[InventoryNewItemItemNo] = @InventoryNewItemItemNo". Only the name is
                ' written into the SQL; the value is sent as a parameter.
                lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] = " & pspSqlParameter.ParameterName)
            Next

            ' With no parameters the WHERE clause is left out and every row is returned. Criteria
            ' are joined with AND, so each extra parameter narrows the result.
            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add parameters to command
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)

                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")

                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Exact-match criteria as in the parameter overload of GetDataSet, plus a required ORDER BY.
    ''' Callers must again pass new parameter objects for each call.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataSetSort
        '
        ' Purpose:  This method retrieves InventoryNewItem DataRows from
        '           the database and sorts them by the optional ORDER BY
        '           which is passed in SQL format.
        '
        ' Inputs:   aspParams : Array of Sql Parameters identifying the search criteria
        '           strOrderBy : Optional ORDER BY columns
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            ' Build criteria portion of SQL SELECT command
            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            Dim pspSqlParameter As SqlParameter

            For Each pspSqlParameter In aspParams

                If Not pspSqlParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspSqlParameter.ParameterName)
                End If

                lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] = " & pspSqlParameter.ParameterName)
            Next

            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            ' ORDER BY must follow WHERE. If ValidateOrderBy throws, nothing is sent to the
            ' server, and the Catch below wraps its exception like a database error.
            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add parameters to command
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)

                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")

                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Same as the parameter overload of GetDataSet, except that string criteria use LIKE. The
    ''' caller puts any '%' or '_' into the value to make a pattern.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataSetLike
        '
        ' Purpose:  This method retrieves InventoryNewItem 
        '           DataRows from the database.
        '
        ' Inputs:   aspParams : Array of Sql Parameters identifying search criteria
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            ' Build criteria portion of SQL SELECT command
            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            Dim pspSqlParameter As SqlParameter

            For Each pspSqlParameter In aspParams

                If Not pspSqlParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspSqlParameter.ParameterName)
                End If

                ' Only values whose runtime type is String are compared with LIKE, so '%' and '_'
                ' in them act as wildcards. Numbers, dates and a Nothing value use "=". For
                ' example, @InventoryNewItemDescription = "Bolt%" gives
                ' "[InventoryNewItemDescription] LIKE @InventoryNewItemDescription".
                If TypeOf pspSqlParameter.Value Is String Then
                    lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] LIKE " & pspSqlParameter.ParameterName)
                Else
                    lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] = " & pspSqlParameter.ParameterName)
                End If
            Next

            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add parameters to command
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)

                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")

                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' LIKE criteria as in GetDataSetLike, plus a required ORDER BY checked by ValidateOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataSetLikeSort
        '
        ' Purpose:  This method retrieves InventoryNewItem DataRows from
        '           the database and sorts them by the optional ORDER BY
        '           which is passed in SQL format.
        '
        ' Inputs:   aspParams : Array of Sql Parameters identifying the search criteria
        '           strOrderBy : Optional ORDER BY columns
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            ' Build criteria portion of SQL SELECT command
            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            Dim pspSqlParameter As SqlParameter

            For Each pspSqlParameter In aspParams

                If Not pspSqlParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspSqlParameter.ParameterName)
                End If

                ' As in GetDataSetLike, String values use LIKE with their wildcards and every
                ' other value type uses "=".
                If TypeOf pspSqlParameter.Value Is String Then
                    lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] LIKE " & pspSqlParameter.ParameterName)
                Else
                    lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] = " & pspSqlParameter.ParameterName)
                End If
            Next

            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            ' ORDER BY must follow WHERE. If ValidateOrderBy throws, nothing is sent to the
            ' server, and its exception is wrapped by the Catch below.
            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add parameters to command
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)

                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")

                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Same query as GetDataTable, but the rows land in the typed DataSet. An unknown key gives a
    ''' table with no rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetDataSet
        '
        ' Purpose:  This method retrieves InventoryNewItem records from the
        '           database by InventoryNewItemID key.
        '
        ' Inputs:   lngInventoryNewItemID : The InventoryNewItem table's unique identifier
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing one record
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Const strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] " & _
                "WHERE [InventoryNewItemID] = @InventoryNewItemID"

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                'Add parameter to command
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")
                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataSet: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Same SQL and result as the key overload of GetDataSet; only the error text differs. An
    ''' unknown key gives a table with no rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryNewItemID As Long) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetRecord
        '
        ' Purpose:  This method retrieves InventoryNewItem records from the
        '           database by InventoryNewItemID key.
        '
        ' Inputs:   lngInventoryNewItemID : The InventoryNewItem table's unique identifier
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing one record
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Const strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem] " & _
                "WHERE [InventoryNewItemID] = @InventoryNewItemID"

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                'Add parameter to command
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)
                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")
                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Same criteria rules as the parameter overload of GetDataSet: names map to columns,
    ''' conditions are joined with AND, and no parameters returns all rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetRecord
        '
        ' Purpose:  This method retrieves InventoryNewItem 
        '           DataRows from the database.
        '
        ' Inputs:   aspParams : Array of Sql Parameters identifying search criteria
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            ' Build criteria portion of SQL SELECT command
            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            Dim pspSqlParameter As SqlParameter

            For Each pspSqlParameter In aspParams

                If Not pspSqlParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspSqlParameter.ParameterName)
                End If

                lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] = " & pspSqlParameter.ParameterName)
            Next

            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add parameters to command
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)

                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")

                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Same rules as GetDataSetLike: string values match with LIKE and all others with "=".
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        '***********************************************************************
        ' Routine:  GetRecordLike
        '
        ' Purpose:  This method retrieves InventoryNewItem 
        '           DataRows from the database.
        '
        ' Inputs:   aspParams : Array of Sql Parameters identifying search criteria
        '
        ' Returns:  clsDsiInventoryNewItem : DataSet containing records
        '           in the InventoryNewItem table.
        '***********************************************************************

        Try
            ' Build criteria portion of SQL SELECT command
            Dim lstCriteria As New List(Of String)

            Dim strSQL As String = _
                "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] FROM [iInventoryNewItem]"
            Dim pspSqlParameter As SqlParameter

            For Each pspSqlParameter In aspParams

                If Not pspSqlParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspSqlParameter.ParameterName)
                End If

                ' As in GetDataSetLike, String values use LIKE with their wildcards and every
                ' other value type uses "=".
                If TypeOf pspSqlParameter.Value Is String Then
                    lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] LIKE " & pspSqlParameter.ParameterName)
                Else
                    lstCriteria.Add("[" & pspSqlParameter.ParameterName.Trim("@"c) & "] = " & pspSqlParameter.ParameterName)
                End If
            Next

            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

                ' Add parameters to command
                cmdToExecute.Parameters.AddRange(aspParams)

                ' Create the DataAdapter & DataSet
                Using daToExecute As New SqlDataAdapter(cmdToExecute)

                    Dim dstReturn As New clsDsiInventoryNewItem
                    daToExecute.Fill(dstReturn, "iInventoryNewItem")

                    Return dstReturn
                End Using
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Function

    ''' <summary>
    ''' Checks a caller-supplied ORDER BY list against the eight selected columns and throws
    ''' ApplicationException on the first bad term. The text is never rewritten, so the returned
    ''' string is exactly the one that was checked.
    ''' </summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        Dim astrColumns() As String = {"InventoryNewItemID", "InventoryNewItemDate", "InventoryNewItemUserName", "InventoryNewItemItemNo", "InventoryNewItemAltItemNo", "InventoryNewItemDescription", "InventoryNewItemCostPrice", "InventoryNewItemSalePrice"}
        ' Nothing is rejected here. An empty or blank string is rejected by the loop instead,
        ' because its single term splits into no parts.
        If strOrderBy Is Nothing Then
            Throw New ApplicationException("ORDER BY clause missing.")
        End If
        ' Each comma-separated term is checked on its own. A trailing or doubled comma gives an
        ' empty term and fails, so "InventoryNewItemDate," throws.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on space, tab, CR and LF with empty entries removed lets "
            ' InventoryNewItemDate   DESC" pass while still keeping column and direction apart.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A valid term is either one word (the column) or two words where the second is ASC or
            ' DESC in any case. Three or more words fail, as in "InventoryNewItemDate DESC NULLS".
            Dim blnValid As Boolean = astrParts.Length = 1 OrElse (astrParts.Length = 2 AndAlso (String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)))
            If blnValid Then
                Dim strColumn As String = astrParts(0)
                ' One pair of square brackets may wrap the column, so "[InventoryNewItemCostPrice]
                ' ASC" is accepted. "[]" alone is too short to strip and fails the lookup, as does
                ' a name bracketed on one side only.
                If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                    strColumn = strColumn.Substring(1, strColumn.Length - 2)
                End If
                ' Column names match without regard to case, so "inventorynewitemdate desc" passes
                ' and is sent as typed.
                blnValid = Array.Exists(astrColumns, Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))
            End If
            If Not blnValid Then
                Throw New ApplicationException("Invalid ORDER BY term: " & strTerm)
            End If
        Next
        ' The original string is returned, so its brackets, casing and spacing reach the SQL
        ' unchanged.
        Return strOrderBy
    End Function

#End Region

#Region " DELETE Methods "
    ''' <summary>
    ''' Opens and owns its own connection from ApplicationVariables.gConnectionString, so the delete
    ''' runs outside any caller transaction and commits on its own. A missing key is not an error:
    ''' ExecuteNonQuery affects zero rows and the count is ignored.
    ''' </summary>
    Friend Shared Sub Delete(ByVal lngInventoryNewItemID As Long)

        '***********************************************************************
        ' Routine:  Delete
        '
        ' Purpose:  This method deletes an InventoryNewItem record from the
        '           database. This overload opens its own SqlConnection.
        '
        ' Inputs: lngInventoryNewItemID : The InventoryNewItem table's unique identifier
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Const strSQL As String = _
                "DELETE FROM [iInventoryNewItem] " & _
                "WHERE [InventoryNewItemID] = @InventoryNewItemID"

            'Create a command object for the SQL statement
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' ExecuteNonQuery does not open a closed connection the way Fill does, so the
                ' connection is opened first.
                scConnection.Open()
                Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                    ' Add parameter to command
                    cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                    ' Execute the SQL statement
                    cmdToExecute.ExecuteNonQuery()
                End Using
                ' The Using block still disposes the connection when ExecuteNonQuery throws and
                ' this line is skipped.
                scConnection.Close()
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.Delete: Error deleting data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try

    End Sub

    ''' <summary>
    ''' scConnection must already be open. No transaction is given to the command, so if the
    ''' connection has a pending local transaction, ExecuteNonQuery throws
    ''' InvalidOperationException, which is wrapped below. A missing key deletes nothing and raises
    ''' no error.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal lngInventoryNewItemID As Long)

        '***********************************************************************
        ' Routine:  Delete
        '
        ' Purpose:  This method deletes an InventoryNewItem record from the
        '           database using the given SqlConnection.
        '
        ' Inputs:   scConnection : The open SqlConnection to use
        '           lngInventoryNewItemID : The InventoryNewItem table's unique identifier
        '***********************************************************************

        Try
            'Identify the SQL statement to execute
            Const strSQL As String = _
                "DELETE FROM [iInventoryNewItem] " & _
                "WHERE [InventoryNewItemID] = @InventoryNewItemID"

            'Create a command object for the SQL statement
            Using cmdToExecute As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Add parameter to command
                cmdToExecute.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                ' Execute the SQL statement
                cmdToExecute.ExecuteNonQuery()
            End Using

        Catch exExcept As Threading.ThreadAbortException
            Throw

        Catch exExcept As Exception
            'An error has occured
            Throw New ApplicationException("clsDbiInventoryNewItem.Delete: Error deleting data from table ""iInventoryNewItem"": " & exExcept.Message, exExcept)

        End Try
    End Sub

#End Region


End Class
