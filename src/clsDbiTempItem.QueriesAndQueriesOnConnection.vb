Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbiTempItem
    ''' <summary>
    ''' GetDataSetLike - this is used to create a DataSet object from records 
    ''' retrieved from the database. This overload can retrieve multiple 
    ''' records 
    ''' 
    ''' You can call this method like this using variables (strings will be treated 
    ''' as LIKE comparisons): 
    ''' 
    ''' Dim scParam1 As New SqlClient.SqlParameter("@MyStringValueFieldName", strMyStringValue) 
    ''' Dim scParam2 As New SqlClient.SqlParameter("@MyIntegerValueFieldName", intMyIntegerValue) 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetDataSetLike( scParam1, scParam2 ) 
    ''' 
    ''' You can call this method like this using literal values (strings will be treated 
    ''' as LIKE comparisons):
    ''' 
    ''' Dim scParam1 As New SqlClient.SqlParameter("@MyStringValueFieldName", "My String Value") 
    ''' Dim scParam2 As New SqlClient.SqlParameter("@MyIntegerValueFieldName", 2) 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetDataSetLike( scParam1, scParam2 ) 
    ''' 
    ''' This would produce a WHERE clause as such: 
    ''' 
    ''' WHERE [MyStringValueFieldName] LIKE @MyStringValueFieldName AND [MyIntegerValueFieldName] = @MyIntegerValueFieldName
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempItem

        ' This is assigned only inside the Using block. The Return below is reached only after
        ' Fill succeeded, because both Catch clauses throw.
        Dim objDsiTempItem As clsDsiTempItem

        Try
            ' Handle multiple parameters here... 
            Dim lstWhereClauseParts As New List(Of String)
            Dim scParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            ' Each parameter name is used both as the column name and as the placeholder. For
            ' example, "@QuantitySelected" with value 5 becomes "[QuantitySelected] =
            ' @QuantitySelected". The name must match a column of iTempItem, or the query fails
            ' when it runs and the failure comes back as the ApplicationException below.
            For Each scParam In aspParams
                ' Without the leading "@" the placeholder in the SQL text would not match the
                ' parameter added to the command, so such a name is rejected before any SQL is
                ' built.
                If scParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Only String values get LIKE, so "%" and "_" inside them act as wildcards, and a
                ' string without wildcards matches the whole value. Numbers, dates and
                ' DBNull.Value use "=". A DBNull.Value compared with "=" matches no rows when
                ' ANSI_NULLS is on.
                If TypeOf scParam.Value Is String Then
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            ' With no parameters no WHERE clause is added, and every row of iTempItem is returned.
            If lstWhereClauseParts.Count > 0 Then
                ' Conditions are joined only with AND. Two parameters give "WHERE
                ' [QuantitySelected] = @QuantitySelected AND [TempItemID] = @TempItemID".
                strSql += " WHERE " & String.Join(" AND ", lstWhereClauseParts.ToArray)
            End If

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' The caller's parameter objects are attached to this command. A SqlParameter
                    ' can belong to only one parameter collection, so callers need new parameter
                    ' objects for every call. Two parameters with the same name make the query
                    ' fail when it runs.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        objDsiTempItem = New clsDsiTempItem
                        ' Rows go into the DataSet table named "iTempItem", and callers read them
                        ' under that name.
                        sdaAdapter.Fill(objDsiTempItem, "iTempItem")

                    End Using

                End Using

                ' The Using block still closes and disposes the connection when Open or Fill
                ' throws, so this line only runs on the success path.
                scConnection.Close()

            End Using

        Catch thrEx As Threading.ThreadAbortException
            ' Thread aborts are passed on unchanged instead of being wrapped. This clause has to
            ' stay above the general Catch, or that Catch would take them first.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped here, including the missing "@" check above. The
            ' original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDsiTempItem

    End Function

    ''' <summary>
    ''' GetDataSetLikeSort - this is used to create a DataSet object from records 
    ''' retrieved from the database. String values are treated as LIKE 
    ''' comparisons. 
    ''' 
    ''' This overload can retrieve multiple records, and sort the returned 
    ''' result in a different order than what's defined in the [iTempItem] 
    ''' table's default sort order 
    ''' 
    ''' Example use: 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetDataSetLikeSort("[FirstName], [LastName]", _ 
    '''     New SqlClient.SqlParameter("@FirstName", "Joe"), _  
    '''     New SqlClient.SqlParameter("@LastName", "Mama")) 
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempItem

        Dim objDsi As clsDsiTempItem

        Try
            ' Handle multiple parameters here... 
            Dim lstWhereClauseParts As New List(Of String)
            Dim scParam As SqlClient.SqlParameter
            ' strOrderBy is appended after the WHERE clause exactly as given, so it must be a
            ' valid ORDER BY list such as "[QuantitySelected] DESC". An empty string leaves a bare
            ' ORDER BY, and the query fails.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            ' The WHERE clause is built the same way as in GetDataSetLike: strings use LIKE and
            ' all other values use "=". With no parameters, the whole table is returned in the
            ' requested order.
            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                If TypeOf scParam.Value Is String Then
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            If lstWhereClauseParts.Count > 0 Then
                strSql += " WHERE " & String.Join(" AND ", lstWhereClauseParts.ToArray)
            End If

            'Add the ORDER BY clause 
            strSql += " ORDER BY " & strOrderBy

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' The same rule applies here: the parameter objects become attached to this
                    ' command and should not be reused in another call.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        objDsi = New clsDsiTempItem
                        sdaAdapter.Fill(objDsi, "iTempItem")
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDsi

    End Function

    ''' <summary>
    ''' GetDataSet - this is used to create a DataSet object from records 
    ''' retrieved from the database. 
    ''' 
    ''' Example use: 
    ''' 
    ''' Dim lngTempItemID As Long = 2347 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetDataSet( lngTempItemID ) 
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngTempItemID As Long) As clsDsiTempItem

        Dim objDsi As clsDsiTempItem

        Try
            ' The Long is matched with "=" against TempItemID. When no row matches, a DataSet with
            ' no rows is returned rather than Nothing.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] WHERE [TempItemID] = @TempItemID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    ' AddWithValue infers the SQL type from the Long, which is bigint.
                    scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        objDsi = New clsDsiTempItem
                        sdaAdapter.Fill(objDsi, "iTempItem")
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDsi

    End Function

    ''' <summary>
    ''' GetDataSetSort - this is used to create a DataSet object from records 
    ''' retrieved from the database. 
    ''' 
    ''' This overload is used 
    ''' if you wanted to get a record based on the primary key, and sort the 
    ''' returned result in a different order than what's defined in the 
    ''' [iTempItem] table's default sort order 
    ''' 
    ''' Example use: 
    ''' 
    ''' Dim lngTempItemID As Long = 2347 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetDataSetSort("[FirstName], [LastName]", lngTempItemID)
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngTempItemID As Long) As clsDsiTempItem

        Dim objDsi As clsDsiTempItem

        Try
            ' strOrderBy follows the key filter exactly as given. It has to name columns of the
            ' selected result, and an empty string leaves a bare ORDER BY that fails.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] WHERE [TempItemID] = @TempItemID ORDER BY " & strOrderBy

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        objDsi = New clsDsiTempItem
                        sdaAdapter.Fill(objDsi, "iTempItem")
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataSet: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDsi

    End Function

    ''' <summary>
    ''' GetRecord - this is used to create a DataSet object from the record 
    ''' with the given primary key. 
    ''' 
    ''' Example use: 
    ''' 
    ''' Dim lngTempItemID As Long = 2347 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetRecord( lngTempItemID ) 
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngTempItemID As Long) _
                  As clsDsiTempItem

        Dim objDsi As clsDsiTempItem

        Try
            ' This runs the same query as GetDataSet(Long), and an unmatched key likewise gives a
            ' DataSet with no rows.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] WHERE [TempItemID] = @TempItemID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        objDsi = New clsDsiTempItem
                        sdaAdapter.Fill(objDsi, "iTempItem")
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetRecord: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDsi

    End Function

    ''' <summary>
    ''' GetRecord - this is used to create a DataSet object from one record 
    ''' retrieved from the database. This overload can retrieve a single 
    ''' record 
    ''' 
    ''' You can use any number of parameters to define what record to retrieve. 
    ''' 
    ''' Example use: 
    ''' 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetRecord( _ 
    '''     New SqlClient.SqlParameter("@FirstName", "Joe"), _ 
    '''     New SqlClient.SqlParameter("@LastName", "Mama"))
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempItem

        Dim objDsiTempItem As clsDsiTempItem

        Try
            Dim lstWhereClauseParts As New List(Of String)
            Dim scParam As SqlClient.SqlParameter
            ' Unlike the Like methods, this builds only "=" conditions, so the result is not
            ' limited to one row and every match is returned.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Strings are compared with "=" here, so "%" and "_" in a value are matched
                ' literally rather than as wildcards.
                lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next

            If lstWhereClauseParts.Count > 0 Then
                strSql += " WHERE " & String.Join(" AND ", lstWhereClauseParts.ToArray)
            End If

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' These parameter objects become attached to this command; create new ones for
                    ' each call.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        objDsiTempItem = New clsDsiTempItem
                        sdaAdapter.Fill(objDsiTempItem, "iTempItem")

                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetRecord: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDsiTempItem

    End Function

    ''' <summary>
    ''' GetRecordLike - this is used to create a DataSet object from records 
    ''' retrieved from the database. This overload can retrieve multiple 
    ''' records 
    ''' 
    ''' You can call this method like this using variables (strings will be treated 
    ''' as LIKE comparisons): 
    ''' 
    ''' Dim scParam1 As New SqlClient.SqlParameter("@MyStringValueFieldName", strMyStringValue) 
    ''' Dim scParam2 As New SqlClient.SqlParameter("@MyIntegerValueFieldName", intMyIntegerValue) 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetRecordLike( scParam1, scParam2 ) 
    ''' 
    ''' You can call this method like this using literal values (strings will be treated 
    ''' as LIKE comparisons):
    ''' 
    ''' Dim scParam1 As New SqlClient.SqlParameter("@MyStringValueFieldName", "My String Value") 
    ''' Dim scParam2 As New SqlClient.SqlParameter("@MyIntegerValueFieldName", 2) 
    ''' Dim objDsi As clsDsiTempItem = clsDbiTempItem.GetRecordLike( scParam1, scParam2 ) 
    ''' 
    ''' This would produce a WHERE clause as such: 
    ''' 
    ''' WHERE [MyStringValueFieldName] LIKE @MyStringValueFieldName AND [MyIntegerValueFieldName] = @MyIntegerValueFieldName
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempItem

        Dim objDsiTempItem As clsDsiTempItem

        Try
            ' Handle multiple parameters here... 
            Dim lstWhereClauseParts As New List(Of String)
            Dim scParam As SqlClient.SqlParameter
            ' This runs the same query as GetDataSetLike. Any number of rows can come back, and
            ' all of them are returned.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Strings use LIKE and every other value uses "=". DBNull.Value therefore matches
                ' no rows when ANSI_NULLS is on.
                If TypeOf scParam.Value Is String Then
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            If lstWhereClauseParts.Count > 0 Then
                strSql += " WHERE " & String.Join(" AND ", lstWhereClauseParts.ToArray)
            End If

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                        objDsiTempItem = New clsDsiTempItem
                        sdaAdapter.Fill(objDsiTempItem, "iTempItem")

                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetRecord: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDsiTempItem

    End Function

    ''' <summary>
    ''' GetDataRow - this is used to create a clsDriTempItem object 
    ''' from one record (a single row) retrieved from the database. 
    ''' 
    ''' This method does not create the connection object. This overload can be 
    ''' called by a class that already has an instantiated and open connection 
    ''' object. 
    ''' 
    ''' This overload can be called by a method that needs to retrieve several 
    ''' rows using the same connection object (thus by passing the connection 
    ''' object) 
    ''' 
    ''' Example use: 
    ''' 
    ''' Dim drRow As clsDbiTempItem.clsDriTempItem = clsDbiTempItem.GetDataRow( scConnection ) 
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDbiTempItem.clsDriTempItem

        ' The caller owns scConnection, and this method never disposes it. If the connection is
        ' closed, Fill opens it for the duration of the call and closes it again. If it is open,
        ' it is left open.
        Dim drTempItem As clsDbiTempItem.clsDriTempItem = Nothing

        Try
            ' There is no WHERE or ORDER BY here, so the whole table is read and the row kept is
            ' simply the first one the server sends.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            ' Use connection object passed to this method 
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtTempItem As New clsDbiTempItem.clsDtiTempItem

                        sdaAdapter.Fill(dtTempItem)

                        ' An empty table returns Nothing, so callers must check for Nothing before
                        ' using the row.
                        If dtTempItem.Rows.Count > 0 Then
                            drTempItem = DirectCast(dtTempItem.Rows(0), clsDbiTempItem.clsDriTempItem)
                        End If

                    End Using

                End Using

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return drTempItem


    End Function

    ''' <summary>
    ''' This method does not create the connection object. This overload can be
    ''' called by a class that already has an instantiated and open connection 
    ''' object.
    ''' 
    ''' This overload can be called by a method that needs to retrieve several 
    ''' rows using the same connection object (thus by passing the connection 
    ''' object)
    ''' 
    ''' Example use:
    ''' 
    ''' Dim drRow As clsDbiTempItem.clsDriTempItem = clsDbiTempItem.GetDataRow( scConnection, _
    '''     New SqlClient.SqlParameter("@FirstName", "Joe"), _ 
    '''     New SqlClient.SqlParameter("@LastName", "Mama"))
    ''' </summary>
    Friend Shared Function GetDataRow _
                (ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                  As clsDbiTempItem.clsDriTempItem

        ' The caller owns scConnection. Fill opens it only if it is closed and then restores its
        ' state; this method never disposes it.
        Dim drTempItem As clsDbiTempItem.clsDriTempItem = Nothing

        Try
            Dim lstWhereClauseParts As New List(Of String)
            Dim scParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' All values, strings included, use "=". If several rows match, only the first one
                ' the server sends is returned, because no ORDER BY fixes which one that is.
                lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next

            If lstWhereClauseParts.Count > 0 Then
                strSql += " WHERE " & String.Join(" AND ", lstWhereClauseParts.ToArray)
            End If

            ' Use connection object passed to this method 
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' These parameter objects become attached to this command and cannot join another
                ' command's parameter collection.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtTempItem As New clsDbiTempItem.clsDtiTempItem

                        sdaAdapter.Fill(dtTempItem)

                        ' When nothing matches, Nothing is returned instead of raising an error.
                        If dtTempItem.Rows.Count > 0 Then
                            drTempItem = DirectCast(dtTempItem.Rows(0), clsDbiTempItem.clsDriTempItem)
                        End If

                    End Using

                End Using

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return drTempItem


    End Function

    ''' <summary>
    ''' GetDataRowLike - this is used to create a clsDriTempItem object 
    ''' from one record (a single row) retrieved from the database. 
    ''' 
    ''' This method does not create the connection object. This overload can be
    ''' called by a class that already has an instantiated and open connection 
    ''' object. 
    ''' 
    ''' This overload can be called by a method that needs to retrieve several
    ''' rows using the same connection object (thus by passing the connection
    ''' object) 
    ''' 
    ''' You can call this method like this using variables (strings will be treated 
    ''' as LIKE comparisons): 
    ''' 
    ''' Dim scParam1 As New SqlClient.SqlParameter("@MyStringValueFieldName", strMyStringValue) 
    ''' Dim scParam2 As New SqlClient.SqlParameter("@MyIntegerValueFieldName", intMyIntegerValue) 
    ''' Dim drRow As clsDbiTempItem.clsDriTempItem = clsDbiTempItem.GetDataRowLike( scConnection, scParam1, scParam2 ) 
    ''' 
    ''' You can call this method like this using literal values (strings will be treated 
    ''' as LIKE comparisons):
    ''' 
    ''' Dim scParam1 As New SqlClient.SqlParameter("@MyStringValueFieldName", "My String Value") 
    ''' Dim scParam2 As New SqlClient.SqlParameter("@MyIntegerValueFieldName", 2) 
    ''' Dim drRow As clsDbiTempItem.clsDriTempItem = clsDbiTempItem.GetDataRowLike( scConnection, scParam1, scParam2 ) 
    ''' 
    ''' This would produce a WHERE clause as such: 
    ''' 
    ''' WHERE [MyStringValueFieldName] LIKE @MyStringValueFieldName AND [MyIntegerValueFieldName] = @MyIntegerValueFieldName
    ''' </summary>
    Friend Shared Function GetDataRowLike _
                (ByVal scConnection As SqlClient.SqlConnection, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                  As clsDbiTempItem.clsDriTempItem

        ' The connection is used as passed in. Fill opens it only if it is closed and leaves it in
        ' the state it found it.
        Dim drTempItem As clsDbiTempItem.clsDriTempItem = Nothing

        Try
            ' Handle multiple parameters here... 
            Dim lstWhereClauseParts As New List(Of String)
            Dim scParam As SqlClient.SqlParameter
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                End If

                ' Strings use LIKE, so a pattern such as "1%" can match many rows. Only the first
                ' one the server returns is kept.
                If TypeOf scParam.Value Is String Then
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    lstWhereClauseParts.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next

            If lstWhereClauseParts.Count > 0 Then
                strSql += " WHERE " & String.Join(" AND ", lstWhereClauseParts.ToArray)
            End If

            ' Use connection object passed to this method 
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)
                ' As with the other overloads, these parameter objects are tied to this command
                ' from here on.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtTempItem As New clsDbiTempItem.clsDtiTempItem

                        sdaAdapter.Fill(dtTempItem)

                        ' No match gives Nothing, and a caller passing a wide pattern gets an
                        ' arbitrary first row.
                        If dtTempItem.Rows.Count > 0 Then
                            drTempItem = DirectCast(dtTempItem.Rows(0), clsDbiTempItem.clsDriTempItem)
                        End If

                    End Using

                End Using

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return drTempItem


    End Function

    ''' <summary>
    ''' GetDataRow - this is used to create a clsDriTempItem object from one 
    ''' record (a single row) retrieved from the database. 
    ''' 
    ''' This method does not create the connection object. This overload can be 
    ''' called by a class that already has an instantiated and open connection 
    ''' object. 
    ''' 
    ''' This overload can be called by a method that needs to retrieve several 
    ''' rows using the same connection object (thus by passing the connection 
    ''' object) 
    ''' 
    ''' This overload is used if you wanted to get a record based on the 
    ''' primary key 
    ''' 
    ''' Example use: 
    ''' 
    ''' Dim lngTempItemID As Long = 2347 
    ''' Dim drRow As clsDbiTempItem.clsDriTempItem = clsDbiTempItem.GetDataRow( scConnection, lngTempItemID)
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal lngTempItemID As Long) As clsDbiTempItem.clsDriTempItem

        ' The caller owns scConnection. Fill opens it only for the call if it is closed, and it is
        ' never disposed here.
        Dim drTempItem As clsDbiTempItem.clsDriTempItem = Nothing

        Try
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] WHERE [TempItemID] = @TempItemID"

            ' Use connection object passed to this method 
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' AddWithValue infers bigint from the Long.
                scCommand.Parameters.AddWithValue("@TempItemID", lngTempItemID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtTempItem As New clsDbiTempItem.clsDtiTempItem

                        sdaAdapter.Fill(dtTempItem)

                        ' An unmatched key returns Nothing rather than throwing.
                        If dtTempItem.Rows.Count > 0 Then
                            drTempItem = DirectCast(dtTempItem.Rows(0), clsDbiTempItem.clsDriTempItem)
                        End If

                    End Using

                End Using

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataRow: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return drTempItem

    End Function


    ''' <summary>
    ''' GetDataTable - this is used to create a DataTable object from 
    ''' records retrieved from the database.
    ''' 
    ''' This method does not create the connection object. This overload can be
    ''' called by a class that already has an instantiated and open connection 
    ''' object. 
    ''' 
    ''' This overload can retrieve multiple records 
    ''' 
    ''' Example use:
    ''' 
    ''' Dim objDt As clsDbiTempItem.clsDtiTempItem = clsDbiTempItem.GetDataTable( scConnection )
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDbiTempItem.clsDtiTempItem

        ' The connection is used as passed in; Fill opens a closed connection only for the call.
        ' All rows are returned, and an empty table yields a table with no rows, not Nothing.
        Dim objDtiTempItem As clsDbiTempItem.clsDtiTempItem

        Try
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem]"

            ' Use connection object passed to this method 
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    objDtiTempItem = New clsDbiTempItem.clsDtiTempItem
                    sdaAdapter.Fill(objDtiTempItem)

                End Using

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDtiTempItem

    End Function


    ''' <summary>
    ''' GetDataTableSort - this is used to create a DataTable object from 
    ''' records retrieved from the database. 
    ''' 
    ''' This method does not create the connection object. This overload can be 
    ''' called by a class that already has an instantiated and open connection 
    ''' object. 
    ''' 
    ''' This overload can retrieve multiple records, and sort the returned 
    ''' result in a different order than what's defined in the [iTempItem] 
    ''' table's default sort order 
    ''' 
    ''' Example use: 
    ''' 
    ''' Dim objDt As clsDbiTempItem.clsDtiTempItem = clsDbiTempItem.GetDataTableSort( "[FirstName], [LastName]", scConnection )
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDbiTempItem.clsDtiTempItem

        ' The caller owns scConnection, and this method never disposes it. The table returned
        ' holds every row of iTempItem in the requested order.
        Dim objDtiTempItem As clsDbiTempItem.clsDtiTempItem

        Try
            ' strOrderBy is appended exactly as given. It must be a valid ORDER BY list for
            ' iTempItem, and an empty string leaves a bare ORDER BY that fails with the
            ' ApplicationException below.
            Dim strSql As String = "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] FROM [iTempItem] ORDER BY " & strOrderBy

            ' Use connection object passed to this method 
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    objDtiTempItem = New clsDbiTempItem.clsDtiTempItem
                    sdaAdapter.Fill(objDtiTempItem)

                End Using

            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTempItem.GetDataTable: Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
        End Try

        Return objDtiTempItem

    End Function


End Class
