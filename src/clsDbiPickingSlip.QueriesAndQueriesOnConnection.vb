Imports System.Data.SqlClient

Partial NotInheritable Friend Class clsDbiPickingSlip
#Region "GetDataSet Methods"

  ''' <summary>
  ''' Gets all data in table iPickingSlip.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingSlip
    ' Each parameter name, less its '@', is used as a column name, and all filters are joined with
    ' AND. With no parameters every row in iPickingSlip is returned.
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        ' This exception is thrown inside the Try, so the handler below catches it and wraps it in
        ' a second ApplicationException with the method prefix.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          ' For example, a parameter named @PickingSlipNo gives [PickingSlipNo] = @PickingSlipNo.
          ' Trim removes '@' from both ends, so the stripped name must match a column exactly.
          slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        ' For example, @PickingSlipNo and @PickingSlipTitle give WHERE [PickingSlipNo] =
        ' @PickingSlipNo AND [PickingSlipTitle] = @PickingSlipTitle.
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If

      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        ' Opened here so Fill uses this open connection rather than opening and closing it itself.
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          ' The caller's SqlParameter objects are added directly, and a SqlParameter can belong to
          ' only one parameter collection at a time.
          scCommand.Parameters.AddRange(aspParams)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSet = New clsDsiPickingSlip
            ' Rows go into the data set's iPickingSlip table. Fill adds a table of that name if
            ' the data set has none.
            sdaAdapter.Fill(GetDataSet, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      ' ThreadAbortException is caught first so it reaches the caller unwrapped. Every other
      ' failure, including the '@' check, arrives here and is kept as InnerException.
      Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataSet

  ''' <summary>
  ''' Gets all data in table iPickingSlip.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingSlip
    ' Same filter as GetDataSet, with an ORDER BY that the caller must supply.
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If
      ' strOrderBy is appended as written and must be a valid ORDER BY list, such as
      ' "[PickingSlipDateTime] DESC". An empty string leaves a bare ORDER BY and the query fails.
      strSelectCmd &= " ORDER BY " & strOrderBy

      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          scCommand.Parameters.AddRange(aspParams)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetSort = New clsDsiPickingSlip
            sdaAdapter.Fill(GetDataSetSort, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataSetSort

  ''' <summary>
  ''' Get all data that is LIKE the values in table iPickingSlip.
  ''' Should be called for string parameters that have * wildcards.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingSlip
    ' Same as GetDataSet, except that string values are matched with LIKE and all other values
    ' with =.
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          ' Only a String value gets LIKE. DBNull, numbers and dates use =. The value is passed
          ' unchanged, so its wildcards are read with SQL Server's LIKE syntax.
          If TypeOf spParam.Value Is String Then
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            ' A null value compared with = matches no row under SQL Server's default ANSI_NULLS
            ' setting.
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If

      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          scCommand.Parameters.AddRange(aspParams)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetLike = New clsDsiPickingSlip
            sdaAdapter.Fill(GetDataSetLike, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataSetLike

  ''' <summary>
  ''' Get all data that is LIKE the values in table iPickingSlip.
  ''' Should be called for string parameters that have * wildcards.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingSlip
    ' Same LIKE or = rule as GetDataSetLike, with an ORDER BY that the caller must supply.
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          If TypeOf spParam.Value Is String Then
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If
      ' The WHERE clause must already be in place, since SQL requires ORDER BY to follow it.
      strSelectCmd &= " ORDER BY " & strOrderBy

      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          scCommand.Parameters.AddRange(aspParams)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetLikeSort = New clsDsiPickingSlip
            sdaAdapter.Fill(GetDataSetLikeSort, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataSetLikeSort

  ''' <summary>
  ''' Gets the record in table iPickingSlip matching the parameters.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal lngPickingSlipID As Int64) As clsDsiPickingSlip
    ' Int64 overload: filters on PickingSlipID alone. The data set has no rows when the ID is
    ' absent. Calling GetDataSet() with no arguments picks the ParamArray overload instead.
    Try
      'Create query string.
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]" _
          & " WHERE [PickingSlipID] = @PickingSlipID"
      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          ' AddWithValue infers the SQL type from the Int64, giving a bigint parameter.
          scCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSet = New clsDsiPickingSlip
            sdaAdapter.Fill(GetDataSet, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataSet

  ''' <summary>
  ''' Gets the record in table iPickingSlip matching the parameters.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngPickingSlipID As Int64) As clsDsiPickingSlip
    ' Filters on one PickingSlipID, so strOrderBy only matters when several rows share that ID.
    Try
      'Create query string.
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]" _
          & " WHERE [PickingSlipID] = @PickingSlipID" _
          & " ORDER BY " & strOrderBy
      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          scCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetSort = New clsDsiPickingSlip
            sdaAdapter.Fill(GetDataSetSort, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataSetSort
#End Region

#Region "GetRecord Methods"

  ''' <summary>
  ''' Gets the record in table iPickingSlip matching the parameters.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal lngPickingSlipID As Int64) As clsDsiPickingSlip
    ' Same query as GetDataSet(Int64). It returns a data set rather than a row, and the data set
    ' is empty when nothing matches.
    Try
      'Create query string.
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]" _
          & " WHERE [PickingSlipID] = @PickingSlipID"
      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          scCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetRecord = New clsDsiPickingSlip
            sdaAdapter.Fill(GetRecord, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetRecord: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetRecord

  ''' <summary>
  ''' Gets the record in table iPickingSlip matching the parameters.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingSlip
    ' Same exact-match filter as GetDataSet. Every matching row is returned, not only one.
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If

      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          scCommand.Parameters.AddRange(aspParams)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetRecord = New clsDsiPickingSlip
            sdaAdapter.Fill(GetRecord, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetRecord: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetRecord

  ''' <summary>
  ''' Gets the record in table iPickingSlip matching the parameters.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingSlip
    ' Same LIKE or = rule as GetDataSetLike. Every matching row is returned, not only one.
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          If TypeOf spParam.Value Is String Then
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If

      'Create connection and execute query.
      Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectCmd, scConnection)
          scCommand.Parameters.AddRange(aspParams)

          'Create adapter and fill dataset.
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetRecordLike = New clsDsiPickingSlip
            sdaAdapter.Fill(GetRecordLike, "iPickingSlip")
          End Using
        End Using

        scConnection.Close()
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetRecord: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetRecordLike

#End Region

#Region "GetDataRow Methods"

  ''' <summary>
  ''' Fills a clsDtiPickingSlip typed DataTable with first record in table iPickingSlip, then returns the table row.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriPickingSlip
    ' Stays Nothing when the table is empty.
    GetDataRow = Nothing
    ' The caller owns scConnection. It is neither opened nor closed here.
    Try
      'Create query string.
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      'Create command object.
      Using scCommand As New SqlCommand(strSelectCmd, scConnection)

        'Create adapter and fill table.
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using tblTemp As New clsDtiPickingSlip
            ' Fill opens a closed connection and closes it again afterwards, and it leaves an
            ' already open connection open.
            sdaAdapter.Fill(tblTemp)
            If tblTemp.Rows.Count > 0 Then
              ' There is no ORDER BY, so the first row is whichever row SQL Server returns first.
              GetDataRow = CType(tblTemp.Rows(0), clsDriPickingSlip)
            End If
          End Using
        End Using

      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataRow

  ''' <summary>
  ''' Fills clsDtiPickingSlip typed DataTable with first record matching the parameters in table iPickingSlip, then returns the table row.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDriPickingSlip
    ' Stays Nothing when no row matches the filters. The caller owns scConnection, and Fill opens
    ' and closes it only if it is closed.
    GetDataRow = Nothing
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If

      'Create command object.
      Using scCommand As New SqlCommand(strSelectCmd, scConnection)
        ' Same ownership rule as the other overloads: a SqlParameter can be in only one collection
        ' at a time.
        scCommand.Parameters.AddRange(aspParams)

        'Create adapter and fill table.
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using tblTemp As New clsDtiPickingSlip
            sdaAdapter.Fill(tblTemp)
            If tblTemp.Rows.Count > 0 Then
              ' There is no ORDER BY, so with several matches the row returned is whichever SQL
              ' Server returns first.
              GetDataRow = CType(tblTemp.Rows(0), clsDriPickingSlip)
            End If
          End Using
        End Using
      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataRow

  ''' <summary>
  ''' Fills clsDtiPickingSlip typed DataTable with first record matching the parameters in table iPickingSlip, then returns the table row.
  ''' Should be used for string parameters that have * wildcards.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDriPickingSlip
    ' Stays Nothing when no row matches. String values use LIKE and all other values use =, as in
    ' GetDataSetLike.
    GetDataRowLike = Nothing
    Try
      'Add all parameters to filter records.
      Dim slWhereClauses As New List(Of String)
      Dim strSelectCmd As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo]" _
          & " FROM [iPickingSlip]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        Else
          If TypeOf spParam.Value Is String Then
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            slWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        End If
      Next

      'Check for where clauses...
      If slWhereClauses.Count > 0 Then
        strSelectCmd &= " WHERE " & Join(slWhereClauses.ToArray, " AND ")
      End If

      'Create command object.
      Using scCommand As New SqlCommand(strSelectCmd, scConnection)
        scCommand.Parameters.AddRange(aspParams)

        'Create adapter and fill table.
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using tblTemp As New clsDtiPickingSlip
            sdaAdapter.Fill(tblTemp)
            If tblTemp.Rows.Count > 0 Then
              ' There is no ORDER BY, so with several matches the row returned is whichever SQL
              ' Server returns first.
              GetDataRowLike = CType(tblTemp.Rows(0), clsDriPickingSlip)
            End If
          End Using
        End Using

      End Using
    Catch exThreadAbort As System.Threading.ThreadAbortException
      'Do not log error, just re-throw
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiPickingSlip.GetDataRow: Error retrieving data from table ""iPickingSlip"": " _
          & ex.Message, ex)
    End Try
  End Function 'GetDataRowLike

#End Region

End Class 'clsDbiPickingSlip
