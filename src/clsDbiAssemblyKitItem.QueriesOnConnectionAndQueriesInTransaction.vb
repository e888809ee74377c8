' Reads rows of the iAssemblyKitItem table into the typed data set, data table and data row
' classes. Every method builds a SELECT of the same four columns. Some add a WHERE clause built
' from the names of caller-supplied SqlParameters, using equality or LIKE, and some add an ORDER
' BY that ValidateOrderBy checks first. Each then fills through a SqlDataAdapter on the caller's
' connection. The data set methods run without a transaction; the row and table methods attach the
' caller's transaction to the command. Every failure except a thread abort is rethrown as an
' ApplicationException whose message names the method and table.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiAssemblyKitItem

  ''' <summary>
  ''' Checks the ORDER BY text because it is concatenated into the SQL rather than passed as a
  ''' parameter. The pattern accepts a comma-separated list of column references, each optionally
  ''' prefixed by one qualifier, optionally bracketed, and optionally followed by ASC or DESC.
  ''' Example: "[AssemblyKitID] DESC, a.ItemID" passes. "ItemID; DELETE" fails at the semicolon.
  ''' Nothing is turned into "", and "" fails because at least one word is required, so a sort
  ''' column is mandatory. The input is returned unchanged, not normalised.
  ''' </summary>
  Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

    If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
      ' Raised inside the callers' Try blocks, so callers see this wrapped in their own
      ' ApplicationException with this one as the inner exception.
      Throw New ApplicationException("Invalid sort order: " & strOrderBy)
    End If
    Return strOrderBy

  End Function

  ''' <summary>
  ''' Filters by equality on every parameter and sorts by the validated ORDER BY text. The result is
  ''' a new typed data set holding the matching rows. No parameters means no WHERE clause, so the
  ''' whole table is returned in the requested order.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAssemblyKitItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      For Each spParam As SqlParameter In aspParams
        ' The column name is taken from the parameter name, so the name must carry the SQL marker
        ' that the WHERE text refers to.
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Example: "@ItemID" is trimmed to "ItemID" and produces "[ItemID] = @ItemID". Trim
        ' removes "@" from both ends of the name.
        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then
        ' Join with " AND " means a row must satisfy every condition. Two parameters give
        ' "[AssemblyKitID] = @AssemblyKitID AND [ItemID] = @ItemID".
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      ' Validation happens after the WHERE clause is built, so a bad sort string fails before any
      ' database call is made.
      strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' The caller's own parameter objects are attached to this command, supplying the values
        ' for the markers written into the WHERE text.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          ' The table name is given so the adapter fills the data set's iAssemblyKitItem table
          ' rather than creating a default "Table". The adapter opens and closes the connection
          ' itself if it is closed.
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          ' Returning inside the Using blocks disposes the command and adapter, while the filled
          ' data set stays with the caller.
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' A thread abort is rethrown as is, so it is not hidden inside an ApplicationException.
      Throw
    Catch ex As Exception
      ' Every other failure is wrapped with the original as InnerException. The message prefix
      ' here is shared with the other data set methods.
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Same as the unsorted equality filter, except that string-valued parameters are matched with
  ''' LIKE. The caller can therefore pass wildcards such as "%bolt%" in the value. The rows come
  ''' back in no requested order.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAssemblyKitItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Only a String value selects LIKE. Numbers, DBNull and Nothing all fall through to
        ' equality, because TypeOf Nothing Is String is False.
        If TypeOf spParam.Value Is String Then
          ' Example: "@ItemID" with value "A%" gives "[ItemID] LIKE @ItemID" and matches every
          ' ItemID starting with "A".
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Combines the LIKE-for-strings filter with the validated ORDER BY, in that clause order as SQL
  ''' requires.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAssemblyKitItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Fetches the rows whose AssemblyKitItemID equals the given value into a new typed data set. The
  ''' set is empty when nothing matches.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngAssemblyKitItemID As Long) As clsDsiAssemblyKitItem

    Try
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]" & _
                             " WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

      Using scCommand As New SqlCommand(strSQL, scConnection)
        ' AddWithValue infers the parameter type from the Long argument, which maps to a SQL
        ' bigint.
        scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' The ID lookup with an ORDER BY appended. The sort string is validated while the SQL text is
  ''' being built, before the command exists.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngAssemblyKitItemID As Long) As clsDsiAssemblyKitItem

    Try
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]" & _
                             " WHERE [AssemblyKitItemID] = @AssemblyKitItemID" & _
                             " ORDER BY " & ValidateOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' The same query and result as the ID-based data set lookup; only the error message prefix
  ''' differs.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngAssemblyKitItemID As Long) As clsDsiAssemblyKitItem

    Try
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]" & _
                             " WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetRecord: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' The equality-filter query without sorting, returning a data set. A single record is not
  ''' enforced, so several matching rows are all filled in.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAssemblyKitItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetRecord: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' The LIKE-for-strings filter without sorting. It can return many rows when wildcards are used.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAssemblyKitItem

    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsiThis As New clsDsiAssemblyKitItem
          sdaAdapter.Fill(dsiThis, "iAssemblyKitItem")
          Return dsiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetRecord: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Runs the unfiltered SELECT under the given transaction and returns the first row the adapter
  ''' produced. It returns Nothing when the table is empty.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriAssemblyKitItem

    ' Starts as Nothing so that an empty result reaches the final Return unchanged.
    Dim driThis As clsDriAssemblyKitItem = Nothing
    Try

      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      ' Passing the transaction lets the command run on a connection that has a pending
      ' transaction, and see that transaction's uncommitted writes.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtiThis As New clsDtiAssemblyKitItem
            ' Fill without a table name fills this typed table directly.
            sdaAdapter.Fill(dtiThis)
            ' The cast relies on the typed table producing rows of the typed row class.
            If dtiThis.Rows.Count > 0 Then driThis = CType(dtiThis.Rows(0), clsDriAssemblyKitItem)
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

    ' Returned after the Try, so the normal path and the no-row path share one exit.
    Return driThis

  End Function

  ''' <summary>
  ''' Equality filter on each parameter, run inside the transaction. Only the first matching row is
  ''' returned, or Nothing when none match.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriAssemblyKitItem

    Dim driThis As clsDriAssemblyKitItem = Nothing
    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' Example: "@AssemblyKitID" with value 5 gives "[AssemblyKitID] = @AssemblyKitID", which
        ' limits the rows to kit 5.
        lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtiThis As New clsDtiAssemblyKitItem
            sdaAdapter.Fill(dtiThis)
            If dtiThis.Rows.Count > 0 Then driThis = CType(dtiThis.Rows(0), clsDriAssemblyKitItem)
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

    Return driThis

  End Function

  ''' <summary>
  ''' LIKE-for-strings filter inside the transaction, returning the first matching row or Nothing.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriAssemblyKitItem

    Dim driThis As clsDriAssemblyKitItem = Nothing
    Try
      Dim lstWhere As New List(Of String)
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' The choice between LIKE and equality is made per parameter, so string and non-string
        ' filters can be mixed in one call.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtiThis As New clsDtiAssemblyKitItem
            sdaAdapter.Fill(dtiThis)
            If dtiThis.Rows.Count > 0 Then driThis = CType(dtiThis.Rows(0), clsDriAssemblyKitItem)
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

    Return driThis

  End Function

  ''' <summary>
  ''' Looks up one row by AssemblyKitItemID within the transaction. It returns Nothing when the ID
  ''' is not found.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngAssemblyKitItemID As Long) As clsDriAssemblyKitItem

    Dim driThis As clsDriAssemblyKitItem = Nothing
    Try

      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem] WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtiThis As New clsDtiAssemblyKitItem
            sdaAdapter.Fill(dtiThis)
            If dtiThis.Rows.Count > 0 Then driThis = CType(dtiThis.Rows(0), clsDriAssemblyKitItem)
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

    Return driThis

  End Function

  ''' <summary>
  ''' Fills and returns a new typed table with every row of iAssemblyKitItem, read within the given
  ''' transaction.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiAssemblyKitItem

    Try
      Dim strSQL As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          ' Not wrapped in Using, unlike the row lookups, because the table itself is what is
          ' handed back to the caller.
          Dim dtiThis As New clsDtiAssemblyKitItem
          sdaAdapter.Fill(dtiThis)
          Return dtiThis
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from " & _
                                     "table ""iAssemblyKitItem"": " & ex.Message, ex)
    End Try

  End Function

End Class
