Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbilnkTaskItems

#Region " Public Methods "
  ''' <summary>
  ''' Returns a typed DataTable containing records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="aspParams">SqlParameter vars to use in the query's WHERE clause</param>
  ''' <returns>Returns a clsDtilnkTaskItems containing records from the table</returns>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDbilnkTaskItems.clsDtilnkTaskItems
    Try
      ' Will be used to store "parameterName = paramaterName" conditions from the
      ' aspParams.
      Dim lstWhere As New List(Of String)
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      For Each ssp As SqlParameter In aspParams
        ' The column name is derived from the parameter name, so the name must be "@" followed by
        ' a column name of the table.
        If Not ssp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
                        String.Format("Parameter name missing leading '@'. Parameter: {0}", ssp.ParameterName))
        End If
        ' Trim strips "@" from both ends, so "@TaskID" becomes "[TaskID] = @TaskID". The same
        ' parameter name serves as both the column and the placeholder.
        lstWhere.Add(String.Format("[{0}] = {1}", ssp.ParameterName.Trim("@"c), _
                    ssp.ParameterName))
      Next
      ' If we added any conditions to the WHERE-clause, add it to the end of our
      ' Select-statement.
      If lstWhere.Count > 0 Then
        ' All conditions are joined with AND, so every parameter must match. With no parameters
        ' there is no WHERE clause and every row is returned.
        strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
      End If

      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        ' The connection is opened explicitly, so Fill leaves it open; the Using block closes and
        ' disposes it when the method returns.
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' The caller's own SqlParameter objects are attached to this command, so callers should
          ' pass new parameter objects on each call.
          cmd.Parameters.AddRange(aspParams)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New clsDbilnkTaskItems.clsDtilnkTaskItems()
            ' Fill maps the selected columns by name onto the typed table's columns. No match
            ' returns an empty table, not Nothing.
            adap.Fill(dt)
            Return dt
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _ 
    Catch ex As Threading.ThreadAbortException
      ' A thread abort is rethrown as is, so callers still see it as an abort rather than as a
      ' wrapped data error.
      Throw
    Catch ex As Exception
      ' This also catches the name and ORDER BY checks above, so those messages arrive wrapped a
      ' second time. The original exception is kept as InnerException.
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataTable: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataTable
  ''' <summary>
  ''' Returns a typed DataTable containing records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="aspParams">SqlParameter vars to use in the query's WHERE clause</param>
  ''' <returns>Returns a clsDtilnkTaskItems containing records from the table</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbilnkTaskItems.clsDtilnkTaskItems
    Try
      ' Will be used to store "parameterName = paramaterName" conditions from the
      ' aspParams.
      Dim lstWhere As New List(Of String)
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      For Each ssp As SqlParameter In aspParams
        ' As in GetDataTable, the name after "@" must be a column name of the table.
        If Not ssp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
                        String.Format("Parameter name missing leading '@'. Parameter: {0}", ssp.ParameterName))
        End If
        lstWhere.Add(String.Format("[{0}] = {1}", ssp.ParameterName.Trim("@"c), _
                    ssp.ParameterName))
      Next
      ' If we added any conditions to the WHERE-clause, add it to the end of our
      ' Select-statement.
      If lstWhere.Count > 0 Then
        strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
      End If
      ' ORDER BY must come after the WHERE clause. BuildOrderBy runs before the connection opens,
      ' so a bad sort term fails without contacting the database.
      strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' The caller's parameter objects are attached to this command.
          cmd.Parameters.AddRange(aspParams)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New clsDbilnkTaskItems.clsDtilnkTaskItems()
            adap.Fill(dt)
            Return dt
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _ 
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataTable: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataTableSort
  ''' <summary>
  ''' Dynamically builds a WHERE-clause based on the SqlParameters passed, returning
  ''' records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="aspParams">SqlParameter vars to use in the query's WHERE clause</param>
  ''' <returns>Returns a clsDtilnkTaskItems containing records from the table</returns>
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbilnkTaskItems.clsDtilnkTaskItems
    Try
      ' Will be used to store "parameterName = paramaterName" conditions from aspParams.
      Dim lstWhere As New List(Of String)
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      For Each ssp As SqlParameter In aspParams
        ' The "@" check runs before the LIKE or "=" choice, so it applies to both kinds of
        ' condition.
        If Not ssp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
                        String.Format("Parameter name missing leading '@'. Parameter: {0}", ssp.ParameterName))
        End If
        ' For string properties, use the SQL LIKE clause
        If TypeOf ssp.Value Is String Then
          lstWhere.Add(String.Format("[{0}] LIKE {1}", ssp.ParameterName.Trim("@"c), _
                      ssp.ParameterName))
        Else
          ' Non-string values, including DBNull, use "=". Under the default ANSI_NULLS setting, "=
          ' NULL" matches no row.
          lstWhere.Add(String.Format("[{0}] = {1}", ssp.ParameterName.Trim("@"c), _
                      ssp.ParameterName))
        End If
      Next
      ' If we added any conditions to the WHERE-clause, add it to the end of our
      ' Select-statement.
      If lstWhere.Count > 0 Then
        ' Conditions are joined with AND. An empty parameter list returns all rows.
        strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
      End If

      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' The caller's parameter objects are attached to this command.
          cmd.Parameters.AddRange(aspParams)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New clsDbilnkTaskItems.clsDtilnkTaskItems()
            adap.Fill(dt)
            Return dt
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _ 
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataTable: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataTableLike
  ''' <summary>
  ''' Dynamically builds a WHERE-clause based on the SqlParameters passed, returning
  ''' records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="aspParams">SqlParameter vars to use in the query's WHERE clause</param>
  ''' <returns>Returns a clsDtilnkTaskItems containing records from the table</returns>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbilnkTaskItems.clsDtilnkTaskItems
    Try
      ' Will be used to store "parameterName = paramaterName" conditions from aspParams.
      Dim lstWhere As New List(Of String)
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      For Each ssp As SqlParameter In aspParams
        If Not ssp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
                        String.Format("Parameter name missing leading '@'. Parameter: {0}", ssp.ParameterName))
        End If
        ' For string properties, use the SQL LIKE clause
        If TypeOf ssp.Value Is String Then
          lstWhere.Add(String.Format("[{0}] LIKE {1}", ssp.ParameterName.Trim("@"c), _
                      ssp.ParameterName))
        Else
          lstWhere.Add(String.Format("[{0}] = {1}", ssp.ParameterName.Trim("@"c), _
                      ssp.ParameterName))
        End If
      Next
      ' If we added any conditions to the WHERE-clause, add it to the end of our
      ' Select-statement.
      If lstWhere.Count > 0 Then
        strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
      End If
      ' ORDER BY must follow the WHERE clause, and a bad sort term throws before any connection is
      ' opened.
      strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' The caller's parameter objects are attached to this command.
          cmd.Parameters.AddRange(aspParams)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New clsDbilnkTaskItems.clsDtilnkTaskItems()
            adap.Fill(dt)
            Return dt
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _ 
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataTable: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataTableLikeSort
  ''' <summary>
  ''' Overload passing an ilnkTaskItemsID; Returns a typed DataTable containing records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="guidilnkTaskItemsID">Use this ilnkTaskItemsID to query records</param>
  ''' <returns>Returns a clsDtilnkTaskItems containing records from the table</returns>
  Friend Shared Function GetDataTable(ByVal guidilnkTaskItemsID As System.Guid) As clsDbilnkTaskItems.clsDtilnkTaskItems
    Try
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' And the WHERE (filter) parameter
          cmd.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New clsDbilnkTaskItems.clsDtilnkTaskItems()
            adap.Fill(dt)
            Return dt
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _ 
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataTable: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataTable
  ''' <summary>
  ''' Overload passing an ilnkTaskItemsID; Returns a typed DataTable containing records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="guidilnkTaskItemsID">Use this ilnkTaskItemsID to query records</param>
  ''' <returns>Returns a clsDtilnkTaskItems containing records from the table</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidilnkTaskItemsID As System.Guid) As clsDbilnkTaskItems.clsDtilnkTaskItems
    Try
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID ORDER BY " & BuildOrderBy(strOrderBy)
      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' And the WHERE (filter) parameter
          cmd.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim dt As New clsDbilnkTaskItems.clsDtilnkTaskItems()
            adap.Fill(dt)
            Return dt
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _ 
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataTable: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataTableSort
#End Region


#Region " clsDsilnkTaskItems "
  ''' <summary>
  ''' Returns a typed DataSet containing records from table "ilnkTaskItems".
  ''' </summary>
  ''' <returns>Returns a clsDsilnkTaskItems containing records from the table</returns>
  ''' <remarks>See clsDsilnkTaskItems class for more info</remarks>
  Friend Shared Function GetDataSet() As clsDsilnkTaskItems
    Try
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim ds As New clsDsilnkTaskItems()
            ' Rows go into the typed DataSet's table named "ilnkTaskItems". If no table has that
            ' name, Fill adds a new untyped table instead.
            adap.Fill(ds, "ilnkTaskItems")
            Return ds
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataSet: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataSet
  ''' <summary>
  ''' Returns a typed DataSet containing records from table "ilnkTaskItems".
  ''' </summary>
  ''' <returns>Returns a clsDsilnkTaskItems containing records from the table</returns>
  ''' <remarks>See clsDsilnkTaskItems class for more info</remarks>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsilnkTaskItems
    Try
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems] ORDER BY " & BuildOrderBy(strOrderBy)
      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim ds As New clsDsilnkTaskItems()
            ' The table name must match the typed DataSet's table, as in GetDataSet.
            adap.Fill(ds, "ilnkTaskItems")
            Return ds
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataSet: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataSetSort
  ''' <summary>
  ''' Dynamically builds a WHERE-clause based on the SqlParameters passed, returning
  ''' records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="aspParams">SqlParameter vars to use in the query's WHERE clause</param>
  ''' <returns>Returns a clsDsilnkTaskItems containing records from the table</returns>
  ''' <remarks>See clsDsilnkTaskItems class for more info</remarks>
  Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
    Try
      ' Will be used to store "parameterName = paramaterName" conditions from
      ' aspParams.
      Dim lstWhere As New List(Of String)
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      For Each ssp As SqlParameter In aspParams
        ' The name after "@" must be a column name of the table; the same name is used as the
        ' placeholder.
        If Not ssp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
                        String.Format("Parameter name missing leading '@'. Parameter: {0}", ssp.ParameterName))
        End If
        lstWhere.Add(String.Format("[{0}] = {1}", ssp.ParameterName.Trim("@"c), _
                    ssp.ParameterName))
      Next
      ' If we added any conditions to the WHERE-clause, add it to the end of our
      ' Select-statement.
      If lstWhere.Count > 0 Then
        ' Conditions are joined with AND. An empty parameter list returns all rows.
        strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
      End If

      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' The caller's parameter objects are attached to this command.
          cmd.Parameters.AddRange(aspParams)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim ds As New clsDsilnkTaskItems()
            ' Rows are filled into the DataSet table named "ilnkTaskItems".
            adap.Fill(ds, "ilnkTaskItems")
            Return ds
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataSet: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataSet
  ''' <summary>
  ''' Dynamically builds a WHERE-clause based on the SqlParameters passed, returning
  ''' records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="aspParams">SqlParameter vars to use in the query's WHERE clause</param>
  ''' <returns>Returns a clsDsilnkTaskItems containing records from the table</returns>
  ''' <remarks>See clsDsilnkTaskItems class for more info</remarks>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
    Try
      ' Will be used to store "parameterName = paramaterName" conditions from
      ' aspParams.
      Dim lstWhere As New List(Of String)
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      For Each ssp As SqlParameter In aspParams
        If Not ssp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
                        String.Format("Parameter name missing leading '@'. Parameter: {0}", ssp.ParameterName))
        End If
        lstWhere.Add(String.Format("[{0}] = {1}", ssp.ParameterName.Trim("@"c), _
                    ssp.ParameterName))
      Next
      ' If we added any conditions to the WHERE-clause, add it to the end of our
      ' Select-statement.
      If lstWhere.Count > 0 Then
        strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
      End If
      ' ORDER BY must follow the WHERE clause. Its terms are limited to the columns in
      ' astrSortColumns.
      strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' The caller's parameter objects are attached to this command.
          cmd.Parameters.AddRange(aspParams)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim ds As New clsDsilnkTaskItems()
            ' Rows are filled into the DataSet table named "ilnkTaskItems".
            adap.Fill(ds, "ilnkTaskItems")
            Return ds
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataSet: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataSetSort
  ''' <summary>
  ''' Dynamically builds a WHERE-clause based on the SqlParameters passed, returning
  ''' records from table "ilnkTaskItems".
  ''' </summary>
  ''' <param name="aspParams">SqlParameter vars to use in the query's WHERE clause</param>
  ''' <returns>Returns a clsDsilnkTaskItems containing records from the table</returns>
  ''' <remarks>See clsDsilnkTaskItems class for more info</remarks>
  Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsilnkTaskItems
    Try
      ' Will be used to store "parameterName = paramaterName" conditions from aspParams.
      Dim lstWhere As New List(Of String)
      ' Initialize the Select-statement
      Dim strSql As String = "SELECT [ilnkTaskItemsID], [TaskID], [ItemID], [lnkTaskItemsQuantity], [lnkTaskItemsIsActive], [lnkTaskItemsDate], [lnkTaskItemsPicked] FROM [ilnkTaskItems]"
      For Each ssp As SqlParameter In aspParams
        If Not ssp.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
                        String.Format("Parameter name missing leading '@'. Parameter: {0}", ssp.ParameterName))
        End If
        ' For string properties, use the SQL LIKE clause
        If TypeOf ssp.Value Is String Then
          lstWhere.Add(String.Format("[{0}] LIKE {1}", ssp.ParameterName.Trim("@"c), _
                      ssp.ParameterName))
        Else
          lstWhere.Add(String.Format("[{0}] = {1}", ssp.ParameterName.Trim("@"c), _
                      ssp.ParameterName))
        End If
      Next
      ' If we added any conditions to the WHERE-clause, add it to the end of our
      ' Select-statement.
      If lstWhere.Count > 0 Then
        ' Conditions are joined with AND. An empty parameter list returns all rows.
        strSql &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
      End If

      ' Setup the connection, command and adapter using the using statement; this ensures
      ' proper disposal of these items after use.
      Using conn As New SqlClient.SqlConnection( _
            ApplicationVariables.gConnectionString)
        conn.Open()
        Using cmd As New SqlClient.SqlCommand(strSql, conn)
          ' The caller's parameter objects are attached to this command.
          cmd.Parameters.AddRange(aspParams)
          Using adap As New SqlClient.SqlDataAdapter(cmd)
            Dim ds As New clsDsilnkTaskItems()
            ' Rows are filled into the DataSet table named "ilnkTaskItems".
            adap.Fill(ds, "ilnkTaskItems")
            Return ds
          End Using 'adap As New SqlClient.SqlDataAdapter(cmd)
        End Using 'cmd As New SqlClient.SqlCommand(strSql, conn)
        conn.Close()
      End Using 'conn As New SqlClient.SqlConnection( _
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException( _
                    "clsDbilnkTaskItems.GetDataSet: Error retrieving data from " & _
                    "table ""ilnkTaskItems"": " & _
                    ex.Message, ex)
    End Try
  End Function ' GetDataSetLike
#End Region


#Region " Private Methods "
  ''' <summary>
  ''' This list must match the columns in the SELECT statements above. A column added there cannot
  ''' be sorted on until it is added here too.
  ''' </summary>
  Private Shared ReadOnly astrSortColumns() As String = {"ilnkTaskItemsID", "TaskID", "ItemID", "lnkTaskItemsQuantity", "lnkTaskItemsIsActive", "lnkTaskItemsDate", "lnkTaskItemsPicked"}

  ''' <summary>
  ''' Builds an ORDER BY list from column names of table "ilnkTaskItems", each
  ''' optionally bracketed and followed by ASC or DESC.
  ''' </summary>
  Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
    Dim lstTerms As New List(Of String)
    ' Each comma-separated term is checked on its own, so an empty or null order string fails. An
    ' empty string yields one empty term, and a trailing comma such as "TaskID," yields an empty
    ' last term; both throw. A null string fails on Split.
    For Each strTerm As String In strOrderBy.Split(","c)
      ' Splitting on spaces and tabs and dropping empty entries lets "TaskID   DESC" through as
      ' two parts. "TaskID DESC NULLS" has three parts and is rejected.
      Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
      If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
        Throw New ApplicationException(String.Format("Invalid ORDER BY term: {0}", strTerm))
      End If
      Dim strColumn As String = astrParts(0)
      ' The length check keeps a lone "[" from reaching Substring with a negative length. "[]"
      ' strips to an empty name, which then fails the lookup below.
      If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
        strColumn = strColumn.Substring(1, strColumn.Length - 2)
      End If
      ' The name written into the SQL is taken from astrSortColumns, not from the caller's text.
      ' For example, "taskid desc, [itemid]" becomes "[TaskID] DESC, [ItemID]".
      Dim strMatch As String = Array.Find(astrSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
      If strMatch Is Nothing Then
        ' The message shows the term as the caller wrote it, brackets included.
        Throw New ApplicationException(String.Format("Invalid ORDER BY column: {0}", astrParts(0)))
      End If
      ' With no direction given, SQL Server sorts ascending.
      Dim strDirection As String = ""
      If astrParts.Length = 2 Then
        If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " ASC"
        ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " DESC"
        Else
          Throw New ApplicationException(String.Format("Invalid ORDER BY direction: {0}", astrParts(1)))
        End If
      End If
      ' Brackets are added back here because the matched name never carries them.
      lstTerms.Add("[" & strMatch & "]" & strDirection)
    Next
    Return Join(lstTerms.ToArray(), ", ")
  End Function ' BuildOrderBy
#End Region


End Class
