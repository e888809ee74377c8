Friend Partial NotInheritable Class clsDbiTransfer

#Region "Public Class Methods"

  ''' <summary>
  ''' Reads one transfer by its ID. Returns Nothing when it is not found, and wraps any database
  ''' error in an ApplicationException.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal lngTransferID As Long) As clsDriTransfer

    'Create instance of DataRow to be returned
    Dim drReturn As clsDriTransfer = Nothing

    Try
      'Create instance of Connection and Command Object
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] WHERE [TransferID] = @TransferID"

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters
          cmdSelect.Parameters.AddWithValue("@TransferID", lngTransferID)

          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            Using dtTransfer As New clsDtiTransfer
              daTransfer.Fill(dtTransfer)
              ' When no row has this TransferID, drReturn stays Nothing. Callers must check for
              ' Nothing instead of expecting an exception.
              If dtTransfer.Rows.Count > 0 Then
                ' Only the first row is used. The query filters on TransferID only, so any further
                ' matches are ignored.
                drReturn = dtTransfer.Rows(0)
              End If
            End Using
          End Using
        End Using
        ' The Using block also closes the connection when Open or Fill throws. This Close only
        ' runs on success.
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      ' A thread abort is rethrown as is, so it is not wrapped in an ApplicationException like
      ' other errors.
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataRow: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return drReturn

  End Function

  ''' <summary>
  ''' Reads the whole iTransfer table unfiltered and unsorted. Returns an empty table, not Nothing,
  ''' when there are no rows.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'Create instance of Connection and Command Object
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Like GetDataTable but sorted. strOrderBy must pass ValidateOrderBy, or an ApplicationException
  ''' is thrown before any connection is opened.
  ''' </summary>
  Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'Create instance of Connection and Command Object
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] ORDER BY " & ValidateOrderBy(strOrderBy)

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  Friend Shared Function GetDataTable(ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'See if we need to add list of parameters to Where clause
      Dim listParams As New List(Of String)
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"
      For Each Parameter As SqlClient.SqlParameter In aspParams
        If Not Parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Parameter.ParameterName)
        End If
        ' The column name comes from the parameter name without its '@'. For example,
        ' "@TransferQty" becomes "[TransferQty] = @TransferQty". Each parameter name must
        ' therefore match a column of iTransfer, or SQL Server rejects the query.
        listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " = " & Parameter.ParameterName)
      Next
      ' With no parameters there is no WHERE clause, and every row of the table is returned.
      ' Several parameters must all match, because they are joined with AND.
      If listParams.Count > 0 Then strSelect &= " WHERE " & Join(listParams.ToArray, " AND ")

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        ' AddRange attaches the caller's SqlParameter objects to this command. ADO.NET throws if a
        ' parameter already belongs to another command's collection, so each call needs new
        ' parameter objects.
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters to Command Object
          cmdSelect.Parameters.AddRange(aspParams)

          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Exact-match filter with sorting. Parameters follow the GetDataTable rules, and strOrderBy
  ''' follows the ValidateOrderBy rules.
  ''' </summary>
  Friend Shared Function GetDataTableSort(strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'See if we need to add list of parameters to Where clause
      Dim listParams As New List(Of String)
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"
      For Each Parameter As SqlClient.SqlParameter In aspParams
        If Not Parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Parameter.ParameterName)
        End If
        listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " = " & Parameter.ParameterName)
      Next
      If listParams.Count > 0 Then strSelect &= " WHERE " & Join(listParams.ToArray, " AND ")
      ' The WHERE clause is built first because SQL requires ORDER BY to come after it.
      strSelect &= " ORDER BY " & ValidateOrderBy(strOrderBy)

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters to Command Object
          cmdSelect.Parameters.AddRange(aspParams)

          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Partial-match filter. String values are compared with LIKE and all other values with "=".
  ''' </summary>
  Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'See if we need to add list of parameters to Where clause
      Dim listParams As New List(Of String)
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"
      For Each Parameter As SqlClient.SqlParameter In aspParams
        If Not Parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Parameter.ParameterName)
        End If
        ' Only a String value becomes a LIKE test, so callers put any % or _ wildcards in the
        ' value itself. A value of "AB%" matches every row starting with AB. Numbers, dates,
        ' Nothing and DBNull still use "=".
        If TypeOf Parameter.Value Is String Then
          ' With no wildcard in the value, LIKE behaves like an equality test under the column's
          ' collation.
          listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " LIKE " & Parameter.ParameterName)
        Else
          listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " = " & Parameter.ParameterName)
        End If
      Next
      If listParams.Count > 0 Then strSelect &= " WHERE " & Join(listParams.ToArray, " AND ")

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters to Command Object
          cmdSelect.Parameters.AddRange(aspParams)

          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Partial-match filter with sorting. It combines the GetDataTableLike rules with the
  ''' ValidateOrderBy rules.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'See if we need to add list of parameters to Where clause
      Dim listParams As New List(Of String)
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"
      For Each Parameter As SqlClient.SqlParameter In aspParams
        If Not Parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Parameter.ParameterName)
        End If
        If TypeOf Parameter.Value Is String Then
          listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " LIKE " & Parameter.ParameterName)
        Else
          listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " = " & Parameter.ParameterName)
        End If
      Next
      If listParams.Count > 0 Then strSelect &= " WHERE " & Join(listParams.ToArray, " AND ")
      strSelect &= " ORDER BY " & ValidateOrderBy(strOrderBy)

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters to Command Object
          cmdSelect.Parameters.AddRange(aspParams)

          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Same query as GetDataRow, but it returns a table that is empty when the ID is not found,
  ''' instead of Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal lngTransferID As Long) As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'Create instance of Connection and Command Object
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] WHERE [TransferID] = @TransferID"

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters
          cmdSelect.Parameters.AddWithValue("@TransferID", lngTransferID)

          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            ' A new table is created only after the connection opens. If Open fails, the exception
            ' is thrown before anything is returned.
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Filters on the single TransferID and sorts the result. Any valid column is accepted in
  ''' strOrderBy.
  ''' </summary>
  Friend Shared Function GetDataTableSort(strOrderBy As String, lngTransferID As Long) As clsDtiTransfer

    'Create instance of DataTable to be returned
    Dim dtReturn As clsDtiTransfer = Nothing

    Try
      'Create instance of Connection and Command Object
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] WHERE [TransferID] = @TransferID ORDER BY " & ValidateOrderBy(strOrderBy)

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters
          cmdSelect.Parameters.AddWithValue("@TransferID", lngTransferID)

          'Fill DataTable
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            dtReturn = New clsDtiTransfer
            daTransfer.Fill(dtReturn)
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dtReturn

  End Function

  ''' <summary>
  ''' Reads the whole table into the typed data set.
  ''' </summary>
  Friend Shared Function GetDataSet() As clsDsiTransfer

    'Create instance of DataSet to be returned
    Dim dsReturn As clsDsiTransfer = Nothing
    Try
      'Create instance of Connection and Command Object
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Fill DataSet
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            'Create instance of DataTable
            dsReturn = New clsDsiTransfer
            ' "iTransfer" is the table mapping name. Rows load into the data set's table of that
            ' name, and a new table is added if none has that name.
            daTransfer.Fill(dsReturn, "iTransfer")
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Data set version of GetDataTableSort, with the same strOrderBy rules.
  ''' </summary>
  Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsiTransfer

    'Create instance of DataSet to be returned
    Dim dsReturn As clsDsiTransfer = Nothing
    Try
      'Create instance of Connection and Command Object
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer] ORDER BY " & ValidateOrderBy(strOrderBy)

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Fill DataSet
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            'Create instance of DataTable
            dsReturn = New clsDsiTransfer
            daTransfer.Fill(dsReturn, "iTransfer")
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Data set version of the exact-match GetDataTable. Parameter names must start with '@' and
  ''' match columns.
  ''' </summary>
  Friend Shared Function GetDataSet(ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTransfer

    'Create instance of DataSet to be returned
    Dim dsReturn As clsDsiTransfer = Nothing
    Try
      'See if we need to add list of parameters to Where clause
      Dim listParams As New List(Of String)
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"
      For Each Parameter As SqlClient.SqlParameter In aspParams
        If Not Parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Parameter.ParameterName)
        End If
        listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " = " & Parameter.ParameterName)
      Next
      If listParams.Count > 0 Then strSelect &= " WHERE " & Join(listParams.ToArray, " AND ")

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters to Command Object
          cmdSelect.Parameters.AddRange(aspParams)

          'Fill DataSet
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            'Create instance of DataTable
            dsReturn = New clsDsiTransfer
            daTransfer.Fill(dsReturn, "iTransfer")
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dsReturn

  End Function

  ''' <summary>
  ''' Data set version of the exact-match sorted query. Filters are built first and the validated
  ''' ORDER BY is appended last.
  ''' </summary>
  Friend Shared Function GetDataSetSort(strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTransfer

    'Create instance of DataSet to be returned
    Dim dsReturn As clsDsiTransfer = Nothing
    Try
      'See if we need to add list of parameters to Where clause
      Dim listParams As New List(Of String)
      Dim strSelect As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"
      For Each Parameter As SqlClient.SqlParameter In aspParams
        If Not Parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Parameter.ParameterName)
        End If
        listParams.Add("[" & Parameter.ParameterName.Trim("@"c) & "]" & " = " & Parameter.ParameterName)
      Next
      If listParams.Count > 0 Then strSelect &= " WHERE " & Join(listParams.ToArray, " AND ")
      strSelect &= " ORDER BY " & ValidateOrderBy(strOrderBy)

      'Create instance of Connection and Command Object
      Using cnSelect As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
        cnSelect.Open()
        Using cmdSelect As New SqlClient.SqlCommand(strSelect, cnSelect)
          'Add Parameters to Command Object
          cmdSelect.Parameters.AddRange(aspParams)

          'Fill DataSet
          Using daTransfer As New SqlClient.SqlDataAdapter(cmdSelect)
            'Create instance of DataTable
            dsReturn = New clsDsiTransfer
            daTransfer.Fill(dsReturn, "iTransfer")
          End Using
        End Using
        cnSelect.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
    End Try

    Return dsReturn

  End Function

#End Region

#Region "Private Class Methods"

  ''' <summary>
  ''' Checks every comma-separated sort item against the table's own column names before the text is
  ''' placed after ORDER BY. Each item is a column plus an optional ASC or DESC. For example,
  ''' "TransferQty DESC, [iTransfer].[TransferID]" passes, while "TransferQty; DROP" or "Qty"
  ''' throws.
  ''' </summary>
  Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

    'Only columns of the table with an optional sort direction are allowed
    Dim astrColumns() As String = {"TransferID", "InventoryItemTrackingID", "TransferQty"}
    ' Null, empty or whitespace-only input is returned as is, with no checks.
    If String.IsNullOrWhiteSpace(strOrderBy) Then Return strOrderBy

    For Each strItem As String In strOrderBy.Split(","c)
      ' Tabs and repeated spaces count as one separator. An empty item, such as the one from a
      ' trailing comma, has zero parts and is rejected below.
      Dim astrParts() As String = strItem.Trim.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
      If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      Dim strColumn As String = astrParts(0)
      ' A "[iTransfer]." or "iTransfer." prefix is allowed and removed before the name is
      ' compared. Any other prefix stays on the name and fails the column check.
      If strColumn.StartsWith("[iTransfer].", StringComparison.OrdinalIgnoreCase) Then
        strColumn = strColumn.Substring("[iTransfer].".Length)
      ElseIf strColumn.StartsWith("iTransfer.", StringComparison.OrdinalIgnoreCase) Then
        strColumn = strColumn.Substring("iTransfer.".Length)
      End If
      ' Removes brackets from both ends, so "[TransferQty]" and "TransferQty" are treated the
      ' same. The comparison ignores case.
      strColumn = strColumn.Trim("["c, "]"c)
      If Not astrColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      ' A second part may only be ASC or DESC. Keywords such as COLLATE or NULLS take a third part
      ' and were already rejected above.
      If astrParts.Length = 2 AndAlso
         Not String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso
         Not String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If
    Next

    ' Returns the caller's string unchanged, so the text that reaches the SQL is exactly the text
    ' that was checked. Only column names were compared, and any table prefix or brackets are
    ' kept.
    Return strOrderBy

  End Function

#End Region

End Class
