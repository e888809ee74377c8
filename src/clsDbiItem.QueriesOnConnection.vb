' Reads rows of the iItem table through a caller-supplied SqlConnection into the typed table, row
' and dataset classes clsDtiItem, clsDriItem and clsDsiItem. Every query selects the same fixed
' column list. The methods differ only in the filter and ordering appended to it: none, the ItemID
' key, or an equality or LIKE clause built from each SqlParameter's name, plus an optional
' caller-supplied ORDER BY text that CheckOrderBy screens first. SqlDataAdapter.Fill runs each
' command, opening the connection if it is closed and closing it again afterwards, so callers may
' pass it open or closed. Failures other than ThreadAbortException are rewrapped in
' ApplicationException, keeping the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItem

  ''' <summary>
  ''' Returns the first item row matching every supplied parameter, or Nothing when none match.
  ''' String values are matched with LIKE and all others with equality, so the caller puts any % or
  ''' _ wildcards in the value itself. With no parameters the WHERE clause is left off and the first
  ''' row of the whole table comes back. The query has no ORDER BY, so when several rows match, the
  ''' server decides which one is first.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriItem
    Dim riItem As clsDriItem = Nothing
    Try
      'dynamically create the SELECT statement, based on the SqlParameter objects passed in...
      Dim lstWheres As New List(Of String)
      ' Each method here carries its own copy of this column list, so a column change must be made
      ' in every copy for it to reach clsDtiItem.
      Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
      For Each spParam As SqlParameter In aspParams
        ' Each parameter name doubles as the column name, so it must carry the '@' prefix. The
        ' first name without it stops the call before any SQL runs, and the Catch below rewraps
        ' that exception.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          ' Example: @ItemNo with value "AB%" becomes "[ItemNo] LIKE @ItemNo", while @CategoryID
          ' with a Long value becomes "[CategoryID] = @CategoryID". Trim strips '@' from both ends
          ' to form the bracketed column name. A Nothing or DBNull value is not a String, so it
          ' takes the equality branch.
          If TypeOf spParam.Value Is String Then
            lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        End If
      Next
      If lstWheres.Count > 0 Then
        ' Clauses are joined with AND, so two parameters give "WHERE [ItemNo] LIKE @ItemNo AND
        ' [CategoryID] = @CategoryID" and a row must satisfy both.
        strSql &= " WHERE " & Join(lstWheres.ToArray, " AND ")
      End If
      Using scCmd As New SqlCommand(strSql, scConnection)
        ' The caller's own SqlParameter objects are attached here, so their names line up with the
        ' placeholders built above. A SqlParameterCollection rejects a parameter already owned by
        ' another command's collection, so objects reused from an earlier command fail at this
        ' point.
        scCmd.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          Using dtiItem As New clsDtiItem
            sdaAdapter.Fill(dtiItem)
            ' Only the first filled row is kept; the table holding any other rows is disposed on
            ' leaving the Using block.
            If dtiItem.Rows.Count > 0 Then riItem = dtiItem.Rows(0)
          End Using
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      ' Rethrown unchanged so that a thread abort is not wrapped by the general handler below.
      Throw
    Catch ex As Exception
      ' Any other failure, including the '@' check above, is rewrapped with the table name and the
      ' original message, and the original is kept as InnerException.
      Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return riItem
  End Function


  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngItemID As Long) As clsDriItem
    Dim riItem As clsDriItem = Nothing
    Try
      Const strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] WHERE [ItemID] = @ItemID"
      Using scCmd As New SqlCommand(strSql, scConnection)
        ' AddWithValue infers the SQL type of @ItemID from the Long argument.
        scCmd.Parameters.AddWithValue("@ItemID", lngItemID)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          Using dtiItem As New clsDtiItem
            sdaAdapter.Fill(dtiItem)
            If dtiItem.Rows.Count > 0 Then riItem = dtiItem.Rows(0)
          End Using
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataRow: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return riItem
  End Function


  ''' <summary>
  ''' Returns every row of iItem, unfiltered and unordered. The result is a new table, empty rather
  ''' than Nothing when iItem has no rows. A call with only a connection resolves to this overload
  ''' rather than to the ParamArray one.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      Const strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
      Using scCmd As New SqlCommand(strSql, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          ' The table is created inside the adapter scope and not disposed, because it is the
          ' return value. GetDataRow instead disposes its table and lets only a row leave.
          dtiItem = New clsDtiItem
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    ' Reached only when no exception escaped the Try, so dtiItem has been assigned by this point.
    Return dtiItem
  End Function
  ''' <summary>
  ''' Returns every row ordered by strOrderBy, which is spliced into the SQL text as given. For
  ''' example, "[ItemNo] DESC" yields "... FROM [iItem] ORDER BY [ItemNo] DESC". A Nothing value
  ''' passes CheckOrderBy but leaves "ORDER BY " empty; the server rejects that and the Catch wraps
  ''' the error.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      ' Runs before the SQL is built, so a rejected clause never reaches the server.
      CheckOrderBy(strOrderBy)
      Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] ORDER BY " & strOrderBy
      Using scCmd As New SqlCommand(strSql, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dtiItem = New clsDtiItem
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dtiItem
  End Function

  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      'dynamically create the SELECT statement, based on the SqlParameter objects passed in...
      Dim lstWheres As New List(Of String)
      Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If lstWheres.Count > 0 Then
        strSql &= " WHERE " & Join(lstWheres.ToArray, " AND ")
      End If
      Using scCmd As New SqlCommand(strSql, scConnection)
        ' The same binding rule as in GetDataRowLike applies: the names must match the
        ' placeholders, and no parameter may already belong to another command.
        scCmd.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dtiItem = New clsDtiItem
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dtiItem
  End Function
  ''' <summary>
  ''' Applies the same equality filter as the ParamArray GetDataTable, then adds ORDER BY
  ''' strOrderBy.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      'dynamically create the SELECT statement, based on the SqlParameter objects passed in...
      Dim lstWheres As New List(Of String)
      Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If lstWheres.Count > 0 Then
        strSql &= " WHERE " & Join(lstWheres.ToArray, " AND ")
      End If
      ' Checked only after the WHERE text is built, but still before any command exists. The WHERE
      ' text must come before ORDER BY, as in "... WHERE [CategoryID] = @CategoryID ORDER BY
      ' [ItemNo]".
      CheckOrderBy(strOrderBy)
      strSql &= " ORDER BY " & strOrderBy
      Using scCmd As New SqlCommand(strSql, scConnection)
        scCmd.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dtiItem = New clsDtiItem
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dtiItem
  End Function

  ''' <summary>
  ''' Table form of GetDataRowLike: returns every matching row instead of the first, with LIKE for
  ''' string values and equality for the rest. The result is an empty table when nothing matches.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      'dynamically create the SELECT statement, based on the SqlParameter objects passed in...
      Dim lstWheres As New List(Of String)
      Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          ' A parameter whose value is a String containing no wildcard still goes through LIKE, so
          ' "AB" matches only values equal to "AB" under LIKE's rules.
          If TypeOf spParam.Value Is String Then
            lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        End If
      Next
      If lstWheres.Count > 0 Then
        strSql &= " WHERE " & Join(lstWheres.ToArray, " AND ")
      End If
      Using scCmd As New SqlCommand(strSql, scConnection)
        scCmd.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dtiItem = New clsDtiItem
          ' Fill appends all matching rows in the order the server returns them, which this query
          ' leaves unspecified.
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dtiItem
  End Function
  ''' <summary>
  ''' Combines the LIKE/equality filter of GetDataTableLike with the caller's ORDER BY text.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      'dynamically create the SELECT statement, based on the SqlParameter objects passed in...
      Dim lstWheres As New List(Of String)
      Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          ' The same per-type choice as in GetDataTableLike; both methods must change together to
          ' filter the same way.
          If TypeOf spParam.Value Is String Then
            lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            lstWheres.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        End If
      Next
      If lstWheres.Count > 0 Then
        strSql &= " WHERE " & Join(lstWheres.ToArray, " AND ")
      End If
      CheckOrderBy(strOrderBy)
      ' For example, @ItemNo = "AB%" with "[ItemNo]" gives "... WHERE [ItemNo] LIKE @ItemNo ORDER
      ' BY [ItemNo]".
      strSql &= " ORDER BY " & strOrderBy
      Using scCmd As New SqlCommand(strSql, scConnection)
        scCmd.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dtiItem = New clsDtiItem
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dtiItem
  End Function

  ''' <summary>
  ''' Table form of GetDataRow: returns a new table holding the rows whose ItemID equals lngItemID,
  ''' empty rather than Nothing when none do. A Long second argument selects this overload over the
  ''' ParamArray one.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngItemID As Long) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      Const strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] WHERE [ItemID] = @ItemID"
      Using scCmd As New SqlCommand(strSql, scConnection)
        scCmd.Parameters.AddWithValue("@ItemID", lngItemID)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dtiItem = New clsDtiItem
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dtiItem
  End Function
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngItemID As Long) As clsDtiItem
    Dim dtiItem As clsDtiItem
    Try
      ' Screened before the text is built, as in the other Sort methods; the ORDER BY is appended
      ' after the fixed @ItemID filter.
      CheckOrderBy(strOrderBy)
      Dim strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem] WHERE [ItemID] = @ItemID ORDER BY " & strOrderBy
      Using scCmd As New SqlCommand(strSql, scConnection)
        scCmd.Parameters.AddWithValue("@ItemID", lngItemID)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dtiItem = New clsDtiItem
          sdaAdapter.Fill(dtiItem)
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataTable: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dtiItem
  End Function

  ''' <summary>
  ''' Fills the whole iItem table into a new clsDsiItem. The source table name "iItem" makes Fill
  ''' load the rows into the dataset's DataTable of that name, creating one if the dataset has none.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiItem
    Dim dsiItem As clsDsiItem
    Try
      Const strSql As String = "SELECT [ItemID], [ItemNo], [ItemAltNo], [ItemDescription], [ItemCheckoutLength], [ItemTrackedBySerialNumber], [ItemTrackedByPallet], [ItemTrackedByLot], [ItemUserRequirementByPO], [ItemUserRequirementBySupplier], [ItemUserRequirementByCustomer], [ItemUnitOfMeasure], [ItemDimensionUnit], [ItemLength], [ItemWidth], [ItemHeight], [ItemWeightUnit], [ItemWeight], [ItemNotes], [ItemSupplierPartNo], [iManufacturerCompanyID], [iSupplierCompanyID], [ItemIsInactive], [ItemTrackedByDateCode], [ItemType], [TaxID], [CategoryID], [ItemManufacturerCompanyName], [ItemSupplierCompanyName], [ItemCategoryNo], [ItemBarcodeNo] FROM [iItem]"
      Using scCmd As New SqlCommand(strSql, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCmd)
          dsiItem = New clsDsiItem
          sdaAdapter.Fill(dsiItem, "iItem")
        End Using
      End Using
    Catch tae As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiItem.GetDataSet: Error retrieving data from table ""iItem"": " & ex.Message, ex)
    End Try
    Return dsiItem
  End Function

  Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
    If strOrderBy IsNot Nothing AndAlso (strOrderBy.Contains(";") OrElse strOrderBy.Contains("'") OrElse strOrderBy.Contains("--") OrElse strOrderBy.Contains("/*")) Then
      Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
    End If
  End Sub

End Class
