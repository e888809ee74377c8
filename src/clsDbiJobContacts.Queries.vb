Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbiJobContacts

#Region "GetDataTable"

#Region "GetDataTableSort"

  'get typed datatable using where on parameters and return ordered datatable
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContacts
    ' Each SqlParameter in aspParams is attached to this command's collection. ADO.NET refuses a
    ' parameter that another collection already holds, so callers should pass new parameter
    ' objects on every call.
    Try

      Dim strParamList As New List(Of String)
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                      "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                      "FROM [iJobContacts]"

      ' With no parameters no WHERE is added, and every row in iJobContacts is returned.
      For Each param As SqlParameter In aspParams
        'add the parameter guard code
        If param.ParameterName.StartsWith("@") = False Then
          ' This gives a specific message for a missing '@'. The regex below would reject such a
          ' name anyway.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        ' \w admits only letters, digits and underscore. The name without its '@' becomes a
        ' bracketed column name, so @JobID filters on [JobID], and a name with no matching column
        ' fails at SQL Server.
        If Not Regex.IsMatch(param.ParameterName, "^@\w+$") Then
          Throw New ApplicationException("Invalid parameter name. Parameter: " & param.ParameterName)
        End If

        'add the parameter to the list
        strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
      Next

      'add parameters if we have them
      If strParamList.Count > 0 Then
        ' All conditions are joined with AND, so every one must hold. For example, @JobID and
        ' @JobContactIsActive give "WHERE [JobID] = @JobID AND [JobContactIsActive] =
        ' @JobContactIsActive".
        strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
      End If

      'add order by
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,.]*$") Then
        ' Only letters, digits, underscore, brackets, whitespace, commas and dots pass, e.g.
        ' "[JobContactName] DESC, JobID". Quotes, semicolons, dashes and parentheses are refused.
        Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      End If
      ' ORDER BY is appended after the WHERE because SQL requires that clause order. strOrderBy is
      ' expected to name at least one column.
      strSQL &= " ORDER BY " & strOrderBy

      'get a configured Sql Connection
      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        ' The connection is opened before Fill. Fill leaves an already open connection open, so
        ' the Close and End Using below are what release it.
        cnSQL.Open()
        'get a configured Sql Command
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          'add the supplied list of parm
          cmdSQL.Parameters.AddRange(aspParams)

          'Sql DataAdapter will create dataset for us from passed in sql command
          Using daSQL As New SqlDataAdapter(cmdSQL)
            'create the typed datatable
            Dim dt As New clsDtiJobContacts
            'fill the typed datatable
            daSQL.Fill(dt)
            ' When nothing matches, the result is an empty typed table, not Nothing.
            GetDataTableSort = dt
          End Using

        End Using

        'close the connection so that it can be reused
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      ' A ThreadAbortException is caught first and rethrown as is. Every other error, including
      ' the guard exceptions thrown above, arrives here and is wrapped, with the original kept as
      ' the inner exception.
      Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataTableLike"

  'get typed datatable using like where on strings
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContacts
    Try

      Dim strParamList As New List(Of String)
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                      "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                      "FROM [iJobContacts]"

      For Each param As SqlParameter In aspParams
        'add the parameter guard code
        If param.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        If Not Regex.IsMatch(param.ParameterName, "^@\w+$") Then
          Throw New ApplicationException("Invalid parameter name. Parameter: " & param.ParameterName)
        End If

        'add the parameter to the list
        If TypeOf param.Value Is String Then
          ' Every string value is compared with LIKE, so the caller supplies any wildcards. For
          ' example "Smi%" matches "Smith", while "Smith" with no wildcard matches only that exact
          ' name. A % or _ inside the value also acts as a wildcard.
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
        Else
          ' Non-string values, including DBNull, use "=". A DBNull value therefore matches no rows
          ' under SQL Server's default null comparison.
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
        End If
      Next

      'add parameters if we have them
      If strParamList.Count > 0 Then
        strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
      End If

      'get a configured Sql Connection
      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        'get a configured Sql Command
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          'add the supplied list of parm
          cmdSQL.Parameters.AddRange(aspParams)

          'Sql DataAdapter will create dataset for us from passed in sql command
          Using daSQL As New SqlDataAdapter(cmdSQL)
            'create the typed datatable
            Dim dt As New clsDtiJobContacts
            'fill the typed datatable
            daSQL.Fill(dt)
            GetDataTableLike = dt
          End Using

        End Using

        'close the connection so that it can be reused
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      ' Guard exceptions and database errors alike are wrapped here, with the original kept as the
      ' inner exception.
      Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataTableLikeSort"

  'get typed datatable using like where on strings and order by
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContacts
    Try

      Dim strParamList As New List(Of String)
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                      "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                      "FROM [iJobContacts]"

      For Each param As SqlParameter In aspParams
        'add the parameter guard code
        If param.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        If Not Regex.IsMatch(param.ParameterName, "^@\w+$") Then
          Throw New ApplicationException("Invalid parameter name. Parameter: " & param.ParameterName)
        End If

        'add the parameter to the list
        If TypeOf param.Value Is String Then
          ' String values use LIKE, so the caller adds % or _ wildcards. Non-string values fall
          ' through to "=".
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
        Else
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
        End If
      Next

      'add parameters if we have them
      If strParamList.Count > 0 Then
        strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
      End If

      'add order by
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,.]*$") Then
        Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      End If
      ' ORDER BY follows the WHERE, and strOrderBy is expected to name at least one column.
      strSQL &= " ORDER BY " & strOrderBy

      'get a configured Sql Connection
      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        'get a configured Sql Command
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          'add the supplied list of parm
          cmdSQL.Parameters.AddRange(aspParams)

          'Sql DataAdapter will create dataset for us from passed in sql command
          Using daSQL As New SqlDataAdapter(cmdSQL)
            'create the typed datatable
            Dim dt As New clsDtiJobContacts
            'fill the typed datatable
            daSQL.Fill(dt)
            GetDataTableLikeSort = dt
          End Using

        End Using

        'close the connection so that it can be reused
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataTable"

  'get datatable for the specified job contact
  Friend Shared Function GetDataTable( _
            ByVal guidJobContactsID As Guid _
        ) As clsDtiJobContacts
    Try

      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts] " & _
                                "WHERE [JobContactsID] = @JobContactsID"

      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          ' A Guid value is sent as uniqueidentifier. When no row has this id, an empty table is
          ' returned.
          cmdSQL.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)
          Using daSQL As New SqlDataAdapter(cmdSQL)
            Dim dt As New clsDtiJobContacts
            daSQL.Fill(dt)
            GetDataTable = dt
          End Using
        End Using
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#End Region

#Region "GetDataTableSort"

  'get datatable for the specified job contact and return ordered datatable
  Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal guidJobContactsID As Guid _
        ) As clsDtiJobContacts
    Try

      ' The order by text is checked before any SQL is built, with the same character rule as the
      ' parameter based overloads.
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,.]*$") Then
        Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      End If
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts] " & _
                                "WHERE [JobContactsID] = @JobContactsID" & _
                                " ORDER BY " & strOrderBy

      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          cmdSQL.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)
          Using daSQL As New SqlDataAdapter(cmdSQL)
            Dim dt As New clsDtiJobContacts
            daSQL.Fill(dt)
            GetDataTableSort = dt
          End Using
        End Using
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataSet"

#Region "GetDataSet"

  'get all records in dataset
  Friend Shared Function GetDataSet() As clsDsiJobContacts
    ' No filter is applied here, so every row of iJobContacts is loaded.
    Try

      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts]"

      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          Using daSQL As New SqlDataAdapter(cmdSQL)
            Dim ds As New clsDsiJobContacts
            ' Rows are filled into the table named "iJobContacts". If the typed dataset lacks a
            ' table by that name, Fill adds a new untyped one.
            daSQL.Fill(ds, "iJobContacts")
            GetDataSet = ds
          End Using
        End Using
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region


#Region "GetDataSetSort"

  'get all records in ordered dataset
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiJobContacts
    Try

      ' The order by text is checked before the SQL is built. strOrderBy is expected to name at
      ' least one column.
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,.]*$") Then
        Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      End If
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts]" & _
                                " ORDER BY " & strOrderBy

      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          Using daSQL As New SqlDataAdapter(cmdSQL)
            Dim ds As New clsDsiJobContacts
            ' Rows are filled into the "iJobContacts" table of the typed dataset, in the order
            ' strOrderBy gives.
            daSQL.Fill(ds, "iJobContacts")
            GetDataSetSort = ds
          End Using
        End Using
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataSet"

  ''' <summary>
  ''' This filters by exact match on each parameter's column, joined with AND. A call with no
  ''' arguments resolves to the parameterless overload instead, which returns the same rows.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts
    Try

      Dim strParamList As New List(Of String)
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts]"

      For Each param As SqlParameter In aspParams
        'add the parameter guard code
        If param.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        If Not Regex.IsMatch(param.ParameterName, "^@\w+$") Then
          Throw New ApplicationException("Invalid parameter name. Parameter: " & param.ParameterName)
        End If

        'add the parameter to the list
        strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
      Next

      'add parameters if we have them
      If strParamList.Count > 0 Then
        strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
      End If

      'get a configured Sql Connection
      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        'get a configured Sql Command
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          'add the supplied list of parm
          cmdSQL.Parameters.AddRange(aspParams)

          'Sql DataAdapter will create dataset for us from passed in sql command
          Using daSQL As New SqlDataAdapter(cmdSQL)
            'create the typed dataset
            Dim ds As New clsDsiJobContacts
            'fill the typed dataset
            daSQL.Fill(ds, "iJobContacts")
            GetDataSet = ds
          End Using

        End Using

        'close the connection so that it can be reused
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      ' Guard exceptions and database errors alike are wrapped here, with the original kept as the
      ' inner exception.
      Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataSetSort"

  ''' <summary>
  ''' This filters by exact match on each parameter's column, then sorts by strOrderBy. No
  ''' parameters returns every row sorted.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts
    Try

      Dim strParamList As New List(Of String)
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts]"

      For Each param As SqlParameter In aspParams
        'add the parameter guard code
        If param.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        If Not Regex.IsMatch(param.ParameterName, "^@\w+$") Then
          Throw New ApplicationException("Invalid parameter name. Parameter: " & param.ParameterName)
        End If

        'add the parameter to the list
        strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
      Next

      'add parameters if we have them
      If strParamList.Count > 0 Then
        strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
      End If

      'add order by
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,.]*$") Then
        Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      End If
      ' ORDER BY follows the WHERE, and strOrderBy is expected to name at least one column.
      strSQL &= " ORDER BY " & strOrderBy

      'get a configured Sql Connection
      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        'get a configured Sql Command
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          'add the supplied list of parm
          cmdSQL.Parameters.AddRange(aspParams)

          'Sql DataAdapter will create dataset for us from passed in sql command
          Using daSQL As New SqlDataAdapter(cmdSQL)
            'create the typed dataset
            Dim ds As New clsDsiJobContacts
            'fill the typed dataset
            daSQL.Fill(ds, "iJobContacts")
            GetDataSetSort = ds
          End Using

        End Using

        'close the connection so that it can be reused
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataSetLike"

  'get typed dataset using like where on strings
  Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts
    Try

      Dim strParamList As New List(Of String)
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts]"

      For Each param As SqlParameter In aspParams
        'add the parameter guard code
        If param.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        If Not Regex.IsMatch(param.ParameterName, "^@\w+$") Then
          Throw New ApplicationException("Invalid parameter name. Parameter: " & param.ParameterName)
        End If

        'add the parameter to the list
        If TypeOf param.Value Is String Then
          ' String values use LIKE, so the caller adds % or _ wildcards. Non-string values fall
          ' through to "=".
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
        Else
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
        End If
      Next

      'add parameters if we have them
      If strParamList.Count > 0 Then
        strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
      End If

      'get a configured Sql Connection
      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        'get a configured Sql Command
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          'add the supplied list of parm
          cmdSQL.Parameters.AddRange(aspParams)

          'Sql DataAdapter will create dataset for us from passed in sql command
          Using daSQL As New SqlDataAdapter(cmdSQL)
            'create the typed dataset
            Dim ds As New clsDsiJobContacts
            'fill the typed dataset
            daSQL.Fill(ds, "iJobContacts")
            GetDataSetLike = ds
          End Using

        End Using

        'close the connection so that it can be reused
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataSetLikeSort"

  'get typed dataset using like where on strings and return ordered dataset
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts
    Try

      Dim strParamList As New List(Of String)
      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                      "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                      "FROM [iJobContacts]"

      For Each param As SqlParameter In aspParams
        'add the parameter guard code
        If param.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        If Not Regex.IsMatch(param.ParameterName, "^@\w+$") Then
          Throw New ApplicationException("Invalid parameter name. Parameter: " & param.ParameterName)
        End If

        'add the parameter to the list
        If TypeOf param.Value Is String Then
          ' String values use LIKE, so the caller adds % or _ wildcards. Non-string values fall
          ' through to "=".
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
        Else
          strParamList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
        End If
      Next

      'add parameters if we have them
      If strParamList.Count > 0 Then
        strSQL &= " WHERE " & Join(strParamList.ToArray, " AND ")
      End If

      'add order by
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,.]*$") Then
        Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
      End If
      ' ORDER BY follows the WHERE, and strOrderBy is expected to name at least one column.
      strSQL &= " ORDER BY " & strOrderBy

      'get a configured Sql Connection
      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        'get a configured Sql Command
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          'add the supplied list of parm
          cmdSQL.Parameters.AddRange(aspParams)

          'Sql DataAdapter will create dataset for us from passed in sql command
          Using daSQL As New SqlDataAdapter(cmdSQL)
            'create the typed dataset
            Dim ds As New clsDsiJobContacts
            'fill the typed dataset
            daSQL.Fill(ds, "iJobContacts")
            GetDataSetLikeSort = ds
          End Using

        End Using

        'close the connection so that it can be reused
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#End Region

#Region "GetDataSet"

  'get dataset for the specified job contact
  Friend Shared Function GetDataSet( _
            ByVal guidJobContactsID As Guid _
        ) As clsDsiJobContacts
    Try

      Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], " & _
                                "[JobContactMobile], [JobContactEmail], [JobContactIsActive] " & _
                                "FROM [iJobContacts] " & _
                                "WHERE [JobContactsID] = @JobContactsID"

      Using cnSQL As New SqlConnection(ApplicationVariables.gConnectionString)
        cnSQL.Open()
        Using cmdSQL As New SqlCommand(strSQL, cnSQL)
          ' A Guid value is sent as uniqueidentifier. When no row has this id, the dataset's table
          ' is left empty.
          cmdSQL.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)
          Using daSQL As New SqlDataAdapter(cmdSQL)
            Dim ds As New clsDsiJobContacts
            daSQL.Fill(ds, "iJobContacts")
            GetDataSet = ds
          End Using
        End Using
        cnSQL.Close()
      End Using

    Catch ex1 As ThreadAbortException
      'don't log error thrown because page response.redirect.
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & ex.Message, ex)
    End Try
  End Function

#End Region

End Class 'clsDbiJobContacts
