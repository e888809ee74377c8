' Reads rows of the iInventoryNewPOItem table into the typed table class clsDtiInventoryNewPOItem
' and its row class clsDriInventoryNewPOItem. Each method opens its own connection from
' ApplicationVariables.gConnectionString and selects the same six columns. It fills a new typed
' table through a SqlDataAdapter and returns either the first row or the whole table. The
' overloads that take parameter arrays build their WHERE clause from the parameter names, and the
' Like variants use LIKE for string values. The sort variants add ORDER BY only after
' IsValidNewPOItemOrderBy accepts the caller's text, and most failures come back as an
' ApplicationException that wraps the original error.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryNewPOItem

#Region "DataAccessObjects"

#Region "Fill DataRow"

  ''' <summary>
  ''' With no filter and no ORDER BY, the row returned is whichever one the server sends first, so
  ''' it is not a fixed row. The method returns Nothing when the table is empty.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDriInventoryNewPOItem

    ' This stays Nothing unless the fill returns at least one row, so callers must test the result
    ' for Nothing before using it.
    Dim driInventoryNewPOItem As clsDriInventoryNewPOItem = Nothing

    Try

      Const strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                  "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem()

              sqlAdapter.Fill(dtiInventoryNewPOItem)

              If dtiInventoryNewPOItem.Rows.Count > 0 Then
                ' Only the first row is kept, and any further rows the query returned are dropped.
                driInventoryNewPOItem = dtiInventoryNewPOItem.Rows.Item(0)
              End If

            End Using

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' A thread abort is rethrown as it is, so it reaches the caller as a ThreadAbortException
      ' and is not wrapped by the handler below.
      Throw

    Catch ex As Exception
      ' Any other failure, such as a connection, SQL or fill error, is rethrown as an
      ' ApplicationException. Its message includes the original text, and the original exception
      ' is kept as InnerException.
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return driInventoryNewPOItem

  End Function

  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewPOItem

    Dim driInventoryNewPOItem As clsDriInventoryNewPOItem = Nothing

    Try

      Dim listWhere As New List(Of String)

      Dim strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      For Each sqlParam As SqlParameter In aspParams

        ' Parameter names are checked before any connection is opened, so a bad name fails without
        ' touching the database.
        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        ' The column name in the SQL text comes from the parameter name with its '@' trimmed from
        ' both ends. So the name must spell one of the table's columns, or the server rejects the
        ' query when it runs.
        listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)

      Next

      If listWhere.Count > 0 Then
        ' Conditions are joined with AND. For example, "@NewPONo" and "@NewPOItemNo" give "WHERE
        ' [NewPONo] = @NewPONo AND [NewPOItemNo] = @NewPOItemNo", so a row must satisfy every
        ' parameter.
        strSELECT &= " WHERE " & Join(listWhere.ToArray, " AND ")
      End If

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          ' The caller's own SqlParameter objects are added to this command's collection. ADO.NET
          ' allows a SqlParameter to belong to only one collection at a time.
          sqlCmd.Parameters.AddRange(aspParams)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem()

              sqlAdapter.Fill(dtiInventoryNewPOItem)

              If dtiInventoryNewPOItem.Rows.Count > 0 Then
                driInventoryNewPOItem = dtiInventoryNewPOItem.Rows.Item(0)
              End If

            End Using

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return driInventoryNewPOItem

  End Function

  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewPOItem

    Dim driInventoryNewPOItem As clsDriInventoryNewPOItem = Nothing

    Try

      Dim listWhere As New List(Of String)

      Dim strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      For Each sqlParam As SqlParameter In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        ' The test looks at the runtime type of Value. Values that are Nothing, DBNull, numbers or
        ' dates are not String, so they fall through to an equality test.
        If TypeOf (sqlParam.Value) Is String Then
          ' No wildcards are added here, so a string without % or _ matches like an ordinary
          ' equality test.
          listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
        Else
          listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
        End If

      Next

      If listWhere.Count > 0 Then
        strSELECT &= " WHERE " & Join(listWhere.ToArray, " AND ")
      End If

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          sqlCmd.Parameters.AddRange(aspParams)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem()

              sqlAdapter.Fill(dtiInventoryNewPOItem)

              If dtiInventoryNewPOItem.Rows.Count > 0 Then
                driInventoryNewPOItem = dtiInventoryNewPOItem.Rows.Item(0)
              End If

            End Using

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return driInventoryNewPOItem

  End Function

  '-----------------------------------------------------------------------------

  Friend Shared Function GetDataRow(ByVal intInventoryNewPOItemID As Integer) As clsDriInventoryNewPOItem

    Dim driInventoryNewPOItem As clsDriInventoryNewPOItem = Nothing

    Try

      ' The ID reaches the query as a parameter. The method returns the first row with that ID, or
      ' Nothing when no row has it.
      Const strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                  "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] " & _
                                  "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          ' AddWithValue infers the SQL type from the Integer argument, which gives an int
          ' parameter.
          sqlCmd.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            Using dtiInventoryNewPOItem As New clsDtiInventoryNewPOItem()

              sqlAdapter.Fill(dtiInventoryNewPOItem)

              If dtiInventoryNewPOItem.Rows.Count > 0 Then
                driInventoryNewPOItem = dtiInventoryNewPOItem.Rows.Item(0)
              End If

            End Using

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return driInventoryNewPOItem

  End Function

#End Region

#Region "Fill DataTable"

  ''' <summary>
  ''' Returns every row in the table. On success the result is never Nothing: an empty table comes
  ''' back as a typed table with zero rows.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtiInventoryNewPOItem

    Dim dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

    Try

      Const strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                  "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            ' The table is created inside the Using blocks but is not disposed there, because it
            ' is handed back to the caller, who owns it from then on.
            dtiInventoryNewPOItem = New clsDtiInventoryNewPOItem()

            sqlAdapter.Fill(dtiInventoryNewPOItem)

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    ' This is reached only after a successful fill, because every failure path above throws. So
    ' the variable has always been assigned by the time it is returned.
    Return dtiInventoryNewPOItem

  End Function

  ''' <summary>
  ''' Returns all rows sorted by caller-supplied text, which is appended to the SQL after "ORDER BY
  ''' ".
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryNewPOItem

    Dim dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

    Try

      Const strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                  "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] ORDER BY "

      ' The sort text is joined into the SQL as it is, so this check is what limits it to the
      ' table's columns and ASC or DESC. For example, "InventoryNewPOItemQty ASC, NewPONo" passes
      ' and "NewPONo DESCENDING" fails. The check runs before any connection opens.
      If Not IsValidNewPOItemOrderBy(strOrderBy) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        ' The constant already ends with "ORDER BY ", so "NewPONo DESC" becomes "... FROM
        ' [iInventoryNewPOItem] ORDER BY NewPONo DESC".
        Using sqlCmd As New SqlCommand(strSELECT & strOrderBy, sqlConn)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            dtiInventoryNewPOItem = New clsDtiInventoryNewPOItem()

            sqlAdapter.Fill(dtiInventoryNewPOItem)

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return dtiInventoryNewPOItem

  End Function

  '-----------------------------------------------------------------------------

  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewPOItem

    ' Returns every row that matches all parameters by equality, with the WHERE clause built the
    ' same way as in the filtered GetDataRow. With no parameters it returns the whole table.
    Dim dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

    Try

      Dim listWhere As New List(Of String)

      Dim strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      For Each sqlParam As SqlParameter In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)

      Next

      If listWhere.Count > 0 Then
        strSELECT &= " WHERE " & Join(listWhere.ToArray, " AND ")
      End If

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          sqlCmd.Parameters.AddRange(aspParams)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            dtiInventoryNewPOItem = New clsDtiInventoryNewPOItem()

            sqlAdapter.Fill(dtiInventoryNewPOItem)

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return dtiInventoryNewPOItem

  End Function

  '------------------------------------------------------------------------------------------------------------------------------------------------------------'

  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewPOItem

    ' Combines the equality filter with a validated sort. The WHERE clause is built first because
    ' ORDER BY must come after WHERE in the statement.
    Dim dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

    Try

      Dim listWhere As New List(Of String)

      Dim strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      For Each sqlParam As SqlParameter In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)

      Next

      If listWhere.Count > 0 Then
        strSELECT &= " WHERE " & Join(listWhere.ToArray, " AND ")
      End If

      ' The sort text is still validated before the connection opens, so an invalid order never
      ' reaches the server even when the parameters are valid.
      If Not IsValidNewPOItemOrderBy(strOrderBy) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      ' ORDER BY is added with its own leading space here, unlike GetDataTableSort, whose constant
      ' already ends with the keyword.
      strSELECT &= " ORDER BY " & strOrderBy

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          sqlCmd.Parameters.AddRange(aspParams)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            dtiInventoryNewPOItem = New clsDtiInventoryNewPOItem()

            sqlAdapter.Fill(dtiInventoryNewPOItem)

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return dtiInventoryNewPOItem

  End Function

  '------------------------------------------------------------------------------------------------------------------------------------------------------------'

  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewPOItem

    ' Returns all rows matching the parameters, with LIKE for string values and equality for
    ' everything else. For example, "@NewPONo" set to "12%" and "@InventoryNewPOItemQty" set to 5
    ' give "WHERE [NewPONo] LIKE @NewPONo AND [InventoryNewPOItemQty] = @InventoryNewPOItemQty".
    Dim dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

    Try

      Dim listWhere As New List(Of String)

      Dim strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      For Each sqlParam As SqlParameter In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        If TypeOf (sqlParam.Value) Is String Then
          listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
        Else
          listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
        End If

      Next

      If listWhere.Count > 0 Then
        strSELECT &= " WHERE " & Join(listWhere.ToArray, " AND ")
      End If

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          sqlCmd.Parameters.AddRange(aspParams)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            dtiInventoryNewPOItem = New clsDtiInventoryNewPOItem()

            sqlAdapter.Fill(dtiInventoryNewPOItem)

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return dtiInventoryNewPOItem

  End Function

  '------------------------------------------------------------------------------------------------------------------------------------------------------------'

  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewPOItem

    ' The Like filter plus a validated ORDER BY, built in the same order as GetDataTableSort with
    ' parameters: first the conditions, then the checked sort text.
    Dim dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

    Try

      Dim listWhere As New List(Of String)

      Dim strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

      For Each sqlParam As SqlParameter In aspParams

        If Not sqlParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
        End If

        If TypeOf (sqlParam.Value) Is String Then
          listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
        Else
          listWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
        End If

      Next

      If listWhere.Count > 0 Then
        strSELECT &= " WHERE " & Join(listWhere.ToArray, " AND ")
      End If

      If Not IsValidNewPOItemOrderBy(strOrderBy) Then
        Throw New ApplicationException("Invalid sort order: " & strOrderBy)
      End If

      strSELECT &= " ORDER BY " & strOrderBy

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          sqlCmd.Parameters.AddRange(aspParams)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            dtiInventoryNewPOItem = New clsDtiInventoryNewPOItem()

            sqlAdapter.Fill(dtiInventoryNewPOItem)

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return dtiInventoryNewPOItem

  End Function

  Friend Shared Function GetDataTable(ByVal intInventoryNewPOItemID As Integer) As clsDtiInventoryNewPOItem

    ' Returns a table holding the rows with the given ID, which is empty when none exist, rather
    ' than a single row or Nothing.
    Dim dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

    Try

      Const strSELECT As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], " & _
                                  "[InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] " & _
                                  "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

      Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)

        sqlConn.Open()

        Using sqlCmd As New SqlCommand(strSELECT, sqlConn)

          sqlCmd.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

          Using sqlAdapter As New SqlDataAdapter(sqlCmd)

            dtiInventoryNewPOItem = New clsDtiInventoryNewPOItem()

            sqlAdapter.Fill(dtiInventoryNewPOItem)

          End Using

        End Using

        sqlConn.Close()

      End Using

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & ex.Message, ex)

    End Try

    Return dtiInventoryNewPOItem

  End Function

  ' Accepts only a comma-separated list of the table's columns, each optionally followed by ASC or DESC.
  Private Shared Function IsValidNewPOItemOrderBy(ByVal strOrderBy As String) As Boolean

    ' Nothing is rejected here because Regex.IsMatch throws ArgumentNullException on a null input.
    ' Rejecting it turns the case into the method's own "Invalid sort order" error.
    If strOrderBy Is Nothing Then
      Return False
    End If

    ' One sort item is one of the six column names, optionally inside square brackets, optionally
    ' followed by whitespace and ASC or DESC.
    Const strColumn As String = "\[?(InventoryNewPOItemID|InventoryNewPOItemDate|InventoryNewPOItemUserName|InventoryNewPOItemQty|NewPONo|NewPOItemNo)\]?(\s+(ASC|DESC))?"

    ' The ^ and $ anchors force the whole string to be a list of sort items separated by commas,
    ' with optional spaces. An empty string or any extra text fails. Because of IgnoreCase, "
    ' newpono desc , [InventoryNewPOItemDate] " is accepted.
    Return Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", RegexOptions.IgnoreCase)

  End Function

#End Region

#End Region

End Class
