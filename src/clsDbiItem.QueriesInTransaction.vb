' Runs read-only SELECTs against the [iItem] table on a connection and transaction that the caller
' supplies. Results are loaded into the typed table clsDtiItem; the row variants hand back its
' first row as clsDriItem, or Nothing when no row matched. Every query names the same 31 columns,
' and the filtered overloads turn each SqlParameter name into a column test, joined with AND. The
' Like variants switch string-valued tests to LIKE, and the Sort variants append an ORDER BY
' clause built by BuildOrderBy, which accepts only the column names in astrSortColumns. Each query
' method rethrows ThreadAbortException untouched and wraps any other failure in an
' ApplicationException that keeps the original as its inner exception.
Partial Friend Class clsDbiItem
#Region "   GET DATA ROW / GET DATA TABLE "
    ' 20140814
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItem
        ' Stays Nothing when the query returns no rows, which is how callers learn that no item
        ' matched.
        Dim driRow As clsDriItem = Nothing

        Try
            ' Dynamically generate the WHERE clause based upon parameters passed
            Dim alsWhere As New List(Of String)
            ' A column added to this list cannot be used for sorting until it is also added to
            ' astrSortColumns below.
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
            For Each spmParam As SqlClient.SqlParameter In aspParams
                ' The name serves as both the column name and the placeholder in the SQL text, so
                ' a name without the leading '@' would give an invalid placeholder; it is rejected
                ' before any SQL is sent.
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                      & spmParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so '@ItemNo' becomes the test
                ' '[ItemNo] = @ItemNo'; the column comes from the parameter name itself, so the
                ' name must match a real [iItem] column or the server rejects the query.
                alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
            Next
            ' With no parameters the WHERE clause is left off and the whole table is read, so the
            ' row returned is simply the first one the server hands back.
            If alsWhere.Count > 0 Then
                ' For example, parameters @ItemNo and @ItemType give ' WHERE [ItemNo] = @ItemNo
                ' AND [ItemType] = @ItemType'.
                strSql &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            ' Passing the caller's transaction lets this read see that transaction's uncommitted
            ' changes; ADO.NET refuses to run a command without it while the connection has a
            ' pending local transaction.
            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's parameter objects are attached directly, so their values are what
                ' the placeholders built above resolve to.
                scmCommand.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtaTable As New clsDtiItem
                        ' Fill opens the connection itself if it is closed and closes it again
                        ' afterwards; when a transaction is in use the connection is already open.
                        adpAdapter.Fill(dtaTable)
                        If dtaTable.Rows.Count > 0 Then
                            ' There is no ORDER BY, so when several rows match, which one comes
                            ' first is up to the server; callers should filter on columns that
                            ' identify a single item.
                            driRow = DirectCast(dtaTable.Rows(0), clsDriItem)
                        End If
                    End Using
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort is not reported as a data error by the general
            ' handler below.
            Throw
        Catch excError As Exception
            ' Prefixes the method and table name to the message and keeps the original exception
            ' as InnerException, so the SQL error text and stack reach the caller.
            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return driRow
    End Function

    ' 20140814
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItem
        Dim driRow As clsDriItem = Nothing

        Try
            ' Dynamically generate the WHERE clause based upon parameters passed
            Dim alsWhere As New List(Of String)
            ' Same column list and name validation as the filtered GetDataRow; the difference is
            ' in how each parameter becomes a condition.
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
            For Each spmParam As SqlClient.SqlParameter In aspParams
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                      & spmParam.ParameterName)
                End If
                ' Only values that are String at run time get LIKE, and the caller supplies any
                ' wildcards: @ItemNo = 'AB%' gives [ItemNo] LIKE @ItemNo, while a string with no
                ' wildcard behaves much like equality.
                If TypeOf spmParam.Value Is String Then
                    alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                Else
                    ' Numbers, dates, booleans and DBNull are not String, so they keep an exact
                    ' '=' test even in this variant.
                    alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then
                strSql &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtaTable As New clsDtiItem
                        adpAdapter.Fill(dtaTable)
                        If dtaTable.Rows.Count > 0 Then
                            ' Returns the first of possibly many matches; a broad pattern such as
                            ' '%' makes that row arbitrary.
                            driRow = DirectCast(dtaTable.Rows(0), clsDriItem)
                        End If
                    End Using
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return driRow
    End Function

    ' 20090402
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemID As Long) As clsDriItem
        Dim driRow As clsDriItem = Nothing

        Try
            ' Fixed single-key query; unlike the ParamArray overloads, it builds no WHERE clause
            ' from parameters.
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] WHERE [ItemID] = @ItemID"

            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers the bigint type from the Long argument.
                scmCommand.Parameters.AddWithValue("@ItemID", lngItemID)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    Using dtaTable As New clsDtiItem
                        adpAdapter.Fill(dtaTable)
                        If dtaTable.Rows.Count > 0 Then
                            ' Nothing is returned when no item has this ID.
                            driRow = DirectCast(dtaTable.Rows(0), clsDriItem)
                        End If
                    End Using
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return driRow
    End Function

    ' 20081204
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiItem
        Dim dtiData As clsDtiItem

        Try
            ' Has no WHERE or ORDER BY, so every item is loaded in whatever order the server
            ' returns.
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' The table is created here and returned to the caller, who owns it; unlike
                    ' the row variants' tables, it is not disposed here.
                    dtiData = New clsDtiItem

                    adpAdapter.Fill(dtiData)
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return dtiData
    End Function

    ' 20140814
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiItem
        Dim dtiData As clsDtiItem

        Try
            ' The ORDER BY text comes from BuildOrderBy, which throws ArgumentException for an
            ' unknown column or direction; because the call sits inside Try, the caller receives
            ' that error wrapped in ApplicationException.
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] ORDER BY " & BuildOrderBy(strOrderBy)
            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiData = New clsDtiItem

                    adpAdapter.Fill(dtiData)
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return dtiData
    End Function

    ' 20140814
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItem
        Dim dtiData As clsDtiItem

        Try
            ' Dynamically generate the WHERE clause based upon parameters passed
            Dim alsWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
            For Each spmParam As SqlClient.SqlParameter In aspParams
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                      & spmParam.ParameterName)
                End If
                ' Same equality-only WHERE construction as the filtered GetDataRow; no parameters
                ' means every row is returned.
                alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
            Next
            If alsWhere.Count > 0 Then
                strSql &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiData = New clsDtiItem

                    ' On success the returned table is never Nothing, though it may hold zero
                    ' rows.
                    adpAdapter.Fill(dtiData)
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return dtiData
    End Function

    ' 20140814
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItem
        Dim dtiData As clsDtiItem

        Try
            ' Dynamically generate the WHERE clause based upon parameters passed
            Dim alsWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
            For Each spmParam As SqlClient.SqlParameter In aspParams
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                      & spmParam.ParameterName)
                End If
                ' Equality conditions as in the filtered GetDataTable; the sort clause is appended
                ' after them.
                alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
            Next
            If alsWhere.Count > 0 Then
                strSql &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If
            ' ORDER BY must follow WHERE in T-SQL, so it is appended last; for example, 'ItemNo
            ' desc' together with @ItemType gives '... WHERE [ItemType] = @ItemType ORDER BY
            ' [ItemNo] DESC'.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)
            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiData = New clsDtiItem

                    adpAdapter.Fill(dtiData)
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return dtiData
    End Function

    ' 20140814
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItem
        Dim dtiData As clsDtiItem

        Try
            ' Dynamically generate the WHERE clause based upon parameters passed
            Dim alsWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
            For Each spmParam As SqlClient.SqlParameter In aspParams
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                      & spmParam.ParameterName)
                End If
                ' String values are matched with LIKE and all other values with '=', as in
                ' GetDataRowLike, but every matching row is kept.
                If TypeOf spmParam.Value Is String Then
                    alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                Else
                    alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then
                strSql &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiData = New clsDtiItem

                    adpAdapter.Fill(dtiData)
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return dtiData
    End Function

    ' 20140814
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiItem
        Dim dtiData As clsDtiItem

        Try
            ' Dynamically generate the WHERE clause based upon parameters passed
            Dim alsWhere As New List(Of String)
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
            For Each spmParam As SqlClient.SqlParameter In aspParams
                If Not spmParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                      & spmParam.ParameterName)
                End If
                ' LIKE for strings and '=' otherwise, exactly as in GetDataTableLike; the sort
                ' clause below is the only addition.
                If TypeOf spmParam.Value Is String Then
                    alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
                Else
                    alsWhere.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then
                strSql &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If
            ' Sorting here makes the order of the LIKE matches predictable, which the unsorted
            ' Like variants leave to the server.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)
            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiData = New clsDtiItem

                    adpAdapter.Fill(dtiData)
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        Return dtiData
    End Function

    ' 20090402
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemID As Long) As clsDtiItem
        Dim dtiData As clsDtiItem

        Try
            Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] WHERE [ItemID] = @ItemID"
            Using scmCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' Same key lookup as the Long GetDataRow overload, but the caller receives the
                ' whole table rather than a single row.
                scmCommand.Parameters.AddWithValue("@ItemID", lngItemID)
                Using adpAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtiData = New clsDtiItem

                    adpAdapter.Fill(dtiData)
                End Using
            End Using

        Catch thrExcept As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data f" _
              & "rom table ""iItem"": " & excError.Message, excError)

        End Try

        ' Holds the rows whose ItemID matches, or none.
        Return dtiData
    End Function

    ''' <summary>
    ''' List of sortable columns, mirroring the SELECT list. BuildOrderBy writes these spellings
    ''' into the SQL rather than the caller's text, so the ORDER BY clause contains only these
    ''' names, brackets, ASC/DESC and separators.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns As String() = {"ItemID", "ItemNo", "ItemAltNo", "ItemDescription", "ItemCheckoutLength", "ItemTrackedBySerialNumber", "ItemTrackedByPallet", "ItemTrackedByLot", "ItemUserRequirementByPO", "ItemUserRequirementBySupplier", "ItemUserRequirementByCustomer", "ItemUnitOfMeasure", "ItemDimensionUnit", "ItemLength", "ItemWidth", "ItemHeight", "ItemWeightUnit", "ItemWeight", "ItemNotes", "ItemSupplierPartNo", "iManufacturerCompanyID", "iSupplierCompanyID", "ItemIsInactive", "ItemTrackedByDateCode", "ItemType", "TaxID", "CategoryID", "ItemManufacturerCompanyName", "ItemSupplierCompanyName", "ItemCategoryNo", "ItemBarcodeNo"}

    ''' <summary>
    ''' Turns a comma-separated sort spec into a bracketed ORDER BY list, throwing ArgumentException
    ''' for any term it cannot validate.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim alsTerms As New List(Of String)
        ' A spec of Nothing fails here with NullReferenceException; an empty spec or a trailing
        ' comma produces an empty term, which the length check below rejects.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces and tabs separate the column from the direction; runs of either collapse into
            ' one separator because empty entries are dropped.
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts means an empty term, and three or more means extra words such as 'ItemNo
            ' DESC NULLS'; both are refused.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' Accepts a bracketed name such as '[ItemNo]'; the length test leaves '[]' unchanged,
            ' so it fails the lookup instead of becoming an empty name.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strName As String = strColumn
            ' The lookup ignores case, so 'itemno' matches and the canonical 'ItemNo' is what is
            ' written out.
            Dim strMatch As String = Array.Find(astrSortColumns, Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            ' Bracketing the canonical name gives the same identifier however the caller
            ' capitalised or bracketed it.
            Dim strOut As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                Dim strDir As String = astrParts(1).ToUpperInvariant()
                ' Any direction other than ASC or DESC, in any letter case, is refused; leaving
                ' the direction out uses the server default, which is ascending.
                If strDir <> "ASC" AndAlso strDir <> "DESC" Then
                    Throw New ArgumentException("Invalid sort order: " & strOrderBy)
                End If
                strOut &= " " & strDir
            End If
            alsTerms.Add(strOut)
        Next
        ' For example, ' itemno desc, [ItemID]' becomes '[ItemNo] DESC, [ItemID]'.
        Return Join(alsTerms.ToArray, ", ")
    End Function

#End Region
End Class
