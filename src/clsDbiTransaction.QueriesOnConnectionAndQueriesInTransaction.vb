Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTransaction

#Region "clsDsiTransaction"
  ''' <summary>Used to return instances of multiple records from table [iTransaction] </summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="aspParams">One ore more Sql Parameters used to search table [iTransaction]. For example: New SqlParameter("@iTransactionTypeID", iTransactionTypeID) </param>
  ''' <returns>A new strongly typed collection of type clsDsiTransaction</returns>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    Dim dsiTransaction As clsDsiTransaction

    Try
      Dim arsWhere As New List(Of String)
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      For Each spParam As SqlParameter In aspParams
        ' This exception is raised inside the Try. The general handler below catches it and wraps
        ' it again in an ApplicationException with the method prefix.
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

        'If the Parameter value is a string we use the Like Operator in in the SQL Where clause
        If (TypeOf spParam.Value Is String) Then
          ' Only a String value selects LIKE, so the caller supplies the wildcards. For example,
          ' @iTransactionNote = "Box%" gives "[iTransactionNote] LIKE @iTransactionNote" and
          ' matches notes starting with "Box". A string without % or _ acts as an exact match.
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          ' Any non-string value takes this branch, including DBNull.Value. Comparing with "=
          ' NULL" matches no rows under SQL Server's default ANSI_NULLS setting.
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      ' With no parameters no WHERE is added and every row in the table is returned. Example:
      ' @iTransactionNote = "Box%" and @ContactID = 7 append " WHERE [iTransactionNote] LIKE
      ' @iTransactionNote AND [ContactID] = @ContactID". Passing the same name twice declares that
      ' variable twice, and the server rejects the command.
      If arsWhere.Count > 0 Then strCmd &= " WHERE " & Join(arsWhere.ToArray(), " AND ")

      Using cmSelect As New SqlCommand(strCmd, scConnection)
        ' A SqlParameter can belong to only one parameter collection, so each call needs fresh
        ' parameter objects. Passing an instance that another command already holds throws. The
        ' placeholders built above reuse each ParameterName unchanged, so every name in the WHERE
        ' text has a matching parameter here.
        cmSelect.Parameters.AddRange(aspParams)
        Using daTable As New SqlDataAdapter(cmSelect)
          dsiTransaction = New clsDsiTransaction()
          ' The table name must match the typed DataSet's table so rows load into it. Under a
          ' different name, Fill would add a separate untyped table instead.
          daTable.Fill(dsiTransaction, "iTransaction")
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      ' Rethrown unchanged so a thread abort reaches callers as itself and is not wrapped by the
      ' handler below.
      Throw
    Catch e As Exception
      ' The inner exception is kept as InnerException, and its message is repeated in the text so
      ' it shows in a single message box.
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dsiTransaction
  End Function


  ''' <summary>Used to return instances of multiple records from table [iTransaction] that are sorted</summary>
  ''' <param name="strOrderBy">Order by criteria used to sort the returned Data Set</param>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="aspParams">One ore more Sql Parameters used to search table [iTransaction]. For example: New SqlParameter("@iTransactionTypeID", iTransactionTypeID) </param>
  ''' <returns>A new strongly typed collection of type clsDsiTransaction</returns>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    Dim dsiTransaction As clsDsiTransaction

    Try
      Dim arsWhere As New List(Of String)
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

        'If the Parameter value is a string we use the Like Operator in in the SQL Where clause
        If (TypeOf spParam.Value Is String) Then
          ' String values become LIKE patterns, with wildcards supplied by the caller. Other
          ' values use "=".
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If arsWhere.Count > 0 Then strCmd &= " WHERE " & Join(arsWhere.ToArray(), " AND ")
      ' strOrderBy is appended as written after the WHERE clause. It must be a non-empty column
      ' list valid for [iTransaction], such as "[iTransactionDate] DESC". An empty string leaves a
      ' bare ORDER BY, and the command fails with an ApplicationException.
      strCmd &= " ORDER BY " & strOrderBy

      Using cmSelect As New SqlCommand(strCmd, scConnection)
        cmSelect.Parameters.AddRange(aspParams)
        Using daTable As New SqlDataAdapter(cmSelect)
          dsiTransaction = New clsDsiTransaction()
          daTable.Fill(dsiTransaction, "iTransaction")
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dsiTransaction
  End Function


  ''' <summary>Used to returns a single record collection as clsDsiTransaction based on primary key values</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="lngiTransactionID">Value for column iTransactionID</param>
  ''' <returns>A new strongly typed collection of type clsDsiTransaction</returns>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection,
                                    ByVal lngiTransactionID As Long) As clsDsiTransaction
    Dim dsiTransaction As clsDsiTransaction

    Try
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"

      Using cmSelect As New SqlCommand(strCmd, scConnection)
        ' The Long value is sent as a bigint parameter. An ID with no row leaves the table empty
        ' rather than raising an error.
        cmSelect.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)
        Using daTable As New SqlDataAdapter(cmSelect)
          dsiTransaction = New clsDsiTransaction()
          daTable.Fill(dsiTransaction, "iTransaction")
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dsiTransaction
  End Function


  ''' <summary>
  ''' Used to returns a sorted single record collection as clsDsiTransaction based on primary key values
  ''' </summary>
  ''' <param name="strOrderBy">Order by criteria used to sort the returned Data Set</param>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="lngiTransactionID">Value for column iTransactionID</param>
  ''' <returns>A new strongly typed collection of type clsDsiTransaction</returns>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection,
                                        ByVal lngiTransactionID As Long) As clsDsiTransaction
    Dim dsiTransaction As clsDsiTransaction

    Try
      ' strOrderBy is appended after the key filter as written. It must be a non-empty, valid
      ' ORDER BY list, or the command fails.
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID ORDER BY " & strOrderBy

      Using cmSelect As New SqlCommand(strCmd, scConnection)
        cmSelect.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)
        Using daTable As New SqlDataAdapter(cmSelect)
          dsiTransaction = New clsDsiTransaction()
          daTable.Fill(dsiTransaction, "iTransaction")
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dsiTransaction
  End Function
#End Region

#Region "Get Record"
  ''' <summary>
  ''' Used to returns a single record collection as clsDsiTransaction based on primary key values
  ''' </summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="lngiTransactionID">Value for column iTransactionID</param>
  ''' <returns>A new strongly typed collection of type clsDsiTransaction</returns>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection,
                                   ByVal lngiTransactionID As Long) As clsDsiTransaction
    Dim dsiTransaction As clsDsiTransaction

    Try
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"

      Using cmSelect As New SqlCommand(strCmd, scConnection)
        ' Same query as GetDataSet(scConnection, lngiTransactionID). The result is an empty or
        ' filled typed DataSet and never Nothing, unless an exception is thrown.
        cmSelect.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)
        Using daTable As New SqlDataAdapter(cmSelect)
          dsiTransaction = New clsDsiTransaction()
          daTable.Fill(dsiTransaction, "iTransaction")
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetRecord: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dsiTransaction
  End Function


  ''' <summary>Used to return instances of multiple records from table [iTransaction]</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="aspParams">One ore more Sql Parameters used to search table [iTransaction]. For example: New SqlParameter("@iTransactionTypeID", iTransactionTypeID) </param>
  ''' <returns>A new strongly typed collection of type clsDsiTransaction</returns>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    Dim dsiTransaction As clsDsiTransaction

    Try
      Dim arsWhere As New List(Of String)
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

        ' Unlike the Like variants, every value here is compared with "=". A string value must
        ' therefore match exactly, and % or _ are not treated as wildcards.
        arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If arsWhere.Count > 0 Then strCmd &= " WHERE " & Join(arsWhere.ToArray(), " AND ")

      Using cmSelect As New SqlCommand(strCmd, scConnection)
        cmSelect.Parameters.AddRange(aspParams)
        Using daTable As New SqlDataAdapter(cmSelect)
          dsiTransaction = New clsDsiTransaction()
          ' Rows load into the typed "iTransaction" table of the new DataSet. The DataSet is built
          ' inside the Try, so on error nothing is returned and the exception propagates.
          daTable.Fill(dsiTransaction, "iTransaction")
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetRecord: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dsiTransaction
  End Function


  ''' <summary>Used to return instances of multiple records from table [iTransaction]</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="aspParams">One ore more Sql Parameters used to search table [iTransaction]. For example: New SqlParameter("@iTransactionTypeID", iTransactionTypeID) </param>
  ''' <returns>A new strongly typed collection of type clsDsiTransaction</returns>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransaction
    Dim dsiTransaction As clsDsiTransaction

    Try
      Dim arsWhere As New List(Of String)
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

        'If the Parameter value is a string we use the Like Operator in in the SQL Where clause
        If (TypeOf spParam.Value Is String) Then
          ' String values become LIKE patterns, with wildcards supplied by the caller. Other
          ' values, including DBNull.Value, use "=".
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If arsWhere.Count > 0 Then strCmd &= " WHERE " & Join(arsWhere.ToArray(), " AND ")

      Using cmSelect As New SqlCommand(strCmd, scConnection)
        cmSelect.Parameters.AddRange(aspParams)
        Using daTable As New SqlDataAdapter(cmSelect)
          dsiTransaction = New clsDsiTransaction()
          daTable.Fill(dsiTransaction, "iTransaction")
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetRecord: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dsiTransaction
  End Function
#End Region

#Region "Get DataRow"

  ''' <summary>Used to return a single instance of type clsDriTransaction from table [iTransaction]</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="stTransaction">A Sql Transaction Object. May be Nothing</param>
  ''' <returns>A strongly typed instance of type clsDriTransaction or Nothing</returns>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriTransaction
    Dim driTransaction As clsDriTransaction = Nothing
    Try
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      ' If the connection has a pending local transaction, stTransaction must be that transaction.
      ' Passing Nothing or a transaction from another connection makes the command throw. Fill
      ' opens a closed connection and closes it again afterwards, and it leaves an already open
      ' connection open.
      Using cmSelect As New SqlCommand(strCmd, scConnection, stTransaction)

        Using daAdapter As New SqlDataAdapter(cmSelect)
          Using dtTable As New clsDtiTransaction()
            daAdapter.Fill(dtTable)
            ' Only the first row is kept, and any further rows are dropped. This query has no
            ' WHERE or ORDER BY, so which row comes first is up to the server and can change
            ' between calls. An empty table returns Nothing.
            If dtTable.Rows.Count > 0 Then driTransaction = dtTable.Rows(0)
          End Using
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataRow: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return driTransaction
  End Function

  ''' <summary>Used to return a single instance of type clsDriTransaction from table [iTransaction]</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="aspParams">One ore more Sql Parameters used to search table [iTransaction]. For Example: New SqlParameter("@iTransactionTypeID", iTransactionTypeID) </param>
  ''' <param name="stTransaction">A Sql Transaction Object. May be Nothing</param>
  ''' <returns>A strongly typed instance of type clsDriTransaction or Nothing</returns>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriTransaction
    Dim driTransaction As clsDriTransaction = Nothing

    Try
      Dim arsWhere As New List(Of String)
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

        ' All parameters are compared with "=", including strings. Use GetDataRowLike for pattern
        ' matching.
        arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If arsWhere.Count > 0 Then strCmd &= " WHERE " & Join(arsWhere.ToArray(), " AND ")

      Using cmSelect As New SqlCommand(strCmd, scConnection, stTransaction)
        cmSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmSelect)
          Using dtTable As New clsDtiTransaction()
            daAdapter.Fill(dtTable)
            ' Only the first matching row is returned. Without ORDER BY, the server decides which
            ' of several matches that is. With no match, Nothing is returned.
            If dtTable.Rows.Count > 0 Then driTransaction = dtTable.Rows(0)
          End Using
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataRow: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return driTransaction
  End Function

  ''' <summary>Used to return a single instance of type clsDriTransaction from table [iTransaction]</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="aspParams">One ore more Sql Parameters used to search table [iTransaction]. For Example: New SqlParameter("@iTransactionTypeID", iTransactionTypeID) </param>
  ''' <param name="stTransaction">A Sql Transaction Object. May be Nothing</param>
  ''' <returns>A strongly typed instance of type clsDriTransaction or Nothing</returns>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriTransaction
    Dim driTransaction As clsDriTransaction = Nothing

    Try
      Dim arsWhere As New List(Of String)
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

        'If the Parameter value is a string we use the Like Operator in in the SQL Where clause
        If (TypeOf spParam.Value Is String) Then
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          arsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If arsWhere.Count > 0 Then strCmd &= " WHERE " & Join(arsWhere.ToArray(), " AND ")

      Using cmSelect As New SqlCommand(strCmd, scConnection, stTransaction)
        cmSelect.Parameters.AddRange(aspParams)

        Using daAdapter As New SqlDataAdapter(cmSelect)
          Using dtTable As New clsDtiTransaction()
            daAdapter.Fill(dtTable)
            ' Same rule as GetDataRow: the first match only, or Nothing when the filter matches no
            ' row.
            If dtTable.Rows.Count > 0 Then driTransaction = dtTable.Rows(0)
          End Using
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataRow: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return driTransaction
  End Function

  ''' <summary>Used to returns a single record collection as clsDriTransaction based on primary key values or Nothing.</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="stTransaction">A Sql Transaction Object. May be Nothing</param>
  ''' <param name="lngiTransactionID">Value for column iTransactionID</param>
  ''' <returns>A strongly typed instance of type clsDriTransaction or Nothing</returns>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction,
                                    ByVal lngiTransactionID As Long) As clsDriTransaction
    Dim driTransaction As clsDriTransaction = Nothing

    Try
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"

      Using cmSelect As New SqlCommand(strCmd, scConnection, stTransaction)
        cmSelect.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)

        Using daAdapter As New SqlDataAdapter(cmSelect)
          Using dtTable As New clsDtiTransaction()
            daAdapter.Fill(dtTable)
            ' A key with no row returns Nothing. The caller must check for Nothing before reading
            ' fields.
            If dtTable.Rows.Count > 0 Then driTransaction = dtTable.Rows(0)
          End Using
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataRow: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return driTransaction
  End Function

#End Region

#Region "Get DataTable"

  ''' <summary>Used to return a instance of type clsDtiTransaction from table [iTransaction]</summary>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="stTransaction">A Sql Transaction Object. May be Nothing</param>
  ''' <returns>A strongly typed instance of type clsDtiTransaction or Nothing</returns>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiTransaction
    Dim dtiTransactionData As clsDtiTransaction
    Try
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction]"

      Using cmSelect As New SqlCommand(strCmd, scConnection, stTransaction)

        Using daAdapter As New SqlDataAdapter(cmSelect)
          dtiTransactionData = New clsDtiTransaction
          ' With no filter, the whole table is read into memory in one Fill.
          daAdapter.Fill(dtiTransactionData)
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dtiTransactionData
  End Function

  ''' <summary>Used to return a instance of type clsDtiTransaction from table [iTransaction]</summary>
  ''' <param name="strOrderBy">Order by criteria used to sort the returned Data Table</param>
  ''' <param name="scConnection">A Sql Connection object. No Transaction Support</param>
  ''' <param name="stTransaction">A Sql Transaction Object. May be Nothing</param>
  ''' <returns>A strongly typed instance of type clsDtiTransaction or Nothing</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiTransaction
    Dim dtiTransactionData As clsDtiTransaction
    Try
      ' strOrderBy must be a non-empty column list valid for [iTransaction], since it is appended
      ' as written. An empty value makes the command fail.
      Dim strCmd As String = "SELECT [iTransactionID], [iTransactionTypeID], [iTransactionDate], [iTransactionNote], [iTransactionQuantity], [ContactID], [InventoryItemTrackingID] FROM [iTransaction] ORDER BY " & strOrderBy

      Using cmSelect As New SqlCommand(strCmd, scConnection, stTransaction)

        Using daAdapter As New SqlDataAdapter(cmSelect)
          dtiTransactionData = New clsDtiTransaction
          daAdapter.Fill(dtiTransactionData)
        End Using
      End Using
    Catch e As Threading.ThreadAbortException
      Throw
    Catch e As Exception
      Throw New ApplicationException("clsDbiTransaction.GetDataTable: Error retrieving data from table ""iTransaction"": " & e.Message, e)
    End Try

    Return dtiTransactionData
  End Function
#End Region

End Class
