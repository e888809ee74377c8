Imports System.Data.SqlClient

''' <summary>
''' The fields of the "iItemPrice" table are collected and stored in this class for easy access.
''' </summary>
''' <remarks>
''' Class "clsDtrItemPrice" stores the data for one row of table "iItemPrice".
''' </remarks>
Partial Friend NotInheritable Class clsDbiItemPrice

#Region "        Database Retrieval Functions"

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order. 
    ''' Constrained by the parameters.
    ''' </summary>
    ''' <param name="strOrderBy">Clause indicating sort order.</param>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="aspParams">Any constraints on the returned rows.</param>
    ''' <returns>A set of data rows meeting the given constraints.</returns>
    Friend Shared Function GetDataTableSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiItemPrice

        ' The thread abort is caught first and rethrown unchanged, so it never gets wrapped in an
        ' ApplicationException by the general handler below. Swapping the two Catch blocks would
        ' change that.
        Try
            ' Form the command to be executed.
            Dim lstParams As New List(Of String)
            ' Fill matches result columns to the typed table by name, so this column list must
            ' stay in step with the columns of "clsDtiItemPrice".
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Add any parameters.
            For Each spThis As SqlParameter In aspParams
                ' Each parameter name doubles as a column name, so it must start with "@". This
                ' check runs inside the Try, so the caller receives this exception wrapped in a
                ' second ApplicationException.
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                     & spThis.ParameterName)
                Else
                    ' Trim strips "@" from both ends of the name, so "@ItemID" produces the clause
                    ' "[ItemID] = @ItemID" and the rest of the name must be a column of
                    ' "iItemPrice".
                    lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause, and every row of the table is returned.
            If lstParams.Count > 0 Then
                ' Every constraint must hold for a row to be returned. For example, "@ItemID" and
                ' "@ItemPriceEffective" give "WHERE [ItemID] = @ItemID AND [ItemPriceEffective] =
                ' @ItemPriceEffective".
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Add any sort order.
            strSQL &= " ORDER BY " & strOrderBy

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add any parameters.
                cmd.Parameters.AddRange(aspParams)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the table and load in data.
                    Dim dtiImp As New clsDtiItemPrice()
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' and leaves an already open connection open. When nothing matches, an empty
                    ' table is returned, not Nothing.
                    da.Fill(dtiImp)

                    ' Return the data.
                    Return dtiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as the inner exception so the database error detail
            ' reaches the caller.
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order. 
    ''' Constrained by the parameters.
    ''' Uses the "LIKE" syntax to allow wildcard searches.
    ''' </summary>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="aspParams">Any constraints on the returned rows.</param>
    ''' <returns>A set of data rows meeting the given constraints.</returns>
    Friend Shared Function GetDataTableLike( _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiItemPrice

        ' This method has no ORDER BY, so the order of rows is whatever the server returns and may
        ' change between calls.
        Try
            ' Form the command to be executed.
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Add any parameters.
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                     & spThis.ParameterName)
                Else
                    ' Only a value whose runtime type is String is compared with LIKE. Numbers,
                    ' dates and DBNull fall back to "=". Wildcards such as "%" must be put into
                    ' the value by the caller. A string with no wildcard behaves like an equality
                    ' test under the column's collation.
                    If TypeOf (spThis.Value) Is String Then
                        ' For example, "@ItemID" holding a String gives "[ItemID] LIKE @ItemID",
                        ' but the same name holding a Long gives "[ItemID] = @ItemID".
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                    Else
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                    End If
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add any parameters.
                cmd.Parameters.AddRange(aspParams)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the table and load in data.
                    Dim dtiImp As New clsDtiItemPrice()
                    ' When no row matches, the returned table is empty rather than Nothing.
                    da.Fill(dtiImp)

                    ' Return the data.
                    Return dtiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order. 
    ''' Constrained by the parameters.
    ''' Uses the "LIKE" syntax to allow wildcard searches.
    ''' </summary>
    ''' <param name="strOrderBy">Clause indicating sort order.</param>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="aspParams">Any constraints on the returned rows.</param>
    ''' <returns>A set of data rows meeting the given constraints.</returns>
    Friend Shared Function GetDataTableLikeSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDtiItemPrice

        ' strOrderBy is appended after the WHERE clause exactly as given. It must be a complete
        ' sort list such as "[ItemPriceEffectiveDate] DESC". A value that is not valid SQL makes
        ' the query fail, and that failure is wrapped below.
        Try
            ' Form the command to be executed.
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Add any parameters.
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                     & spThis.ParameterName)
                Else
                    ' The type of the value, not the name, decides between LIKE and "=", so the
                    ' same column can be searched either way.
                    If TypeOf (spThis.Value) Is String Then
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                    Else
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                    End If
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Add any sort order.
            strSQL &= " ORDER BY " & strOrderBy

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add any parameters.
                cmd.Parameters.AddRange(aspParams)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the table and load in data.
                    Dim dtiImp As New clsDtiItemPrice()
                    ' Rows are loaded already sorted by the server. The table keeps that order
                    ' until the caller sorts it differently.
                    da.Fill(dtiImp)

                    ' Return the data.
                    Return dtiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve one row of table data from the given data base connection.
    ''' </summary>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="lngItemPriceID">Value for the row's primary key.</param>
    ''' <returns>A collection of rows containing the data for the requested row; or NOTHING 
    ''' if the record cannot be found.</returns>
    Friend Shared Function GetDataTable( _
     ByVal scConnection As SqlConnection, _
     ByVal lngItemPriceID As Long _
    ) As clsDtiItemPrice

        ' The key is bound as a parameter, and AddWithValue infers a BigInt type from the Long
        ' argument. At most one row is expected because the filter is on the primary key.
        Try
            ' Form the command string to be executed.
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]" _
             & " WHERE [ItemPriceID] = @ItemPriceID"

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add parameters.
                cmd.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the table and load in data.
                    Dim dtiItemPrice As New clsDtiItemPrice()
                    ' If no row has this key, the returned table is empty rather than Nothing, so
                    ' callers must check the row count.
                    da.Fill(dtiItemPrice)


                    ' Return the data.
                    Return dtiItemPrice
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve one row of table data from the given data base connection, using the given sort order.
    ''' </summary>
    ''' <param name="strOrderBy">Clause indicating sort order.</param>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="lngItemPriceID">Value for the row's primary key.</param>
    ''' <returns>A collection of rows containing the data for the requested row; or NOTHING 
    ''' if the record cannot be found.</returns>
    Friend Shared Function GetDataTableSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal lngItemPriceID As Long _
    ) As clsDtiItemPrice

        ' The sort applies to at most the rows sharing one ItemPriceID, so strOrderBy only affects
        ' the result if more than one row has that key.
        Try
            ' Form the command string to be executed.
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]" _
             & " WHERE [ItemPriceID] = @ItemPriceID ORDER BY " & strOrderBy

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add parameters.
                cmd.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the table and load in data.
                    Dim dtiItemPrice As New clsDtiItemPrice()
                    ' As with the unsorted lookup, a missing key yields an empty table, not
                    ' Nothing.
                    da.Fill(dtiItemPrice)

                    ' Return the data.
                    Return dtiItemPrice
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection.
    ''' </summary>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <returns>A set of data rows containing the requested data.</returns>
    Friend Shared Function GetDataSet( _
     ByVal scConnection As SqlConnection _
    ) As clsDsiItemPrice

        ' Returns every row in the table with no filter and no ORDER BY, so the row order is not
        ' guaranteed.
        Try
            ' Form the command to be executed.
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the set and load in data.
                    Dim dsiImp As New clsDsiItemPrice()
                    ' The table name "iItemPrice" routes the rows into the typed set's table of
                    ' that name. Without it, Fill would use the default name "Table" and load into
                    ' a separate table instead.
                    da.Fill(dsiImp, "iItemPrice")

                    ' Return the data.
                    Return dsiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as the inner exception so the database error detail
            ' is not lost.
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order.
    ''' </summary>
    ''' <param name="strOrderBy">Clause indicating sort order.</param>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <returns>A set of data rows containing the requested data.</returns>
    Friend Shared Function GetDataSetSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection _
    ) As clsDsiItemPrice

        ' strOrderBy is appended as given and must be a complete sort list. Every row is returned,
        ' in that order.
        Try
            ' Form the command to be executed.
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]" _
             & " ORDER BY " & strOrderBy

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the set and load in data.
                    Dim dsiImp As New clsDsiItemPrice()
                    ' The rows must go into "iItemPrice", the table the typed set defines, so they
                    ' are reachable through its typed members.
                    da.Fill(dsiImp, "iItemPrice")

                    ' Return the data.
                    Return dsiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order. 
    ''' Constrained by the parameters.
    ''' </summary>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="aspParams">Any constraints on the returned rows.</param>
    ''' <returns>A set of data rows meeting the given constraints.</returns>
    Friend Shared Function GetDataSet( _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiItemPrice

        ' All constraints use "=", even for String values, so wildcard characters in a value are
        ' matched literally. An empty parameter list returns every row.
        Try
            ' Form the command to be executed.
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Add any parameters.
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                     & spThis.ParameterName)
                Else
                    ' For example, "@ItemID" gives "[ItemID] = @ItemID". The placeholder and the
                    ' parameter share one name, so they always line up once AddRange attaches the
                    ' parameters.
                    lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add any parameters.
                cmd.Parameters.AddRange(aspParams)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the set and load in data.
                    Dim dsiImp As New clsDsiItemPrice()
                    ' An empty result still returns the set with an empty "iItemPrice" table, not
                    ' Nothing.
                    da.Fill(dsiImp, "iItemPrice")

                    ' Return the data.
                    Return dsiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order. 
    ''' Constrained by the parameters.
    ''' </summary>
    ''' <param name="strOrderBy">Clause indicating sort order.</param>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="aspParams">Any constraints on the returned rows.</param>
    ''' <returns>A set of data rows meeting the given constraints.</returns>
    Friend Shared Function GetDataSetSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiItemPrice

        ' Exact-match filtering as in GetDataSet, followed by the sort list appended as given
        ' after the WHERE clause.
        Try
            ' Form the command to be executed.
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Add any parameters.
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                     & spThis.ParameterName)
                Else
                    ' The trimmed parameter name is used as a bracketed column name, so a name
                    ' that is not a column of "iItemPrice" makes the query fail when it runs.
                    lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Add any sort order.
            strSQL &= " ORDER BY " & strOrderBy

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add any parameters.
                cmd.Parameters.AddRange(aspParams)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the set and load in data.
                    Dim dsiImp As New clsDsiItemPrice()
                    ' The rows arrive in the server's sorted order and keep it in the typed table.
                    da.Fill(dsiImp, "iItemPrice")

                    ' Return the data.
                    Return dsiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order. 
    ''' Constrained by the parameters.
    ''' Uses the "LIKE" syntax to allow wildcard searches.
    ''' </summary>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="aspParams">Any constraints on the returned rows.</param>
    ''' <returns>A set of data rows meeting the given constraints.</returns>
    Friend Shared Function GetDataSetLike( _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiItemPrice

        ' String values are matched with LIKE and all other values with "=". There is no ORDER BY,
        ' so the row order is not guaranteed.
        Try
            ' Form the command to be executed.
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Add any parameters.
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                     & spThis.ParameterName)
                Else
                    ' The choice between LIKE and "=" depends only on the runtime type of the
                    ' value. A string that holds digits still uses LIKE.
                    If TypeOf (spThis.Value) Is String Then
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                    Else
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                    End If
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add any parameters.
                cmd.Parameters.AddRange(aspParams)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the set and load in data.
                    Dim dsiImp As New clsDsiItemPrice()
                    ' When nothing matches, the set's "iItemPrice" table is empty rather than the
                    ' set being Nothing.
                    da.Fill(dsiImp, "iItemPrice")

                    ' Return the data.
                    Return dsiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve table data from the given data base connection, using the given sort order. 
    ''' Constrained by the parameters.
    ''' Uses the "LIKE" syntax to allow wildcard searches.
    ''' </summary>
    ''' <param name="strOrderBy">Clause indicating sort order.</param>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="aspParams">Any constraints on the returned rows.</param>
    ''' <returns>A set of data rows meeting the given constraints.</returns>
    Friend Shared Function GetDataSetLikeSort( _
     ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiItemPrice

        ' This method combines LIKE matching for String values with a caller-supplied sort list
        ' appended after the WHERE clause.
        Try
            ' Form the command to be executed.
            Dim lstParams As New List(Of String)
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            ' Add any parameters.
            For Each spThis As SqlParameter In aspParams
                If Not spThis.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                     & spThis.ParameterName)
                Else
                    ' A String value is compared with LIKE, and any other value with "=". For
                    ' example, "@ItemID" holding a String gives "[ItemID] LIKE @ItemID", but
                    ' holding a Long gives "[ItemID] = @ItemID".
                    If TypeOf (spThis.Value) Is String Then
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] LIKE " & spThis.ParameterName)
                    Else
                        lstParams.Add("[" & spThis.ParameterName.Trim("@"c) & "] = " & spThis.ParameterName)
                    End If
                End If
            Next
            If lstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' Add any sort order.
            strSQL &= " ORDER BY " & strOrderBy

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add any parameters.
                cmd.Parameters.AddRange(aspParams)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the set and load in data.
                    Dim dsiImp As New clsDsiItemPrice()
                    ' The sorted rows go into the typed "iItemPrice" table of the set.
                    da.Fill(dsiImp, "iItemPrice")

                    ' Return the data.
                    Return dsiImp
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve one row of table data from the given data base connection.
    ''' </summary>
    ''' <param name="scConnection">The data base connection to the given data base.</param>
    ''' <param name="lngItemPriceID">Value for the row's primary key.</param>
    ''' <returns>A collection of rows containing the data for the requested row; or NOTHING 
    ''' if the record cannot be found.</returns>
    Friend Shared Function GetDataSet( _
     ByVal scConnection As SqlConnection, _
     ByVal lngItemPriceID As Long _
    ) As clsDsiItemPrice

        ' The lookup is by primary key, with the Long key bound as a BigInt parameter, so at most
        ' one row is expected.
        Try
            ' Form the command string to be executed.
            Dim strSQL As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]" _
             & " WHERE [ItemPriceID] = @ItemPriceID"

            ' Retrieve the command object.
            Using cmd As New SqlCommand(strSQL, scConnection)
                ' Add parameters.
                cmd.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)

                ' Retrieve the table data.
                Using da As New SqlDataAdapter(cmd)
                    ' Construct the set and load in data.
                    Dim dsiItemPrice As New clsDsiItemPrice()
                    ' A missing key leaves the set's "iItemPrice" table empty. The set itself is
                    ' still returned, not Nothing.
                    da.Fill(dsiItemPrice, "iItemPrice")

                    ' Return the data.
                    Return dsiItemPrice
                End Using
            End Using

        Catch thrdX As System.Threading.ThreadAbortException
            ' Ignore the error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as the inner exception so the database error detail
            ' is not lost.
            Throw New ApplicationException("clsDbiItemPrice.GetDataSet: Error retrieving data from table ""iItemPrice"": " _
             & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
