' Shared read queries over the iSaleOrderItem table. Each method builds a SELECT of the same six
' columns, runs it through a SqlCommand and SqlDataAdapter on the caller's connection, and returns
' a typed row, table or data set. The parameter-array overloads turn each parameter name, minus
' its '@', into a bracketed column test, and join those tests with AND into a WHERE clause. The
' Like variants test string values with LIKE, and the Sort variants append the caller's ORDER BY
' text. Calls share no state, and every method rethrows ThreadAbortException unchanged while
' wrapping any other failure in an ApplicationException that keeps the original as its inner
' exception.
Partial Friend NotInheritable Class clsDbiSaleOrderItem

#Region "Data Access"

  ''' <summary>
  ''' Returns the first row that matches every parameter, or Nothing when no row matches. There is
  ''' no ORDER BY, so when several rows match, the server decides which one comes first.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDriSaleOrderItem
    ' Starting from Nothing is what makes an empty result come back as Nothing rather than raising
    ' an error.
    Dim driSaleOrderItem As clsDriSaleOrderItem = Nothing

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

      ' With an empty parameter array the loop adds nothing, no WHERE is written, and the query
      ' reads the whole table.
      For Each spParam As Data.SqlClient.SqlParameter In aspParams
        ' The parameter name doubles as the column name, so a name such as "SaleOrderID" without
        ' '@' is rejected. Because the throw sits inside the Try, the caller receives it wrapped
        ' by the generic catch below.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' TypeOf is False for Nothing and DBNull.Value, so a null-valued parameter falls through
        ' to "=". Under standard SQL NULL comparison, that test matches no row.
        If TypeOf spParam.Value Is String Then
          ' Trim removes '@' from both ends of the name. With a string value, "@SaleOrderID"
          ' becomes "[SaleOrderID] LIKE @SaleOrderID", and any wildcards must already be in the
          ' value.
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then
        ' Example: parameters @SaleOrderID and @ItemID give "... FROM [iSaleOrderItem] WHERE
        ' [SaleOrderID] = @SaleOrderID AND [ItemID] = @ItemID".
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        ' The placeholders in the text were built from these same parameter objects' names, so
        ' each one binds to the parameter that produced it.
        scmSelect.Parameters.AddRange(aspParams)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          Using dtiSaleOrderItem As New clsDtiSaleOrderItem
            ' Fill opens the connection if it is closed and closes it again afterwards; a
            ' connection that is already open stays open.
            sdaSelect.Fill(dtiSaleOrderItem)
            If dtiSaleOrderItem.Rows.Count > 0 Then
              ' Only the first row is kept, and any further matches are discarded.
              driSaleOrderItem = dtiSaleOrderItem.Rows(0)
            End If
          End Using
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      ' The abort is rethrown as-is so that it is not hidden inside an ApplicationException.
      Throw
    Catch exError As Exception
      ' Every other failure, including the missing-'@' check above, reaches the caller as one
      ' exception type. The original message is appended and the original exception is kept as the
      ' inner exception.
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return driSaleOrderItem
  End Function

  ''' <summary>
  ''' Looks up a single row by its SaleOrderItemID. It returns Nothing when that key is absent.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As Data.SqlClient.SqlConnection, ByVal lngSaleOrderItemID As Long) As clsDriSaleOrderItem
    Dim driSaleOrderItem As clsDriSaleOrderItem = Nothing

    Try
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem] WHERE [SaleOrderItemID] = @SaleOrderItemID"
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        ' AddWithValue infers the SQL type from the Long argument.
        scmSelect.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          Using dtiSaleOrderItem As New clsDtiSaleOrderItem
            sdaSelect.Fill(dtiSaleOrderItem)
            ' An absent key leaves the table empty, so the function returns Nothing instead of
            ' failing on Rows(0).
            If dtiSaleOrderItem.Rows.Count > 0 Then
              driSaleOrderItem = dtiSaleOrderItem.Rows(0)
            End If
          End Using
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return driSaleOrderItem
  End Function

  ''' <summary>
  ''' Reads every row, unfiltered and in no guaranteed order.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As Data.SqlClient.SqlConnection) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          ' The table is created inside the Try. When Fill fails, the catch throws, so a partly
          ' filled table is never returned.
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function

  ''' <summary>
  ''' strOrderBy is appended verbatim as SQL text, so it must be a valid ORDER BY list such as
  ''' "[ItemID], [SaleOrderItemPrice] DESC". An empty string leaves a bare ORDER BY, which the
  ''' server rejects; that error comes back wrapped.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem] ORDER BY " & strOrderBy
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function

  ''' <summary>
  ''' This is the equality-only form: every parameter, including one with a string value, is tested
  ''' with "=". With no parameters it returns the whole table, the same as the single-argument
  ''' GetDataTable, which VB chooses for a call with no extra arguments.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

      For Each spParam As Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Example: @ItemID with value 7 adds "[ItemID] = @ItemID", so only rows whose ItemID
        ' equals 7 are returned.
        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then
        ' When there are several parameters they are combined with AND, so a row must satisfy all
        ' of them.
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If


      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        scmSelect.Parameters.AddRange(aspParams)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function

  ''' <summary>
  ''' Filters with equality tests exactly as the GetDataTable parameter overload does, then orders
  ''' the rows by the caller's strOrderBy text.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

      For Each spParam As Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If
      ' ORDER BY is appended after the optional WHERE because SQL requires that clause order. With
      ' no parameters the result is the whole table, sorted.
      strSQL &= " ORDER BY " & strOrderBy
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        scmSelect.Parameters.AddRange(aspParams)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function

  ''' <summary>
  ''' Builds the same filter as GetDataRowLike but returns every matching row instead of only the
  ''' first.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

      For Each spParam As Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' As in GetDataRowLike, only a String value takes LIKE; numbers, dates and null values are
        ' compared with "=".
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        scmSelect.Parameters.AddRange(aspParams)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function

  ''' <summary>
  ''' Combines the Like filter with the caller's sort text, so string parameters may carry wildcards
  ''' while the rows come back ordered.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

      For Each spParam As Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If
      ' The sort text goes after the WHERE clause, and it is inserted as raw SQL in the same way
      ' as in the other Sort variants.
      strSQL &= " ORDER BY " & strOrderBy

      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        scmSelect.Parameters.AddRange(aspParams)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function
  ''' <summary>
  ''' Returns a table holding the rows with this SaleOrderItemID. Unlike GetDataRow, an absent key
  ''' yields an empty table rather than Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As Data.SqlClient.SqlConnection, ByVal lngSaleOrderItemID As Long) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem] WHERE [SaleOrderItemID] = @SaleOrderItemID"
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        scmSelect.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function

  ''' <summary>
  ''' Applies the caller's ORDER BY to the rows filtered by this SaleOrderItemID. The ordering only
  ''' has an effect when more than one row carries that ID.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection, ByVal lngSaleOrderItemID As Long) As clsDtiSaleOrderItem
    Dim dtiSaleOrderItem As clsDtiSaleOrderItem

    Try
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem] WHERE [SaleOrderItemID] = @SaleOrderItemID ORDER BY " & strOrderBy
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        scmSelect.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dtiSaleOrderItem = New clsDtiSaleOrderItem
          sdaSelect.Fill(dtiSaleOrderItem)
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dtiSaleOrderItem
  End Function

  ''' <summary>
  ''' Returns a typed data set instead of a table, filled with every row of iSaleOrderItem.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As Data.SqlClient.SqlConnection) As clsDsiSaleOrderItem
    Dim dsiSaleOrderItem As clsDsiSaleOrderItem

    Try
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dsiSaleOrderItem = New clsDsiSaleOrderItem
          ' The name "iSaleOrderItem" tells Fill which table in the data set receives the rows. If
          ' the data set has no table of that name, Fill creates one.
          sdaSelect.Fill(dsiSaleOrderItem, "iSaleOrderItem")
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dsiSaleOrderItem
  End Function

  ''' <summary>
  ''' Gives the same data set as GetDataSet, with rows in the order set by strOrderBy, which is
  ''' appended verbatim.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As Data.SqlClient.SqlConnection) As clsDsiSaleOrderItem
    Dim dsiSaleOrderItem As clsDsiSaleOrderItem

    Try
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem] ORDER BY " & strOrderBy
      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dsiSaleOrderItem = New clsDsiSaleOrderItem
          sdaSelect.Fill(dsiSaleOrderItem, "iSaleOrderItem")
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dsiSaleOrderItem
  End Function

  ''' <summary>
  ''' Builds the same equality WHERE clause as the GetDataTable parameter overload but fills a data
  ''' set. With no parameters the data set holds the whole table.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As Data.SqlClient.SqlParameter) As clsDsiSaleOrderItem
    Dim dsiSaleOrderItem As clsDsiSaleOrderItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

      For Each spParam As Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scmSelect As New Data.SqlClient.SqlCommand(strSQL, scConnection)
        scmSelect.Parameters.AddRange(aspParams)

        Using sdaSelect As New Data.SqlClient.SqlDataAdapter(scmSelect)
          dsiSaleOrderItem = New clsDsiSaleOrderItem
          ' The filtered rows go into the data set's table named "iSaleOrderItem", the same name
          ' the other GetDataSet overloads use, so callers read them from one place.
          sdaSelect.Fill(dsiSaleOrderItem, "iSaleOrderItem")
        End Using
      End Using
    Catch exError As System.Threading.ThreadAbortException
      Throw
    Catch exError As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & exError.Message, exError)
    End Try

    Return dsiSaleOrderItem
  End Function
#End Region

End Class
