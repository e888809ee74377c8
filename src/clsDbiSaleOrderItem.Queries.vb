#Region "Namespaces"
Imports System.Data.SqlClient
#End Region

Partial Friend NotInheritable Class clsDbiSaleOrderItem

#Region "GetDataRow"

#Region "GetDataRow Where Equal"

  ''' <summary>
  ''' Gets a single row from [iSaleOrderItem] with WHERE using "=" on each value.
  ''' </summary>
  ''' <param name="aspParams"></param>
  ''' <returns></returns>
  ''' <remarks>Clause "WHERE [EntityID] = @EntityID"</remarks>
  Friend Shared Function GetDataRow(ParamArray aspParams() As SqlClient.SqlParameter) As clsDriSaleOrderItem
    Dim dr As clsDriSaleOrderItem = Nothing

    Try
      ' Make WHERE clause using "="
      Dim sWhere As New List(Of String)
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        End If
        ' The column name comes from the parameter name, so "@ItemID" gives "[ItemID] = @ItemID".
        ' Trim removes '@' from both ends. Each parameter name, minus '@', must be a column of
        ' [iSaleOrderItem].
        sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
      Next
      ' With no parameters there is no WHERE clause, and every row is read. Here only the first
      ' row is kept, so an empty call returns an arbitrary row, or Nothing on an empty table.
      If sWhere.Count > 0 Then
        ' Several parameters must all match, because the conditions are joined with AND.
        sSql &= " WHERE " & Join(sWhere.ToArray, " AND ")
      End If

      ' Execute Sql and get DataTable, should always be 1 row
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          ' The caller's SqlParameter objects join this command's collection. A parameter can
          ' belong to only one collection, so callers pass new objects on each call.
          dbcmd.Parameters.AddRange(aspParams)
          Using dba As New SqlDataAdapter(dbcmd)
            Using dt As New clsDtiSaleOrderItem
              dba.Fill(dt)

              ' Set DataRow
              If dt.Rows.Count > 0 Then dr = DirectCast(dt.Rows(0), clsDriSaleOrderItem)
            End Using
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' The '@' check above throws inside this Try, so its message also arrives here, wrapped with
      ' this prefix.
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dr
  End Function

#End Region

#Region "GetDataRow Where Like strings; = others"

  ''' <summary>
  ''' Gets a single row from [iSaleOrderItem] with WHERE using "LIKE" on string values, "=" on others.
  ''' </summary>
  ''' <param name="aspParams"></param>
  ''' <returns></returns>
  ''' <remarks>Strings use "WHERE [EntityID] LIKE @EntityID", all other values use "WHERE [EntityID] = @EntityID".
  ''' The caller supplies enclosing wildcards ("%") as needed in the parameters.</remarks>
  Friend Shared Function GetDataRowLike(ParamArray aspParams() As SqlClient.SqlParameter) As clsDriSaleOrderItem
    Dim dr As clsDriSaleOrderItem = Nothing

    Try
      ' Make WHERE clause using "LIKE" string, "=" for others
      Dim sWhere As New List(Of String)
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        End If
        ' Only the value's type chooses LIKE. A String value gets LIKE even with no '%' in it, and
        ' a Nothing or DBNull value is not a String, so it gets "=".
        If TypeOf p.Value Is String Then
          sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
        Else
          sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
        End If
      Next
      If sWhere.Count > 0 Then
        ' Several parameters must all match, because the conditions are joined with AND.
        sSql &= " WHERE " & Join(sWhere.ToArray, " AND ")
      End If

      ' Execute Sql and get DataTable, should always be 1 row
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          dbcmd.Parameters.AddRange(aspParams)
          Using dba As New SqlDataAdapter(dbcmd)
            Using dt As New clsDtiSaleOrderItem
              dba.Fill(dt)

              ' Set DataRow
              If dt.Rows.Count > 0 Then dr = DirectCast(dt.Rows(0), clsDriSaleOrderItem)
            End Using
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dr
  End Function

#End Region

#Region "GetDataRow By SaleOrderItemID"

  ''' <summary>
  ''' Gets a single row from [iSaleOrderItem] by SaleOrderItemID.
  ''' </summary>
  ''' <param name="lngSaleOrderItemID"></param>
  ''' <returns></returns>
  ''' <remarks>Clause "WHERE [SaleOrderItemID] = @SaleOrderItemID"</remarks>
  Friend Shared Function GetDataRow(ByVal lngSaleOrderItemID As Long) As clsDriSaleOrderItem
    Dim dr As clsDriSaleOrderItem = Nothing

    Try
      ' Execute Sql and get DataTable, should always be 1 row
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem] " & _
        "WHERE " & _
          "[SaleOrderItemID] = @SaleOrderItemID"
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          ' A Long value is sent as a bigint parameter.
          dbcmd.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)
          Using dba As New SqlDataAdapter(dbcmd)
            Using dt As New clsDtiSaleOrderItem
              dba.Fill(dt)

              ' Set DataRow
              If dt.Rows.Count > 0 Then dr = DirectCast(dt.Rows(0), clsDriSaleOrderItem)
            End Using
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dr
  End Function

#End Region

#End Region

#Region "GetDataTable"

#Region "GetDataTable All records without orderby"

  ''' <summary>
  ''' Gets all records from [iSaleOrderItem] in default sort order.
  ''' </summary>
  ''' <returns></returns>
  Friend Shared Function GetDataTable() As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Execute Sql and get DataTable
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          Using dba As New SqlDataAdapter(dbcmd)
            ' The table is created only after the connection opens. If Open or Fill throws, the
            ' catch wraps the error and no table is returned.
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#Region "GetDataTable All records with orderby"

  ''' <summary>
  ''' Gets all records from [iSaleOrderItem] sorted by caller.
  ''' </summary>
  ''' <param name="strOrderBy">Supplied by the caller.</param>
  ''' <returns></returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Execute Sql and get DataTable
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem] " & _
        "ORDER BY " & _
          CheckOrderBy(strOrderBy)
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          Using dba As New SqlDataAdapter(dbcmd)
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#Region "GetDataTable Where Equal default sort"

  ''' <summary>
  ''' Gets matching records from [iSaleOrderItem] with WHERE using "=" on each value in default order.
  ''' </summary>
  ''' <param name="aspParams"></param>
  ''' <returns></returns>
  ''' <remarks>Clause "WHERE [EntityID] = @EntityID"</remarks>
  Friend Shared Function GetDataTable(ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Make WHERE clause using "="
      Dim sWhere As New List(Of String)
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        End If
        sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
      Next
      If sWhere.Count > 0 Then
        ' With no parameters there is no WHERE clause, and every row of the table is returned.
        sSql &= " WHERE " & Join(sWhere.ToArray, " AND ")
      End If

      ' Execute Sql and get DataTable
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          dbcmd.Parameters.AddRange(aspParams)
          Using dba As New SqlDataAdapter(dbcmd)
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#Region "GetDataTable Where Equal with orderby"

  ''' <summary>
  ''' Gets matching records from [iSaleOrderItem] with WHERE using "=" on each value and sort supplied by caller.
  ''' </summary>
  ''' <param name="strOrderBy">Supplied by the caller.</param>
  ''' <param name="aspParams"></param>
  ''' <returns></returns>
  ''' <remarks>Clause "WHERE [EntityID] = @EntityID ORDER BY..."</remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Make WHERE clause using "="
      Dim sWhere As New List(Of String)
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        End If
        sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
      Next
      If sWhere.Count > 0 Then
        sSql &= " WHERE " & Join(sWhere.ToArray, " AND ")
      End If
      ' ORDER BY is appended after the WHERE clause. An invalid sort throws here, before any
      ' connection is opened.
      sSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

      ' Execute Sql and get DataTable
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          dbcmd.Parameters.AddRange(aspParams)
          Using dba As New SqlDataAdapter(dbcmd)
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using


    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#Region "GetDataTable Where Like strings, = others default sort"

  ''' <summary>
  ''' Gets matching records from [iSaleOrderItem] with WHERE using "LIKE" on string values, "=" on others in default order.
  ''' </summary>
  ''' <param name="aspParams"></param>
  ''' <returns></returns>
  ''' <remarks>Strings use "WHERE [EntityID] LIKE @EntityID", all other values use "WHERE [EntityID] = @EntityID".
  ''' The caller supplies enclosing wildcards ("%") as needed in the parameters.</remarks>
  Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Make WHERE clause using "LIKE" string, "=" for others
      Dim sWhere As New List(Of String)
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        End If
        ' A String value gets LIKE, so the caller's '%' or '_' act as wildcards. Values of other
        ' types are matched with "=".
        If TypeOf p.Value Is String Then
          sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
        Else
          sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
        End If
      Next
      If sWhere.Count > 0 Then
        ' With no parameters there is no WHERE clause, and every row of the table is returned.
        sSql &= " WHERE " & Join(sWhere.ToArray, " AND ")
      End If

      ' Execute Sql and get DataTable
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          dbcmd.Parameters.AddRange(aspParams)
          Using dba As New SqlDataAdapter(dbcmd)
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using


    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#Region "GetDataTable Where Like strings, with orderby"

  ''' <summary>
  ''' Gets matching records from [iSaleOrderItem] with WHERE using "LIKE" on string values, "=" on others, sort supplied by caller.
  ''' </summary>
  ''' <param name="strOrderBy">Supplied by the caller.</param>
  ''' <param name="aspParams"></param>
  ''' <returns></returns>
  ''' <remarks>Strings use "WHERE [EntityID] LIKE @EntityID", all other values use "WHERE [EntityID] = @EntityID".
  ''' The caller supplies enclosing wildcards ("%") as needed in the parameters.</remarks>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Make WHERE clause using "LIKE" string, "=" for others
      Dim sWhere As New List(Of String)
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      For Each p As SqlParameter In aspParams
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        End If
        ' A String value gets LIKE, so the caller's '%' or '_' act as wildcards. Values of other
        ' types are matched with "=".
        If TypeOf p.Value Is String Then
          sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
        Else
          sWhere.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
        End If
      Next
      If sWhere.Count > 0 Then
        ' With no parameters there is no WHERE clause, so the whole table is sorted and returned.
        sSql &= " WHERE " & Join(sWhere.ToArray, " AND ")
      End If
      ' ORDER BY is appended after the WHERE clause. An invalid sort throws here, before any
      ' connection is opened.
      sSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

      ' Execute Sql and get DataTable
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          dbcmd.Parameters.AddRange(aspParams)
          Using dba As New SqlDataAdapter(dbcmd)
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using


    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#Region "GetDataTable by SaleOrderItemID default sort"

  ''' <summary>
  ''' Gets multiple records from [iSaleOrderItem] by SaleOrderItemID in default order.
  ''' </summary>
  ''' <param name="lngSaleOrderItemID"></param>
  ''' <returns></returns>
  ''' <remarks>Clause "WHERE [SaleOrderItemID] = @SaleOrderItemID"</remarks>
  Friend Shared Function GetDataTable(ByVal lngSaleOrderItemID As Long) As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Execute Sql and get DataTable
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem] " & _
        "WHERE " & _
          "[SaleOrderItemID] = @SaleOrderItemID"
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          ' No match returns an empty table, not Nothing.
          dbcmd.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)
          Using dba As New SqlDataAdapter(dbcmd)
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#Region "GetDataTable by SaleOrderItemID with orderby"

  ''' <summary>
  ''' Gets multiple records from [iSaleOrderItem] by SaleOrderItemID with sort supplied by caller.
  ''' </summary>
  ''' <param name="strOrderBy"></param>
  ''' <param name="lngSaleOrderItemID"></param>
  ''' <returns></returns>
  ''' <remarks>Clause "WHERE [SaleOrderItemID] = @SaleOrderItemID ORDER BY..."</remarks>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngSaleOrderItemID As Long) As clsDtiSaleOrderItem
    Dim dt As clsDtiSaleOrderItem

    Try
      ' Execute Sql and get DataTable
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem] " & _
        "WHERE " & _
          "[SaleOrderItemID] = @SaleOrderItemID " & _
        "ORDER BY " & _
          CheckOrderBy(strOrderBy)
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          ' The sort is checked while the SQL is built, so the ID filter and an invalid sort both
          ' fail before the query is sent.
          dbcmd.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)
          Using dba As New SqlDataAdapter(dbcmd)
            dt = New clsDtiSaleOrderItem
            dba.Fill(dt)
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataTable: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return dt
  End Function

#End Region

#End Region

#Region "GetDataSet"

  ''' <summary>
  ''' Gets all records from [iSaleOrderItem].
  ''' </summary>
  ''' <returns></returns>
  Friend Shared Function GetDataSet() As clsDsiSaleOrderItem
    Dim ds As clsDsiSaleOrderItem

    Try
      ' Execute Sql and fill DataSet
      Dim sSql As String = _
        "SELECT " & _
          "[SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] " & _
        "FROM " & _
          "[iSaleOrderItem]"
      Using dbc As New SqlConnection(gConnectionString)
        dbc.Open()
        Using dbcmd As New SqlCommand(sSql, dbc)
          Using dbda As New SqlDataAdapter(dbcmd)
            ds = New clsDsiSaleOrderItem
            ' The table name must be "iSaleOrderItem", so the rows fill that table of the data
            ' set. A different name would add a separate table.
            dbda.Fill(ds, "iSaleOrderItem")
          End Using
        End Using
        dbc.Close()
      End Using

    Catch ex1 As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " & ex.Message, ex)
    End Try

    Return ds
  End Function

#End Region

#Region "Helpers"

  ''' <summary>
  ''' Checks that a sort clause only names columns of [iSaleOrderItem], each with an optional ASC or DESC.
  ''' </summary>
  ''' <param name="strOrderBy">Supplied by the caller.</param>
  ''' <returns>The unchanged sort clause.</returns>
  Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
    ' These names must match the columns selected by this class, or valid sorts are refused or
    ' unknown ones let through.
    Dim asColumns() As String = {"SaleOrderItemID", "SaleOrderID", "ItemID", "SaleOrderItemQty", "SaleOrderItemPrice", "SaleOrderItemPickedQty"}

    ' The sort text is appended to the SQL without parameters, so each comma-separated part must
    ' name a column listed above or the whole call throws. For example, "SaleOrderID, [ItemID]
    ' desc" passes and "ItemID; x" fails. An empty or blank sort gives one empty part, which also
    ' throws.
    For Each sPart As String In Split(strOrderBy, ",")
      Dim sColumn As String = sPart.Trim()
      ' The suffix needs its leading space, so a column name that merely ends in "ASC" is not cut
      ' short. The lengths 4 and 5 are " ASC" and " DESC".
      If sColumn.EndsWith(" ASC", StringComparison.OrdinalIgnoreCase) Then
        sColumn = sColumn.Substring(0, sColumn.Length - 4).TrimEnd()
      ElseIf sColumn.EndsWith(" DESC", StringComparison.OrdinalIgnoreCase) Then
        sColumn = sColumn.Substring(0, sColumn.Length - 5).TrimEnd()
      End If
      ' Length above 2 leaves "[]" as it is, so it fails the lookup rather than becoming an empty
      ' name.
      If sColumn.Length > 2 AndAlso sColumn.StartsWith("[") AndAlso sColumn.EndsWith("]") Then
        sColumn = sColumn.Substring(1, sColumn.Length - 2)
      End If

      Dim bFound As Boolean = False
      For Each sName As String In asColumns
        If String.Equals(sName, sColumn, StringComparison.OrdinalIgnoreCase) Then bFound = True
      Next
      If Not bFound Then
        Throw New ApplicationException("Invalid sort column: " & sPart)
      End If
    Next

    ' The caller's text is returned unchanged, with its brackets, case and ASC/DESC, once every
    ' part has passed.
    Return strOrderBy
  End Function

#End Region

End Class
