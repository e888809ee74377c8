Partial Friend NotInheritable Class clsDbiItemPrice

#Region " Save Methods "

    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngItemPriceID As Long, _
            ByVal lngItemID As Long, _
            ByVal dtItemPriceEffectiveDate As DateTime, _
            ByVal decItemCost As Decimal, _
            ByVal decItemAverageCost As Decimal, _
            ByVal decItemSalePrice As Decimal, _
            ByVal decItemSalePriceLevel1 As Decimal, _
            ByVal decItemSalePriceLevel2 As Decimal, _
            ByVal decItemSalePriceLevel3 As Decimal, _
            ByVal decItemSalePriceLevel4 As Decimal, _
            ByVal decItemSalePriceLevel5 As Decimal, _
            ByVal blnItemPriceEffective As Boolean)

        Try
            Dim sqlCmd As String = "UPDATE [iItemPrice] SET [ItemID] = @ItemID, [ItemPriceEffectiveDate] = @ItemPriceEffectiveDate, [ItemCost] = @ItemCost, [ItemAverageCost] = @ItemAverageCost, [ItemSalePrice] = @ItemSalePrice, [ItemSalePriceLevel1] = @ItemSalePriceLevel1, [ItemSalePriceLevel2] = @ItemSalePriceLevel2, [ItemSalePriceLevel3] = @ItemSalePriceLevel3, [ItemSalePriceLevel4] = @ItemSalePriceLevel4, [ItemSalePriceLevel5] = @ItemSalePriceLevel5, [ItemPriceEffective] = @ItemPriceEffective WHERE [ItemPriceID] = @ItemPriceID"

            ' On a connection with a pending transaction this overload fails, because SqlClient
            ' requires every command on that connection to carry the transaction. Use the overload
            ' that takes stTransaction there.
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)

                cmdToExecute.Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                ' SqlDbType.DateTime cannot hold DateTime.MinValue or other values below its
                ' range, and such a value fails on execute. It stores times in steps of about 3
                ' ms, so a value read back may differ slightly from the one sent.
                cmdToExecute.Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                ' Money keeps four decimal places and reaches about plus or minus 922 trillion. A
                ' value outside that range fails on execute and is wrapped below.
                cmdToExecute.Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                cmdToExecute.Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                cmdToExecute.Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                cmdToExecute.Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective

                ' The row count from ExecuteNonQuery is not checked. An ItemPriceID with no
                ' matching row changes nothing and raises no error. Every column except the key is
                ' overwritten, ItemID included.
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown as is, so an aborted thread is not wrapped and reported as a data error by
            ' the handler below.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException. Only its message is copied into
            ' the new text.
            Throw New ApplicationException("clsDbiItemPrice.Update: Error updating record in table ""iItemPrice"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a record in the database (using the list of NAME or NAME,VALUE parameters).
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngItemPriceID As Long, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim listFields As New List(Of String)

        Try
            '-- Load each column name and parameter name into a list to build the sql statement. Example:
            '----- SET     [ItemPriceID] = @ItemPriceID 
            For Each spCurrentParam As SqlClient.SqlParameter In aspParams
                ' Column names come from parameter names, so each name must match a column of
                ' iItemPrice. For example, "@ItemCost" gives "[ItemCost] = @ItemCost". An empty
                ' aspParams leaves the SET list empty, and the statement then fails and is
                ' reported through the catch below.
                If Not spCurrentParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrentParam.ParameterName)
                listFields.Add("[" & spCurrentParam.ParameterName.TrimStart("@"c) & "] = " & spCurrentParam.ParameterName)
            Next

            '-- Assemble the full SQL statement
            Dim sqlCmd As String = "UPDATE [iItemPrice] SET " & String.Join(", ", listFields.ToArray) & " WHERE [ItemPriceID] = @ItemPriceID"

            '-- Execute the SQL statement
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)

                ' aspParams must not include @ItemPriceID. The key is added here, and a second
                ' parameter of that name makes the statement fail.
                cmdToExecute.Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                ' After this call each SqlParameter in aspParams belongs to this command's
                ' collection, and it stays there after the command is disposed. The same instance
                ' therefore cannot be passed to a later call, so build new parameters each time.
                cmdToExecute.Parameters.AddRange(aspParams)
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.Update: Error updating record in table ""iItemPrice"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection.</param>
    ''' <param name="stTransaction">An active SqlTransaction</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal lngItemPriceID As Long, _
            ByVal lngItemID As Long, _
            ByVal dtItemPriceEffectiveDate As DateTime, _
            ByVal decItemCost As Decimal, _
            ByVal decItemAverageCost As Decimal, _
            ByVal decItemSalePrice As Decimal, _
            ByVal decItemSalePriceLevel1 As Decimal, _
            ByVal decItemSalePriceLevel2 As Decimal, _
            ByVal decItemSalePriceLevel3 As Decimal, _
            ByVal decItemSalePriceLevel4 As Decimal, _
            ByVal decItemSalePriceLevel5 As Decimal, _
            ByVal blnItemPriceEffective As Boolean)

        Try
            Dim sqlCmd As String = "UPDATE [iItemPrice] SET [ItemID] = @ItemID, [ItemPriceEffectiveDate] = @ItemPriceEffectiveDate, [ItemCost] = @ItemCost, [ItemAverageCost] = @ItemAverageCost, [ItemSalePrice] = @ItemSalePrice, [ItemSalePriceLevel1] = @ItemSalePriceLevel1, [ItemSalePriceLevel2] = @ItemSalePriceLevel2, [ItemSalePriceLevel3] = @ItemSalePriceLevel3, [ItemSalePriceLevel4] = @ItemSalePriceLevel4, [ItemSalePriceLevel5] = @ItemSalePriceLevel5, [ItemPriceEffective] = @ItemPriceEffective WHERE [ItemPriceID] = @ItemPriceID"

            ' stTransaction must be the transaction pending on scConnection. The command runs
            ' inside it, and commit or rollback stays with the caller.
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection, stTransaction)

                cmdToExecute.Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdToExecute.Parameters.Add("@ItemPriceEffectiveDate", SqlDbType.DateTime).Value = dtItemPriceEffectiveDate
                cmdToExecute.Parameters.Add("@ItemCost", SqlDbType.Money).Value = decItemCost
                cmdToExecute.Parameters.Add("@ItemAverageCost", SqlDbType.Money).Value = decItemAverageCost
                cmdToExecute.Parameters.Add("@ItemSalePrice", SqlDbType.Money).Value = decItemSalePrice
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel1", SqlDbType.Money).Value = decItemSalePriceLevel1
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel2", SqlDbType.Money).Value = decItemSalePriceLevel2
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel3", SqlDbType.Money).Value = decItemSalePriceLevel3
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel4", SqlDbType.Money).Value = decItemSalePriceLevel4
                cmdToExecute.Parameters.Add("@ItemSalePriceLevel5", SqlDbType.Money).Value = decItemSalePriceLevel5
                cmdToExecute.Parameters.Add("@ItemPriceEffective", SqlDbType.Bit).Value = blnItemPriceEffective

                ' The row count is not checked, so an ItemPriceID with no matching row is updated
                ' silently as zero rows.
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.Update: Error updating record in table ""iItemPrice"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Updates a record in the database (using the list of NAME or NAME,VALUE parameters).
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection.</param>
    ''' <param name="stTransaction">An active SqlTransaction</param>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal lngItemPriceID As Long, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim listFields As New List(Of String)

        Try
            '-- Load each column name and parameter name into a list to build the sql statement. Example:
            '----- SET     [ItemPriceID] = @ItemPriceID 
            For Each spCurrentParam As SqlClient.SqlParameter In aspParams
                If Not spCurrentParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrentParam.ParameterName)
                ' Same naming rules as the overload without a transaction. An empty aspParams
                ' fails, and @ItemPriceID must not be among the parameters.
                listFields.Add("[" & spCurrentParam.ParameterName.TrimStart("@"c) & "] = " & spCurrentParam.ParameterName)
            Next

            '-- Assemble the full SQL statement
            Dim sqlCmd As String = "UPDATE [iItemPrice] SET " & String.Join(", ", listFields.ToArray) & " WHERE [ItemPriceID] = @ItemPriceID"

            '-- Execute the SQL statement
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection, stTransaction)

                cmdToExecute.Parameters.Add("@ItemPriceID", SqlDbType.BigInt).Value = lngItemPriceID
                ' Each SqlParameter now belongs to this command and cannot be added to another
                ' command, so callers must build new parameter objects for every call.
                cmdToExecute.Parameters.AddRange(aspParams)
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.Update: Error updating record in table ""iItemPrice"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region " Load Methods "

    ''' <summary>
    ''' Loads the first record found in table [iItemPrice] into a clsDriItemPrice object.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriItemPrice
        '-- Assume failure.
        Dim driItemPrice As clsDriItemPrice = Nothing

        Try
            ' There is no WHERE or ORDER BY, so the whole table is read to return one row, and
            ' which row comes first is up to the server.
            Dim sqlCmd As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()
                Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)
                    Using daFill As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
                        Using dtiItemPrice As New clsDtiItemPrice()
                            daFill.Fill(dtiItemPrice)
                            ' An empty table leaves driItemPrice as Nothing, which is returned
                            ' instead of an error.
                            If dtiItemPrice.Rows.Count > 0 Then
                                driItemPrice = dtiItemPrice.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        '-- Success!
        Return driItemPrice
    End Function

    ''' <summary>
    ''' Loads a record from the database. Using a list of NAME,VALUE parameters.
    ''' Uses default sort order.
    ''' </summary>
    ''' <returns>Returns a clsDriItemPrice object containing the record data, or Nothing if no record is found.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItemPrice
        '-- Assume failure.
        Dim driItemPrice As clsDriItemPrice = Nothing

        '-- We need a List to store column names and paramater names.
        Dim listFields As New List(Of String)

        Try
            '-- Assemble the column name and parameter name into a List. Example:
            '- WHERE [ItemPriceID] = @ItemPriceID AND [ItemID] = @ItemID
            Dim sqlCmd As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            For Each spCurrentParam As SqlClient.SqlParameter In aspParams
                If Not spCurrentParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrentParam.ParameterName)
                ' Conditions are joined with AND and compared with "=". A parameter whose value is
                ' DBNull never matches through "=", so NULL columns cannot be found this way.
                listFields.Add("[" & spCurrentParam.ParameterName.Trim("@"c) & "] = " & spCurrentParam.ParameterName)
            Next

            ' Without this check an empty aspParams would leave a bare WHERE. With no parameters,
            ' the first row of the whole table is returned.
            If listFields.Count > 0 Then
                sqlCmd &= " WHERE " & Join(listFields.ToArray, " AND ")
            End If

            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()
                Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)
                    ' Each SqlParameter in aspParams now belongs to this command and cannot be
                    ' reused in a later call; pass new instances each time.
                    cmdToExecute.Parameters.AddRange(aspParams)
                    Using daFill As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
                        Using dtiItemPrice As New clsDtiItemPrice()
                            daFill.Fill(dtiItemPrice)
                            If dtiItemPrice.Rows.Count > 0 Then
                                driItemPrice = dtiItemPrice.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        '-- Success!
        Return driItemPrice
    End Function

    ''' <summary>
    ''' Loads a record from the database. Using a list of NAME,VALUE parameters.
    ''' Uses default sort order.
    ''' </summary>
    ''' <returns>Returns a clsDriItemPrice object containing the record data, or Nothing if no record is found.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItemPrice
        '-- Assume failure.
        Dim driItemPrice As clsDriItemPrice = Nothing

        '-- We need a List to store column names and paramater names.
        Dim listFields As New List(Of String)

        Try
            '-- Assemble the column name and parameter name into a List. Example: 
            '- WHERE [ItemPriceID] LIKE @ItemPriceID AND [ItemID] = @ItemID
            Dim sqlCmd As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            For Each spCurrentParam As SqlClient.SqlParameter In aspParams
                If Not spCurrentParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrentParam.ParameterName)
                ' Only String values are compared with LIKE, so % and _ inside them act as
                ' wildcards. All other values, including DBNull and Nothing, use "=".
                If TypeOf spCurrentParam.Value Is String Then
                    listFields.Add("[" & spCurrentParam.ParameterName.Trim("@"c) & "] LIKE " & spCurrentParam.ParameterName)
                Else
                    listFields.Add("[" & spCurrentParam.ParameterName.Trim("@"c) & "] = " & spCurrentParam.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE, and the first row of the whole table is
            ' returned.
            If listFields.Count > 0 Then
                sqlCmd &= " WHERE " & Join(listFields.ToArray, " AND ")
            End If

            '-- Create the connection and command objects.
            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()
                ' The parameters added to this command stay attached to it, so each call needs
                ' newly built SqlParameter objects.
                Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)
                    '-- Set parameter values and append to the command object.
                    cmdToExecute.Parameters.AddRange(aspParams)
                    '-- Load a datatable.
                    Using daFill As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
                        Using dtiItemPrice As New clsDtiItemPrice()
                            daFill.Fill(dtiItemPrice)
                            If dtiItemPrice.Rows.Count > 0 Then
                                driItemPrice = dtiItemPrice.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        '-- Success!
        Return driItemPrice
    End Function

    ''' <summary>
    ''' Loads a record from the database into a clsDriItemPrice object.
    ''' </summary>
    ''' <returns>Returns a clsDriItemPrice object containing the record data, or Nothing if no record is found.</returns>
    Friend Shared Function GetDataRow(ByVal lngItemPriceID As Long) As clsDriItemPrice
        '-- Assume failure.
        Dim driItemPrice As clsDriItemPrice = Nothing

        Try
            Dim sqlCmd As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice] WHERE [ItemPriceID] = @ItemPriceID"

            '-- Create the connection and command objects.
            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()
                Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)
                    '-- Set parameter values and append to the command object.
                    cmdToExecute.Parameters.AddWithValue("@ItemPriceID", lngItemPriceID)
                    '-- Load a datatable.
                    Using daFill As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
                        Using dtiItemPrice As New clsDtiItemPrice()
                            daFill.Fill(dtiItemPrice)
                            If dtiItemPrice.Rows.Count > 0 Then
                                driItemPrice = dtiItemPrice.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataRow: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        '-- Success!
        Return driItemPrice
    End Function

    ''' <summary>
    ''' Loads records from the database into a clsDtiItemPrice object.
    ''' </summary>
    ''' <returns>Returns a clsDtiItemPrice object containing the record data.</returns>
    Friend Shared Function GetDataTable() As clsDtiItemPrice
        '-- Initialize objects.
        Dim dtiItemPrice As clsDtiItemPrice

        Try
            '-- Prepare the sql statement.
            Dim sqlCmd As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"
            '-- Create connection and command objects and load a datatable.
            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()
                Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)
                    Using daFill As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
                        ' The table is created here and returned undisposed, so the caller owns
                        ' it. An empty result gives an empty table, never Nothing.
                        dtiItemPrice = New clsDtiItemPrice
                        daFill.Fill(dtiItemPrice)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        '-- Success!
        Return dtiItemPrice
    End Function

    ''' <summary>
    ''' Loads records from the database into a clsDtiItemPrice object.
    ''' </summary>
    ''' <param name="strOrderBy">An ORDER BY trailer to put on the SQL statement. Example: "ItemPriceEffectiveDate ASC".</param>
    ''' <returns>Returns a clsDtiItemPrice object containing the record data.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiItemPrice
        '-- Initialize objects.
        Dim dtiItemPrice As clsDtiItemPrice

        Try
            '-- Only column names with an optional ASC/DESC, separated by commas, are accepted.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\[\]\.]+(\s+(ASC|DESC))?(\s*,\s*[\w\[\]\.]+(\s+(ASC|DESC))?)*\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            '-- Prepare the sql statement.
            Dim sqlCmd As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice] ORDER BY " & strOrderBy
            '-- Create connection and command objects and load a datatable.
            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()
                Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)
                    Using daFill As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
                        ' As in GetDataTable, the caller owns the returned table, and no matching
                        ' rows gives an empty table.
                        dtiItemPrice = New clsDtiItemPrice
                        daFill.Fill(dtiItemPrice)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        '-- Success!
        Return dtiItemPrice
    End Function

    ''' <summary>
    ''' Loads records from the database into a clsDtiItemPrice object.
    ''' </summary>
    ''' <returns>Returns a clsDtiItemPrice object containing the record data.</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItemPrice
        '-- Initialize objects.
        Dim dtiItemPrice As clsDtiItemPrice

        '-- We need a List to store column names and paramater names.
        Dim listFields As New List(Of String)

        Try
            '-- Assemble the column name and parameter name into a List. Example:
            '- WHERE [ItemPriceID] = @ItemPriceID AND [ItemID] = @ItemID
            Dim sqlCmd As String = "SELECT [ItemPriceID], [ItemID], [ItemPriceEffectiveDate], [ItemCost], [ItemAverageCost], [ItemSalePrice], [ItemSalePriceLevel1], [ItemSalePriceLevel2], [ItemSalePriceLevel3], [ItemSalePriceLevel4], [ItemSalePriceLevel5], [ItemPriceEffective] FROM [iItemPrice]"

            For Each spCurrentParam As SqlClient.SqlParameter In aspParams
                If Not spCurrentParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrentParam.ParameterName)
                listFields.Add("[" & spCurrentParam.ParameterName.Trim("@"c) & "] = " & spCurrentParam.ParameterName)
            Next

            If listFields.Count > 0 Then
                ' Same rules as GetDataRow: AND-joined equality, and the whole table when
                ' aspParams is empty.
                sqlCmd &= " WHERE " & Join(listFields.ToArray, " AND ")
            End If

            Using scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()
                Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCmd, scConnection)
                    ' As in GetDataRow, the parameters stay attached to this command, so they
                    ' cannot be passed again to another call.
                    cmdToExecute.Parameters.AddRange(aspParams)
                    Using daFill As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
                        ' The returned table is owned by the caller. When nothing matches it is
                        ' empty, not Nothing.
                        dtiItemPrice = New clsDtiItemPrice
                        daFill.Fill(dtiItemPrice)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemPrice.GetDataTable: Error retrieving data from table ""iItemPrice"": " & ex.Message, ex)

        End Try

        '-- Success!
        Return dtiItemPrice
    End Function

#End Region

End Class
