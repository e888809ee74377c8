Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiSaleOrderItem

  ''' <summary>
  ''' Only these names can pass CheckedOrderBy, compared case-insensitively. A column added to the
  ''' SELECT lists cannot be sorted on until it is also added here.
  ''' </summary>
  Private Shared ReadOnly astrOrderByColumns() As String = { _
      "SaleOrderItemID", "SaleOrderID", "ItemID", _
      "SaleOrderItemQty", "SaleOrderItemPrice", "SaleOrderItemPickedQty" _
  }

  ''' <summary>
  ''' Each comma-separated term must be one listed column, optionally in square brackets and
  ''' optionally followed by ASC or DESC. The text is returned unchanged, so it is appended to the
  ''' SQL exactly as given. For example, "SaleOrderID DESC, [ItemID]" passes, while "ItemID DESC
  ''' NULLS" and "2" fail.
  ''' </summary>
  Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
    ' Nothing or an empty string throws, so every Sort variant needs a real ordering.
    If String.IsNullOrEmpty(strOrderBy) Then
      Throw New ApplicationException("ORDER BY clause is empty.")
    End If

    ' A trailing or doubled comma yields an empty term with no words, so "ItemID," fails.
    For Each strTerm As String In strOrderBy.Split(","c)
      Dim astrWords() As String = strTerm.Split( _
          New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
          StringSplitOptions.RemoveEmptyEntries)
      ' More than two words, or a second word other than ASC or DESC, fails before the column
      ' lookup.
      Dim blnValid As Boolean = astrWords.Length = 1 OrElse _
          (astrWords.Length = 2 AndAlso _
           (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
            String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)))
      If blnValid Then
        Dim strColumn As String = astrWords(0)
        ' Requiring a length over 2 keeps "[]" from shrinking to an empty name. Only one outer
        ' pair is removed, so "[[ItemID]]" fails.
        If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
          strColumn = strColumn.Substring(1, strColumn.Length - 2)
        End If
        blnValid = Array.Exists(astrOrderByColumns, _
            Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))
      End If
      ' Callers run this inside their Try, so this exception reaches their callers wrapped in the
      ' caller's ApplicationException.
      If Not blnValid Then
        Throw New ApplicationException("Invalid ORDER BY term: " & strTerm)
      End If
    Next

    Return strOrderBy
  End Function

#Region " Methods - GetDataTable "

#Region " Get All Records "

  ''' <summary>
  ''' Return a dataset containing all columns and rows from the table.
  ''' </summary>
  Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction _
  ) As clsDtiSaleOrderItem

    ' Without an ORDER BY, SQL Server does not guarantee any row order.
    Try

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
            "FROM [iSaleOrderItem]"

      ' Fill opens a closed connection and closes it again afterwards, and leaves an open one
      ' open. A transaction given here must belong to scConnection.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          ' When no rows match, the table comes back empty rather than Nothing.
          sdaDataAdapter.Fill(dtiDataTable)
          ' Returning inside the Using blocks still disposes the adapter and the command. The
          ' filled table stays usable after that.
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      ' The original exception is kept as the inner exception. The ThreadAbortException clause
      ' sits above this one so that abort is rethrown unwrapped.
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns and rows from the table.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction _
  ) As clsDtiSaleOrderItem

    ' CheckedOrderBy runs while the SQL text is built, so a bad ordering throws before any command
    ' reaches the database.
    Try

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem] ORDER BY " & CheckedOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          sdaDataAdapter.Fill(dtiDataTable)
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns from the table.
  ''' Arguments are auto-generated by the CodeCharge template.
  ''' rows are selected based on the named parameters provided.
  ''' </summary>
  Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ParamArray aspParams() As SqlParameter _
  ) As clsDtiSaleOrderItem

    ' Each parameter becomes an equality test on the column with the same name, joined by AND. An
    ' empty parameter list adds no WHERE and returns every row.
    Try

      Dim lisWhere As New List(Of String)

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem]"

      ' analyze the parameter list and build the where clause
      For Each spParam As SqlParameter In aspParams
        ' The part of the name after '@' is used as the column name, so it has to match a column
        ' of iSaleOrderItem exactly.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " _
              & spParam.ParameterName _
          )
        End If

        ' Trim strips '@' from both ends. For example, "@ItemID" gives "[ItemID] = @ItemID".
        lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

      Next

      If lisWhere.Count > 0 Then
        ' With parameters named @SaleOrderID and @ItemID this appends " WHERE [SaleOrderID] =
        ' @SaleOrderID AND [ItemID] = @ItemID".
        strSQL &= " WHERE " & Join(lisWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        ' The same SqlParameter objects are attached, so their names must match the placeholders
        ' written into the WHERE clause above.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          sdaDataAdapter.Fill(dtiDataTable)
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns from the table.
  ''' Arguments are auto-generated by the CodeCharge template.
  ''' rows are selected based on the named parameters provided.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ParamArray aspParams() As SqlParameter _
  ) As clsDtiSaleOrderItem

    ' Same filtering as the unsorted overload. The WHERE clause has to be complete before ORDER BY
    ' is appended.
    Try

      Dim lisWhere As New List(Of String)

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem]"

      ' analyze the parameter list and build the where clause
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " _
              & spParam.ParameterName _
          )
        End If

        lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

      Next

      If lisWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lisWhere.ToArray, " AND ")
      End If

      ' This must stay after the WHERE clause, since SQL requires ORDER BY to come last.
      strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          sdaDataAdapter.Fill(dtiDataTable)
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns from the table.
  ''' Arguments are auto-generated by the CodeCharge template.
  ''' rows are selected based on the named parameters provided.
  ''' </summary>
  Friend Shared Function GetDataTableLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ParamArray aspParams() As SqlParameter _
  ) As clsDtiSaleOrderItem

    ' String values are compared with LIKE, so wildcards come only from the caller's value. For
    ' example, "A%" matches values starting with A, and a value without wildcards behaves like an
    ' exact match. All other values use equality.
    Try

      Dim lisWhere As New List(Of String)

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem]"

      ' analyze the parameter list and build the where clause
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " _
              & spParam.ParameterName _
          )
        End If

        ' The test is on the runtime value. Nothing and DBNull.Value are not String, so they get
        ' "=".
        If TypeOf spParam.Value Is String Then
          lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If

      Next

      If lisWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lisWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          sdaDataAdapter.Fill(dtiDataTable)
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns from the table.
  ''' Arguments are auto-generated by the CodeCharge template.
  ''' rows are selected based on the named parameters provided.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ParamArray aspParams() As SqlParameter _
  ) As clsDtiSaleOrderItem

    ' Same LIKE or equality filtering as GetDataTableLike, with the validated ordering appended
    ' after the WHERE clause.
    Try

      Dim lisWhere As New List(Of String)

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem]"

      ' analyze the parameter list and build the where clause
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " _
              & spParam.ParameterName _
          )
        End If

        If TypeOf spParam.Value Is String Then
          ' The column name comes from the parameter name here too, so the '@' check above still
          ' applies.
          lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If

      Next

      If lisWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lisWhere.ToArray, " AND ")
      End If

      strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          sdaDataAdapter.Fill(dtiDataTable)
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

#End Region

#Region " Based on Key "

  ''' <summary>
  ''' Return a dataset containing all columns for the indicated rows.
  ''' </summary>
  Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal lngSaleOrderItemID As Int64 _
  ) As clsDtiSaleOrderItem

    ' Selects by the key column. If no row has this ID, an empty table is returned.
    Try

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
            "FROM [iSaleOrderItem] WHERE [SaleOrderItemID] = @SaleOrderItemID"

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

        ' AddWithValue takes its SQL type from the Int64 argument, which maps to bigint.
        scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          sdaDataAdapter.Fill(dtiDataTable)
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns for the indicated rows.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal lngSaleOrderItemID As Int64 _
  ) As clsDtiSaleOrderItem

    ' Ordering only matters when more than one row shares this ID. The ordering is still validated
    ' even so.
    Try

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem] WHERE " & _
          "[SaleOrderItemID] = @SaleOrderItemID ORDER BY " & CheckedOrderBy(strOrderBy)

      ' The WHERE and ORDER BY text is fixed before the command is created. Only the ID travels as
      ' a parameter.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

        scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dtiDataTable As New clsDtiSaleOrderItem
          sdaDataAdapter.Fill(dtiDataTable)
          Return dtiDataTable

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function


#End Region

#End Region

#Region " Methods - GetDataSet "

#Region " Get All Records "

  ''' <summary>
  ''' Return a dataset containing all columns and rows from the table.
  ''' </summary>
  Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction _
  ) As clsDsiSaleOrderItem

    ' Same query as the GetDataTable overloads, but the rows are loaded into the typed dataset.
    Try

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
            "FROM [iSaleOrderItem]"

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New clsDsiSaleOrderItem
          ' Rows go into the dataset table named "iSaleOrderItem". If no table has that name, Fill
          ' adds a new untyped table instead of filling the typed one.
          sdaDataAdapter.Fill(dsDataSet, "iSaleOrderItem")
          Return dsDataSet

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns and rows from the table.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction _
  ) As clsDsiSaleOrderItem

    ' Ordering is validated before the command is built, so an invalid term never reaches the
    ' server.
    Try

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem] ORDER BY " & CheckedOrderBy(strOrderBy)


      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New clsDsiSaleOrderItem
          sdaDataAdapter.Fill(dsDataSet, "iSaleOrderItem")
          Return dsDataSet

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns from the table.
  ''' Arguments are auto-generated by the CodeCharge template.
  ''' rows are selected based on the named parameters provided.
  ''' </summary>
  Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ParamArray aspParams() As SqlParameter _
  ) As clsDsiSaleOrderItem

    ' Same equality filter as the parameter overload of GetDataTable. An empty parameter list
    ' returns every row.
    Try

      Dim lisWhere As New List(Of String)

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem]"

      ' analyze the parameter list and build the where clause
      For Each spParam As SqlParameter In aspParams
        ' Names without a leading '@' are rejected before any SQL runs. The message arrives
        ' wrapped by the catch below.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " _
              & spParam.ParameterName _
          )
        End If

        lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

      Next

      If lisWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lisWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New clsDsiSaleOrderItem
          sdaDataAdapter.Fill(dsDataSet, "iSaleOrderItem")
          Return dsDataSet

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns from the table.
  ''' Arguments are auto-generated by the CodeCharge template.
  ''' rows are selected based on the named parameters provided.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ParamArray aspParams() As SqlParameter _
  ) As clsDsiSaleOrderItem

    ' The WHERE clause is built first and ORDER BY is appended after it, matching the required SQL
    ' clause order.
    Try

      Dim lisWhere As New List(Of String)

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem]"

      ' analyze the parameter list and build the where clause
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " _
              & spParam.ParameterName _
          )
        End If

        lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

      Next

      If lisWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lisWhere.ToArray, " AND ")
      End If

      strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New clsDsiSaleOrderItem
          sdaDataAdapter.Fill(dsDataSet, "iSaleOrderItem")
          Return dsDataSet

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

  ''' <summary>
  ''' Return a dataset containing all columns from the table.
  ''' Arguments are auto-generated by the CodeCharge template.
  ''' rows are selected based on the named parameters provided.
  ''' </summary>
  Friend Shared Function GetDataSetLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ParamArray aspParams() As SqlParameter _
  ) As clsDsiSaleOrderItem

    ' String values use LIKE and other values use equality, the same as GetDataTableLike, but the
    ' rows are loaded into the typed dataset.
    Try

      Dim lisWhere As New List(Of String)

      '-------------------------------------------------------------------------
      ' it's very important to specify column names in the right order
      Dim strSQL As String = _
          "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
          "[SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
          "FROM [iSaleOrderItem]"

      ' analyze the parameter list and build the where clause
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " _
              & spParam.ParameterName _
          )
        End If

        ' A numeric value passed as text, for example "5", is a String and therefore gets LIKE.
        If TypeOf spParam.Value Is String Then
          lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lisWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If

      Next

      If lisWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lisWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)

        Using sdaDataAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New clsDsiSaleOrderItem
          sdaDataAdapter.Fill(dsDataSet, "iSaleOrderItem")
          Return dsDataSet

        End Using
      End Using
      '-------------------------------------------------------------------------

    Catch ex_threadabort As System.Threading.ThreadAbortException
      ' logging this error is pointless...the application is terminating.
      Throw

    Catch ex As Exception
      Throw New ApplicationException( _
          "clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & _
          ex.Message, _
          ex _
      )

    End Try

  End Function

#End Region

#End Region

End Class
