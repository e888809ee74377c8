Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend Class clsDbiRemoveItem

#Region "   Methods - Retrieve From Database"

    ''' <summary>
    ''' Retrieves data from the database in the form of a clsDsiRemoveItem object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to use for the retrieve.
    ''' </param>
    ''' <param name="stTransaction">
    ''' SqlTransaction that the retrieval is part of.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of SqlParameter objects to use to retrieve the record(s).  The comparison used is an AND.
    ''' String values are compared with LIKE, all other values with =.
    ''' </param>
    ''' <returns>clsDsiRemoveItem object</returns>
    ''' <remarks>
    ''' No check is made to see if the the record(s) returned are already cached in memory.
    ''' Only one call is made to the database.  There is no embedded polling of the database.
    ''' 
    ''' To specify that no parameters are to be used (i.e. to return all 
    ''' records in the table) create a zero-length SqlArray for aspParams.
    ''' 
    ''' </remarks>
    Friend Shared Function GetDataSetLike( _
           ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction, _
           ByVal ParamArray aspParams() As SqlParameter) _
           As clsDsiRemoveItem

        Try
            'create a list to hold the where clauses for the different fields being passed in.
            Dim arWhere As New List(Of String)

            'the sql string to retrieve all records in the table
            Dim strSql As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            'loop thru the array that was passed in and create a where clause.  
            'Parameters can be in the format "Order" or "In Stock" or "Min%"
            For Each spParam As SqlParameter In aspParams
                ' The column name is the parameter name with '@' trimmed, so "@RemoveItemLot"
                ' gives "[RemoveItemLot] LIKE @RemoveItemLot". That means each name must be both a
                ' valid placeholder and an exact column of iRemoveItem, or the server rejects the
                ' query.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only String values get LIKE, so "Min%" matches every value starting with Min,
                ' and any % or _ inside a string value also acts as a wildcard. Every other type,
                ' DBNull included, falls to =, and with ANSI_NULLS on, = NULL matches no row.
                If TypeOf spParam.Value Is String Then
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'if the number of elements in the list is > 0 then a filter was passed.
            If arWhere.Count > 0 Then
                'add the where clause
                strSql &= " WHERE " & Join(arWhere.ToArray, " AND ")
            End If

            'create a new sql command object, cnn and transaction in constructor
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)

                'add the parameters passed in to the command object
                cmdToExecute.Parameters.AddRange(aspParams)

                'create the data adapter, pass in the SqlCommand
                Using daData As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    'create the typed dataset
                    Dim dsData As New clsDsiRemoveItem

                    'fill the typed dataset
                    daData.Fill(dsData, "iRemoveItem")

                    ' Leaving the Using blocks disposes only the adapter and the command. The
                    ' filled dataset is disconnected and stays usable, and scConnection stays open
                    ' for the caller to close. The passed SqlParameter objects now sit in this
                    ' command's collection and can't be added to another command, so build new
                    ' ones for each call.
                    Return dsData
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' The abort is rethrown as it is, so callers and the runtime see the abort itself
            ' rather than a wrapped error.
            Throw

        Catch ex As Exception
            ' Every other failure is wrapped with the table name, and the original exception is
            ' kept as InnerException, so a SqlException number is still reachable through it.
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Function 'GetDataSetLike

    ''' <summary>
    ''' Retrieves data from the database in the form of a clsDsiRemoveItem object.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' A comma-delimited string of database fields to sort by.
    ''' </param>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to use for the retrieve.
    ''' </param>
    ''' <param name="stTransaction">
    ''' SqlTransaction that the retrieval is part of.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of SqlParameter objects to use to retrieve the record(s).  The comparison used is an AND.
    ''' String values are compared with LIKE, all other values with =.
    ''' </param>
    ''' <returns>clsDsiRemoveItem object</returns>
    ''' <remarks>
    ''' No check is made to see if the the record(s) returned are already cached in memory.
    ''' Only one call is made to the database.  There is no embedded polling of the database.
    ''' 
    ''' To specify that no parameters are to be used (i.e. to return all 
    ''' records in the table) create a zero-length SqlArray for aspParams.
    ''' 
    ''' </remarks>
    Friend Shared Function GetDataSetLikeSort( _
           ByVal strOrderBy As String, _
           ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction, _
           ByVal ParamArray aspParams() As SqlParameter) _
           As clsDsiRemoveItem

        Try
            'create a list to hold the where clauses for the different fields being passed in.
            Dim arWhere As New List(Of String)

            'the sql string to retrieve all records in the table
            Dim strSql As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            'loop thru the array that was passed in and create a where clause.  
            'Parameters can be in the format "Order" or "In Stock" or "Min%"
            For Each spParam As SqlParameter In aspParams
                ' This uses the same rule as GetDataSetLike: the trimmed parameter name must be an
                ' exact column of iRemoveItem.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Strings get LIKE with their wildcards live, and everything else, DBNull
                ' included, gets =.
                If TypeOf spParam.Value Is String Then
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'if the number of elements in the list is > 0 then a filter was passed.
            If arWhere.Count > 0 Then
                'add the where clause
                strSql &= " WHERE " & Join(arWhere.ToArray, " AND ")
            End If

            'only field names, brackets, dots, commas and spaces are allowed in the sort
            If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.,\s]+$") Then
                ' The pattern allows word characters, brackets, dots, commas and whitespace.
                ' "ItemNo DESC, [RemoveItemDate]" passes, while quotes, semicolons, dashes and
                ' parentheses are refused before any SQL runs. An empty or Nothing sort skips this
                ' check but still gets " ORDER BY " appended with no column, and the server then
                ' rejects the query, so callers must name at least one field.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            'order by clause
            strSql &= " ORDER BY " & strOrderBy

            'create a new sql command object, cnn and transaction in constructor
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)

                'add the parameters passed in to the command object
                cmdToExecute.Parameters.AddRange(aspParams)

                'create the data adapter, pass in the SqlCommand
                Using daData As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    'create the typed dataset
                    Dim dsData As New clsDsiRemoveItem

                    'fill the typed dataset
                    daData.Fill(dsData, "iRemoveItem")

                    Return dsData
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' The abort passes through unwrapped.
            Throw

        Catch ex As Exception
            ' Other failures are wrapped, and the original is kept as InnerException.
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Function 'GetDataSetLikeSort

    ''' <summary>
    ''' Retrieves data from the database in the form of a clsDsiRemoveItem object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to use for the retrieve.
    ''' </param>
    ''' <param name="stTransaction">
    ''' SqlTransaction that the retrieval is part of.
    ''' </param>
    ''' <param name="guidRemoveItemID">
    ''' Unique identifier of the record to retrieve.
    ''' </param>
    ''' <returns>clsDsiRemoveItem object</returns>
    ''' <remarks>
    ''' No check is made to see if the the record(s) returned are already cached in memory.
    ''' Only one call is made to the database.  There is no embedded polling of the database.
    ''' </remarks>
    Friend Shared Function GetDataSet( _
           ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction, _
           ByVal guidRemoveItemID As System.Guid) _
           As clsDsiRemoveItem

        Try
            'SQL statement to retrieve a record
            Dim strSql As String = _
                "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], " & _
                "[RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], " & _
                "[RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] " & _
                "WHERE [RemoveItemID] = @RemoveItemID"

            'create a new sql command object, cnn and transaction in constructor
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)

                'add the parameters to the sql command object
                cmdToExecute.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                'create the data adapter, pass in the SqlCommand
                Using daData As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    'create the typed dataset
                    Dim dsData As New clsDsiRemoveItem

                    'fill the typed dataset
                    daData.Fill(dsData, "iRemoveItem")

                    ' When no row has this ID, the fill adds nothing and callers get a dataset
                    ' with no rows, never Nothing. The connection stays open for the caller.
                    Return dsData
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetDataSet: Error retrieving data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Function  'GetDataSet

    ''' <summary>
    ''' Retrieves data from the database in the form of a clsDsiRemoveItem object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to use for the retrieve.
    ''' </param>
    ''' <param name="stTransaction">
    ''' SqlTransaction that the retrieval is part of.
    ''' </param>
    ''' <param name="guidRemoveItemID">
    ''' Unique identifier of the record to retrieve.
    ''' </param>
    ''' <returns>clsDsiRemoveItem object</returns>
    ''' <remarks>
    ''' This function is intended to return only one record, the one with the given ID.
    ''' </remarks>
    Friend Shared Function GetRecord( _
           ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction, _
           ByVal guidRemoveItemID As System.Guid) _
           As clsDsiRemoveItem

        ' Passing a Guid picks this overload, while passing SqlParameter objects picks the
        ' ParamArray overload below.
        Try
            'SQL statement to retrieve a record
            Dim strSql As String = _
                "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], " & _
                "[RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], " & _
                "[RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] " & _
                "WHERE [RemoveItemID] = @RemoveItemID"

            'create a new sql command object, cnn and transaction in constructor
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)

                'add the parameters to the sql command object
                cmdToExecute.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                'create the data adapter, pass in the SqlCommand
                Using daData As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    'create the typed dataset
                    Dim dsData As New clsDsiRemoveItem

                    'fill the typed dataset
                    daData.Fill(dsData, "iRemoveItem")

                    Return dsData
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetRecord: Error retrieving data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try
    End Function  'GetRecord

    ''' <summary>
    ''' Retrieves data from the database in the form of a clsDsiRemoveItem object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to use for the retrieve.
    ''' </param>
    ''' <param name="stTransaction">
    ''' SqlTransaction that the retrieval is part of.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of SqlParameter objects to use to retrieve the record(s).  The comparison used is an AND,
    ''' each value is compared with =.
    ''' </param>
    ''' <returns>clsDsiRemoveItem object</returns>
    ''' <remarks>
    ''' No check is made to see if the the record(s) returned are already cached in memory.
    ''' Only one call is made to the database.  There is no embedded polling of the database.
    ''' 
    ''' To specify that no parameters are to be used (i.e. to return all 
    ''' records in the table) create a zero-length SqlArray for aspParams.
    ''' 
    ''' </remarks>
    Friend Shared Function GetRecord( _
           ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction, _
           ByVal ParamArray aspParams() As SqlParameter) _
           As clsDsiRemoveItem

        Try
            'create a list to hold the where clauses for the different fields being passed in.
            Dim arWhere As New List(Of String)

            'the sql string to retrieve all records in the table
            Dim strSql As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            'loop thru the array that was passed in and create a where clause.  
            For Each spParam As SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every value, strings included, is compared with =, so % and _ match only
                ' themselves here. GetRecordLike is the variant that treats strings as patterns.
                arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'if the number of elements in the list is > 0 then a filter was passed.
            If arWhere.Count > 0 Then
                'add the where clause
                strSql &= " WHERE " & Join(arWhere.ToArray, " AND ")
            End If

            'create a new sql command object, cnn and transaction in constructor
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)

                'add the parameters passed in to the command object
                cmdToExecute.Parameters.AddRange(aspParams)

                'create the data adapter, pass in the SqlCommand
                Using daData As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    'create the typed dataset
                    Dim dsData As New clsDsiRemoveItem

                    'fill the typed dataset
                    daData.Fill(dsData, "iRemoveItem")

                    Return dsData
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetRecord: Error retrieving data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Function 'GetRecord

    ''' <summary>
    ''' Retrieves data from the database in the form of a clsDsiRemoveItem object.
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to use for the retrieve.
    ''' </param>
    ''' <param name="stTransaction">
    ''' SqlTransaction that the retrieval is part of.
    ''' </param>
    ''' <param name="aspParams">
    ''' An array of SqlParameter objects to use to retrieve the record(s).  The comparison used is an AND.
    ''' String values are compared with LIKE, all other values with =.
    ''' </param>
    ''' <returns>clsDsiRemoveItem object</returns>
    ''' <remarks>
    ''' No check is made to see if the the record(s) returned are already cached in memory.
    ''' Only one call is made to the database.  There is no embedded polling of the database.
    ''' 
    ''' To specify that no parameters are to be used (i.e. to return all 
    ''' records in the table) create a zero-length SqlArray for aspParams.
    ''' 
    ''' </remarks>
    Friend Shared Function GetRecordLike( _
           ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction, _
           ByVal ParamArray aspParams() As SqlParameter) _
           As clsDsiRemoveItem

        Try
            'create a list to hold the where clauses for the different fields being passed in.
            Dim arWhere As New List(Of String)

            'the sql string to retrieve all records in the table
            Dim strSql As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            'loop thru the array that was passed in and create a where clause.  
            'Parameters can be in the format "Order" or "In Stock" or "Min%"
            For Each spParam As SqlParameter In aspParams
                ' The trimmed parameter name must be an exact column of iRemoveItem.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Strings are compared with LIKE, so % and _ in them match patterns, and all other
                ' values use =.
                If TypeOf spParam.Value Is String Then
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'if the number of elements in the list is > 0 then a filter was passed.
            If arWhere.Count > 0 Then
                'add the where clause
                strSql &= " WHERE " & Join(arWhere.ToArray, " AND ")
            End If

            'create a new sql command object, cnn and transaction in constructor
            Using cmdToExecute As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)

                'add the parameters passed in to the command object
                cmdToExecute.Parameters.AddRange(aspParams)

                'create the data adapter, pass in the SqlCommand
                Using daData As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
                    'create the typed dataset
                    Dim dsData As New clsDsiRemoveItem

                    'fill the typed dataset
                    daData.Fill(dsData, "iRemoveItem")

                    Return dsData
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.GetRecord: Error retrieving data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Function 'GetRecordLike

#End Region

#Region "   Methods - Delete From Database"

    ''' <summary>
    ''' Deletes a record from the database.
    ''' </summary>
    ''' <param name="guidRemoveItemID">
    ''' ID of the record to delete.
    ''' </param>
    ''' <remarks>
    ''' The record is deleted by its ID only.
    ''' </remarks>
    Friend Shared Sub Delete(ByVal guidRemoveItemID As System.Guid)

        ' This opens and closes its own connection outside any transaction, so the delete commits
        ' at once and can't be rolled back with other work. An ID with no row deletes nothing and
        ' raises no error, because the affected-row count is not checked.
        Try
            'the SQL statement used to delete a record
            Dim strSql As String = _
                "DELETE FROM [iRemoveItem] " & _
                "WHERE [RemoveItemID] = @RemoveItemID"

            'create a sql cnn object
            Using cnnDelete As New SqlConnection(gConnectionString)
                'open the connection
                cnnDelete.Open()

                'create a sql command
                Using cmdToExecute As New SqlCommand(strSql, cnnDelete)

                    'add the parameters to the sql command object
                    cmdToExecute.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                    'exec sql
                    cmdToExecute.ExecuteNonQuery()

                End Using

                'close the cnn
                cnnDelete.Close()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.Delete: Error deleting data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Sub 'Delete

    ''' <summary>
    ''' Deletes a record from the database using the 
    ''' pased-in database connection.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to use to delete this record.
    ''' </param>
    ''' <param name="guidRemoveItemID">
    ''' ID of the record to delete.
    ''' </param>
    ''' <remarks>
    ''' The record is deleted by its ID only.
    ''' </remarks>
    Friend Shared Sub Delete( _
           ByVal scConnection As SqlConnection, _
           ByVal guidRemoveItemID As System.Guid)

        ' scConnection must already be open. If it holds a pending local transaction, SqlClient
        ' refuses a command that lacks that transaction, so use the overload below in that case.
        Try
            'the SQL statement used to delete a record
            Dim strSql As String = _
                "DELETE FROM [iRemoveItem] " & _
                "WHERE [RemoveItemID] = @RemoveItemID"


            'create a sql command
            Using cmdToExecute As New SqlCommand(strSql, scConnection)

                'add the parameters to the sql command object
                cmdToExecute.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                'exec sql
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.Delete: Error deleting data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Sub 'Delete

    ''' <summary>
    ''' Deletes a record from the database using the 
    ''' pased-in database connection, and as part of the
    ''' passed-in SqlTransaction.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to use to delete this record.
    ''' </param>
    ''' <param name="stTransaction">
    ''' The SqlTransaction of which the deletion is a part.
    ''' </param>
    ''' <param name="guidRemoveItemID">
    ''' ID of the record to delete.
    ''' </param>
    ''' <remarks>
    ''' The record is deleted by its ID only.
    ''' </remarks>
    Friend Shared Sub Delete( _
           ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction, _
           ByVal guidRemoveItemID As System.Guid)

        ' stTransaction must belong to scConnection, and the delete commits or rolls back together
        ' with it.
        Try
            'the SQL statement used to delete a record
            Dim strSql As String = _
                "DELETE FROM [iRemoveItem] " & _
                "WHERE [RemoveItemID] = @RemoveItemID"

            'create a sql command
            Using cmdToExecute As New SqlCommand(strSql, scConnection, stTransaction)

                'add the parameters to the sql command object
                cmdToExecute.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)

                'exec sql
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRemoveItem.Delete: Error deleting data from table """ & _
                "iRemoveItem" & """: " & _
                ex.Message, ex)

        End Try

    End Sub 'Delete

#End Region

#Region "   Methods - Custom"

    ''' <summary>
    ''' cnn must already be open and must have no other reader open on it. The result is True when
    ''' at least one removal record exists for the serial.
    ''' </summary>
    Friend Shared Function CheckIfRemoved(ByVal cnn As SqlConnection, _
                                          ByVal strSerialNo As String, _
                                          ByVal dtRemovedDate As DateTime) As Boolean
        ' This stays False when no removal row matches the serial.
        Dim bRemoved As Boolean = False
        'find the removal date of the serial number
        Dim strSql As String = "SELECT iInventoryRemove.InventoryRemoveDate FROM iInventoryRemove INNER JOIN iInventoryItemTracking ON iInventoryRemove.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID WHERE (iInventoryItemTracking.SerialNumber LIKE @SerialNumber)"
        'create a cmd object to fill our return values
        Dim cmd As New SqlClient.SqlCommand(strSql, cnn)
        With cmd
            ' The serial is matched with LIKE, so % or _ in it act as wildcards and can match
            ' several serials.
            .Parameters.AddWithValue("@SerialNumber", strSerialNo).Value = strSerialNo
        End With
        'read the data
        Dim rd As SqlClient.SqlDataReader = cmd.ExecuteReader
        'this should be 1 row
        While rd.Read
            ' Any matching row sets the flag, and the loop still reads every row to the end.
            bRemoved = True
            dtRemovedDate = CDate(rd.Item(0))
        End While
        ' Closing the reader frees cnn for the caller's next command, since a connection without
        ' MARS allows only one open reader at a time.
        rd.Close()
        'get out of here
        Return bRemoved
    End Function

#End Region

#Region "   Methods - RDLC"

    ''' <summary>
    ''' Returns the active removed items of a machine for the delivery docket
    ''' </summary>
    ''' <returns>Dataset of removed items</returns>
    Friend Shared Function DeliveryDocket(ByVal strMachine As String) As DataSet

        'the sql string to retrieve the delivery docket items
        Dim strSql As String = "SELECT iItem.ItemNo, iItem.ItemDescription, iRemoveItem.RemoveItemQuantity, iRemoveItem.RemoveItemSerial FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iRemoveItem ON iInventory.InventoryID = iRemoveItem.InventoryID WHERE (iRemoveItem.RemoveItemMachine = @RemoveItemMachine) AND (iRemoveItem.RemoveItemIsActive = @RemoveItemIsActive) ORDER BY iItem.ItemNo, iRemoveItem.RemoveItemDate"

        'create connection
        Using cnn As SqlClient.SqlConnection = New SqlConnection(gConnectionString)

            'create a new sql command object, cnn in constructor
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, cnn)
            'open the connection
            cnn.Open()

            ' Lines are ordered by item number, then by removal date, so scans of one item sit
            ' together in the order they were taken.
            With cmd
                ' Only active rows of the given station are listed, so rows already cleared by
                ' ClearScannedItems drop out. The inner joins leave out any removal whose
                ' inventory or item row is missing.
                .Parameters.AddWithValue("@RemoveItemMachine", strMachine).Value = strMachine
                .Parameters.AddWithValue("@RemoveItemIsActive", True).Value = True
            End With

            'set dataset and dataset adapter
            Dim ds As New DataSet
            Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmd)

            'fill dataset for report
            da.Fill(ds, "iRemoveItem")

            'close the cnn
            cnn.Close()

            ' The table is named iRemoveItem even though its columns also come from iItem.
            Return ds

        End Using

    End Function

#End Region

#Region "   Methods - Processing"

    ''' <summary>
    ''' Returns all scanned customers
    ''' </summary>
    ''' <returns>Customers as dataset</returns>
    Friend Shared Function GetCustomers() As DataSet

        'initalise dataset
        Dim ds As DataSet = New DataSet

        'the sql string to retrieve the customers of the active scans
        Dim strSql As String = "SELECT RemoveItemCustomer FROM iRemoveItem WHERE (RemoveItemIsActive = @RemoveItemIsActive) AND (RemoveItemMachine = @RemoveItemMachine) GROUP BY RemoveItemCustomer"

        'we need to know the table name.
        Dim strTableName As [String] = "iRemoveItem"

        'create connection
        Using cnn As SqlClient.SqlConnection = New SqlConnection(gConnectionString)

            'create a new sql command object, cnn in constructor
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, cnn)
            'open the connection
            cnn.Open()

            With cmd
                .Parameters.AddWithValue("@RemoveItemIsActive", True).Value = True
                ' The station comes from g_strMachine, not from a parameter, so only this
                ' station's active scans are listed. GROUP BY gives one row per customer, and all
                ' rows with a NULL customer collapse into a single row.
                .Parameters.AddWithValue("@RemoveItemMachine", g_strMachine).Value = g_strMachine
            End With

            'create the data adapter, pass in the SqlCommand
            Dim da As SqlClient.SqlDataAdapter = New SqlDataAdapter(cmd)
            'fill the dataset
            da.Fill(ds, strTableName)

            'close the connection
            cnn.Close()

        End Using

        'return data
        Return ds

    End Function 'GetCustomers

    ''' <summary>
    ''' Clears saved/temp items
    ''' </summary>
    Friend Shared Sub ClearScannedItems(Optional ByVal strCustomer As String = "")

        'work out a random guid that groups the cleared records together
        Dim guidGrouping As Guid = Guid.NewGuid

        'field for saving
        Dim strSql As String

        'check and see if we want to clear all or only a certain customer
        If String.IsNullOrEmpty(strCustomer) Then
            'do an update
            strSql = "UPDATE iRemoveItem SET RemoveItemIsActive = 0, RemoveItemGrouping = '" & guidGrouping.ToString & _
                "' WHERE (RemoveItemMachine = @RemoveItemMachine) AND (RemoveItemIsActive = @RemoveItemIsActive)"
            'create a sql cnn object
            Using cnn As New SqlConnection(gConnectionString)
                'open the connection
                cnn.Open()

                'create sql command
                Using cmd As New SqlCommand(strSql, cnn)
                    ' This branch runs for Nothing or an empty customer and clears every active
                    ' row of this station, whatever its customer. Rows are deactivated and stamped
                    ' rather than deleted, so they drop out of every active-only query while one
                    ' grouping GUID still ties the batch together. The GUID goes into the SQL as a
                    ' literal, and its string form holds only hex digits and dashes.
                    cmd.Parameters.AddWithValue("@RemoveItemMachine", g_strMachine)
                    cmd.Parameters.AddWithValue("@RemoveItemIsActive", True)
                    'run it
                    cmd.ExecuteNonQuery()
                End Using
                'close the cnn
                cnn.Close()
            End Using
        Else
            'do an update
            strSql = "UPDATE iRemoveItem SET RemoveItemIsActive = 0, RemoveItemGrouping = '" & guidGrouping.ToString & _
                "' WHERE (RemoveItemMachine = @RemoveItemMachine) AND (RemoveItemIsActive = @RemoveItemIsActive) AND (RemoveItemCustomer = @RemoveItemCustomer)"
            'create a sql cnn object
            Using cnn As New SqlConnection(gConnectionString)
                'open the connection
                cnn.Open()
                'create sql command
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddWithValue("@RemoveItemMachine", g_strMachine)
                    ' The customer is compared with =, so only an exact match is cleared.
                    ' SqlClient binds parameters by name, so their order here need not follow the
                    ' SQL.
                    cmd.Parameters.AddWithValue("@RemoveItemCustomer", strCustomer)
                    cmd.Parameters.AddWithValue("@RemoveItemIsActive", True)
                    'run it
                    cmd.ExecuteNonQuery()
                End Using
                'close the cnn
                cnn.Close()
            End Using
        End If

    End Sub

#End Region

#Region "   Methods - MYOB"

    ''' <summary>
    ''' No machine filter is applied, so this returns True when any station has an active row, not
    ''' only the current one.
    ''' </summary>
    Friend Shared Function CheckDataToSentToMYOB() As Boolean

        'set flag
        Dim blnDataToSend As Boolean = False

        'sql statement
        Dim strSql As String = "SELECT TOP (1) RemoveItemID FROM iRemoveItem WHERE(RemoveItemIsActive = @RemoveItemIsActive)"

        'create a sql cnn object
        Using cnn As New SqlConnection(gConnectionString)
            'create a new sql command object, cnn in constructor
            Dim cmd As SqlCommand = New SqlCommand(strSql, cnn)
            'open the cnn
            cnn.Open()

            With cmd
                'add params
                .Parameters.AddWithValue("@RemoveItemIsActive", True).Value = True
            End With

            'read the data
            Dim rd As SqlClient.SqlDataReader = cmd.ExecuteReader
            ' TOP (1) returns at most one row, so the first read settles the flag and the loop
            ' stops there.
            While rd.Read
                blnDataToSend = True
                Exit While
            End While
            ' The reader is closed before the connection, and the result is False when no active
            ' row exists.
            rd.Close()
            cnn.Close()

            'return the flag
            Return blnDataToSend

        End Using

    End Function

    ''' <summary>
    ''' Retrieves data from the database in the form of a dataset
    ''' </summary>
    ''' <param name="strRemoveItemMachine">
    ''' Machine that the scans took place on
    ''' </param>
    Friend Shared Function GetDataSetMYOB(ByVal strRemoveItemMachine As String, _
                                          Optional ByVal strCustomer As String = "") As DataSet

        'initalise dataset
        Dim ds As New DataSet
        ' Both branches set this, and each returns its own dataset whose table is named iInventory
        ' either way, so callers read one table name.
        Dim strSql As String


        ' With a customer, there is one line per scan, carrying its serial. Without one,
        ' quantities are summed per item and price across every customer of the station. For
        ' example, scans of 2 and 3 of one item priced 10.00 give a single line with Qty 5 and
        ' SalePrice 10.00.
        If Not String.IsNullOrEmpty(strCustomer) Then
            strSql = "SELECT iRemoveItem.RemoveItemQuantity AS Qty, iItemPrice.ItemSalePrice AS SalePrice, " & _
                    "iRemoveItem.RemoveItemSerial AS Serial, iItem.ItemDescription AS Description, " & _
                    "iRemoveItem.RemoveItemMachine, iItem.ItemNo " & _
                    "FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
                    "INNER JOIN iRemoveItem ON iInventory.InventoryID = iRemoveItem.InventoryID " & _
                    "INNER JOIN iItemPrice ON iItem.ItemID = iItemPrice.ItemID " & _
                    "WHERE (iRemoveItem.RemoveItemMachine = @RemoveItemMachine) AND (iRemoveItem.RemoveItemIsActive = @RemoveItemIsActive) AND " & _
                    " (iItemPrice.ItemPriceEffective = @ItemPriceEffective) AND (iRemoveItem.RemoveItemCustomer = @RemoveItemCustomer)"

            'create connection
            Using cnn As New SqlClient.SqlConnection(gConnectionString)
                'create a new sql command object, cnn in constructor
                Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, cnn)
                'open the connection
                cnn.Open()

                With cmd
                    'add params 
                    .Parameters.AddWithValue("@RemoveItemMachine", strRemoveItemMachine).Value = strRemoveItemMachine
                    .Parameters.AddWithValue("@RemoveItemCustomer", strCustomer).Value = strCustomer
                    .Parameters.AddWithValue("@RemoveItemIsActive", True).Value = True
                    ' Only effective prices are joined. An item with no effective price row is
                    ' left out, and an item with two effective price rows yields a line for each
                    ' price.
                    .Parameters.AddWithValue("@ItemPriceEffective", True).Value = True
                End With

                'create the data adapter, pass in the SqlCommand
                Dim da As SqlClient.SqlDataAdapter = New SqlDataAdapter(cmd)
                'fill the dataset
                da.Fill(ds, "iInventory")

                'close the connection
                cnn.Close()

                'return data
                Return ds

            End Using
        Else
            'the sql string to retrieve the summed quantities per item
            strSql = "SELECT SUM(iRemoveItem.RemoveItemQuantity) AS Qty, iItemPrice.ItemSalePrice AS SalePrice, " & _
                    "iItem.ItemDescription AS Description, iItem.ItemNo " & _
                    "FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
                    "INNER JOIN iRemoveItem ON iInventory.InventoryID = iRemoveItem.InventoryID " & _
                    "INNER JOIN iItemPrice ON iItem.ItemID = iItemPrice.ItemID " & _
                    "WHERE (iItemPrice.ItemPriceEffective = @ItemPriceEffective) AND (iRemoveItem.RemoveItemIsActive = @RemoveItemIsActive) AND " & _
                    "(iRemoveItem.RemoveItemMachine = @RemoveItemMachine) " & _
                    "GROUP BY iItemPrice.ItemSalePrice, iItem.ItemDescription, iItem.ItemNo"

            'create connection
            Using cnn As SqlClient.SqlConnection = New SqlConnection(gConnectionString)
                'create a new sql command object, cnn in constructor
                Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, cnn)
                'open the connection
                cnn.Open()

                With cmd
                    'add params 
                    .Parameters.AddWithValue("@RemoveItemMachine", strRemoveItemMachine).Value = strRemoveItemMachine
                    .Parameters.AddWithValue("@RemoveItemIsActive", True).Value = True
                    ' The same price rule applies here, and a station with no active scans returns
                    ' a table with no rows, since GROUP BY over nothing gives nothing.
                    .Parameters.AddWithValue("@ItemPriceEffective", True).Value = True
                End With

                'create the data adapter, pass in the SqlCommand
                Dim da As SqlDataAdapter = New SqlClient.SqlDataAdapter(cmd)
                'fill the dataset
                da.Fill(ds, "iInventory")

                'close the connection
                cnn.Close()

                'return data
                Return ds

            End Using
        End If
    End Function

#End Region

End Class 'clsDbiRemoveItem
