Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiRemoveItem

#Region " Query Methods "

    ''' <summary>
    ''' Reads a record from the iRemoveItem table by a composite primary key (set of fields).
    ''' </summary>
    Friend Shared Function GetDataRow( _
    ByVal ParamArray aspParams() As SqlParameter _
  ) As clsDriRemoveItem
        ' Set before the query so that no matching row, or no rows at all, returns Nothing.
        GetDataRow = Nothing

        Try

            '*----- Build the query.
            Dim astrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each objParam As SqlParameter In aspParams
                ' This exception is raised inside the Try, so callers receive it wrapped in the
                ' ApplicationException built by the general Catch below.
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                astrWhere.Add("[" & GetColumnName(objParam) & "] = " & objParam.ParameterName)
            Next ' objParam
            ' With no parameters there is no WHERE clause and every row of the table is read.
            If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            '*----- Read the record from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' The SqlParameter objects become members of this command's collection, so the
                    ' same objects cannot be added to another command afterwards.
                    cmd.Parameters.AddRange(aspParams)
                    Using dad As New SqlDataAdapter(cmd)
                        Using dtiRemoveItem As New clsDtiRemoveItem
                            dad.Fill(dtiRemoveItem)
                            ' When several rows match, only the first is kept, and without ORDER
                            ' BY which row comes first is not fixed.
                            If dtiRemoveItem.Rows.Count > 0 Then GetDataRow = DirectCast(dtiRemoveItem.Rows(0), clsDriRemoveItem)
                        End Using ' dtiRemoveItem
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            ' ThreadAbortException is caught first so it passes on unwrapped. The general Catch
            ' must stay after it, because it would catch the abort as well.
            Throw
        Catch expException As Exception
            ' The original exception is kept as InnerException, and its message is also copied
            ' into the new one.
            Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads a record from the iRemoveItem table by a composite primary key (set of fields).
    ''' Note that GetDataRowLike() will perform a LIKE comparison for any fields which the caller passes in as a string value.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
    ByVal ParamArray aspParams() As SqlParameter _
  ) As clsDriRemoveItem
        GetDataRowLike = Nothing

        Try

            '*----- Build the query.
            Dim astrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each objParam As SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                ' Only a String value turns into LIKE, so "%" and "_" inside it act as wildcards.
                ' A string without them matches much as equality would. Any other value, DBNull
                ' included, gets "=", and "= NULL" is never true in SQL, so such a filter returns
                ' no rows.
                If TypeOf objParam.Value Is String Then
                    astrWhere.Add("[" & GetColumnName(objParam) & "] LIKE " & objParam.ParameterName)
                Else ' TypeOf
                    astrWhere.Add("[" & GetColumnName(objParam) & "] = " & objParam.ParameterName)
                End If ' TypeOf 
            Next ' objParam
            If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            '*----- Read the record from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using dad As New SqlDataAdapter(cmd)
                        Using dtiRemoveItem As New clsDtiRemoveItem
                            dad.Fill(dtiRemoveItem)
                            If dtiRemoveItem.Rows.Count > 0 Then GetDataRowLike = DirectCast(dtiRemoveItem.Rows(0), clsDriRemoveItem)
                        End Using ' dtiRemoveItem
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads a record from the iRemoveItem table by the table's unique ID field.
    ''' </summary>
    Friend Shared Function GetDataRow( _
    ByVal guidRemoveItemID As Guid _
  ) As clsDriRemoveItem
        GetDataRow = Nothing

        Try

            '*----- Build the query.
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] WHERE [RemoveItemID] = @RemoveItemID"

            '*----- Read the record from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' AddWithValue with a Guid sends a uniqueidentifier parameter under the name
                    ' fixed in the SQL text.
                    cmd.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)
                    Using dad As New SqlDataAdapter(cmd)
                        Using dtiRemoveItem As New clsDtiRemoveItem
                            dad.Fill(dtiRemoveItem)
                            If dtiRemoveItem.Rows.Count > 0 Then GetDataRow = DirectCast(dtiRemoveItem.Rows(0), clsDriRemoveItem)
                        End Using ' dtiRemoveItem
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataRow: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads all records from the iRemoveItem table into a table object.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            '*----- Read the records from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using dad As New SqlDataAdapter(cmd)
                        ' The whole table is read into memory at once. The returned table is not
                        ' disposed here; it passes to the caller.
                        GetDataTable = New clsDtiRemoveItem
                        dad.Fill(GetDataTable)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads all records from the iRemoveItem table into a table object, sorted as requested.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String _
  ) As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] ORDER BY " & GetOrderBy(strOrderBy)

            '*----- Read the records from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using dad As New SqlDataAdapter(cmd)
                        GetDataTableSort = New clsDtiRemoveItem
                        dad.Fill(GetDataTableSort)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads selected records from the iRemoveItem table into a table object.
    ''' </summary>
    Friend Shared Function GetDataTable( _
    ByVal ParamArray aspParams() As SqlParameter _
  ) As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim astrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each objParam As SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                astrWhere.Add("[" & GetColumnName(objParam) & "] = " & objParam.ParameterName)
            Next ' objParam
            ' Conditions are joined with AND, so each extra parameter narrows the result.
            ' Repeating a column name adds a second condition on the same column.
            If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            '*----- Read the records from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using dad As New SqlDataAdapter(cmd)
                        ' No match yields an empty table, never Nothing, unlike GetDataRow.
                        GetDataTable = New clsDtiRemoveItem
                        dad.Fill(GetDataTable)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads selected records from the iRemoveItem table into a table object, sorted as requested.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal ParamArray aspParams() As SqlParameter _
  ) As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim astrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each objParam As SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                astrWhere.Add("[" & GetColumnName(objParam) & "] = " & objParam.ParameterName)
            Next ' objParam
            If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            ' GetOrderBy runs while the string is built, so a bad sort expression fails before any
            ' connection is opened. ORDER BY has to follow the WHERE clause.
            strSQL &= " ORDER BY " & GetOrderBy(strOrderBy)

            '*----- Read the records from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using dad As New SqlDataAdapter(cmd)
                        GetDataTableSort = New clsDtiRemoveItem
                        dad.Fill(GetDataTableSort)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads selected records from the iRemoveItem table into a table object.
    ''' Note that GetDataTableLike() will perform a LIKE comparison for any fields which the caller passes in as a string value.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
    ByVal ParamArray aspParams() As SqlParameter _
  ) As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim astrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each objParam As SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                If TypeOf objParam.Value Is String Then
                    ' String and non-string filters can be mixed in one call. Each parameter is
                    ' judged by its own value's type.
                    astrWhere.Add("[" & GetColumnName(objParam) & "] LIKE " & objParam.ParameterName)
                Else ' TypeOf
                    astrWhere.Add("[" & GetColumnName(objParam) & "] = " & objParam.ParameterName)
                End If ' TypeOf 
            Next ' objParam
            If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")

            '*----- Read the records from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using dad As New SqlDataAdapter(cmd)
                        GetDataTableLike = New clsDtiRemoveItem
                        dad.Fill(GetDataTableLike)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads selected records from the iRemoveItem table into a table object, sorted as requested.
    ''' Note that GetDataTableLikeSort() will perform a LIKE comparison for any fields which the caller passes in as a string value.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
    ByVal strOrderBy As String, _
    ByVal ParamArray aspParams() As SqlParameter _
  ) As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim astrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem]"

            For Each objParam As SqlParameter In aspParams
                If Not objParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & objParam.ParameterName)
                If TypeOf objParam.Value Is String Then
                    astrWhere.Add("[" & GetColumnName(objParam) & "] LIKE " & objParam.ParameterName)
                Else ' TypeOf
                    astrWhere.Add("[" & GetColumnName(objParam) & "] = " & objParam.ParameterName)
                End If ' TypeOf 
            Next ' objParam
            If astrWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrWhere.ToArray, " AND ")
            ' The sort is appended after the WHERE clause, or directly after the FROM clause when
            ' no filters were given.
            strSQL &= " ORDER BY " & GetOrderBy(strOrderBy)

            '*----- Read the records from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using dad As New SqlDataAdapter(cmd)
                        GetDataTableLikeSort = New clsDtiRemoveItem
                        dad.Fill(GetDataTableLikeSort)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads selected records from the iRemoveItem table into a table object.
    ''' This assumes that the WHERE clause will be comparing by an equality to the table's unique ID
    ''' field. The field name will be automatically added to the SQL string.
    ''' </summary>
    Friend Shared Function GetDataTable( _
    ByVal guidRemoveItemID As Guid _
  ) As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] WHERE [RemoveItemID] = @RemoveItemID"

            '*----- Read the record from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)
                    Using dad As New SqlDataAdapter(cmd)
                        ' Returns a table rather than a row, so no match gives an empty table, not
                        ' Nothing.
                        GetDataTable = New clsDtiRemoveItem
                        dad.Fill(GetDataTable)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

    ''' <summary>
    ''' Reads selected records from the iRemoveItem table into a table object, sorted as requested.
    ''' This assumes that the WHERE clause will be comparing by an equality to the table's unique ID
    ''' field. The field name will be automatically added to the SQL string.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal guidRemoveItemID As Guid _
  ) As clsDtiRemoveItem

        Try

            '*----- Build the query.
            Dim strSQL As String = "SELECT [RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer] FROM [iRemoveItem] WHERE [RemoveItemID] = @RemoveItemID ORDER BY " & GetOrderBy(strOrderBy)

            '*----- Read the record from the database.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddWithValue("@RemoveItemID", guidRemoveItemID)
                    Using dad As New SqlDataAdapter(cmd)
                        GetDataTableSort = New clsDtiRemoveItem
                        dad.Fill(GetDataTableSort)
                    End Using ' dad
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch expThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch expException As Exception
            Throw New ApplicationException("clsDbiRemoveItem.GetDataTable: Error retrieving data from table ""iRemoveItem"": " & expException.Message, expException)
        End Try

    End Function

#End Region ' Query Methods

#Region " Column Helpers "

    ''' <summary>
    ''' This array is the only set of names accepted for filters and sort terms, and it mirrors the
    ''' SELECT list written out in every query. A column added to one must be added to the other.
    ''' </summary>
    Private Shared ReadOnly mastrColumns() As String = {"RemoveItemID", "RemoveItemDate", "InventoryID", "RemoveItemQuantity", "RemoveItemPallet", "RemoveItemLot", "RemoveItemSerial", "RemoveItemMachine", "RemoveItemIsActive", "RemoveItemGrouping", "RemoveItemCustomer"}

    ''' <summary>
    ''' Returns the column name of the iRemoveItem table matching the given name, or Nothing.
    ''' </summary>
    Private Shared Function FindColumn(ByVal strName As String) As String
        For Each strColumn As String In mastrColumns
            ' The comparison is ordinal and ignores case. The first entry that matches is returned
            ' with the array's spelling.
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then Return strColumn
        Next ' strColumn
        ' Nothing tells both callers the name is unknown, and each of them throws on it.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the column name of the iRemoveItem table named by a query parameter.
    ''' </summary>
    Private Shared Function GetColumnName(ByVal objParam As SqlParameter) As String
        ' Trimming the "@" lets the name be matched against the fixed column list. Only a name
        ' found there reaches the SQL text, and it uses the list's own spelling, so "@inventoryid"
        ' becomes "[InventoryID]".
        Dim strColumn As String = FindColumn(objParam.ParameterName.Trim("@"c))
        ' An unknown name stops the query before any connection is opened.
        If strColumn Is Nothing Then Throw New ApplicationException("Unknown field name. Parameter: " & objParam.ParameterName)
        Return strColumn
    End Function

    ''' <summary>
    ''' Builds an ORDER BY list from a comma-separated list of column names, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function GetOrderBy(ByVal strOrderBy As String) As String
        Dim astrTerms As New List(Of String)
        ' Each comma-separated term must hold a column name and at most one direction word. For
        ' example, "inventoryid desc, [RemoveItemDate]" gives "[InventoryID] DESC,
        ' [RemoveItemDate]". An empty string or a trailing comma leaves an empty term, which
        ' throws below.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Tabs and line breaks count as separators just as spaces do. A term of three or more
            ' words, such as "RemoveItemDate DESC X", is rejected.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' Brackets the caller wrote are stripped before lookup, so "[RemoveItemDate]" and
            ' "RemoveItemDate" match alike. The term is always rebracketed from the column list.
            Dim strColumn As String = FindColumn(astrParts(0).TrimStart("["c).TrimEnd("]"c))
            If strColumn Is Nothing Then Throw New ApplicationException("Unknown sort field: " & astrParts(0))
            Dim strTermSQL As String = "[" & strColumn & "]"
            ' With no direction word the term gets none, and SQL Server sorts it ascending.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strTermSQL &= " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strTermSQL &= " DESC"
                Else
                    ' Only ASC or DESC, in any letter case, is accepted as the second word.
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If
            astrTerms.Add(strTermSQL)
        Next ' strTerm
        Return Join(astrTerms.ToArray, ", ")
    End Function

#End Region ' Column Helpers

End Class ' clsDbiRemoveItem
