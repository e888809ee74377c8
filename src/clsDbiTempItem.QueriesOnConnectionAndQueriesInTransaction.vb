' Reads rows of the iTempItem table into typed ADO.NET containers: a clsDsiTempItem dataset on a
' bare connection, or a clsDtiTempItem table or its first clsDriTempItem row within a caller's
' transaction. Filtered variants turn each SqlParameter into a WHERE condition whose column is the
' parameter name without its '@', joined with AND. The Like variants use LIKE for string values.
' Sort variants append an ORDER BY that BuildOrderBy rebuilds from the three known columns. Every
' method rethrows thread aborts unchanged and wraps any other failure in an ApplicationException
' that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempItem
  ''' <summary>
  ''' Rebuilds a comma-separated sort expression so that only the three listed column names and ASC
  ''' or DESC reach the SQL text. Any other word makes it throw ArgumentException. For example,
  ''' "quantityselected desc, [TempItemID]" splits into "quantityselected desc" and " [TempItemID]".
  ''' The first term matches QuantitySelected and becomes "[QuantitySelected] DESC". The second
  ''' loses its brackets, matches TempItemID and becomes "[TempItemID]". The result is
  ''' "[QuantitySelected] DESC, [TempItemID]".
  ''' </summary>
  Private Shared Function BuildOrderBy(strOrderBy As String) As String
    Dim astrColumns() As String = {"TempItemID", "QuantitySelected", "InventoryItemTrackingID"}
    Dim lstrTerms As New List(Of String)
    ' Nothing is treated as "", which still splits into one empty term, so a null or empty
    ' expression fails the part-count check below instead of producing an empty ORDER BY. A
    ' trailing comma fails the same way.
    For Each strTerm As String In If(strOrderBy, "").Split(","c)
      ' Splitting on spaces, tabs and line breaks with RemoveEmptyEntries tolerates extra
      ' whitespace around the column and direction. Three or more words, such as "TempItemID DESC
      ' X", are rejected.
      Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
      If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
        Throw New ArgumentException("Invalid sort expression: " & strOrderBy, "strOrderBy")
      End If
      Dim strColumn As String = astrParts(0)
      ' Requiring more than two characters keeps "[]" from being stripped to an empty name, and
      ' only one outer pair of brackets is removed.
      If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
        strColumn = strColumn.Substring(1, strColumn.Length - 2)
      End If
      ' The match ignores case, but the spelling taken from the array is what gets emitted, so
      ' "tempitemid" comes out as "[TempItemID]".
      Dim strMatch As String = Array.Find(astrColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
      If strMatch Is Nothing Then
        Throw New ArgumentException("Invalid sort column: " & astrParts(0), "strOrderBy")
      End If
      Dim strDirection As String = ""
      If astrParts.Length = 2 Then
        ' Upper-casing first lets "asc" and "Desc" pass the check and emits them in a fixed form.
        strDirection = astrParts(1).ToUpperInvariant()
        If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
          Throw New ArgumentException("Invalid sort direction: " & astrParts(1), "strOrderBy")
        End If
        ' The leading space is added only here, so a term without a direction is just the
        ' bracketed column with no trailing space.
        strDirection = " " & strDirection
      End If
      lstrTerms.Add("[" & strMatch & "]" & strDirection)
    Next
    Return Join(lstrTerms.ToArray(), ", ")
  End Function
  ''' <summary>
  ''' This sub returns the clsDsiTempItem dataset which is filled using a SqlDataAdapter.
  ''' </summary>
  ''' <param name="scConnection">First parameter is the SQLConnection to use.</param>
  ''' <param name="lngTempItemID">Data for the TempItemID field.</param>
  ''' <returns>Returns the clsDsiTempItem dataset.</returns>
  ''' <remarks>This is generated based on PrimaryKey, you can customize the new procedure as necessary.</remarks>
  Friend Shared Function GetRecord(scConnection As SqlConnection, lngTempItemID As Int64) As clsDsiTempItem
    ' Loads the rows whose TempItemID equals the given key into a new dataset, without a
    ' transaction. The table is empty when nothing matches.
    Try
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem] " & _
        "WHERE [TempItemID] = @TempItemID"
      Using cmdData As New SqlCommand(strSQL, scConnection)
        ' AddWithValue infers the parameter type from the Int64 argument, so the key is sent as a
        ' bigint value rather than spliced into the SQL.
        cmdData.Parameters.AddWithValue("@TempItemID", lngTempItemID)
        Using adtData As New SqlDataAdapter(cmdData)
          Dim dsiData As New clsDsiTempItem
          ' Fill puts the rows in the dataset table named "iTempItem". If the connection is
          ' closed, Fill opens it and closes it again afterwards.
          adtData.Fill(dsiData, "iTempItem")
          Return dsiData
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' Every other failure, including SQL errors, is reported as an ApplicationException whose
      ' message names the method and table and whose inner exception is the original.
      Throw New ApplicationException("clsDbiTempItem.GetRecord: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' This sub returns the clsDsiTempItem dataset which is filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDsiTempItem dataset.</returns>
  Friend Shared Function GetRecord(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDsiTempItem
    ' Loads the rows matching every given parameter into a new dataset. With no parameters there
    ' is no WHERE clause and the whole table is returned.
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      ' Each parameter supplies both the column and its placeholder. For example,
      ' "@QuantitySelected" becomes "[QuantitySelected] = @QuantitySelected". Names are not
      ' checked against the table's columns, so an unknown name fails at the server and is wrapped
      ' below.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        ' Trim removes '@' from both ends of the name, and the bracketed result is used as the
        ' column name.
        lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If lstrWhereClause.Count > 0 Then
        ' With two parameters, @TempItemID and @QuantitySelected, the SQL ends in "WHERE
        ' [TempItemID] = @TempItemID AND [QuantitySelected] = @QuantitySelected".
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      Using cmdData As New SqlCommand(strSQL, scConnection)
        ' The caller's own parameter objects are attached, so their names match the placeholders
        ' built above by construction.
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          Dim dsiData As New clsDsiTempItem
          adtData.Fill(dsiData, "iTempItem")
          Return dsiData
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetRecord: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' This sub returns the clsDsiTempItem dataset which is filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDsiTempItem dataset.</returns>
  Friend Shared Function GetRecordLike(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDsiTempItem
    ' Like the parameter overload of GetRecord, except that string values are matched with LIKE,
    ' so any wildcards come from the caller's value.
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        ' The choice depends on the runtime type of Value. "12%" gives "[Col] LIKE @Col", while an
        ' Int64 or Nothing gives "[Col] = @Col".
        If TypeOf spParam.Value Is String Then
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If lstrWhereClause.Count > 0 Then
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      Using cmdData As New SqlCommand(strSQL, scConnection)
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          Dim dsiData As New clsDsiTempItem
          adtData.Fill(dsiData, "iTempItem")
          Return dsiData
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetRecord: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' This sub returns the clsDriTempItem datarow from the clsDtiTempItem table, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDriTempItem datarow.  If no row is found, Nothing is returned; this occurs without exception.</returns>
  Friend Shared Function GetDataRow(scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDbiTempItem.clsDriTempItem
    ' Starting at Nothing is what makes an empty result return Nothing instead of throwing.
    Dim driData As clsDbiTempItem.clsDriTempItem = Nothing
    Try
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      ' Passing the transaction lets the read run inside the caller's open transaction. The
      ' transaction has to belong to this same connection.
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        Using adtData As New SqlDataAdapter(cmdData)
          Using dtiData As New clsDtiTempItem
            adtData.Fill(dtiData)
            If dtiData.Rows.Count > 0 Then
              ' The cast relies on the typed table clsDtiTempItem producing clsDriTempItem rows.
              ' Only the first row is kept.
              driData = CType(dtiData.Rows(0), clsDbiTempItem.clsDriTempItem)
            End If
          End Using
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataRow: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return driData
  End Function
  ''' <summary>
  ''' This sub returns the clsDriTempItem datarow from the clsDtiTempItem table, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <param name="aspParams">Array of parameters to retrieve records by, in the form of SqlParameters.</param>
  ''' <returns>Returns the clsDriTempItem datarow.  If no row is found, Nothing is returned; this occurs without exception.</returns>
  Friend Shared Function GetDataRow(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiTempItem.clsDriTempItem
    ' Filters by AND-ed equality on each parameter's column, as the GetRecord overload does, and
    ' returns only the first matching row, or Nothing.
    Dim driData As clsDbiTempItem.clsDriTempItem = Nothing
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        ' The column is the parameter name without '@'. For example, "@TempItemID" becomes
        ' "[TempItemID] = @TempItemID".
        lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If lstrWhereClause.Count > 0 Then
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      ' Any rows beyond the first that match are read by Fill but then ignored.
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          Using dtiData As New clsDtiTempItem
            adtData.Fill(dtiData)
            If dtiData.Rows.Count > 0 Then
              driData = CType(dtiData.Rows(0), clsDbiTempItem.clsDriTempItem)
            End If
          End Using
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataRow: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return driData
  End Function
  ''' <summary>
  ''' This sub returns the clsDriTempItem datarow from the clsDtiTempItem table, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDriTempItem datarow.  If no row is found, Nothing is returned; this occurs without exception.</returns>
  Friend Shared Function GetDataRowLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiTempItem.clsDriTempItem
    ' Returns the first row matching the parameters, using LIKE for string values and equality
    ' otherwise, or Nothing if none match.
    Dim driData As clsDbiTempItem.clsDriTempItem = Nothing
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        ' A String value such as "A%" is compared with LIKE. Every other value type, or Nothing,
        ' uses "=".
        If TypeOf spParam.Value Is String Then
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If lstrWhereClause.Count > 0 Then
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          Using dtiData As New clsDtiTempItem
            adtData.Fill(dtiData)
            If dtiData.Rows.Count > 0 Then
              driData = CType(dtiData.Rows(0), clsDbiTempItem.clsDriTempItem)
            End If
          End Using
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataRow: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return driData
  End Function
  ''' <summary>
  ''' <para>This method will retrieve a data row from the Database based on the passed in Primary or Unique Key.</para>
  ''' </summary>
  ''' <param name="scConnection">First parameter is the SQLConnection to use.</param>
  ''' <param name="stTransaction">Second parameter is the SQLTransaction to use.</param>
  ''' <param name="lngTempItemID">Data for the TempItemID field.</param>
  ''' <returns>On success, returns the clsDriTempItem data row, containing the one row of data retrieved by the method.  If no row is found, Nothing is returned; this occurs without exception.</returns>
  ''' <remarks>This is generated based on PrimaryKey, you can customize the new procedure as necessary.</remarks>
  Friend Shared Function GetDataRow(scConnection As SqlConnection, stTransaction As SqlTransaction, lngTempItemID As Int64) As clsDbiTempItem.clsDriTempItem
    ' Looks up rows by the TempItemID value inside the caller's transaction and returns the first,
    ' or Nothing when no row has that key.
    Dim driData As clsDbiTempItem.clsDriTempItem = Nothing
    Try
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem] " & _
        "WHERE [TempItemID] = @TempItemID"
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        ' The Int64 key is passed as a parameter, so AddWithValue sends it as a bigint.
        cmdData.Parameters.AddWithValue("@TempItemID", lngTempItemID)
        Using adtData As New SqlDataAdapter(cmdData)
          Using dtiData As New clsDtiTempItem
            adtData.Fill(dtiData)
            ' Rows.Count is zero when the key is absent, which leaves driData as Nothing.
            If dtiData.Rows.Count > 0 Then
              driData = CType(dtiData.Rows(0), clsDbiTempItem.clsDriTempItem)
            End If
          End Using
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataRow: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return driData
  End Function
  ''' <summary>
  ''' This sub returns the clsDtiTempItem datatable, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDtiTempItem datatable populated using the dataadapter.</returns>
  Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDbiTempItem.clsDtiTempItem
    ' Reads every row of the table inside the caller's transaction into a new typed table. An
    ' empty table comes back as an empty table, not Nothing.
    Dim dtiData As clsDbiTempItem.clsDtiTempItem
    Try
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        Using adtData As New SqlDataAdapter(cmdData)
          ' The table is created inside the Try, but every failure path throws, so the Return
          ' below only runs once it has been assigned and filled.
          dtiData = New clsDbiTempItem.clsDtiTempItem
          adtData.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataTable: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function
  ''' <summary>
  ''' This sub returns the clsDtiTempItem datatable, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDtiTempItem datatable populated using the dataadapter.</returns>
  Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDbiTempItem.clsDtiTempItem
    Dim dtiData As clsDbiTempItem.clsDtiTempItem
    Try
      ' BuildOrderBy runs inside the Try, so a rejected sort expression surfaces as an
      ' ApplicationException wrapping its ArgumentException.
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem] ORDER BY " & BuildOrderBy(strOrderBy)
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        Using adtData As New SqlDataAdapter(cmdData)
          dtiData = New clsDbiTempItem.clsDtiTempItem
          adtData.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataTable: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function
  ''' <summary>
  ''' This sub returns the clsDtiTempItem datatable, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <param name="aspParams">Array of parameters to retrieve records by, in the form of SqlParameters.</param>
  ''' <returns>Returns the clsDtiTempItem datatable populated using the dataadapter.</returns>
  Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiTempItem.clsDtiTempItem
    ' Returns every row matching all the parameters by equality, inside the transaction. With no
    ' parameters, the whole table is returned.
    Dim dtiData As clsDbiTempItem.clsDtiTempItem
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      ' Each name without '@' becomes a bracketed column compared with the parameter of the same
      ' name.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If lstrWhereClause.Count > 0 Then
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          dtiData = New clsDbiTempItem.clsDtiTempItem
          adtData.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataTable: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function
  ''' <summary>
  ''' This sub returns the clsDtiTempItem datatable, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <param name="aspParams">Array of parameters to retrieve records by, in the form of SqlParameters.</param>
  ''' <returns>Returns the clsDtiTempItem datatable populated using the dataadapter.</returns>
  Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiTempItem.clsDtiTempItem
    ' Filters by equality like GetDataTable and then sorts with the validated ORDER BY from
    ' BuildOrderBy.
    Dim dtiData As clsDbiTempItem.clsDtiTempItem
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If lstrWhereClause.Count > 0 Then
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      ' ORDER BY has to follow WHERE. With @QuantitySelected and "TempItemID desc", the SQL ends
      ' "WHERE [QuantitySelected] = @QuantitySelected ORDER BY [TempItemID] DESC". An invalid sort
      ' text throws here, before the command is built.
      strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          dtiData = New clsDbiTempItem.clsDtiTempItem
          adtData.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataTable: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function
  ''' <summary>
  ''' This sub returns the clsDtiTempItem datatable, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDtiTempItem datatable populated using the dataadapter.</returns>
  Friend Shared Function GetDataTableLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiTempItem.clsDtiTempItem
    ' Returns every row matching the parameters, using LIKE for string values and equality for
    ' other values, inside the transaction.
    Dim dtiData As clsDbiTempItem.clsDtiTempItem
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        ' The runtime type of the value picks the operator, so passing a number as a string
        ' switches that column to a LIKE comparison.
        If TypeOf spParam.Value Is String Then
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If lstrWhereClause.Count > 0 Then
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          dtiData = New clsDbiTempItem.clsDtiTempItem
          adtData.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataTable: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function
  ''' <summary>
  ''' This sub returns the clsDtiTempItem datatable, filled using a SqlDataAdapter.
  ''' </summary>
  ''' <returns>Returns the clsDtiTempItem datatable populated using the dataadapter.</returns>
  Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As clsDbiTempItem.clsDtiTempItem
    ' Combines the LIKE filtering of GetDataTableLike with the validated ordering of
    ' GetDataTableSort.
    Dim dtiData As clsDbiTempItem.clsDtiTempItem
    Try
      Dim lstrWhereClause As New List(Of String)
      Dim strSQL As String = _
        "SELECT [TempItemID], [QuantitySelected], [InventoryItemTrackingID] " & _
        "FROM [iTempItem]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & spParam.ParameterName)
        End If
        If TypeOf spParam.Value Is String Then
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          lstrWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If lstrWhereClause.Count > 0 Then
        strSQL &= " WHERE " & Join(lstrWhereClause.ToArray(), " AND ")
      End If
      ' With @InventoryItemTrackingID set to the string "5%" and the sort "QuantitySelected", the
      ' SQL ends "WHERE [InventoryItemTrackingID] LIKE @InventoryItemTrackingID ORDER BY
      ' [QuantitySelected]".
      strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)
      Using cmdData As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdData.Parameters.AddRange(aspParams)
        Using adtData As New SqlDataAdapter(cmdData)
          dtiData = New clsDbiTempItem.clsDtiTempItem
          adtData.Fill(dtiData)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiTempItem.GetDataTable: " & _
        "Error retrieving data from table ""iTempItem"": " & ex.Message, ex)
    End Try
    Return dtiData
  End Function
End Class
