Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobCopyRegister

#Region " Fetch Queries "

#Region " DataTables (Updateable, Connected) "

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch the record with the given ID, ordered by the given string, into a
  ''' Typed DataTable.
  ''' </summary>
  ''' <returns>A clsDtiJobCopyRegister filled with the record.</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                          ByVal guidJobCopyRegisterID As Guid) As clsDtiJobCopyRegister
    Try
      ' CheckedOrderBy runs while the SQL text is built, so a bad sort string throws before any
      ' command is created.
      Dim strSQL As String = "SELECT " & _
                                                        "[JobCopyRegisterID], " & _
                                                        "[JobCopyRegisterFrom], " & _
                                                        "[JobCopyRegisterTo], " & _
                                                        "[JobCopyRegisterDate] " & _
                                                "FROM [iJobCopyRegister] " & _
                             "WHERE [JobCopyRegisterID] = @JobCopyRegisterID " & _
                             "ORDER BY " & CheckedOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' AddWithValue infers the parameter type from the Guid, so the ID is sent as a
        ' uniqueidentifier value rather than as text.
        scCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataTable.
          Dim dtiJobCopyRegister As New clsDtiJobCopyRegister
          ' Fill opens a closed connection for the call and closes it again afterwards. A
          ' connection that is already open is left open.
          sdaAdapter.Fill(dtiJobCopyRegister)
          Return dtiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      ' The abort is caught first and rethrown as is, so the general handler below does not wrap
      ' it in an ApplicationException.
      Throw
    Catch ex As Exception
      ' Any failure, including an ArgumentException from CheckedOrderBy, reaches callers as an
      ' ApplicationException with the original kept as InnerException.
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region " DataSets (Batch Updates, Disconnected) "

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch all records into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with all records.</returns>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiJobCopyRegister
    Try
      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]"
      Using scCommand As New SqlCommand(strSQL, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          ' The table name routes the rows into the DataSet's table of that name. If no table has
          ' that name, Fill adds a new untyped one instead.
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch all records ordered by the given string into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with all records.</returns>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiJobCopyRegister
    Try
      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]" & _
                             " ORDER BY " & CheckedOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(strSQL, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function


  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch records with the given parameters into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with the records.</returns>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                   ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister
    Try
      ' With no parameters no WHERE clause is added, and every row is returned.
      Dim lsWhere As New List(Of String)

      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]"

      'Build the WHERE clause.
      For Each spParam As SqlParameter In aspParams
        ' Each parameter name doubles as a column name, so the leading @ is required. The full
        ' name is used as the SQL variable and the trimmed name as the bracketed column.
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' For example, "@JobCopyRegisterTo" yields "[JobCopyRegisterTo] = @JobCopyRegisterTo".
        ' Several parameters are joined with AND, so a row must match every filter.
        lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      'Add the WHERE clause to the SELECT statement.
      If lsWhere.Count > 0 Then _
          strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")

      'Execute the SQL and fill the DataSet.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' The passed SqlParameter objects stay attached to this command's collection. Because a
        ' parameter can belong to only one collection, passing the same objects to another call
        ' throws, so callers need fresh ones each time.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function
  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch records with the given parameters ordered by the given string into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with the records.</returns>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                   ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister
    Try
      Dim lsWhere As New List(Of String)

      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]"

      'Build the WHERE clause.
      For Each spParam As SqlParameter In aspParams
        ' Same naming rule as in GetDataSet: the name must start with @, and the rest of it must
        ' be a column of this table.
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      'Add the WHERE clause to the SELECT statement.
      If lsWhere.Count > 0 Then _
          strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")

      ' ORDER BY must follow the WHERE clause, so it is appended only after the filters. An
      ' invalid sort string throws here, before the command is built.
      strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

      'Execute the SQL and fill the DataSet.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function


  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch records with the given parameters into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with the records.</returns>
  ''' <remarks>This function uses an inexact SQL compare for string values ("LIKE"
  ''' instead of "=": so that the SqlParameters can include wildcards).</remarks>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                       ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister
    Try
      Dim lsWhere As New List(Of String)

      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]"

      'Build the WHERE clause.
      For Each spParam As SqlParameter In aspParams
        ' Same naming rule as in GetDataSet: the name must start with @, and the rest of it must
        ' be a column of this table.
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Only string values are compared with LIKE, so % and _ in them act as wildcards, and a
        ' string without them matches like an equality test. Other values use =, and a DBNull
        ' value compared with = matches no row under the default ANSI_NULLS setting.
        If TypeOf spParam.Value Is String Then
          lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      'Add the WHERE clause to the SELECT statement.
      If lsWhere.Count > 0 Then _
        strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")

      'Execute the SQL and fill the DataSet.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch records with the given parameters ordered by the given string into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with the records.</returns>
  ''' <remarks>This function uses an inexact SQL compare for string values ("LIKE"
  ''' instead of "=": so that the SqlParameters can include wildcards).</remarks>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                     ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister
    Try
      Dim lsWhere As New List(Of String)

      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]"

      'Build the WHERE clause.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Same rule as in GetDataSetLike: string values use LIKE and all others use =.
        If TypeOf spParam.Value Is String Then
          lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      'Add the WHERE clause to the SELECT statement.
      If lsWhere.Count > 0 Then _
        strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")

      ' ORDER BY must follow the WHERE clause, so it is appended only after the filters.
      strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

      'Execute the SQL and fill the DataSet.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function


  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch the record with the given ID into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with the record.</returns>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                    ByVal guidJobCopyRegisterID As Guid) As clsDsiJobCopyRegister
    ' An unknown ID yields an empty table rather than an error.
    Try
      Dim strSQL As String = "SELECT " & _
                                              "[JobCopyRegisterID], " & _
                                              "[JobCopyRegisterFrom], " & _
                                              "[JobCopyRegisterTo], " & _
                                              "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister] " & _
                             "WHERE [JobCopyRegisterID] = @JobCopyRegisterID"
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch the record with the given ID, ordered by the given string, into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister filled with the record.</returns>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                    ByVal guidJobCopyRegisterID As Guid) As clsDsiJobCopyRegister
    Try
      Dim strSQL As String = "SELECT " & _
                                                    "[JobCopyRegisterID], " & _
                                                    "[JobCopyRegisterFrom], " & _
                                                    "[JobCopyRegisterTo], " & _
                                                    "[JobCopyRegisterDate] " & _
                                            "FROM [iJobCopyRegister] " & _
                                            "WHERE [JobCopyRegisterID] = @JobCopyRegisterID" & _
                                            " ORDER BY " & CheckedOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' AddWithValue infers the parameter type from the Guid, so the ID is sent as a
        ' uniqueidentifier value rather than as text.
        scCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function


#End Region

#Region " Typed DataRows "

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch the record with the given ID into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister with the record data.</returns>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                    ByVal guidJobCopyRegisterID As Guid) As clsDsiJobCopyRegister
    ' This returns a whole DataSet, not a row. Its table is empty when the ID is not found.
    Try
      Dim strSQL As String = "SELECT " & _
                                              "[JobCopyRegisterID], " & _
                                              "[JobCopyRegisterFrom], " & _
                                              "[JobCopyRegisterTo], " & _
                                              "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister] " & _
                             "WHERE [JobCopyRegisterID] = @JobCopyRegisterID"
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetRecord: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch records with the given parameters into a Typed DataSet.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister with the record data.</returns>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                   ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister
    ' The filter parameters follow the same naming rule as in GetDataSet: each name is a column
    ' prefixed with @, and all filters are joined with AND.
    Try
      Dim lsWhere As New List(Of String)

      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]"

      'Build the WHERE clause.
      For Each spParam As SqlParameter In aspParams
        ' Same naming rule as in GetDataSet: the name must start with @, and the rest of it must
        ' be a column of this table.
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      'Add the WHERE clause to the SELECT statement.
      If lsWhere.Count > 0 Then _
          strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")

      'Execute the SQL and fill the DataSet.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetRecord: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch records with the given parameters into a Typed DataSet, comparing
  ''' string values with LIKE.
  ''' </summary>
  ''' <returns>A clsDsiJobCopyRegister with the record data.</returns>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                       ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister
    Try
      Dim lsWhere As New List(Of String)

      Dim strSQL As String = "SELECT " & _
                                "[JobCopyRegisterID], " & _
                                "[JobCopyRegisterFrom], " & _
                                "[JobCopyRegisterTo], " & _
                                "[JobCopyRegisterDate] " & _
                             "FROM [iJobCopyRegister]"

      'Build the WHERE clause.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Same rule as in GetDataSetLike: string values use LIKE and all others use =.
        If TypeOf spParam.Value Is String Then
          lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      'Add the WHERE clause to the SELECT statement.
      If lsWhere.Count > 0 Then _
        strSQL &= " WHERE " & Join(lsWhere.ToArray, " AND ")

      'Execute the SQL and fill the DataSet.
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          'Fill the DataSet.
          Dim dsiJobCopyRegister As New clsDsiJobCopyRegister
          sdaAdapter.Fill(dsiJobCopyRegister, "iJobCopyRegister")
          Return dsiJobCopyRegister
        End Using
      End Using
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetRecord: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Fetch the first record within the given transaction into a Typed DataRow.
  ''' </summary>
  ''' <returns>A clsDriJobCopyRegister with the record data, or Nothing if there
  ''' are no records.</returns>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction) As _
                        clsDriJobCopyRegister
    ' The row starts as Nothing so that an empty table returns Nothing instead of failing.
    Dim drJobCopyRegister As clsDbiJobCopyRegister.clsDriJobCopyRegister = Nothing
    ' The command is enlisted in stTransaction because SqlClient refuses to run a command on a
    ' connection with a pending local transaction unless the command carries that transaction.
    ' This also lets the query see rows written earlier in the same transaction.
    Try
      'Formulate the SQL for generating this DataRow.
      Dim strSQL As String = _
          "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
          "FROM [iJobCopyRegister]"

      'Execute the SQL.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          ' Disposing the table at the end of this block does not remove its rows, so the returned
          ' row still belongs to that table.
          Using dtiJobCopyRegister As New clsDbiJobCopyRegister.clsDtiJobCopyRegister
            sdaAdapter.Fill(dtiJobCopyRegister)
            ' The query has no ORDER BY, so the row counted as first is whichever the server
            ' returns first and may differ between calls. Every row is read into the table before
            ' that first one is taken.
            If dtiJobCopyRegister.Rows.Count > 0 Then _
                drJobCopyRegister = _
                    CType(dtiJobCopyRegister.Rows(0), clsDbiJobCopyRegister.clsDriJobCopyRegister)
          End Using
        End Using
      End Using
      Return drJobCopyRegister
    Catch exb As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: " & _
        "Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
    End Try
  End Function

  '--------------------------------------------------------------------------------
  ''' <summary>
  ''' Check that the given sort string lists only columns of this table, each
  ''' optionally followed by ASC or DESC.
  ''' </summary>
  ''' <returns>The sort string as given.</returns>
  Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
    ' Sort columns are checked against this fixed list because the sort string is concatenated
    ' into the SQL text and cannot be sent as a parameter. A column added to the SELECT lists has
    ' to be added here as well before it can be sorted on.
    Dim astrColumns() As String = {"JobCopyRegisterID", "JobCopyRegisterFrom", "JobCopyRegisterTo", "JobCopyRegisterDate"}
    ' Each comma-separated term is checked on its own. An empty term, such as the one after a
    ' trailing comma, has no parts and is rejected below, so an empty sort string throws too.
    For Each strTerm As String In strOrderBy.Split(","c)
      Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                StringSplitOptions.RemoveEmptyEntries)
      ' One part is a column and two are a column and a direction. A third word, or no word at
      ' all, is refused.
      If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
        Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
      Dim strColumn As String = astrParts(0)
      ' A table qualifier is accepted only for this table, bracketed or not. Any other prefix
      ' stays on the name and fails the column check.
      If strColumn.StartsWith("[iJobCopyRegister].", StringComparison.OrdinalIgnoreCase) Then
        strColumn = strColumn.Substring("[iJobCopyRegister].".Length)
      ElseIf strColumn.StartsWith("iJobCopyRegister.", StringComparison.OrdinalIgnoreCase) Then
        strColumn = strColumn.Substring("iJobCopyRegister.".Length)
      End If
      ' The length test keeps a lone bracket from being cut. For example, "[JobCopyRegisterDate]"
      ' becomes "JobCopyRegisterDate", while "[]" becomes empty and fails the check below.
      If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
        strColumn = strColumn.Substring(1, strColumn.Length - 2)
      Dim strName As String = strColumn
      ' Matching ignores case, so "jobcopyregisterdate" is accepted.
      If Not Array.Exists(astrColumns, Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase)) Then _
        Throw New ArgumentException("Invalid sort column: " & astrParts(0))
      ' Only ASC or DESC, in any case, may follow the column.
      If astrParts.Length = 2 AndAlso _
         Not String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso _
         Not String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then _
        Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
    Next
    ' The caller's string is returned, not a rebuilt one, so accepted qualifiers, brackets and
    ' letter case reach the SQL as written. For example, "[iJobCopyRegister].[JobCopyRegisterDate]
    ' desc, JobCopyRegisterID" passes and is used unchanged.
    Return strOrderBy
  End Function
#End Region

#End Region

End Class
