Option Explicit On
Option Strict On

Partial Friend NotInheritable Class clsDbiItem

#Region "Data Retrieval Routines"

#Region "GetDataSet Routines"

    ''-----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data for all records in table "iItem" as a DataSet."
    ''' The resulting Records may be ordered by multiple columns
    ''' by listing	the columns in strOrderBy in the order
    ''' of precedence, separated by commas.
    ''' </summary>
    ''' <param name="strOrderBy">Data column or list of data columns by which the resulting records
    ''' should be ordered, separated by commas (if more than one).</param>
    ''' <param name="aspParams">Optional array of one or more SqlParameter objects containing 
    ''' search criteria to apply to this query.</param>
    ''' <returns>ClsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/25/2007	Starting code.
    ''' </history>
    ''-----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(strOrderBy As String, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                          As clsDsiItem
        Try
            ' Build the optional WHERE clause based on the supplied parameter(s).
            Dim lstCols As New List(Of String)
            ' With no optional arguments aspParams is an empty array, so the loop adds nothing and
            ' every row is returned. Passing Nothing explicitly makes For Each throw, and that
            ' error is wrapped below.
            For Each sp As SqlClient.SqlParameter In aspParams
                ' One name serves as both the SQL placeholder and, without its '@', the column
                ' name, so the leading '@' is required.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' The column name is the parameter name with every leading and trailing '@'
                ' trimmed, so parameter names must match iItem column names exactly. Example:
                ' "@ItemNo" with value "A1" gives the condition "[ItemNo] = @ItemNo".
                lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            ' Build SQL
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem]"

            ' Conditions are joined with AND, so each extra parameter narrows the result. Two
            ' parameters with the same name declare one variable twice, which the server rejects.
            If lstCols.Count > 0 Then
                strSQL &= " WHERE " & Join(lstCols.ToArray, " AND ")
            End If

            ' Only column names with an optional sort direction are accepted in the ORDER BY list
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?\s*(,\s*[\w\.\[\]]+(\s+(ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' This is reached when strOrderBy is not a comma list of names made of letters,
                ' digits, '_', '.', '[' or ']', each optionally followed by ASC or DESC in any
                ' case. Example: "[ItemNo] desc, ItemID" passes, while "ItemNo + 1", an empty
                ' string or a lone comma fail. A Nothing strOrderBy makes IsMatch throw instead.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' Only the shape of the list is checked, not whether the names are iItem columns. An
            ' unknown name fails when the server runs the query inside Fill, and that error is
            ' wrapped below.
            strSQL &= " ORDER BY " & strOrderBy

            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened before Fill, so Fill leaves it open. The Using block
                ' closes it even when Fill throws.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Add parameters, if any
                    scCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiItem()
                        ' Rows go into the "iItem" table of the typed DataSet. When nothing
                        ' matches, that table is left empty and the DataSet is still returned, not
                        ' Nothing.
                        daAdapter.Fill(GetDataSetSort, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using


        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal      exception.
            Throw
        Catch excError As Exception
            ' Every failure, including the '@' and sort-order checks above, is wrapped here with
            ' the original kept as InnerException, so callers only see ApplicationException.
            ' ThreadAbortException is caught first and rethrown so it is not wrapped.
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try
    End Function

    ''-------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data for all records in table "iItem" as a DataSet.
    ''' String values are matched with LIKE, all other values with equals (=).</summary>
    ''' <param name="aspParams">Optional array of one or more SqlParameter objects containing 
    ''' search criteria to apply to this query.</param>
    ''' <returns>clsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/29/2007	Starting Code
    ''' </history>
    ''-------------------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItem

        Try
            'Build the optional WHERE clause based on the supplied parameter(s).  Use LIKE if a String.

            Dim lstCols As New List(Of String)

            For Each sp As SqlClient.SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' LIKE or = is chosen by the .NET type of Value, not by the parameter's SqlDbType.
                ' A Value of Nothing or DBNull falls through to "=", and "= NULL" matches no row
                ' while ANSI_NULLS is on, which is the SqlClient default.
                If TypeOf sp.Value Is String Then
                    ' String value, so use LIKE
                    lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else

                    lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)

                End If

            Next

            'Build SQL
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem]"

            If lstCols.Count > 0 Then
                strSQL &= " WHERE " & Join(lstCols.ToArray, " AND ")
            End If

            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Add parameters, if any
                    scCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Create a new BO to hold the data
                        GetDataSetLike = New clsDsiItem()
                        daAdapter.Fill(GetDataSetLike, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try

    End Function

    ''-------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data for all records in table "iItem" as a DataSet
    ''' The resulting Records may be ordered by multiple columns
    ''' by listing	the columns in strOrderBy in the order
    ''' of precedence, separated by commas.</summary>
    ''' <param name="strOrderBy">Data column or list of data columns by which the resulting records
    ''' should be ordered, separated by commas (if more than one).</param>
    ''' <param name="aspParams">Optional array of one or more SqlParameter objects containing 
    ''' search criteria to apply to this query.</param>
    ''' <returns>clsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/29/2007	Starting Code
    ''' </history>
    ''-------------------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(strOrderBy As String, _
                                              ParamArray aspParams() As SqlClient.SqlParameter) _
                                            As clsDsiItem
        Try
            'Build the optional WHERE clause based on the supplied parameter(s).  Use LIKE if a String.

            Dim lstCols As New List(Of String)

            For Each sp As SqlClient.SqlParameter In aspParams

                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' String values are used as LIKE patterns, so the caller supplies any wildcards.
                ' Example: "AB%" matches "AB100". A value holding '%', '_' or '[' is read as a
                ' pattern even when it is meant literally.
                If TypeOf sp.Value Is String Then
                    ' String value, so use LIKE
                    lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else

                    lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)

                End If

            Next

            'Build SQL
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem]"

            If lstCols.Count > 0 Then
                strSQL &= " WHERE " & Join(lstCols.ToArray, " AND ")
            End If
            ' Only column names with an optional sort direction are accepted in the ORDER BY list
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?\s*(,\s*[\w\.\[\]]+(\s+(ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' The ORDER BY list follows the WHERE clause built above and must pass the same check
            ' as in GetDataSetSort.
            strSQL &= " ORDER BY " & strOrderBy

            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Add parameters, if any
                    scCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Create a new BO to hold the data
                        GetDataSetLikeSort = New clsDsiItem()
                        daAdapter.Fill(GetDataSetLikeSort, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try

    End Function

    ''-------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data for a single record in table "iItem" as a DataSet
    ''' </summary>
    ''' <param name="lngItemID">ItemID column value of the row to be returned.</param>
    ''' <returns>clsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/26/2007	Starting code.
    ''' </history>
    ''-------------------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(lngItemID As Long) As clsDsiItem
        Try
            ' SQL Statement
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem] WHERE [ItemID] = @ItemID"

            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Add parameter
                    scCommand.Parameters.AddWithValue("@ItemID", lngItemID)

                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Create a new BO to hold the data
                        GetDataSet = New clsDsiItem()
                        daAdapter.Fill(GetDataSet, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try
    End Function

    ''-------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data for a single record in table "iItem" as a DataSet
    ''' </summary>
    ''' <param name="strOrderBy">The data column by which the resulting record(s)
    ''' should be ordered.</param>
    ''' <param name="lngItemID">ItemID column value of the row to be returned.</param>
    ''' <returns>clsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/26/2007	Starting code.
    ''' </history>
    ''-------------------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(strOrderBy As String, _
                                          lngItemID As Long) As clsDsiItem
        Try
            ' Only column names with an optional sort direction are accepted in the ORDER BY list
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?\s*(,\s*[\w\.\[\]]+(\s+(ASC|DESC))?\s*)*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' The check runs before strOrderBy is put into the SQL text, using the same
                ' pattern as the other sort methods.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' SQL Statement
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem] WHERE [ItemID] = @ItemID " & _
                    "ORDER BY " & strOrderBy

            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Add parameter
                    scCommand.Parameters.AddWithValue("@ItemID", lngItemID)

                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Create a new BO to hold the data
                        GetDataSetSort = New clsDsiItem()
                        daAdapter.Fill(GetDataSetSort, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try
    End Function

    ''-----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data for a single record
    ''' </summary>
    ''' <param name="lngItemID">ItemID column value of the row to be returned.</param>
    ''' <returns>clsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/26/2007	Starting code.
    ''' </history>
    ''-----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetRecord(lngItemID As Long) As clsDsiItem
        ' This runs the same query and returns the same result as GetDataSet(lngItemID); only the
        ' error message prefix differs.
        Try
            ' SQL Statement
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem] WHERE [ItemID] = @ItemID"

            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Add parameter
                    scCommand.Parameters.AddWithValue("@ItemID", lngItemID)

                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Create a new BO to hold the data
                        GetRecord = New clsDsiItem()
                        daAdapter.Fill(GetRecord, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetRecord: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try
    End Function

    ''-----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves data for a single record (or all records if as zero) in table "iItem" as a DataSet
    ''' </summary>
    ''' <param name="aspParams">An aray of one or more SqlParameter objects containing search criteria and values.</param>
    ''' <returns>clsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	01/01/2008	Starting code.
    ''' </history>
    ''-----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItem
        ' With no parameters this returns every row, not a single record.
        Try
            ' Build the optional WHERE clause based on the supplied parameter(s).
            Dim lstCols As New List(Of String)
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            ' Build SQL
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem]"

            If lstCols.Count > 0 Then
                strSQL &= " WHERE " & Join(lstCols.ToArray, " AND ")
            End If

            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Add parameters, if any
                    scCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Create a new BO to hold the data
                        GetRecord = New clsDsiItem()
                        daAdapter.Fill(GetRecord, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using


        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetRecord: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try
    End Function

    ''-----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves matching data records in table iItem based in selection criteria provided in the array
    ''' of SqlParameter objects. Parameter names must match the record column name
    ''' it is intended to match. Use a leading "@" for each parameter name. If multiple parameters are supplied, they
    ''' will be combined with the "AND" operator. String values are compared with LIKE, all other values
    ''' with the equals (=) comparison operator.</summary>
    ''' <param name="aspParams">An array of one or more SqlParameter objects containing search criteria.</param>
    ''' <returns>clsDsiItem (inherits from DataSet)</returns> Summary description for clsDbiItem.
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/29/2007	Starting Code
    ''' </history>
    ''-----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItem

        Try
            ' Build the optional WHERE clause based on the supplied parameter(s).  Use LIKE if a String.
            Dim lstCols As New List(Of String)

            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' The same LIKE or = rule as GetDataSetLike applies. A string without wildcards
                ' acts as an exact match.
                If TypeOf sp.Value Is String Then
                    ' String value, so use LIKE
                    lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            ' Build SQL
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem]"

            If lstCols.Count > 0 Then
                strSQL &= " WHERE " & Join(lstCols.ToArray, " AND ")
            End If


            ' Perform query
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Add parameters, if any
                    scCommand.Parameters.AddRange(aspParams)

                    Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Create a new BO to hold the data
                        GetRecordLike = New clsDsiItem()
                        daAdapter.Fill(GetRecordLike, "iItem")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetRecord: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try

    End Function

#End Region

#Region "Get DataRow Routines"

    ''-----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the first DataRow from table "iItem" with all values
    ''' in that row, or Nothing if the table has no rows.
    ''' </summary>
    ''' <returns>clsDriItem</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	07/24/2008	Starting code.
    ''' </history>
    ''-----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(scConnection As SqlClient.SqlConnection) As clsDriItem
        ' The result stays Nothing when the query returns no rows.
        GetDataRow = Nothing
        Try
            ' There is no ORDER BY, so the "first" row is whichever row the server returns first,
            ' and it may differ between calls.
            Dim strSQL As String =
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " &
                    "FROM [iItem]"

            ' The command is given no Transaction, so SqlClient rejects it while a SqlTransaction
            ' is pending on scConnection. The caller owns scConnection, and it is never disposed
            ' here.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dt As New clsDtiItem()
                        ' Fill reads every row of the result into dt, although only the first is
                        ' kept. If scConnection is closed, Fill opens it and closes it again; an
                        ' open connection is left open.
                        daAdapter.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            ' The cast needs clsDtiItem to produce clsDriItem rows. Any other row
                            ' type raises InvalidCastException, which is wrapped below.
                            GetDataRow = CType(dt.Rows(0), clsDriItem)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try

    End Function

    ''-----------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the first DataRow from table "iItem" with all values
    ''' in that row based on the supplied parameters, or Nothing if no row matches.
    ''' </summary>
    ''' <param name="aspParams">Zero or more SqlParameter objects for WHERE clause selection criteria.</param>
    ''' <returns>clsDriItem</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	07/24/2008	Starting code.
    ''' </history>
    ''-----------------------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItem
        ' The result stays Nothing when no row matches or when the checks above throw.
        GetDataRow = Nothing
        Try
            ' Build the optional WHERE clause based on the supplied parameter(s).
            Dim lstCols As New List(Of String)
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Only equality is used here; string values are not matched with LIKE as they are
                ' in the Like methods.
                lstCols.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            ' Build SQL
            Dim strSQL As String = _
                    "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] " & _
                    "FROM [iItem]"

            ' With no parameters the first row is taken from the whole table, just as in the
            ' overload without aspParams.
            If lstCols.Count > 0 Then
                strSQL &= " WHERE " & Join(lstCols.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Add parameters, if any
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dt As New clsDtiItem()
                        daAdapter.Fill(dt)
                        ' The same ownership and transaction rules apply as in the overload above,
                        ' since the command uses the caller's scConnection.
                        If dt.Rows.Count > 0 Then
                            GetDataRow = CType(dt.Rows(0), clsDriItem)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' Ignore - this is a normal exception.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & excError.Message, excError)
        End Try

    End Function

#End Region

#End Region

End Class
