' Reads and writes rows of the xCompanies table. The two Update overloads run on a connection and
' transaction that the caller supplies. Each read method opens its own connection from
' gConnectionString and fills a clsDtxCompanies through a SqlDataAdapter. It then returns either
' the filled table or its first row cast to clsDrxCompanies. The ParamArray overloads build their
' SET or WHERE clause from the parameter names, so each name must be "@" followed by a real column
' name. The sort overloads check the caller's ORDER BY text with IsValidCompanyOrderBy before
' adding it to the SQL, and every method except that check wraps its failures in an
' ApplicationException that keeps the original as the inner exception.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxCompanies

  ''' <summary>
  ''' Overwrites all nine data columns of the row whose CompanyID matches, inside the caller's
  ''' transaction. The caller owns the connection and transaction, and the connection must already
  ''' be open. The affected-row count is not checked, so an ID that matches no row changes nothing
  ''' and raises no error.
  ''' </summary>
  Friend Shared Sub Update( _
   ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal lngCompanyID As Long, _
   ByVal strCompanyCode As String, _
   ByVal strCompanyName As String, _
   ByVal strCompanyABN As String, _
   ByVal dtCompanyDate As Date, _
   ByVal blnCompanyIsActive As Boolean, _
   ByVal strCompanyNote As String, _
   ByVal lngCompanyTypeID As Long, _
   ByVal strCompanyWebsite As String, _
   ByVal strCompanyPricingLevel As String)

    Dim strSql As String

    Try

      ' The @names in this text must match the names added below, because SqlClient binds
      ' parameters by name and not by the order they are added.
      strSql = _
       "UPDATE [xCompanies] SET" & _
 " [CompanyCode] = @CompanyCode," & _
 " [CompanyName] = @CompanyName," & _
 " [CompanyABN] = @CompanyABN," & _
 " [CompanyDate] = @CompanyDate," & _
 " [CompanyIsActive] = @CompanyIsActive," & _
 " [CompanyNote] = @CompanyNote," & _
 " [CompanyTypeID] = @CompanyTypeID," & _
 " [CompanyWebsite] = @CompanyWebsite," & _
 " [CompanyPricingLevel] = @CompanyPricingLevel" & _
 " WHERE [CompanyID] = @CompanyID"

      ' Passing stTransaction enlists the command in the caller's unit of work, so the update
      ' commits or rolls back with everything else the caller does in that transaction.
      Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

        With cmdCommand.Parameters
          .Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID
          .Add("@CompanyCode", SqlDbType.NVarChar).Value = strCompanyCode
          .Add("@CompanyName", SqlDbType.NVarChar).Value = strCompanyName
          .Add("@CompanyABN", SqlDbType.NVarChar).Value = strCompanyABN
          .Add("@CompanyDate", SqlDbType.DateTime).Value = dtCompanyDate
          .Add("@CompanyIsActive", SqlDbType.Bit).Value = blnCompanyIsActive
          .Add("@CompanyNote", SqlDbType.NVarChar).Value = strCompanyNote
          .Add("@CompanyTypeID", SqlDbType.BigInt).Value = lngCompanyTypeID
          .Add("@CompanyWebsite", SqlDbType.NVarChar).Value = strCompanyWebsite
          ' For the pricing level only, Nothing is turned into DBNull.Value so the column is
          ' stored as SQL NULL. The other string arguments are passed as given.
          If strCompanyPricingLevel Is Nothing Then
            .Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = DBNull.Value
          Else
            .Add("@CompanyPricingLevel", SqlDbType.NVarChar).Value = strCompanyPricingLevel
          End If
        End With

        cmdCommand.ExecuteNonQuery()

      End Using

    Catch excError As Threading.ThreadAbortException
      ' ThreadAbortException is rethrown untouched so it keeps its type, and the general handler
      ' below never sees it. The same pattern is used in every method here.
      Throw
    Catch excError As Exception
      ' The message gets a method and table prefix, and excError is kept as InnerException so
      ' callers can still reach the original SqlException.
      Throw New ApplicationException("clsDbxCompanies.Update: Error updating record in table ""xCompanies"": " & excError.Message, excError)
    End Try

  End Sub

  ''' <summary>
  ''' Update specified parameters on an existing record in the ''xCompanies'' table
  ''' </summary>
  Friend Shared Sub Update( _
   ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal lngCompanyID As Long, _
   ByVal ParamArray aspParams() As SqlParameter)

    ' Collects one "[Column] = @Column" fragment per parameter. For example, @CompanyName and
    ' @CompanyNote give "UPDATE [xCompanies] SET [CompanyName] = @CompanyName, [CompanyNote] =
    ' @CompanyNote WHERE [CompanyID] = @CompanyID".
    Dim asList As New List(Of String)
    Dim strSql As String

    Try

      For Each spParam As SqlParameter In aspParams
        ' The name check runs before any SQL is built, so a malformed name fails fast and is then
        ' wrapped by the handler below.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' The column name comes straight from the parameter name with its leading "@" removed, so
        ' it must spell an existing column exactly. With no parameters at all, the SET list is
        ' empty and the statement fails when executed.
        asList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      Next

      strSql = "UPDATE [xCompanies] SET " & String.Join(", ", asList.ToArray) & " WHERE [CompanyID] = @CompanyID"

      Using cmdCommand As New SqlCommand(strSql, scConnection, stTransaction)

        ' The key is added as a separate parameter and is not part of aspParams.
        cmdCommand.Parameters.Add("@CompanyID", SqlDbType.BigInt).Value = lngCompanyID

        ' AddRange attaches the caller's own SqlParameter objects. A SqlParameter can belong to
        ' only one parameter collection at a time, so callers should create fresh objects for each
        ' call.
        cmdCommand.Parameters.AddRange(aspParams)

        cmdCommand.ExecuteNonQuery()

      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.Update: Error updating record in table ""xCompanies"": " & excError.Message, excError)
    End Try

  End Sub

  ''' <summary>
  ''' Runs an unfiltered, unordered SELECT and returns the first row that comes back, or Nothing
  ''' when the table is empty. Without an ORDER BY, this query does not decide which row is first.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDrxCompanies
    ' *****************************************************************
    ' Purpose: To retrieve a record on the ''xCompanies'' table.

    Dim drxCompanies As clsDrxCompanies = Nothing

    Dim strSql As String

    Try

      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

      ' Each read method opens and closes its own connection, so none of them can see uncommitted
      ' changes made through an Update call's transaction.
      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            Using dtxCompanies As New clsDtxCompanies

              odaAdapter.Fill(dtxCompanies)

              If dtxCompanies.Rows.Count > 0 Then
                ' The cast relies on clsDtxCompanies producing clsDrxCompanies rows. If it did
                ' not, the InvalidCastException would surface wrapped by the handler below.
                drxCompanies = DirectCast(dtxCompanies.Rows(0), clsDrxCompanies)
              End If

            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return drxCompanies

  End Function

  ''' <summary>
  ''' Returns the first row where every given column equals its parameter value, with the conditions
  ''' joined by AND. With no parameters it behaves like the parameterless overload.
  ''' </summary>
  Friend Shared Function GetDataRow( _
   ByVal ParamArray aspParams() As SqlParameter) _
   As clsDrxCompanies

    ' *****************************************************************
    ' Purpose: To retrieve a record on the ''xCompanies'' table.

    Dim drxCompanies As clsDrxCompanies = Nothing

    Dim asList As List(Of String)
    Dim strSql As String

    Try

      asList = New List(Of String)
      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Trim removes "@" from both ends of the name. For example, @CompanyCode set to a code
        ' value produces " WHERE [CompanyCode] = @CompanyCode".
        asList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If asList.Count > 0 Then
        ' The WHERE clause is added only when there is at least one condition, so an empty
        ' ParamArray leaves the SELECT unfiltered and syntactically valid.
        strSql &= " WHERE " & Join(asList.ToArray, " AND ")
      End If

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          cmdCommand.Parameters.AddRange(aspParams)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            Using dtxCompanies As New clsDtxCompanies

              odaAdapter.Fill(dtxCompanies)

              If dtxCompanies.Rows.Count > 0 Then
                drxCompanies = DirectCast(dtxCompanies.Rows(0), clsDrxCompanies)
              End If

            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return drxCompanies

  End Function

  Friend Shared Function GetDataRowLike( _
   ByVal ParamArray aspParams() As SqlParameter) _
   As clsDrxCompanies

    ' *****************************************************************
    ' Purpose: To retrieve a record on the ''xCompanies'' table.

    Dim drxCompanies As clsDrxCompanies = Nothing

    Dim asList As List(Of String)
    Dim strSql As String

    Try

      asList = New List(Of String)
      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' The choice depends on the runtime type of Value, not on SqlDbType. An NVarChar parameter
        ' whose Value is DBNull or Nothing therefore falls through to "=".
        If TypeOf spParam.Value Is String Then
          asList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          asList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If asList.Count > 0 Then
        strSql &= " WHERE " & Join(asList.ToArray, " AND ")
      End If

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          cmdCommand.Parameters.AddRange(aspParams)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            Using dtxCompanies As New clsDtxCompanies

              odaAdapter.Fill(dtxCompanies)

              If dtxCompanies.Rows.Count > 0 Then
                drxCompanies = DirectCast(dtxCompanies.Rows(0), clsDrxCompanies)
              End If

            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return drxCompanies

  End Function

  ''' <summary>
  ''' Looks up a single company by its key and returns Nothing when no row has that CompanyID.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal lngCompanyID As Long) As clsDrxCompanies
    ' *****************************************************************
    ' Purpose: To retrieve a record on the ''xCompanies'' table.

    Dim drxCompanies As clsDrxCompanies = Nothing

    Dim strSql As String

    Try

      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies] WHERE [CompanyID] = @CompanyID"

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          ' AddWithValue infers BigInt from the Long argument, which matches the type used for
          ' @CompanyID in Update.
          cmdCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            Using dtxCompanies As New clsDtxCompanies

              odaAdapter.Fill(dtxCompanies)

              If dtxCompanies.Rows.Count > 0 Then
                drxCompanies = DirectCast(dtxCompanies.Rows(0), clsDrxCompanies)
              End If

            End Using
          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return drxCompanies

  End Function

  ''' <summary>
  ''' Returns every row in the table, unordered. An empty table gives an empty clsDtxCompanies, not
  ''' Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtxCompanies
    ' *****************************************************************
    ' Purpose: To retrieve records from the ''xCompanies'' table.

    Dim dtxCompanies As clsDtxCompanies
    Dim strSql As String

    Try

      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            ' Unlike the GetDataRow methods, the table is not in a Using block here, because it is
            ' the return value and must stay usable after the method exits.
            dtxCompanies = New clsDtxCompanies

            odaAdapter.Fill(dtxCompanies)

          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return dtxCompanies

  End Function

  ''' <summary>
  ''' Returns all rows sorted by strOrderBy. That text is joined into the SQL directly because ORDER
  ''' BY columns cannot be passed as parameters, so it is validated first.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
   ByVal strOrderBy As String) _
   As clsDtxCompanies
    ' *****************************************************************
    ' Purpose: To retrieve records from the ''xCompanies'' table.

    Dim dtxCompanies As clsDtxCompanies
    Dim strSql As String

    Try

      If Not IsValidCompanyOrderBy(strOrderBy) Then
        ' This exception is caught by the general handler below and wrapped again. The caller
        ' therefore sees "clsDbxCompanies.GetDataTable: Error retrieving data ...: Invalid sort
        ' order: x".
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies] ORDER BY " & strOrderBy

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            dtxCompanies = New clsDtxCompanies

            odaAdapter.Fill(dtxCompanies)

          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return dtxCompanies

  End Function

  ''' <summary>
  ''' Returns all rows where every given column equals its parameter value, with the conditions
  ''' joined by AND. With no parameters, it returns the whole table.
  ''' </summary>
  Friend Shared Function GetDataTable( _
   ByVal ParamArray aspParams() As SqlParameter) _
   As clsDtxCompanies

    ' *****************************************************************
    ' Purpose: To retrieve records from the ''xCompanies'' table.

    Dim dtxCompanies As clsDtxCompanies
    Dim asList As List(Of String)
    Dim strSql As String

    Try

      asList = New List(Of String)
      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        asList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If asList.Count > 0 Then
        strSql &= " WHERE " & Join(asList.ToArray, " AND ")
      End If

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          cmdCommand.Parameters.AddRange(aspParams)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            dtxCompanies = New clsDtxCompanies

            odaAdapter.Fill(dtxCompanies)

          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return dtxCompanies

  End Function

  ''' <summary>
  ''' Combines the equality filter with a validated sort. WHERE must be appended before ORDER BY for
  ''' the statement to parse.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
   ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
   As clsDtxCompanies

    ' *****************************************************************
    ' Purpose: To retrieve records from the ''xCompanies'' table.

    Dim dtxCompanies As clsDtxCompanies
    Dim asList As List(Of String)
    Dim strSql As String

    Try

      asList = New List(Of String)
      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        asList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If asList.Count > 0 Then
        strSql &= " WHERE " & Join(asList.ToArray, " AND ")
      End If

      ' Validation happens after the WHERE text is built but before any connection is opened, so a
      ' bad sort string never reaches the server.
      If Not IsValidCompanyOrderBy(strOrderBy) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      strSql &= " ORDER BY " & strOrderBy

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          cmdCommand.Parameters.AddRange(aspParams)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            dtxCompanies = New clsDtxCompanies

            odaAdapter.Fill(dtxCompanies)

          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return dtxCompanies

  End Function

  ''' <summary>
  ''' The table version of GetDataRowLike: string values are compared with LIKE, other values with
  ''' "=", and all conditions are joined by AND.
  ''' </summary>
  Friend Shared Function GetDataTableLike( _
   ByVal ParamArray aspParams() As SqlParameter) _
   As clsDtxCompanies

    ' *****************************************************************
    ' Purpose: To retrieve records from the ''xCompanies'' table.

    Dim dtxCompanies As clsDtxCompanies
    Dim asList As List(Of String)
    Dim strSql As String

    Try

      asList = New List(Of String)
      strSql = _
        "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' A value such as "%Pty%" returns every row whose column contains "Pty". A numeric value
        ' such as 3 for @CompanyTypeID gives "[CompanyTypeID] = @CompanyTypeID".
        If TypeOf spParam.Value Is String Then
          asList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          asList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If asList.Count > 0 Then
        strSql &= " WHERE " & Join(asList.ToArray, " AND ")
      End If

      Using cnConnection As New SqlConnection(gConnectionString)
        cnConnection.Open()
        Using cmdCommand As New SqlCommand(strSql, cnConnection)

          cmdCommand.Parameters.AddRange(aspParams)

          Using odaAdapter As New SqlDataAdapter(cmdCommand)

            dtxCompanies = New clsDtxCompanies

            odaAdapter.Fill(dtxCompanies)

          End Using
        End Using
        cnConnection.Close()
      End Using

    Catch excError As Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & excError.Message, excError)
    End Try

    Return dtxCompanies

  End Function

  ''' <summary>
  ''' Checks that a sort order lists only columns of the ''xCompanies'' table, each with an optional direction
  ''' </summary>
  Private Shared Function IsValidCompanyOrderBy(ByVal strOrderBy As String) As Boolean

    ' One sort item is an optional "xCompanies." prefix, one of the ten selected column names, and
    ' an optional ASC or DESC after whitespace. Brackets around the table and column are optional.
    Const strColumn As String = _
      "(\[?xCompanies\]?\.)?\[?(CompanyID|CompanyCode|CompanyName|CompanyABN|CompanyDate|CompanyIsActive|CompanyNote|CompanyTypeID|CompanyWebsite|CompanyPricingLevel)\]?(\s+(ASC|DESC))?"

    ' The ^ and $ anchors force the whole string to be a comma-separated list of such items, with
    ' spaces allowed around commas. Matching ignores case, and Nothing returns False without
    ' calling Regex. For example, "companyname desc, [CompanyID]" passes, but "CompanyName, 1" and
    ' an empty string fail because each item must be a listed column.
    Return strOrderBy IsNot Nothing AndAlso _
      Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", RegexOptions.IgnoreCase)

  End Function

End Class
