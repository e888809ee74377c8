' Reads rows from the iItem table into typed ADO.NET containers: a clsDtiItem table for the
' GetDataTable variants and a clsDsiItem set for the GetDataSet variants. Every method builds the
' same column list, then may add a WHERE clause built from SqlParameter names, or an ORDER BY
' clause checked by ValidatedOrderBy, and fills the result through a SqlDataAdapter. Each call
' opens and disposes its own connection from ApplicationVariables.gConnectionString, so calls
' share no state and can run in any order. Failures come back as ApplicationException carrying the
' original as inner exception, except ThreadAbortException, which passes through unchanged.
Option Explicit On
Option Strict On

Imports System
Imports System.Data.SqlClient
Imports System.Linq
Imports CyrofenInventoryBusinessFramework.CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiItem

#Region "GetDataTable()"
    ''' <summary>
    ''' Returns every row of iItem sorted by the caller's clause, with no filter. The sort text is
    ''' spliced into the SQL after a character check, not sent as a parameter. A Nothing or empty
    ''' sort string passes that check and leaves "ORDER BY " with nothing after it, so the server
    ''' rejects the statement and the caller sees the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String _
    ) As clsDbiItem.clsDtiItem

        ' ValidatedOrderBy runs while the command string is built, inside this Try, so its
        ' "Invalid sort order" exception is caught below and wrapped a second time with the
        ' retrieval message in front.
        Try

            ' Create the command string and the command object.
            Dim strCommand As String = _
                "SELECT " & _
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
                "ORDER BY " & ValidatedOrderBy(strOrderBy)

            ' A new connection per call; the Using blocks dispose the adapter, command and
            ' connection even when Fill throws, so nothing stays open after an error.
            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened before Fill; an adapter given an open connection leaves
                ' it open, so closing it stays with this method.
                scnSelect.Open()

                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        ' The function's own return variable receives the new table before Fill,
                        ' so Fill populates exactly the instance that is returned. If Fill throws,
                        ' the Catch rethrows and no partly filled table reaches the caller.
                        GetDataTableSort = New clsDtiItem
                        adpSelect.Fill(GetDataTableSort)
                    End Using
                End Using

                ' Closes the connection explicitly on the normal path; the End Using that follows
                ' disposes it on every path.
                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is, so an aborting thread is not turned into an
            ' ordinary ApplicationException by the handler below.
            Throw

        Catch excAny As Exception
            ' The message keeps the server's text and the inner exception keeps the stack. The
            ' same wording is used by every table-returning variant, so the stack trace shows
            ' which overload failed.
            Throw New ApplicationException( _
                "clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    Friend Shared Function GetDataTable( _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiItem.clsDtiItem

        Try

            ' Collects one "[column] = @name" fragment per parameter; these are joined with AND
            ' after the loop.
            Dim lstParamClauses As New Generic.List(Of String)

            ' Create the command string. Don't use sort order in this overload.
            Dim strCommand As String = _
                "SELECT " & _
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

            ' Build the WHERE clause using the passed parameters
            For Each spParam As SqlParameter In aspParams
                ' Rejects any name without a leading "@", because the same name serves as the SQL
                ' placeholder. This exception is raised inside the Try, so the caller receives it
                ' wrapped in the retrieval error.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim removes "@" from both ends of the name, and the result is placed between
                ' brackets as a column name, so names must match iItem columns or the server
                ' rejects the query. A parameter whose value is DBNull gives "= NULL", which
                ' matches no rows under standard SQL null comparison.
                lstParamClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The WHERE keyword is added only when at least one fragment exists, because a bare
            ' "WHERE" with no condition would be a syntax error.
            If lstParamClauses.Count > 0 Then
                ' Join is the Visual Basic string function; with two fragments the result is "A
                ' AND B", and with one fragment no AND appears.
                strCommand &= " WHERE " & Join(lstParamClauses.ToArray, " AND ")
            End If


            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()

                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    ' The caller's own SqlParameter objects are added to this command. A parameter
                    ' already held by another command's collection is rejected by SqlClient, so
                    ' callers should build new parameters for each call.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataTable = New clsDtiItem
                        ' Fill adds one row per matching record; when the WHERE clause matches
                        ' nothing, the returned table is empty, not Nothing.
                        adpSelect.Fill(GetDataTable)
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiItem.clsDtiItem

        Try

            Dim lstParamClauses As New Generic.List(Of String)

            ' Create the command string.
            Dim strCommand As String = _
                "SELECT " & _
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

            ' Build the WHERE clause using the passed parameters
            For Each spParam As SqlParameter In aspParams
                ' Same "@" rule as the unsorted overload; the failure is wrapped by the Catch
                ' below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Value types are not checked here; every parameter becomes an exact match, unlike
                ' the Like variants.
                lstParamClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamClauses.Count > 0 Then
                strCommand &= " WHERE " & Join(lstParamClauses.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause because SQL requires ORDER BY to come last. The
            ' check runs after the filter is built, so a bad sort string is reported even when the
            ' parameters are valid.
            strCommand &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()

                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    ' Placeholders in the WHERE clause are the parameter names themselves, so
                    ' every name referenced in the text is supplied here.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataTableSort = New clsDtiItem
                        adpSelect.Fill(GetDataTableSort)
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    Friend Shared Function GetDataTableLike( _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiItem.clsDtiItem

        Try

            ' Fragments mix LIKE and "=" depending on each value's runtime type.
            Dim lstParamClauses As New Generic.List(Of String)

            ' Create the command string. Don't use sort order in this overload.
            Dim strCommand As String = _
                "SELECT " & _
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

            ' Build the WHERE clause using the passed parameters
            For Each spParam As SqlParameter In aspParams
                ' The name must carry "@" for the same reason as in the equality overloads; the
                ' error is wrapped by the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on SqlDbType. A parameter
                ' declared as text but holding DBNull or Nothing is not a String, so it falls to
                ' "=".
                If TypeOf (spParam.Value) Is String Then
                    lstParamClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, Booleans and other non-string values keep exact matching, since
                    ' LIKE patterns only make sense for text.
                    lstParamClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParamClauses.Count > 0 Then
                ' As in the other filters, WHERE appears only when at least one parameter was
                ' passed.
                strCommand &= " WHERE " & Join(lstParamClauses.ToArray, " AND ")
            End If


            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()

                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    ' The LIKE patterns travel as parameter values, so "%" and "_" in them act as
                    ' wildcards but quotes in them cannot change the statement.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataTableLike = New clsDtiItem
                        adpSelect.Fill(GetDataTableLike)
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiItem.clsDtiItem

        Try

            Dim lstParamClauses As New Generic.List(Of String)

            ' Create the command string.
            Dim strCommand As String = _
                "SELECT " & _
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

            ' Build the WHERE clause using the passed parameters
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same runtime-type test as GetDataTableLike: only String values get LIKE.
                If TypeOf (spParam.Value) Is String Then
                    lstParamClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParamClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParamClauses.Count > 0 Then
                strCommand &= " WHERE " & Join(lstParamClauses.ToArray, " AND ")
            End If

            ' Added after the WHERE clause so the statement stays valid whether or not any filter
            ' was built.
            strCommand &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()

                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    ' Adds the caller's parameter objects, so the same rule about not reusing them
                    ' across calls applies.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataTableLikeSort = New clsDtiItem
                        adpSelect.Fill(GetDataTableLikeSort)
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    ''' <summary>
    ''' Fetches rows whose ItemID equals the given key, using a fixed clause instead of a
    ''' caller-built one. An unknown key returns an empty table, not an error.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal lngItemID As Long _
    ) As clsDbiItem.clsDtiItem

        Try

            ' Create the command string and the command object.
            Dim strCommand As String = _
                "SELECT " & _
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

            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()
                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    ' AddWithValue infers the SQL type from the .NET Long, which maps to bigint.
                    cmdSelect.Parameters.AddWithValue("@ItemID", lngItemID)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataTable = New clsDtiItem
                        adpSelect.Fill(GetDataTable)
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    ''' <summary>
    ''' Key lookup with a sort clause appended. Because the second argument is a Long, a call such
    ''' as GetDataTableSort("ItemNo", 42L) binds here and not to the SqlParameter ParamArray
    ''' overload.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal lngItemID As Long _
    ) As clsDbiItem.clsDtiItem

        Try

            ' Create the command string and the command object.
            Dim strCommand As String = _
                "SELECT " & _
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
                "ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()
                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    ' The key is sent as a parameter, while the sort text is spliced in only after
                    ' the character check.
                    cmdSelect.Parameters.AddWithValue("@ItemID", lngItemID)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataTableSort = New clsDtiItem
                        adpSelect.Fill(GetDataTableSort)
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function
#End Region

#Region "GetDataSet"
    ''' <summary>
    ''' Fills a clsDsiItem with every row of iItem, unfiltered and unsorted.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiItem

        ' Uses the same catch pattern as the table methods, but its message names GetDataSet.
        Try

            ' Create the command string and the command object.
            Dim strCommand As String = _
                "SELECT " & _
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

            ' Opens a connection for this call only; the nested Using blocks release it on every
            ' path.
            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()
                Using cmdSelect As New SqlCommand(strCommand, scnSelect)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        ' A new set is created on each call, so rows from earlier calls never
                        ' accumulate in the result.
                        GetDataSet = New clsDsiItem
                        ' The second argument names the target DataTable. Fill puts the rows into
                        ' the set's table called "iItem" and creates one with that name if the set
                        ' has none.
                        adpSelect.Fill(GetDataSet, "iItem")
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            ' Wraps every failure except thread aborts, keeping the original as the inner
            ' exception.
            Throw New ApplicationException( _
                "clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    ''' <summary>
    ''' All rows of iItem into a clsDsiItem, ordered by a clause that ValidatedOrderBy checks;
    ''' Nothing or empty sort text leaves a dangling ORDER BY and fails on the server.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String _
    ) As clsDsiItem

        Try

            ' Create the command string and the command object.
            Dim strCommand As String = _
                "SELECT " & _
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
                "ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()
                Using cmdSelect As New SqlCommand(strCommand, scnSelect)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataSetSort = New clsDsiItem
                        ' The rows go into the "iItem" table in the order the server returned
                        ' them.
                        adpSelect.Fill(GetDataSetSort, "iItem")
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function

    ''' <summary>
    ''' Equality filter built from parameter names, as in the table overload, but the result is a
    ''' clsDsiItem with rows in its "iItem" table. No arguments means no WHERE clause and all rows.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiItem

        Try

            Dim lstParamClauses As New Generic.List(Of String)

            ' Create the command string.
            Dim strCommand As String = _
                "SELECT " & _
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

            ' Build the WHERE clause using the passed parameters
            For Each spParam As SqlParameter In aspParams
                ' A name without "@" aborts the call before any connection is opened; the Catch
                ' wraps the error.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Each parameter adds "[column] = @column"; LIKE is never used in this overload.
                lstParamClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParamClauses.Count > 0 Then
                strCommand &= " WHERE " & Join(lstParamClauses.ToArray, " AND ")
            End If


            Using scnSelect As New SqlConnection(ApplicationVariables.gConnectionString)
                scnSelect.Open()
                Using cmdSelect As New SqlCommand(strCommand, scnSelect)
                    ' The parameter objects become part of this command's collection, so callers
                    ' should pass new instances each time.
                    cmdSelect.Parameters.AddRange(aspParams)

                    Using adpSelect As New SqlDataAdapter(cmdSelect)
                        GetDataSet = New clsDsiItem
                        adpSelect.Fill(GetDataSet, "iItem")
                    End Using
                End Using

                scnSelect.Close()
            End Using

        Catch excThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch excAny As Exception
            Throw New ApplicationException( _
                "clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & excAny.Message, _
                excAny)
        End Try

    End Function
#End Region

    ' Allows only column names, brackets, commas, dots and spaces in a sort clause.
    Private Shared Function ValidatedOrderBy( _
        ByVal strOrderBy As String _
    ) As String

        ' Nothing is returned as is; callers concatenate it as an empty string, and the server
        ' then reports the incomplete ORDER BY.
        If strOrderBy Is Nothing Then
            Return strOrderBy
        End If

        ' Checks character by character; an empty string passes because the loop never runs.
        For Each chrOrderBy As Char In strOrderBy
            ' Letters, digits, space, underscore, comma, dot and square brackets are allowed.
            ' Char.IsLetterOrDigit also accepts non-Latin letters and digits. Example: "[ItemNo]
            ' DESC, ItemDescription" passes, while "ItemNo;" fails on ";" and "LEN(ItemNo)" fails
            ' on "(". Only the characters are checked; column names are not, so a misspelled
            ' column still reaches the server and fails there.
            If Not (Char.IsLetterOrDigit(chrOrderBy) OrElse " _,.[]".IndexOf(chrOrderBy) >= 0) Then
                ' Every caller runs this inside its own Try, so the message reaches callers
                ' wrapped in the retrieval error with this exception as the inner one.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next

        ' The string is returned unchanged, not trimmed or bracketed, and is spliced straight
        ' after "ORDER BY ".
        Return strOrderBy

    End Function

End Class
