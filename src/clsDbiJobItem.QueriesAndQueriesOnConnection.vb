' Runs read-only SELECT queries for the five columns of the iJobItem table and returns the results
' as a clsDsiJobItem, a clsDtiJobItem or a single clsDriJobItem. Each query starts from the same
' column list. Callers can filter it with SqlParameters: each parameter name, minus its leading @,
' is used as a column name, and the conditions are joined with AND. The Like variants switch
' string-valued conditions to LIKE, and the Sort variants append an ORDER BY that ValidOrderBy has
' checked. Methods returning a clsDsiJobItem open and close their own connection from
' gConnectionString. The others run on a connection the caller passes in and keeps. Every failure
' except a thread abort comes back as an ApplicationException wrapping the original error.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiJobItem

  ''' <summary>
  ''' Checks a caller-supplied ORDER BY text before it is pasted into SQL. Only the five iJobItem
  ''' column names are accepted, each optionally in brackets and optionally followed by ASC or DESC,
  ''' separated by commas. The text is returned unchanged, including its spacing and bracket style.
  ''' </summary>
  Private Shared Function ValidOrderBy( _
      ByVal strOrderBy As String _
      ) As String
    ' One sort term. Whitespace is allowed on either side, and ASC or DESC needs at least one
    ' space before it. For example, "[JobID] desc" matches, but "JobIDDESC" does not.
    Dim strColumn As String = "\s*\[?(JobItemID|JobID|ItemID|JobItemQty|JobItemSerial)\]?(\s+(ASC|DESC))?\s*"
    ' The pattern is anchored at both ends and needs at least one term, so Nothing, an empty
    ' string and a trailing comma all throw. IgnoreCase lets "jobid, itemid asc" pass.
    If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^" & strColumn & "(," & strColumn & ")*$", RegexOptions.IgnoreCase) Then
      Throw New ApplicationException("Invalid sort order: " & strOrderBy)
    End If
    Return strOrderBy
  End Function

  ''' <summary>
  ''' Returns the rows matching every parameter by equality, sorted by strOrderBy. Passing no
  ''' parameters returns the whole table sorted.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDsiJobItem
    Try

      Dim aList As New List(Of String)
      Dim sqlParam As SqlParameter
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      ' Builds one condition per parameter. For example, a parameter named "@JobID" becomes
      ' "[JobID] = @JobID", so the parameter name must match a column name.
      For Each sqlParam In aspParams
        ' Names without a leading @ are rejected before any SQL runs. Trim then strips the @ from
        ' both ends to get the column name.
        If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
      Next
      ' With an empty ParamArray no WHERE clause is added, so every row is selected.
      If aList.Count > 0 Then
        strSql &= " WHERE " & Join(aList.ToArray, " AND ")
      End If
      ' Validation runs inside the Try. A rejected sort order therefore surfaces as an
      ' ApplicationException wrapped in a second one by the catch below.
      strSql &= " ORDER BY " & ValidOrderBy(strOrderBy)

      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          ' The same SqlParameter objects are attached to the command. ADO.NET lets a parameter
          ' belong to only one collection at a time, so callers should pass fresh instances to
          ' each call.
          scCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetDataSetSort = New clsDsiJobItem
            ' Fill loads the rows into the dataset's table named iJobItem, which it creates if the
            ' dataset has no table of that name.
            daAdapter.Fill(GetDataSetSort, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      ' Thread aborts are rethrown unchanged, so the general handler below does not wrap them.
      Throw

    Catch Ex As Exception
      ' Wraps any other error, including the '@' and sort-order checks, with the table name in the
      ' message. The original error is kept as InnerException.
      Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Like GetDataSetSort but unsorted. String-valued parameters are compared with LIKE, and all
  ''' other parameters with equality.
  ''' </summary>
  Friend Shared Function GetDataSetLike( _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDsiJobItem
    Try

      Dim aList As New List(Of String)
      Dim sqlParam As SqlParameter
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      For Each sqlParam In aspParams
        If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        ' The value is passed to LIKE as given, so the caller supplies the wildcards. For example,
        ' "AB%" on @JobItemSerial matches serials starting with AB, while "AB" alone behaves like
        ' an equality test. A value of Nothing is not a String and falls through to "=".
        If TypeOf sqlParam.Value Is String Then
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
        Else
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
        End If
      Next
      If aList.Count > 0 Then
        strSql &= " WHERE " & Join(aList.ToArray, " AND ")
      End If

      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetDataSetLike = New clsDsiJobItem
            daAdapter.Fill(GetDataSetLike, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Combines the LIKE filtering of GetDataSetLike with the validated ORDER BY of GetDataSetSort.
  ''' The sort order is appended after the WHERE clause.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort( _
      ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDsiJobItem
    Try

      Dim aList As New List(Of String)
      Dim sqlParam As SqlParameter
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      For Each sqlParam In aspParams
        If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        If TypeOf sqlParam.Value Is String Then
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
        Else
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
        End If
      Next
      If aList.Count > 0 Then
        strSql &= " WHERE " & Join(aList.ToArray, " AND ")
      End If
      strSql &= " ORDER BY " & ValidOrderBy(strOrderBy)

      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetDataSetLikeSort = New clsDsiJobItem
            daAdapter.Fill(GetDataSetLikeSort, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Loads the row with the given JobItemID into a new clsDsiJobItem. The table is left empty when
  ''' no row has that ID.
  ''' </summary>
  Friend Shared Function GetDataSet( _
      ByVal lngJobItemID As Long _
      ) As clsDsiJobItem
    Try

      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" & _
        " WHERE [JobItemID] = @JobItemID"
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          ' AddWithValue infers the SQL type from the Long argument.
          scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetDataSet = New clsDsiJobItem
            daAdapter.Fill(GetDataSet, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Single-ID lookup like GetDataSet(Long), with a validated ORDER BY appended to the query.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal lngJobItemID As Long _
      ) As clsDsiJobItem
    Try

      ' ValidOrderBy runs while the SQL string is being built, before the connection is opened, so
      ' an invalid order never reaches the server.
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" & _
        " WHERE [JobItemID] = @JobItemID ORDER BY " & ValidOrderBy(strOrderBy)
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetDataSetSort = New clsDsiJobItem
            daAdapter.Fill(GetDataSetSort, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Same query and result as GetDataSet(Long). It differs only in the method name reported in
  ''' error messages.
  ''' </summary>
  Friend Shared Function GetRecord( _
      ByVal lngJobItemID As Long _
      ) As clsDsiJobItem
    Try

      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" & _
        " WHERE [JobItemID] = @JobItemID"
      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetRecord = New clsDsiJobItem
            daAdapter.Fill(GetRecord, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetRecord: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Equality-filtered lookup into a new clsDsiJobItem. Every matching row is loaded, not just one,
  ''' and no parameters means the whole table.
  ''' </summary>
  Friend Shared Function GetRecord( _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDsiJobItem
    Try

      Dim aList As New List(Of String)
      Dim sqlParam As SqlParameter
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      For Each sqlParam In aspParams
        If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
      Next
      If aList.Count > 0 Then
        strSql &= " WHERE " & Join(aList.ToArray, " AND ")
      End If

      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetRecord = New clsDsiJobItem
            daAdapter.Fill(GetRecord, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetRecord: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' LIKE-filtered counterpart of GetRecord. String parameters use LIKE and all others use "=".
  ''' </summary>
  Friend Shared Function GetRecordLike( _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDsiJobItem
    Try

      Dim aList As New List(Of String)
      Dim sqlParam As SqlParameter
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      For Each sqlParam In aspParams
        If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        If TypeOf sqlParam.Value Is String Then
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
        Else
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
        End If
      Next
      If aList.Count > 0 Then
        strSql &= " WHERE " & Join(aList.ToArray, " AND ")
      End If

      Using scConnection As New SqlConnection(gConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSql, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using daAdapter As New SqlDataAdapter(scCommand)
            GetRecordLike = New clsDsiJobItem
            daAdapter.Fill(GetRecordLike, "iJobItem")
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetRecord: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Reads the whole table on the caller's connection and returns only its first row. The order of
  ''' rows is whatever the server returns, because no ORDER BY is given.
  ''' </summary>
  Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection _
      ) As clsDriJobItem
    ' Starts as Nothing, which is the result when no rows come back.
    GetDataRow = Nothing

    Try

      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      ' The connection is neither opened nor disposed here. SqlDataAdapter.Fill opens a closed
      ' connection itself and closes it again afterwards, and an already-open connection is left
      ' open.
      Using scCommand As New SqlCommand(strSql, scConnection)
        Using daAdapter As New SqlDataAdapter(scCommand)
          Using dtItem As New clsDtiJobItem
            daAdapter.Fill(dtItem)
            ' Any rows after the first are discarded.
            If dtItem.Rows.Count > 0 Then
              GetDataRow = CType(dtItem.Rows(0), clsDriJobItem)
            End If
          End Using
        End Using
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataRow: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Equality-filtered single-row lookup on the caller's connection. It returns the first matching
  ''' row or Nothing, and with no parameters it returns the table's first row.
  ''' </summary>
  Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDriJobItem
    GetDataRow = Nothing

    Try

      Dim aList As New List(Of String)
      Dim sqlParam As SqlParameter
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      For Each sqlParam In aspParams
        If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
      Next
      If aList.Count > 0 Then
        strSql &= " WHERE " & Join(aList.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSql, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using daAdapter As New SqlDataAdapter(scCommand)
          Using dtItem As New clsDtiJobItem
            daAdapter.Fill(dtItem)
            If dtItem.Rows.Count > 0 Then
              GetDataRow = CType(dtItem.Rows(0), clsDriJobItem)
            End If
          End Using
        End Using
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataRow: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' LIKE-filtering counterpart of the parameterised GetDataRow: string parameters use LIKE, all
  ''' others use "=". It returns the first match or Nothing.
  ''' </summary>
  Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDriJobItem
    GetDataRowLike = Nothing

    Try

      Dim aList As New List(Of String)
      Dim sqlParam As SqlParameter
      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      For Each sqlParam In aspParams
        If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        If TypeOf sqlParam.Value Is String Then
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
        Else
          aList.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
        End If
      Next
      If aList.Count > 0 Then
        strSql &= " WHERE " & Join(aList.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSql, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using daAdapter As New SqlDataAdapter(scCommand)
          Using dtItem As New clsDtiJobItem
            daAdapter.Fill(dtItem)
            If dtItem.Rows.Count > 0 Then
              GetDataRowLike = CType(dtItem.Rows(0), clsDriJobItem)
            End If
          End Using
        End Using
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataRow: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Looks up one row by JobItemID on the caller's connection. It returns Nothing when the ID is
  ''' not found.
  ''' </summary>
  Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal lngJobItemID As Long _
      ) As clsDriJobItem
    GetDataRow = Nothing

    Try

      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]" & _
        " WHERE [JobItemID] = @JobItemID"
      Using scCommand As New SqlCommand(strSql, scConnection)
        scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)
        Using daAdapter As New SqlDataAdapter(scCommand)
          Using dtItem As New clsDtiJobItem
            daAdapter.Fill(dtItem)
            If dtItem.Rows.Count > 0 Then
              GetDataRow = CType(dtItem.Rows(0), clsDriJobItem)
            End If
          End Using
        End Using
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataRow: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

  ''' <summary>
  ''' Reads every row of iJobItem into a new clsDtiJobItem on the caller's connection, with no
  ''' filter or ordering. The returned table belongs to the caller.
  ''' </summary>
  Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection _
      ) As clsDtiJobItem
    Try

      Dim strSql As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"
      Using scCommand As New SqlCommand(strSql, scConnection)
        Using daAdapter As New SqlDataAdapter(scCommand)
          ' If Fill throws, the exception is rethrown, so the caller never receives a half-filled
          ' table.
          GetDataTable = New clsDtiJobItem
          daAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch Ex As System.Threading.ThreadAbortException
      Throw

    Catch Ex As Exception
      Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & Ex.Message, Ex)

    End Try

  End Function

End Class
