Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiTaskPriority

#Region "Table Load Methods"

  ''' <summary>
  ''' Retrieve data rows from table.
  ''' </summary>
  ''' <param name="aspParams">SQL parameters to add to the WHERE clause.</param>
  ''' <returns>One row from table in a data transfer object.</returns>
  Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriTaskPriority
    Dim oDriTaskPriority As clsDriTaskPriority = Nothing

    Try
      ' Build SQL string
      Dim lst As New List(Of String)

      Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each p As SqlParameter In aspParams
        ' The column name is the parameter name without its '@', so "@TaskPriorityOrder" yields
        ' "[TaskPriorityOrder] = @TaskPriorityOrder". Names must match table columns or the server
        ' rejects the statement.
        If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
      Next
      ' With no parameters there is no WHERE clause, so the first row of the whole table is
      ' returned.
      If lst.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lst.ToArray, " AND ")

      ' Execute data adapter
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          ' Each parameter joins this command's collection. One already in another command's
          ' collection throws, and the error is wrapped below.
          sscCommand.Parameters.AddRange(aspParams)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            Using dtiTable As New clsDtiTaskPriority
              sdaTable.Fill(dtiTable)

              If (dtiTable.Rows.Count > 0) Then
                ' Only the first matching row is kept and any further matches are dropped. With no
                ' match the result stays Nothing.
                oDriTaskPriority = dtiTable.Rows(0)
              End If
            End Using
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' The original error stays as InnerException. The message adds the method and table names
      ' for the caller.
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataRow: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return oDriTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve data rows from table using LIKE test for string values.
  ''' </summary>
  ''' <param name="aspParams">SQL parameters to add to the WHERE clause.</param>
  ''' <returns>One row from table in a data transfer object.</returns>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriTaskPriority
    Dim oDriTaskPriority As clsDriTaskPriority = Nothing

    Try
      ' Build SQL string
      Dim lst As New List(Of String)

      Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        ' String values are compared with LIKE, so any % or _ in the value acts as a wildcard. A
        ' value of Nothing or DBNull is not a String and takes the "=" branch.
        If TypeOf p.Value Is String Then
          ' The caller must supply the wildcards. "High%" matches every description starting with
          ' "High", while "High" alone behaves like an exact match.
          lst.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
        Else
          lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
        End If
      Next
      If lst.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lst.ToArray, " AND ")

      ' Execute data adapter
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          sscCommand.Parameters.AddRange(aspParams)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            Using dtiTable As New clsDtiTaskPriority
              sdaTable.Fill(dtiTable)

              If (dtiTable.Rows.Count > 0) Then
                ' As in GetDataRow, a string filter can match many rows, but only the first one
                ' filled is returned.
                oDriTaskPriority = dtiTable.Rows(0)
              End If
            End Using
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataRow: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return oDriTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve a single data row.
  ''' </summary>
  ''' <returns>One row from table in a data transfer object.</returns>
  Friend Shared Function GetDataRow(ByVal guidiTaskPriorityID As System.Guid) As clsDriTaskPriority
    ' The filter is fixed to the ID column, so any other filter needs the ParamArray overloads.
    Dim strSQL = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"
    Dim oDriTaskPriority As clsDriTaskPriority = Nothing

    Try
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          ' AddWithValue infers the SQL type from the Guid, so the comparison is done as a
          ' uniqueidentifier.
          sscCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            Using dtiTable As New clsDtiTaskPriority
              sdaTable.Fill(dtiTable)

              If (dtiTable.Rows.Count > 0) Then
                oDriTaskPriority = dtiTable.Rows(0)
              End If
            End Using
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataRow: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return oDriTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve all data rows.
  ''' </summary>
  ''' <returns>All iTaskPriority table rows in a data transfer object.</returns>
  Friend Shared Function GetDataTable() As clsDtiTaskPriority
    Dim strSQL = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            ' The table is created inside Try and returned undisposed, so the caller owns it. If
            ' Fill fails nothing is returned and only the wrapped exception reaches the caller.
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve all data rows and apply a sort to them.
  ''' </summary>
  ''' <param name="strOrderBy">The sort to apply.</param>
  ''' <returns>All iTaskPriority table rows in a data transfer object.</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiTaskPriority
    Dim strSQL As String
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      ' SafeOrderBy runs inside Try, so a rejected sort expression also reaches the caller wrapped
      ' in an ApplicationException. Nothing or an empty string passes the check but leaves ORDER
      ' BY empty, and the server then rejects the statement.
      strSQL = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] ORDER BY " & SafeOrderBy(strOrderBy)
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve data rows from table.
  ''' </summary>
  ''' <param name="aspParams">SQL parameters to add to the WHERE clause.</param>
  ''' <returns>Matching rows from table in a data transfer object.</returns>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtiTaskPriority
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      ' Build SQL string
      Dim lst As New List(Of String)

      Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
      Next
      ' Conditions are joined with AND, so every parameter must match. Two parameters naming the
      ' same column add two conditions on it.
      If lst.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lst.ToArray, " AND ")

      ' Execute data adapter
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          sscCommand.Parameters.AddRange(aspParams)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve data rows from table and apply a sort to them.
  ''' </summary>
  ''' <param name="strOrderBy">The sort to apply.</param>
  ''' <param name="aspParams">SQL parameters to add to the WHERE clause.</param>
  ''' <returns>Matching rows from table in a data transfer object.</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiTaskPriority
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      ' Build SQL string
      Dim lst As New List(Of String)

      Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
      Next
      If lst.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lst.ToArray, " AND ")
      ' ORDER BY must follow the WHERE clause, so this step has to come after the filter is built.
      strSQL = strSQL & " ORDER BY " & SafeOrderBy(strOrderBy)

      ' Execute data adapter
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          sscCommand.Parameters.AddRange(aspParams)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve data rows from table using LIKE test for string values.
  ''' </summary>
  ''' <param name="aspParams">SQL parameters to add to the WHERE clause.</param>
  ''' <returns>Matching rows from table in a data transfer object.</returns>
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtiTaskPriority
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      ' Build SQL string
      Dim lst As New List(Of String)

      Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        If TypeOf p.Value Is String Then
          ' Same rule as GetDataRowLike: only String values get LIKE, and the parameter types are
          ' not changed.
          lst.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
        Else
          lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
        End If
      Next
      If lst.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lst.ToArray, " AND ")

      ' Execute data adapter
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          sscCommand.Parameters.AddRange(aspParams)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve data rows from table using LIKE test for string values and apply a sort to them.
  ''' </summary>
  ''' <param name="strOrderBy">The sort to apply.</param>
  ''' <param name="aspParams">SQL parameters to add to the WHERE clause.</param>
  ''' <returns>Matching rows from table in a data transfer object.</returns>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiTaskPriority
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      ' Build SQL string
      Dim lst As New List(Of String)

      Dim strSQL As String = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        If TypeOf p.Value Is String Then
          lst.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
        Else
          lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
        End If
      Next
      If lst.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lst.ToArray, " AND ")
      ' The sort is appended after the LIKE/= filter. The sort text is checked, but the filter
      ' values are never part of the SQL text.
      strSQL = strSQL & " ORDER BY " & SafeOrderBy(strOrderBy)

      ' Execute data adapter
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          sscCommand.Parameters.AddRange(aspParams)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve data rows from table.
  ''' </summary>
  ''' <param name="guidiTaskPriorityID">iTaskPriorityID to filter by.</param>
  ''' <returns>Matching rows from table in a data transfer object.</returns>
  Friend Shared Function GetDataTable(ByVal guidiTaskPriorityID As System.Guid) As clsDtiTaskPriority
    ' Unlike GetDataRow(Guid), every row with this ID is returned, not just the first.
    Dim strSQL = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          sscCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function


  ''' <summary>
  ''' Retrieve data rows from table and apply a sort to them.
  ''' </summary>
  ''' <param name="strOrderBy">The sort to apply.</param>
  ''' <param name="guidiTaskPriorityID">iTaskPriorityID to filter by.</param>
  ''' <returns>Matching rows from table in a data transfer object.</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidiTaskPriorityID As System.Guid) As clsDtiTaskPriority
    Dim strSQL As String
    Dim dtiTaskPriority As clsDtiTaskPriority

    Try
      ' The WHERE clause is fixed, so the sort goes straight after it. The sort is checked before
      ' the connection opens.
      strSQL = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID ORDER BY " & SafeOrderBy(strOrderBy)
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          sscCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dtiTaskPriority = New clsDtiTaskPriority
            sdaTable.Fill(dtiTaskPriority)
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataTable: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dtiTaskPriority
  End Function

  ''' <summary>
  ''' Retrieve all data rows.
  ''' </summary>
  ''' <returns>All iTaskPriority table rows in a data transfer object.</returns>
  Friend Shared Function GetDataSet() As clsDsiTaskPriority
    Dim strSQL = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"
    Dim dsTask As clsDsiTaskPriority

    Try
      Using sscMain As New SqlConnection(ApplicationVariables.gConnectionString)
        sscMain.Open()
        Using sscCommand As New SqlCommand(strSQL, sscMain)
          Using sdaTable As New SqlDataAdapter(sscCommand)
            dsTask = New clsDsiTaskPriority
            ' Rows are filled into the data set table named "iTaskPriority". If the data set has
            ' no table by that name, the adapter adds a new one.
            sdaTable.Fill(dsTask, "iTaskPriority")
          End Using
        End Using
        sscMain.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New System.ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)
    End Try

    Return dsTask
  End Function

  ''' <summary>
  ''' Allow only column names, brackets, commas, dots and sort keywords in a sort expression.
  ''' </summary>
  Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
    ' Allowed characters are word characters (letters, digits, underscore), whitespace, square
    ' brackets, commas and dots. "[TaskPriorityOrder] DESC, TaskPriorityDescription" passes. Any
    ' semicolon, quote, parenthesis or dash fails. Column names and keywords are not checked here,
    ' so an unknown column passes and the server rejects it.
    If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
      Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
    End If
    ' The expression is returned as given, with no trimming or quoting, so it reaches the SQL text
    ' exactly as written.
    Return strOrderBy
  End Function

#End Region

End Class
