Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

#Region "Methods : Retrieval : Datasets : Multi-Row : LIKE"


#End Region

#Region "Methods : Retrieval : Datasets : Multi-Row : SORT"

#End Region

#Region "Methods : Retrieval : Datasets : Single-Row : LIKE"

  ''' <summary>
  ''' Filters on any columns, joined with AND: strings use LIKE and other values use =. Results are
  ''' sorted by a column list that GetCheckedOrderBy accepts. Each parameter name, minus its leading
  ''' @, must be a column name.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(
    ByVal strOrderBy As String,
    ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrderItem
    'retrieves data in the provided DataSet object (wrapper-dependent)
    Try

      'define a string list to contain the where-statement parts
      Dim lstWhereParts As New List(Of String)

      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
       "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem]"

      'validate each parameter
      For Each spParam As SqlClient.SqlParameter In aspParams

        'ensure the parameter is properly named
        If Not (spParam.ParameterName.StartsWith("@")) Then
          ' This exception is raised inside the Try, so the general Catch below wraps it again.
          ' Callers see an ApplicationException whose InnerException holds this message.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
           spParam.ParameterName)
        End If

        'if the parameter is a string, then perform the LIKE
        If (TypeOf (spParam.Value) Is String) Then
          ' Strings use LIKE, so the caller supplies any % or _ wildcards in the value itself. A
          ' string without wildcards must match the whole column value.
          lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          ' Non-strings, including DBNull, use =. Under SQL Server's default ANSI_NULLS setting, =
          ' never matches NULL, so a DBNull value returns no rows.
          lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If

      Next

      'if there are where-clause parts, append the WHERE clause

      If (lstWhereParts.Count > 0) Then
        ' With @ItemID = 5 and @PurchaseOrderItemComment = "%late%", this gives " WHERE [ItemID] =
        ' @ItemID AND [PurchaseOrderItemComment] LIKE @PurchaseOrderItemComment". With no
        ' parameters there is no WHERE clause and every row is returned.
        strSQL &= " WHERE " & Join(lstWhereParts.ToArray, " AND ")
      End If
      ' The sort order is checked while the SQL is built, so an invalid sort order throws before
      ' any connection is opened.
      strSQL &= " ORDER BY " & GetCheckedOrderBy(strOrderBy)
      'create and open a connection object
      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        ' Because the connection is already open, Fill leaves it open, and the Using block closes
        ' it.
        scConnection.Open()

        'create the command object and assign it the SQL
        Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

          'add the parameters
          scCommand.Parameters.AddRange(aspParams)

          'create the dataadapter and assign it the sql command
          Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

            'create and fill the dataset from the dataadapter.
            'the dataadapter will open and close the connection automatically
            GetDataSetLikeSort = New clsDsiPurchaseOrderItem
            sdaAdapter.Fill(GetDataSetLikeSort, "iPurchaseOrderItem")

          End Using

        End Using

        'close the connection
        scConnection.Close()

      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' Rethrown as is so that a thread abort is not wrapped in an ApplicationException like other
      ' failures.
      Throw

    Catch ex As Exception
      ' Every other failure, including a bad parameter name, an invalid sort order or a parameter
      ' name that is not a column, surfaces as an ApplicationException with the original as
      ' InnerException.
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

#End Region

#Region "Methods : Retrieval : Datasets : Single-Row : EQUALS"

  ''' <summary>
  ''' Returns a set holding the rows whose PurchaseOrderItemID equals the argument; this may be
  ''' empty.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal lngPurchaseOrderItemID As Long) As clsDsiPurchaseOrderItem
    'retrieves a record in the provided DataSet object (wrapper-dependent)

    Try
      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
      "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
      " FROM [iPurchaseOrderItem]" & _
       " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"


      'create connection and command objects and assign the sql
      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()

        'create the command object and assign it the SQL
        Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

          'add the parameters
          scCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

          'create the dataadapter and assign it the sql command
          Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

            'create and fill the dataset from the dataadapter.
            'the dataadapter will open and close the connection automatically
            GetDataSet = New clsDsiPurchaseOrderItem
            sdaAdapter.Fill(GetDataSet, "iPurchaseOrderItem")

          End Using

        End Using

        scConnection.Close()

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function


#End Region

#Region "Methods : Retrieval : Datasets : Single-Row : SORT"

  ''' <summary>
  ''' Same filter as GetDataSet, plus a checked sort order. The sort order comes first in the
  ''' argument list.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngPurchaseOrderItemID As Long) As clsDsiPurchaseOrderItem
    'retrieves a record in the provided DataSet object (wrapper-dependent)

    Try
      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
      "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem] WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID ORDER BY " & GetCheckedOrderBy(strOrderBy)

      'create connection and command objects and assign the sql
      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()

        'create the command object and assign it the SQL
        Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

          'add the parameters
          scCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

          'create the dataadapter and assign it the sql command
          Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

            'create and fill the dataset from the dataadapter.
            'the dataadapter will open and close the connection automatically
            GetDataSetSort = New clsDsiPurchaseOrderItem
            sdaAdapter.Fill(GetDataSetSort, "iPurchaseOrderItem")

          End Using

        End Using

        scConnection.Close()

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataSet: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function


#End Region

#Region "Methods : Retrieval : Strongly-Typed : Single-Row"

  ''' <summary>
  ''' Opens and closes its own connection from gConnectionString.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal lngPurchaseOrderItemID As Long) As clsDsiPurchaseOrderItem
    'if record found, the DataSet and resulting DataRow are returned. otherwise Nothing is returned.

    Try

      'retrieve the data from the table which has only one row
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
         "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
          " FROM [iPurchaseOrderItem]" & _
           " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"


      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()

        'create the command object and assign it the SQL
        Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

          'add the parameter, including it's name
          scCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

          'create the dataadapter and assign it the sql command
          Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

            'create and fill the dataset from the dataadapter.
            'the dataadapter will open and close the connection automatically
            GetRecord = New clsDsiPurchaseOrderItem
            ' When no row matches, the set is still returned, with an empty table, not Nothing.
            sdaAdapter.Fill(GetRecord, "iPurchaseOrderItem")

          End Using

        End Using

        scConnection.Close()

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetRecord: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' With no parameters, the WHERE clause is left out and every row of the table is returned in the
  ''' set.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrderItem
    'gets a single record given the parameters. parameter names MUST match column names.
    'given parameters are assumed to be concatenated with an AND operator

    Try

      'define a string list to contain the where-statement parts
      Dim lstWhereParts As New List(Of String)

      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
      "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem]"

      'validate each parameter
      For Each spParam As SqlClient.SqlParameter In aspParams

        'ensure the parameter is properly named
        If Not (spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
           spParam.ParameterName)
        End If

        ' Equality is used for every value here, including strings, so % and _ in a string are
        ' matched literally.
        lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

      Next

      'if there are where-clause parts, append the WHERE clause
      If (lstWhereParts.Count > 0) Then
        strSQL &= " WHERE " & Join(lstWhereParts.ToArray, " AND ")
      End If

      'create and open a connection object
      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()

        'create the command object and assign it the SQL
        Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

          'add the parameters
          scCommand.Parameters.AddRange(aspParams)

          'create the dataadapter and assign it the sql command
          Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

            'create and fill the dataset from the dataadapter.
            'the dataadapter will open and close the connection automatically
            GetRecord = New clsDsiPurchaseOrderItem
            sdaAdapter.Fill(GetRecord, "iPurchaseOrderItem")

          End Using

        End Using

        'close the connection
        scConnection.Close()

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetRecord: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Like GetRecord with parameters, but string values use LIKE. All matching rows are returned,
  ''' not only one.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPurchaseOrderItem
    'gets a single record given the parameters. parameter names MUST match column names.
    'given parameters are assumed to be concatenated with an AND operator
    'if the value is a string, then the LIKE condition is used

    Try

      'define a string list to contain the where-statement parts
      Dim lstWhereParts As New List(Of String)

      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
      "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem]"

      'validate each parameter
      For Each spParam As SqlClient.SqlParameter In aspParams

        'ensure the parameter is properly named
        If Not (spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
           spParam.ParameterName)
        End If

        'the parameter is a string perform the LIKE
        If (TypeOf (spParam.Value) Is String) Then
          lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If

      Next

      'if there are where-clause parts, append the WHERE clause
      If (lstWhereParts.Count > 0) Then
        strSQL &= " WHERE " & Join(lstWhereParts.ToArray, " AND ")
      End If

      'create and open a connection object
      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()

        'create the command object and assign it the SQL
        Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

          'add the parameters
          scCommand.Parameters.AddRange(aspParams)

          'create the dataadapter and assign it the sql command
          Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

            'create and fill the dataset from the dataadapter.
            'the dataadapter will open and close the connection automatically
            GetRecordLike = New clsDsiPurchaseOrderItem
            sdaAdapter.Fill(GetRecordLike, "iPurchaseOrderItem")

          End Using

        End Using

        'close the connection
        scConnection.Close()

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetRecord: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function


#End Region

#Region "Methods : Retrieval : Strongly-Typed : Multi-Row : EQUALS"

#End Region

#Region "Methods : Retrieval : DataRows : Multi-Row"

  ''' <summary>
  ''' Reads the whole table into memory and returns only the first row, or Nothing if the table is
  ''' empty.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDbiPurchaseOrderItem.clsDriPurchaseOrderItem
    'retrieves the data rows from the Purchase Order Item table and returns a DataRow containing the first record
    'no conditions apply

    'initialize a return variable
    GetDataRow = Nothing

    Try
      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
       "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
        " FROM [iPurchaseOrderItem]"

      ' The connection belongs to the caller and is neither opened nor disposed here. If it is
      ' closed, Fill opens it and closes it again; if it is open, it stays open.
      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

        'create the dataadapter and assign it the SQL command
        'the dataadapter will open and close the connection automatically
        Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
          Using dtData As New clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem

            'fill the datatable from the dataadapter.
            sdaAdapter.Fill(dtData)

            'if 1 record was found, assign it to the return variable
            If (dtData.Rows.Count > 0) Then GetDataRow = dtData(0)

          End Using
        End Using

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Returns Nothing when nothing matches. With no parameters, it takes the first row of the whole
  ''' table.
  ''' </summary>
  Friend Shared Function GetDataRow( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
     As clsDbiPurchaseOrderItem.clsDriPurchaseOrderItem
    'gets a single record given the parameters. parameter names MUST match column names.
    'given parameters are assumed to be concatenated with an AND operator

    'initialize a return variable
    GetDataRow = Nothing

    Try

      'define a string list to contain the where-statement parts
      Dim lstWhereParts As New List(Of String)

      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
      "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem]"

      'validate each parameter
      For Each spParam As SqlClient.SqlParameter In aspParams

        'ensure the parameter is properly named
        If Not (spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
           spParam.ParameterName)
        End If

        ' The leading @ is stripped to get the column name, so "@ItemID" filters [ItemID].
        lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

      Next

      'if there are where-clause parts, append the WHERE clause
      If (lstWhereParts.Count > 0) Then
        strSQL &= " WHERE " & Join(lstWhereParts.ToArray, " AND ")
      End If

      'create the command object and assign it the SQL
      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

        'add the parameters
        scCommand.Parameters.AddRange(aspParams)

        'create the dataadapter and assign it the sql command
        Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
          Using dtData As New clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem

            'fill the datatable from the dataadapter.
            sdaAdapter.Fill(dtData)

            'if 1 record was found, assign it to the return variable
            If (dtData.Rows.Count > 0) Then GetDataRow = dtData(0)

          End Using
        End Using

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Same as the parameter form of GetDataRow, except that string values use LIKE.
  ''' </summary>
  Friend Shared Function GetDataRowLike( _
   ByVal scConnection As SqlClient.SqlConnection, _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
   As clsDbiPurchaseOrderItem.clsDriPurchaseOrderItem
    'gets a single record given the parameters. parameter names MUST match column names.
    'given parameters are assumed to be concatenated with an AND operator

    'initialize a return variable
    GetDataRowLike = Nothing

    Try

      'define a string list to contain the where-statement parts
      Dim lstWhereParts As New List(Of String)

      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
      "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem]"

      'validate each parameter
      For Each spParam As SqlClient.SqlParameter In aspParams

        'ensure the parameter is properly named
        If Not (spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
           spParam.ParameterName)
        End If

        'the parameter is a string perform the LIKE
        If (TypeOf (spParam.Value) Is String) Then
          lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If

      Next

      'if there are where-clause parts, append the WHERE clause
      If (lstWhereParts.Count > 0) Then
        strSQL &= " WHERE " & Join(lstWhereParts.ToArray, " AND ")
      End If

      'create the command object and assign it the SQL
      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

        'add the parameters
        scCommand.Parameters.AddRange(aspParams)

        'create the dataadapter and assign it the sql command
        Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
          Using dtData As New clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem

            'fill the datatable from the dataadapter.
            sdaAdapter.Fill(dtData)

            'if 1 record was found, assign it to the return variable
            If (dtData.Rows.Count > 0) Then GetDataRowLike = dtData(0)

          End Using
        End Using

      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

#End Region

#Region "Methods : Retrieval : DataRows : Single-Row"

  ''' <summary>
  ''' Returns Nothing when no row has this PurchaseOrderItemID.
  ''' </summary>
  Friend Shared Function GetDataRow( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal lngPurchaseOrderItemID As Long) As clsDbiPurchaseOrderItem.clsDriPurchaseOrderItem
    'retrieve a single record and returns a DataRow containing the result

    'initialize a return variable
    GetDataRow = Nothing

    Try
      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
      "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem]" & _
        " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

      'create the command object and assign it the SQL
      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

        'add the parameters
        scCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)

        'create the dataadapter and assign it the SQL command
        Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
          Using dtData As New clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem

            'fill the datatable from the dataadapter.
            'the dataadapter will open and close the connection automatically
            sdaAdapter.Fill(dtData)

            'if 1 record was found, assign it to the return variable
            If (dtData.Rows.Count > 0) Then GetDataRow = dtData(0)

          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

#End Region

#Region "Methods : Retrieval : DataTables : Multi-Row"

  ''' <summary>
  ''' Returns every row with no order; an empty table when the table has no rows.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem
    'retrieves all data rows from the Purchase Order Item table and returns a DataTable containing the resulting records
    'no conditions apply

    Try

      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
       "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
        " FROM [iPurchaseOrderItem]"

      'create a command object and assign it the sql
      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

        'create the dataadapter and assign it the sql command
        'the dataadapter will open and close the connection automatically
        Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

          'create and fill the datatable from the dataadapter.
          GetDataTable = New clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem
          sdaAdapter.Fill(GetDataTable)

        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

#End Region

#Region "Methods : Retrieval : DataTables : Single-Row"

#End Region

  ''' <summary>
  ''' Returns every row, sorted by the checked sort order. The sort order comes before the
  ''' connection in the argument list.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem
    'retrieves all data rows from the Purchase Order Item table and returns a DataTable containing the resulting records
    'no conditions apply

    Try

      'start building the sql statement
      Dim strSQL As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], " & _
       "[PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
       " FROM [iPurchaseOrderItem]"

      strSQL &= " ORDER BY " & GetCheckedOrderBy(strOrderBy)

      'create a command object and assign it the sql
      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

        'create the dataadapter and assign it the sql command
        'the dataadapter will open and close the connection automatically
        Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

          'create and fill the datatable from the dataadapter.
          GetDataTableSort = New clsDbiPurchaseOrderItem.clsDtiPurchaseOrderItem
          sdaAdapter.Fill(GetDataTableSort)

        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: " & _
         "Error retrieving data from table ""iPurchaseOrderItem"": " & _
         ex.Message, ex)

    End Try

  End Function

#Region "Methods : Retrieval : DataTables : Single-Row"

#End Region

#Region "Methods : Helpers"

  ''' <summary>
  ''' Throws an ApplicationException on the first part that fails; it never corrects or drops parts.
  ''' </summary>
  Private Shared Function GetCheckedOrderBy(ByVal strOrderBy As String) As String
    'only column names of the table, each optionally followed by ASC or DESC, may be used for sorting

    Dim astrColumns() As String = {"PurchaseOrderItemID", "PurchaseOrderID", "PurchaseOrderItemQty", "ItemID", _
      "PurchaseOrderItemReceivedQty", "PurchaseOrderItemModified", "PurchaseOrderCost", "InventoryID", "PurchaseOrderItemComment"}

    ' Each comma-separated part must be one or two words: a column name, optionally in brackets,
    ' then optionally ASC or DESC, in any letter case. For example "PurchaseOrderCost DESC,
    ' [ItemID]" passes. "ItemID DESC NULLS" fails (three words) and "ItemID," fails (its empty
    ' second part has no words).
    For Each strPart As String In strOrderBy.Split(","c)

      ' Only spaces separate the words, so a tab between column and direction leaves a single word
      ' that matches no column.
      Dim astrWords() As String = strPart.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
      Dim blnValid As Boolean = (astrWords.Length = 1 OrElse astrWords.Length = 2)

      ' Brackets are stripped only for the lookup; the comparison ignores case.
      If blnValid Then blnValid = astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase)
      If blnValid AndAlso astrWords.Length = 2 Then
        blnValid = (String.Compare(astrWords(1), "ASC", True) = 0 OrElse String.Compare(astrWords(1), "DESC", True) = 0)
      End If

      ' An empty sort string splits into one empty part with zero words, so it throws here. A
      ' Nothing sort string fails earlier, at Split, with a NullReferenceException.
      If Not blnValid Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

    Next

    ' The caller's text is returned exactly as given, not rebuilt, and it goes straight into the
    ' ORDER BY clause. It only gets there because every part passed the checks above, so loosening
    ' any check widens what can reach the SQL.
    Return strOrderBy

  End Function

#End Region

End Class
