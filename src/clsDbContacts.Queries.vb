' Reads rows from the Contacts table into the typed row, table and data set classes clsDrContacts,
' clsDtContacts and clsDsContacts. Each method builds one SELECT over the same five columns, opens
' its own connection from gConnectionString, fills a new container through a SqlDataAdapter and
' returns it. Filtered variants turn each SqlParameter's name into a column test joined with AND,
' and the Like variants use LIKE for string values. Sorted variants append an ORDER BY that must
' first pass SafeOrderBy. Errors other than a thread abort come back as an ApplicationException
' that names the method and wraps the original.
Imports Strings = Microsoft.VisualBasic.Strings
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbContacts

  ''' <summary>
  ''' Gate for the text that sorted methods concatenate after ORDER BY, since that text cannot be
  ''' sent as a parameter. It returns the input unchanged when it matches and throws otherwise. Null
  ''' or empty input is returned as is without checking.
  ''' </summary>
  Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
    'only column names with an optional sort direction are allowed in the order by clause
    If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy
    ' Accepts a comma-separated list of identifiers, each optionally in brackets, optionally
    ' prefixed by one qualifier and a dot, and optionally followed by ASC or DESC in any case. For
    ' example "[ContactLastName] DESC, ContactFirstName" passes. "ContactLastName; DELETE" fails
    ' on the semicolon, and "ContactLastName + 1" fails on the operator.
    If Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) _
      Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
    Return strOrderBy
  End Function

  ''' <summary>
  ''' Query by example that returns the first matching row, or Nothing when no row matches.
  ''' String-valued parameters are compared with LIKE, so % and _ in the value act as wildcards, and
  ''' other values must match exactly. With no ORDER BY, which row is first among several matches is
  ''' left to the database. No parameters means no WHERE, so the first row of the whole table is
  ''' returned.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDrContacts

    Dim strSql As String
    Dim sqlParam As SqlParameter
    Dim lstWhere As List(Of String)
    Dim dr As clsDrContacts = Nothing

    Try
      lstWhere = New List(Of String)
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      ' The column name is the parameter name with "@" trimmed from both ends. For example,
      ' @ContactLastName = "Sm%" and @ContactIsEmployee = True give WHERE [ContactLastName] LIKE
      ' @ContactLastName AND [ContactIsEmployee] = @ContactIsEmployee. The parameter name must
      ' therefore spell an existing column.
      For Each sqlParam In aspParams
        'test general format of SqlParameter
        If Not sqlParam.ParameterName.StartsWith("@") _
          Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        'if value is string then use "like" in where clause 
        'this allows wildcards in query by example value
        If TypeOf sqlParam.Value Is String _
          Then lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] LIKE " & sqlParam.ParameterName) _
          Else lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] = " & sqlParam.ParameterName)
      Next
      'add where constraints if any
      If lstWhere.Count > 0 Then strSql &= " WHERE " & Strings.Join(lstWhere.ToArray, " AND ")

      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        ' The connection is opened before the adapter runs, so Fill leaves it open. The enclosing
        ' Using closes and disposes it even when Fill throws.
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add the parameters
          sqlCmd.Parameters.AddRange(aspParams)
          'fill the datatable
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            Using dt = New clsDtContacts
              sqlDa.Fill(dt)
              ' The table is created from clsDtContacts, so its rows can be cast to clsDrContacts.
              ' An empty result leaves dr as Nothing.
              If dt.Rows.Count > 0 Then dr = CType(dt.Rows(0), clsDrContacts)
            End Using
          End Using
        End Using
        'close connection
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      ' The missing '@' exception is raised inside this Try, so it also arrives here and is
      ' wrapped with this prefix, with the original kept as InnerException.
      Throw New ApplicationException("clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dr

  End Function

  ''' <summary>
  ''' Looks up one contact by key and returns the first row found, or Nothing. The Long value is
  ''' passed with AddWithValue and is never concatenated into the SQL text.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal lngContactsID As Long) As clsDrContacts

    Dim strSql As String
    Dim dr As clsDrContacts = Nothing

    Try
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] WHERE [ContactsID] = @ContactsID"
      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add parameters
          sqlCmd.Parameters.AddWithValue("@ContactsID", lngContactsID)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            Using dt = New clsDtContacts
              sqlDa.Fill(dt)
              ' Only row 0 is taken. Any further rows with the same ContactsID are dropped.
              If dt.Rows.Count > 0 Then dr = CType(dt.Rows(0), clsDrContacts)
            End Using
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dr

  End Function

  ''' <summary>
  ''' Returns every row of Contacts in a new clsDtContacts, in no guaranteed order. An empty table
  ''' gives a table with zero rows, not Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtContacts

    Dim strSql As String
    Dim dt As clsDtContacts

    Try
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            ' dt is assigned only inside the Using blocks. If Open or Fill fails, control leaves
            ' through the Catch and the Return below is not reached.
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Returns every row, sorted by the caller's ORDER BY text. SafeOrderBy is called while the SQL
  ''' string is built, so an invalid sort throws before any connection is opened. That exception is
  ''' then wrapped by the Catch below.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtContacts

    Dim strSql As String
    Dim dt As clsDtContacts

    Try
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] ORDER BY " & SafeOrderBy(strOrderBy)
      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtContacts

    Dim strSql As String
    Dim sqlParam As SqlParameter
    Dim lstWhere As List(Of String)
    Dim dt As clsDtContacts

    Try
      lstWhere = New List(Of String)
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      For Each sqlParam In aspParams
        'test general format of SqlParameter
        If Not sqlParam.ParameterName.StartsWith("@") _
          Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        ' Same name-to-column rule as the Like variants, and the names must be valid column names.
        ' Parameters are added to the command unchanged below. A SqlParameter already held by
        ' another command's collection is rejected by AddRange, so callers supply fresh parameter
        ' objects for each call.
        lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] = " & sqlParam.ParameterName)
      Next
      'add where constraints if any
      If lstWhere.Count > 0 Then strSql &= " WHERE " & Strings.Join(lstWhere.ToArray, " AND ")

      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add the parameters
          sqlCmd.Parameters.AddRange(aspParams)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Combines the exact-match filter with a validated sort. The ORDER BY is appended after the
  ''' WHERE clause so that both parts are valid when the parameter list is empty. For example, no
  ''' parameters and "ContactLastName" give ...FROM [Contacts] ORDER BY ContactLastName.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal ParamArray aspParams As SqlParameter()) As clsDtContacts

    Dim strSql As String
    Dim sqlParam As SqlParameter
    Dim lstWhere As List(Of String)
    Dim dt As clsDtContacts

    Try
      lstWhere = New List(Of String)
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      For Each sqlParam In aspParams
        'test general format of SqlParameter
        If Not sqlParam.ParameterName.StartsWith("@") _
          Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        ' Every test is an equality, so a parameter whose value is DBNull produces = NULL in SQL.
        lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] = " & sqlParam.ParameterName)
      Next
      'add where constraints if any
      If lstWhere.Count > 0 Then strSql &= " WHERE " & Strings.Join(lstWhere.ToArray, " AND ")
      'add the sort order
      strSql &= " ORDER BY " & SafeOrderBy(strOrderBy)

      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add the parameters
          sqlCmd.Parameters.AddRange(aspParams)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtContacts

    Dim strSql As String
    Dim sqlParam As SqlParameter
    Dim lstWhere As List(Of String)
    Dim dt As clsDtContacts

    Try
      lstWhere = New List(Of String)
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      For Each sqlParam In aspParams
        'test general format of SqlParameter
        If Not sqlParam.ParameterName.StartsWith("@") _
          Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        'if value is string then use "like" in where clause 
        'this allows wildcards in query by example value
        If TypeOf sqlParam.Value Is String _
          Then lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] LIKE " & sqlParam.ParameterName) _
          Else lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] = " & sqlParam.ParameterName)
      Next
      'add where constraints if any
      If lstWhere.Count > 0 Then strSql &= " WHERE " & Strings.Join(lstWhere.ToArray, " AND ")

      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add the parameters
          sqlCmd.Parameters.AddRange(aspParams)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Like GetDataTableLike with a sort appended after the WHERE clause. Building the WHERE list
  ''' runs first, so a bad parameter name raises its error before SafeOrderBy checks the sort text.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                              ByVal ParamArray aspParams As SqlParameter()) As clsDtContacts

    Dim strSql As String
    Dim sqlParam As SqlParameter
    Dim lstWhere As List(Of String)
    Dim dt As clsDtContacts

    Try
      lstWhere = New List(Of String)
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      For Each sqlParam In aspParams
        'test general format of SqlParameter
        If Not sqlParam.ParameterName.StartsWith("@") _
          Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        'if value is string then use "like" in where clause 
        'this allows wildcards in query by example value
        If TypeOf sqlParam.Value Is String _
          Then lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] LIKE " & sqlParam.ParameterName) _
          Else lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] = " & sqlParam.ParameterName)
      Next
      'add where constraints if any
      If lstWhere.Count > 0 Then strSql &= " WHERE " & Strings.Join(lstWhere.ToArray, " AND ")
      'add the sort order
      strSql &= " ORDER BY " & SafeOrderBy(strOrderBy)

      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add the parameters
          sqlCmd.Parameters.AddRange(aspParams)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Returns a table, rather than a single row, holding the rows whose ContactsID equals the
  ''' argument. No match gives an empty table, not Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal lngContactsID As Long) As clsDtContacts

    Dim strSql As String
    Dim dt As clsDtContacts

    Try
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] WHERE [ContactsID] = @ContactsID"
      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add parameters
          sqlCmd.Parameters.AddWithValue("@ContactsID", lngContactsID)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Key lookup with a caller-chosen sort. Parameter order is sort first and ID second, which
  ''' distinguishes this overload from GetDataTableSort(String, ParamArray SqlParameter()). A Long
  ''' second argument binds here rather than to the ParamArray.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal lngContactsID As Long) As clsDtContacts

    Dim strSql As String
    Dim dt As clsDtContacts

    Try
      ' The fixed WHERE on @ContactsID comes before ORDER BY. The sort only affects the order of
      ' rows that share that ID.
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] WHERE [ContactsID] = @ContactsID ORDER BY " & SafeOrderBy(strOrderBy)
      'open connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add parameters
          sqlCmd.Parameters.AddWithValue("@ContactsID", lngContactsID)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataTable
            dt = New clsDtContacts
            sqlDa.Fill(dt)
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Fills a new clsDsContacts with all rows. The table name "Contacts" passed to Fill tells the
  ''' adapter which DataTable in the data set receives the rows. If the typed data set holds a table
  ''' by that name, its typed rows are used.
  ''' </summary>
  Friend Shared Function GetDataSet() As clsDsContacts

    Dim strSql As String
    Dim ds As clsDsContacts

    Try
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      'open the connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          ' The data set is created inside the adapter's Using, but it is not itself in a Using,
          ' because it is returned to the caller.
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataSet
            ds = New clsDsContacts
            'add Contacts to dataSet
            sqlDa.Fill(ds, "Contacts")
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return ds

  End Function

  ''' <summary>
  ''' Data set form of GetDataTableSort(String). The sort text is validated before the connection
  ''' opens, and rows go into the data set's "Contacts" table.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsContacts

    Dim strSql As String
    Dim ds As clsDsContacts

    Try
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts] ORDER BY " & SafeOrderBy(strOrderBy)
      'open the connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataSet
            ds = New clsDsContacts
            'add Contacts to dataSet
            sqlDa.Fill(ds, "Contacts")
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return ds

  End Function

  Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlParameter()) As clsDsContacts

    Dim strSql As String
    Dim sqlParam As SqlParameter
    Dim lstWhere As List(Of String)
    Dim ds As clsDsContacts

    Try
      lstWhere = New List(Of String)
      strSql = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], [ContactBarcode] FROM [Contacts]"
      For Each sqlParam In aspParams
        'test general format of SqlParameter
        If Not sqlParam.ParameterName.StartsWith("@") _
          Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        ' The same '@' check and name-to-column mapping as the table variants, so a parameter list
        ' that works there produces the same WHERE clause here.
        lstWhere.Add("[" & sqlParam.ParameterName.Trim("@") & "] = " & sqlParam.ParameterName)
      Next
      'add where constraints if any
      If lstWhere.Count > 0 Then strSql &= " WHERE " & Strings.Join(lstWhere.ToArray, " AND ")

      'open the connection
      Using sqlCon = New SqlConnection(gConnectionString)
        sqlCon.Open()
        Using sqlCmd = New SqlCommand(strSql, sqlCon)
          'add the parameters
          sqlCmd.Parameters.AddRange(aspParams)
          Using sqlDa = New SqlDataAdapter(sqlCmd)
            'fill the dataSet
            ds = New clsDsContacts
            'add Contacts to dataSet
            sqlDa.Fill(ds, "Contacts")
          End Using
        End Using
        sqlCon.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      'ignore
      Throw
    Catch ex As Exception
      ' Validation failures, connection errors and SQL errors all surface with this GetDataSet
      ' prefix. The original exception is kept as InnerException.
      Throw New ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
    End Try

    Return ds

  End Function

End Class
