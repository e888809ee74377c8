' Reads rows of the iItem table into the typed dataset clsDsiItem, or returns a single typed row,
' using a SqlConnection the caller owns. Every query selects the same fixed column list; the
' overloads differ only in the WHERE clause (none, one ItemID, equality per parameter, or LIKE for
' string-valued parameters) and in whether they append an ORDER BY that first passes
' CheckedOrderBy. Parameter filters become column conditions by stripping '@' from each parameter
' name, so names must equal column names. Each query method wraps failures in an
' ApplicationException but lets ThreadAbortException through, and only GetDataRow takes a
' transaction.
Partial Friend NotInheritable Class clsDbiItem
    ''' <summary>
    ''' Checks that a sort expression is a list of column names, each optionally followed by ASC or DESC
    ''' </summary>
    ''' <param name="strOrderBy">Field to order by</param>
    ''' <returns>The sort expression</returns>
    Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
        ' The null test comes first because Regex.IsMatch throws on a null input. The pattern
        ' accepts one or more comma-separated names made of word characters, each optionally in
        ' square brackets and optionally followed by ASC or DESC in any letter case. For example
        ' "[ItemNo] desc, ItemID" passes. "", "dbo.ItemNo" and "ItemNo;ItemID" fail, because empty
        ' text, dots and semicolons fall outside the pattern.
        If strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, _
                "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", _
                Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            ' Concatenating Nothing in Visual Basic yields an empty string, so a null input gives
            ' a message with nothing after the colon. Every caller runs this check inside its own
            ' Try, so the message reaches the caller nested in the caller's wrapping
            ' ApplicationException.
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
        ' The accepted text is returned unchanged, including spacing and case, and is placed
        ' straight after ORDER BY. Column names are not checked against the select list here, so
        ' an unknown column fails only when SQL Server runs the statement.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Loads all rows into a dataset
    ''' </summary>
    ''' <param name="strOrderBy">Field to order by</param>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection) As clsDsiItem
        ' CheckedOrderBy runs while the SQL string is built, inside this Try. A rejected sort
        ' expression is therefore reported through the general catch below before any command is
        ' created or the database is contacted.
        Try
            ' There is no WHERE clause, so every row of iItem is returned in the order strOrderBy
            ' gives. For example, "ItemNo DESC" ends the statement with "FROM [iItem] ORDER BY
            ' ItemNo DESC".
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem] " & _
                            "ORDER BY " & CheckedOrderBy(strOrderBy)

            ' The Using blocks dispose the command and adapter even when Fill throws. The
            ' connection belongs to the caller and is neither opened explicitly nor disposed here.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' A new typed dataset is created on each call, so results from separate calls
                    ' share no rows or state.
                    Dim dsiItem As New clsDsiItem
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. Rows go into the dataset's table
                    ' named "iItem"; if the dataset had no table by that name, Fill would create a
                    ' plain one.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    ' Returning from inside the Using blocks still disposes the command and
                    ' adapter. The dataset itself is not disposed and passes to the caller.
                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as it is, so the general handler below does not
            ' wrap it into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure, including SqlException and a rejected sort expression, is
            ' rethrown as ApplicationException with the original kept as InnerException. For
            ' example, sort text "a;b" surfaces as a message ending in "Invalid sort expression:
            ' a;b".
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads rows into a dataset based on select parameters
    ''' </summary>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                                        As clsDsiItem
        ' When the ParamArray is called with no arguments it is an empty array. No WHERE clause is
        ' then added and every row comes back unsorted.
        Try
            ' Collects one condition per parameter. The conditions are joined with AND, so a row
            ' must satisfy all of them.
            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem]"
            ' Conditions follow the order in which the parameters were passed. The same parameter
            ' objects are attached to the command below, so each placeholder in the text resolves
            ' to its own parameter.
            For Each spParam In aspParams
                ' The leading '@' is required because one name serves two roles: the SQL
                ' placeholder, and the column name once the '@' is stripped. A name such as
                ' "ItemNo" is rejected here, before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes '@' from both ends, so "@ItemNo" yields "[ItemNo] = @ItemNo". The
                ' column is whatever the parameter is named, so a name that is not an iItem column
                ' makes SQL Server reject the query. A Value of DBNull produces "= NULL", which
                ' matches no rows while ANSI_NULLS is on.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            ' For example, parameters @ItemType and @CategoryID give " WHERE [ItemType] =
            ' @ItemType AND [CategoryID] = @CategoryID".
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddRange attaches the caller's own parameter objects. SqlClient refuses a
                ' parameter that is still in another command's collection, so reusing the same
                ' objects in a second call can fail with that error, which is wrapped below.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' This command has no transaction set. It therefore cannot run on a connection
                    ' that has a pending local transaction; GetDataRow is the method in this class
                    ' that accepts one.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Passed through unwrapped, as in the other query methods.
            Throw
        Catch ex As Exception
            ' Wraps SQL errors, a missing '@' and unknown-column failures alike. The original
            ' exception stays available as InnerException.
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads rows into a dataset based on select parameters, sorted
    ''' </summary>
    ''' <param name="strOrderBy">Field to order by</param>
    ''' <param name="aspParams">Select parameters</param>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                                        As clsDsiItem
        ' Combines the parameter filter of GetDataSet with the checked ORDER BY. ORDER BY must
        ' follow WHERE in the statement, which is why the sort is appended last.
        Try
            ' Holds the equality conditions, joined with AND below.
            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem]"
            ' Each parameter must start with '@', and its stripped name becomes the column it
            ' filters, exactly as in GetDataSet.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, "@ItemIsInactive" with value False gives "[ItemIsInactive] =
                ' @ItemIsInactive".
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            ' With no parameters this step is skipped, and the statement becomes "FROM [iItem]
            ' ORDER BY ..." over all rows.
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            ' The sort check runs after the parameter loop. When both a parameter name and the
            ' sort expression are invalid, the missing '@' is the error reported. For example,
            ' @ItemType with "ItemNo" gives "... WHERE [ItemType] = @ItemType ORDER BY ItemNo".
            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The parameter objects are attached as they are, so their values and types come
                ' entirely from the caller.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' Fill loads the sorted rows into the "iItem" table in the order the server
                    ' returns them.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A rejected sort expression or a missing '@' both end up here, wrapped with the
            ' original as InnerException.
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads rows into a dataset based on select parameters
    ''' </summary>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                                            As clsDsiItem
        ' Builds the same column list as GetDataSet, but string-valued parameters are matched with
        ' LIKE instead of equality.
        Try
            ' Mixes LIKE and equality conditions, joined with AND.
            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem]"
            ' Each parameter is checked for a leading '@' before its operator is chosen.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The choice depends on the runtime type of Value at this moment, not on the
                ' parameter's SqlDbType. A parameter typed NVarChar but holding a number therefore
                ' still gets '='. Numbers, booleans, DBNull and Nothing all take the equality
                ' branch.
                If TypeOf spParam.Value Is String Then
                    ' No wildcards are added here, so the caller must put % or _ into the value.
                    ' For example, @ItemNo with "AB%" gives "[ItemNo] LIKE @ItemNo" and matches
                    ' numbers starting with AB, while "AB" alone behaves like equality. A literal
                    ' %, _ or [ in the value also acts as a pattern character.
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' For example, @CategoryID holding the Integer 5 gives "[CategoryID] =
                    ' @CategoryID".
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' With no parameters, every row is returned.
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The parameters are bound unchanged, so pattern values reach SQL Server exactly
                ' as the caller set them.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' Rows are filled into the dataset's "iItem" table. When no row matches, the
                    ' table is simply empty.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All failures other than a thread abort are wrapped here, with the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads rows into a dataset based on select parameters, sorted
    ''' </summary>
    ''' <param name="strOrderBy">Field to order by</param>
    ''' <param name="aspParams">Select parameters</param>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                                            As clsDsiItem
        ' Applies the same string-versus-other rule as GetDataSetLike, then appends the checked
        ' ORDER BY.
        Try
            ' Holds the conditions, joined with AND.
            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem]"
            ' Each parameter name must start with '@', and the stripped name becomes the column.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Mixed filters are allowed. For example, @ItemDescription "%bolt%" and
                ' @ItemIsInactive False give "[ItemDescription] LIKE @ItemDescription AND
                ' [ItemIsInactive] = @ItemIsInactive".
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including DBNull, use '='.
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' The WHERE clause is placed before the ORDER BY appended next, as SQL requires.
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            ' For example, a sort of "ItemDescription ASC" ends the statement with "ORDER BY
            ' ItemDescription ASC". Invalid text throws before the command is built.
            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects are bound as they are.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' Rows arrive in the requested order and are loaded into the "iItem" table.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Sort, naming and SQL errors all surface here as ApplicationException.
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads specified row into a dataset
    ''' </summary>
    ''' <param name="lngItemID">ItemID of row</param>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal lngItemID As Long) _
                                        As clsDsiItem
        ' Looks up rows by ItemID alone, with no caller-supplied SQL text or parameter names.
        Try
            ' Only the fixed placeholder @ItemID appears in the text. An unknown ID returns a
            ' dataset whose iItem table is empty rather than throwing.
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem] " & _
                            "WHERE [ItemID] = @ItemID"

            ' The command has no transaction set, as in the other dataset methods.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the bigint type from the Long argument. The name must match
                ' the @ItemID placeholder in the text above.
                scCommand.Parameters.AddWithValue("@ItemID", lngItemID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' Matching rows, if any, go into the "iItem" table of the new dataset.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wraps any database error, with the original kept as InnerException.
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads specified row into a dataset
    ''' </summary>
    ''' <param name="strOrderBy">Field to order by</param>
    ''' <param name="lngItemID">ItemID of row</param>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal lngItemID As Long) _
                                        As clsDsiItem
        ' The ItemID filter here is the same as in the GetDataSet overload above, with the checked
        ' sort added.
        Try
            ' The sort only orders rows that share the one ItemID. It is still validated, and
            ' invalid text throws before the query runs.
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem] " & _
                            "WHERE [ItemID] = @ItemID " & _
                            "ORDER BY " & CheckedOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The value is bound to @ItemID, which sits between the FROM and ORDER BY parts of
                ' the text.
                scCommand.Parameters.AddWithValue("@ItemID", lngItemID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' Fill loads any matching rows into the "iItem" table.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Both a rejected sort and a SQL error end up wrapped here.
            Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads specified row into a dataset
    ''' </summary>
    ''' <param name="lngItemID">ItemID of row</param>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal lngItemID As Long) _
                                        As clsDsiItem
        ' Runs the same statement and binding as GetDataSet with an ItemID. Only the method name
        ' in the error prefix differs.
        Try
            ' The query filters on ItemID alone and is unsorted.
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem] " & _
                            "WHERE [ItemID] = @ItemID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The Long is bound as bigint under the fixed name @ItemID.
                scCommand.Parameters.AddWithValue("@ItemID", lngItemID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' The typed dataset is returned even when its iItem table is empty; the caller
                    ' must check the row count.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures carry the GetRecord prefix, with the original as InnerException.
            Throw New ApplicationException("clsDbiItem.GetRecord: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads specific rows into a dataset by a select criteria
    ''' </summary>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                                        As clsDsiItem
        ' Builds the same equality-only WHERE clause as GetDataSet with parameters. Nothing limits
        ' the result to one row, so several matches all land in the iItem table.
        Try
            ' Holds the equality conditions, joined with AND.
            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem]"
            For Each spParam In aspParams
                ' A name without '@' is rejected before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, "@ItemBarcodeNo" gives "[ItemBarcodeNo] = @ItemBarcodeNo".
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            ' With no parameters this returns every row.
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's parameter objects themselves are attached to this command.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' The rows are filled into the "iItem" table of a new dataset.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors carry the GetRecord prefix.
            Throw New ApplicationException("clsDbiItem.GetRecord: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads specific rows into a dataset by a select criteria
    ''' </summary>
    ''' <returns>clsDsiItem</returns>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                         ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
                                        As clsDsiItem
        ' Uses the same LIKE-for-strings rule as GetDataSetLike; only the error prefix differs.
        Try
            ' Holds the conditions, joined with AND.
            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                            "FROM [iItem]"
            For Each spParam In aspParams
                ' The name must start with '@', because it also names the column.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Strings use LIKE, so the caller supplies any wildcards; all other values use
                ' '='.
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' With no parameters every row is returned, so a caller expecting one record must
            ' check the count.
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The parameters are bound as given.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiItem As New clsDsiItem
                    ' Every matching row lands in the "iItem" table.
                    sdaAdapter.Fill(dsiItem, "iItem")

                    Return dsiItem
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wrapped with the GetRecord prefix, keeping the original as InnerException.
            Throw New ApplicationException("clsDbiItem.GetRecord: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads all rows and returns the first one
    ''' </summary>
    ''' <returns>clsDbiItem.clsDriItem</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction) _
                                        As clsDbiItem.clsDriItem
        ' Stays Nothing unless the query returns a row, so an empty table yields Nothing rather
        ' than an exception.
        Dim driItem As clsDbiItem.clsDriItem = Nothing
        ' The row is handed back after the Try, so a failure never returns a partial result.
        Try
            ' There is no WHERE and no ORDER BY. Every row is read into memory only to keep the
            ' first, and without ORDER BY SQL Server does not promise which row comes first.
            Dim strSQL As String = "SELECT " & _
                                            "[ItemID], " & _
                                            "[ItemNo], " & _
                                            "[ItemAltNo], " & _
                                            "[ItemDescription], " & _
                                            "[ItemCheckoutLength], " & _
                                            "[ItemTrackedBySerialNumber], " & _
                                            "[ItemTrackedByPallet], " & _
                                            "[ItemTrackedByLot], " & _
                                            "[ItemUserRequirementByPO], " & _
                                            "[ItemUserRequirementBySupplier], " & _
                                            "[ItemUserRequirementByCustomer], " & _
                                            "[ItemUnitOfMeasure], " & _
                                            "[ItemDimensionUnit], " & _
                                            "[ItemLength], " & _
                                            "[ItemWidth], " & _
                                            "[ItemHeight], " & _
                                            "[ItemWeightUnit], " & _
                                            "[ItemWeight], " & _
                                            "[ItemNotes], " & _
                                            "[ItemSupplierPartNo], " & _
                                            "[iManufacturerCompanyID], " & _
                                            "[iSupplierCompanyID], " & _
                                            "[ItemIsInactive], " & _
                                            "[ItemTrackedByDateCode], " & _
                                            "[ItemType], " & _
                                            "[TaxID], " & _
                                            "[CategoryID], " & _
                                            "[ItemManufacturerCompanyName], " & _
                                            "[ItemSupplierCompanyName], " & _
                                            "[ItemCategoryNo], " & _
                                            "[ItemBarcodeNo] " & _
                                "FROM [iItem]"

            ' Passing stTransaction enlists the command in the caller's transaction. SqlClient
            ' requires this when the connection has a pending local transaction, and it lets the
            ' read see rows that transaction has changed but not committed. Nothing runs the
            ' command outside any transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Filling the typed table lets clsDtiItem create the rows, which the cast to
                    ' clsDriItem below relies on.
                    Using dtiItem As New clsDbiItem.clsDtiItem
                        ' Fill without a table name loads directly into this table. A closed
                        ' connection is opened and closed around the read.
                        sdaAdapter.Fill(dtiItem)
                        ' The count check covers the empty case. CType would throw if the row were
                        ' not a clsDriItem, and the general catch would then wrap that error.
                        If dtiItem.Rows.Count > 0 Then driItem = CType(dtiItem.Rows(0), clsDbiItem.clsDriItem)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As Exception
            ' Wraps SQL and cast errors with the GetDataRow prefix, keeping the original as
            ' InnerException.
            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & ex.Message, ex)
        End Try

        ' Reached only when no exception occurred, so the caller receives either the first row
        ' read or Nothing.
        Return driItem
    End Function

End Class
