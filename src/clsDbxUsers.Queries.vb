Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxUsers

#Region " DataRowLike Helper Methods "

  ''' <summary>
  ''' Gets a single row from the "xUsers" table each field is matched if parameters are specified using SQL "LIKE": WHERE [Field] LIKE @Parameter"
  ''' </summary>
  ''' <param name="aspParams">Zero or more field-value pairs (for the WHERE clause). The parameter NAME must match a FIELD name, the VALUE can be a literal or NULL.</param>
  ''' <returns>Returns the requested DataRow or NOTHING if no records matched the requested criteria.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN</remarks>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrxUsers
    ' Stays Nothing when no row matches, which is how callers tell "not found" from a result.
    Dim drxUsers As clsDrxUsers = Nothing
    Dim asCriteria As List(Of String)
    Dim spParam As SqlParameter
    Dim sSQL As String

    Try
      asCriteria = New List(Of String) 'used to build the WHERE clause criteria

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      '---create the WHERE clause, if any criteria is specified--------------------
      '   add each pair to the WHERE clause
      For Each spParam In aspParams
        'WHERE clause built here
        If Not spParam.ParameterName.StartsWith("@") Then
          ' This check runs before any connection is opened. The exception is caught by the
          ' general Catch below and rethrown with the method prefix, with this one kept as
          ' InnerException.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' String values become LIKE patterns, so % and _ inside the value act as wildcards. Any
        ' other value, including DBNull.Value or Nothing, is compared with "=".
        If TypeOf (spParam.Value) Is String Then 'field specified in the WHERE clause must use SQL LIKE
          ' The column name is the parameter name with its '@' trimmed. For example, "@UserName"
          ' holding "Jo%" yields "[UserName] LIKE @UserName", which matches names starting with
          ' "Jo".
          asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else 'must use EQUALITY in the WHERE clause
          asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      ' With no parameters no WHERE is added, so every row qualifies and only the first of the
      ' whole table comes back.
      If asCriteria.Count > 0 Then 'must add WHERE clause getData for requested records
        ' Criteria are joined with AND, so every pair must match. Two parameters give " WHERE
        ' [UserName] LIKE @UserName AND [UserIsActive] = @UserIsActive".
        sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
      End If
      '----------------------------------------------------------------------------

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          ' The caller's SqlParameter objects are attached to this command as they are, not
          ' copied. ADO.NET lets a parameter belong to only one command's collection, so callers
          ' should pass instances that are not already in another command.
          cmd.Parameters.AddRange(aspParams)

          Using da As New SqlDataAdapter(cmd)

            Using dat As New clsDtxUsers
              da.Fill(dat)

              ' Only the first row is kept. Without ORDER BY, which row comes first when several
              ' match is up to the server.
              If dat.Rows.Count > 0 Then drxUsers = CType(dat.Rows(0), clsDrxUsers)

            End Using 'dat
          End Using 'da
        End Using 'cmd

        ' The Using block also closes the connection, including when an exception leaves early.
        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException

      ' Rethrown unchanged so a thread abort keeps its own type instead of being wrapped in
      ' ApplicationException by the handler below.
      Throw
    Catch ex As Exception
      ' Every other failure, including the '@' check above, is rewrapped here with the original
      ' kept as InnerException.
      Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return drxUsers
  End Function

#End Region

#Region " DataRow Helper Methods "

  ''' <summary>
  ''' Gets a single row from the "xUsers" table
  ''' </summary>
  ''' <param name="lngUserID">The "UserID"</param>
  ''' <returns>Returns the requested DataRow or NOTHING if no records matched the requested criteria.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN</remarks>
  Friend Shared Function GetDataRow(ByVal lngUserID As Long) As clsDbxUsers.clsDrxUsers
    Dim drxUsers As clsDrxUsers = Nothing
    Dim sSQL As String

    Try
      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID"

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          ' A Long value makes AddWithValue type the parameter as bigint.
          cmd.Parameters.AddWithValue("@UserID", lngUserID)

          Using da As New SqlDataAdapter(cmd)

            Using dat As New clsDtxUsers
              da.Fill(dat)

              ' If more than one row carries this UserID, only the first is returned.
              If dat.Rows.Count > 0 Then drxUsers = CType(dat.Rows(0), clsDrxUsers)

            End Using 'dat
          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException

      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataRow: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return drxUsers
  End Function

#End Region

#Region " DataTable Helper Methods "

  ''' <summary>
  ''' Gets all rows from the "xUsers" table
  ''' </summary>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]</remarks>
  Friend Shared Function GetDataTable() As clsDtxUsers
    ' Assigned only inside the Try. The Return below is reached only after Fill succeeded, because
    ' every failure path throws.
    Dim dtxUsers As clsDtxUsers
    Dim sSQL As String

    Try
      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)

          Using da As New SqlDataAdapter(cmd)

            ' A query with no matches gives an empty table, not Nothing, unlike the single-row
            ' methods.
            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

  ''' <summary>
  ''' Gets all rows from the "xUsers" table sorted by ORDER BY
  ''' </summary>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] ORDER BY @ParameterN"</remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxUsers
    Dim dtxUsers As clsDtxUsers
    Dim sSQL As String

    Try
      ' The sort text names columns rather than values, so it cannot be sent as a parameter. It is
      ' checked here and then pasted into the SQL text.
      CheckOrderBy(strOrderBy)

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] ORDER BY " & strOrderBy

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)

          Using da As New SqlDataAdapter(cmd)

            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

  ''' <summary>
  ''' Gets zero or more rows from the "xUsers" table
  ''' </summary>
  ''' <param name="aspParams">Zero or more field-value pairs (for the WHERE clause). The parameter NAME must match a FIELD name, the VALUE can be a literal or NULL.</param>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN</remarks>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
    Dim dtxUsers As clsDtxUsers
    Dim asCriteria As List(Of String)
    Dim spParam As SqlParameter
    Dim sSQL As String

    Try
      asCriteria = New List(Of String) 'used to build the WHERE clause criteria

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      '---create the WHERE clause, if any criteria is specified--------------------
      '   add each pair to the WHERE clause
      For Each spParam In aspParams
        'WHERE clause built here
        If Not spParam.ParameterName.StartsWith("@") Then
          ' Same '@' rule as the Like methods, but here strings are also compared with "=", so
          ' they must match exactly.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        'same as EQUALS-based in the WHERE clause
        asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If asCriteria.Count > 0 Then 'must add WHERE clause getData for requested records
        sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
      End If
      '----------------------------------------------------------------------------

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          ' These SqlParameter objects become members of this command's collection, with the same
          ' one-command-per-parameter rule as above.
          cmd.Parameters.AddRange(aspParams)

          Using da As New SqlDataAdapter(cmd)

            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

  ''' <summary>
  ''' Gets zero or more rows from the "xUsers" table sorted by ORDER BY
  ''' </summary>
  ''' <param name="aspParams">Zero or more field-value pairs (for the WHERE clause). The parameter NAME must match a FIELD name, the VALUE can be a literal or NULL.</param>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN ORDER BY @ParameterN"</remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
    Dim dtxUsers As clsDtxUsers
    Dim asCriteria As List(Of String)
    Dim spParam As SqlParameter
    Dim sSQL As String

    Try
      asCriteria = New List(Of String) 'used to build the WHERE clause criteria

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      '---create the WHERE clause, if any criteria is specified--------------------
      '   add each pair to the WHERE clause
      For Each spParam In aspParams
        'WHERE clause built here
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        'same as EQUALS-based in the WHERE clause
        asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If asCriteria.Count > 0 Then 'must add WHERE clause getData for requested records
        sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
      End If

      ' Runs after the WHERE clause is built, so a bad parameter name is reported before a bad
      ' sort clause, and both are reported before any connection opens.
      CheckOrderBy(strOrderBy)
      ' ORDER BY must follow WHERE in T-SQL, so it is appended last.
      sSQL &= " ORDER BY " & strOrderBy
      '----------------------------------------------------------------------------

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          cmd.Parameters.AddRange(aspParams)

          Using da As New SqlDataAdapter(cmd)

            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

  ''' <summary>
  ''' Gets zero or more rows from the "xUsers" table each field is matched if parameters are specified using SQL "LIKE": WHERE [Field] LIKE @Parameter"
  ''' </summary>
  ''' <param name="aspParams">Zero or more field-value pairs (for the WHERE clause). The parameter NAME must match a FIELD name, the VALUE can be a literal or NULL.</param>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN</remarks>
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
    Dim dtxUsers As clsDtxUsers
    Dim asCriteria As List(Of String)
    Dim spParam As SqlParameter
    Dim sSQL As String

    Try
      asCriteria = New List(Of String) 'used to build the WHERE clause criteria

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      '---create the WHERE clause, if any criteria is specified--------------------
      '   add each pair to the WHERE clause
      For Each spParam In aspParams
        'WHERE clause built here
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        If TypeOf (spParam.Value) Is String Then 'field specified in the WHERE clause must use SQL LIKE
          asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else 'must use EQUALITY in the WHERE clause
          asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If asCriteria.Count > 0 Then 'must add WHERE clause getData for requested records
        sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
      End If
      '----------------------------------------------------------------------------

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          cmd.Parameters.AddRange(aspParams)

          Using da As New SqlDataAdapter(cmd)

            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

  ''' <summary>
  ''' Gets zero or more rows from the "xUsers" table sorted by ORDER BY
  ''' </summary>
  ''' <param name="aspParams">Zero or more field-value pairs (for the WHERE clause). The parameter NAME must match a FIELD name, the VALUE can be a literal or NULL.</param>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN ORDER BY @ParameterN"</remarks>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtxUsers
    Dim dtxUsers As clsDtxUsers
    Dim asCriteria As List(Of String)
    Dim spParam As SqlParameter
    Dim sSQL As String

    Try
      asCriteria = New List(Of String) 'used to build the WHERE clause criteria

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      '---create the WHERE clause, if any criteria is specified--------------------
      '   add each pair to the WHERE clause
      For Each spParam In aspParams
        'WHERE clause built here
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Same split as GetDataTableLike: strings are LIKE patterns, all other values are compared
        ' with "=".
        If TypeOf (spParam.Value) Is String Then 'field specified in the WHERE clause must use SQL LIKE
          asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else 'must use EQUALITY in the WHERE clause
          asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If asCriteria.Count > 0 Then 'must add WHERE clause getData for requested records
        sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
      End If

      ' Checked after the WHERE clause is built and before the connection opens, so a bad name or
      ' bad sort text never reaches the server.
      CheckOrderBy(strOrderBy)
      sSQL &= " ORDER BY " & strOrderBy
      '----------------------------------------------------------------------------

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          cmd.Parameters.AddRange(aspParams)

          Using da As New SqlDataAdapter(cmd)

            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

  ''' <summary>
  ''' Gets zero or more rows from the "xUsers" table
  ''' </summary>
  ''' <param name="lngUserID">The "UserID" (for the WHERE clause)</param>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN</remarks>
  Friend Shared Function GetDataTable(ByVal lngUserID As Long) As clsDtxUsers
    Dim dtxUsers As clsDtxUsers
    Dim sSQL As String

    Try
      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID"

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          ' Unlike GetDataRow, this returns every row with the given ID as a table, which is empty
          ' when none match.
          cmd.Parameters.AddWithValue("@UserID", lngUserID)

          Using da As New SqlDataAdapter(cmd)

            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

  ''' <summary>
  ''' Gets zero or more rows from the "xUsers" table sorted by ORDER BY
  ''' </summary>
  ''' <param name="lngUserID">The "UserID" (for the WHERE clause)</param>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN ORDER BY @ParameterN"</remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngUserID As Long) As clsDtxUsers
    Dim dtxUsers As clsDtxUsers
    Dim sSQL As String

    Try
      ' The ID goes in as a parameter, while the sort text is pasted in after this check. With a
      ' single-ID filter the sort only orders rows sharing that ID.
      CheckOrderBy(strOrderBy)

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE [UserID] = @UserID ORDER BY " & strOrderBy

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          cmd.Parameters.AddWithValue("@UserID", lngUserID)

          Using da As New SqlDataAdapter(cmd)

            dtxUsers = New clsDtxUsers
            da.Fill(dtxUsers)

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataTable: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dtxUsers
  End Function

#End Region

#Region " DataSet Helper Methods "

  ''' <summary>
  ''' Gets all rows from the "xUsers" table
  ''' </summary>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]</remarks>
  Friend Shared Function GetDataSet() As clsDsxUsers
    Dim dsxUsers As clsDsxUsers
    Dim sSQL As String

    Try
      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)

          Using da As New SqlDataAdapter(cmd)

            dsxUsers = New clsDsxUsers
            ' Fill puts the rows in the DataSet table named "xUsers", adding one if the typed
            ' DataSet has no table of that name.
            da.Fill(dsxUsers, "xUsers")

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dsxUsers
  End Function

  ''' <summary>
  ''' Gets all rows from the "xUsers" table sorted by ORDER BY
  ''' </summary>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] ORDER BY @ParameterN"</remarks>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxUsers
    Dim dsxUsers As clsDsxUsers
    Dim sSQL As String

    Try
      ' Checked before the SQL is built, because the sort text is pasted into it rather than
      ' passed as a parameter.
      CheckOrderBy(strOrderBy)

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] ORDER BY " & strOrderBy

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)

          Using da As New SqlDataAdapter(cmd)

            dsxUsers = New clsDsxUsers
            da.Fill(dsxUsers, "xUsers")

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dsxUsers
  End Function

  ''' <summary>
  ''' Gets zero or more rows from the "xUsers" table
  ''' </summary>
  ''' <param name="aspParams">Zero or more field-value pairs (for the WHERE clause). The parameter NAME must match a FIELD name, the VALUE can be a literal or NULL.</param>
  ''' <returns>Returns all rows found.</returns>
  ''' <remarks>Executes the SQL statement: "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers] WHERE @Parameter1 = Value1, @Parameter2 = Value2, ... @ParameterN = ValueN</remarks>
  Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsxUsers
    Dim dsxUsers As clsDsxUsers
    Dim asCriteria As List(Of String)
    Dim spParam As SqlParameter
    Dim sSQL As String

    Try
      asCriteria = New List(Of String) 'used to build the WHERE clause criteria

      '---build sSQL----------------------------------------------------------------
      sSQL = "SELECT [UserID], [UserName], [UserPassword], [UserIsActive], [PrivilegeID], [ContactID] FROM [xUsers]"

      '---create the WHERE clause, if any criteria is specified--------------------
      '   add each pair to the WHERE clause
      For Each spParam In aspParams
        'WHERE clause built here
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Unlike the Like methods, every value here, strings included, is compared with "=".
        asCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If asCriteria.Count > 0 Then 'must add WHERE clause getData for requested records
        sSQL &= " WHERE " & Join(asCriteria.ToArray, " AND ")
      End If
      '----------------------------------------------------------------------------

      Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
        cn.Open()

        Using cmd As New SqlCommand(sSQL, cn)
          cmd.Parameters.AddRange(aspParams)

          Using da As New SqlDataAdapter(cmd)

            dsxUsers = New clsDsxUsers
            da.Fill(dsxUsers, "xUsers")

          End Using 'da
        End Using 'cmd

        cn.Close()
      End Using 'cn

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxUsers.GetDataSet: Error retrieving data from table ""xUsers"": " & ex.Message, ex)
    End Try

    Return dsxUsers
  End Function

#End Region

  ''' <summary>
  ''' Rejects an ORDER BY clause that holds anything but column names, brackets, dots, commas and spaces.
  ''' </summary>
  Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
    ' Only word characters, whitespace, brackets, dots and commas pass. "[UserName] DESC, UserID"
    ' is accepted, but anything with parentheses, quotes or operators is rejected. Nothing skips
    ' the check, and both Nothing and "" leave a bare ORDER BY that the server rejects as a syntax
    ' error.
    If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\].,]*$") Then
      Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
    End If
  End Sub

End Class
