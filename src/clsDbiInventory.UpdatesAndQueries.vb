' Reads and changes rows of the iInventory table with ADO.NET. The Update overloads run on a
' connection the caller has already opened, optionally inside the caller's transaction. They
' either write every column from typed arguments or build the SET list from the names of the
' SqlParameters passed in. The read methods open their own connection from
' ApplicationVariables.gConnectionString and turn parameter names into an AND-joined WHERE clause.
' They fill a clsDtiInventory and return either that table or its first row. Sort variants pass
' caller text through GetOrderByClause, which rebuilds it from the known column list, and every
' failure except a thread abort is rethrown as an ApplicationException that carries the method
' label and the inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventory
#Region " Methods "

    '''<summary>
    '''Updates record in the "iInventory" table.
    '''</summary>
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, _
                ByVal lngInventoryID As Long, _
                ByVal ParamArray aspParams() As SqlParameter)

        ' Holds one "[Column] = @Column" fragment per caller parameter; joined later into the SET
        ' list.
        Dim lstrColumns As New List(Of String)

        Try
            Dim lstrSql As String

            For Each spParam As SqlParameter In aspParams
                ' Every parameter name must start with '@', because the column name is derived by
                ' removing it; a bad name throws before any SQL is built.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The column is taken straight from the parameter name. For example,
                ' "@InventoryInStockQty" becomes "[InventoryInStockQty] = @InventoryInStockQty",
                ' so each name must match an iInventory column exactly or the server rejects the
                ' statement. TrimStart removes every leading '@'.
                lstrColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Callers must pass at least one parameter; with none the SET list is empty and the
            ' server rejects the text. The key is bound separately as @InventoryID, so aspParams
            ' should carry only the columns being changed.
            lstrSql = "UPDATE [iInventory] SET " & [String].Join(", ", lstrColumns.ToArray()) & " WHERE [InventoryID] = @InventoryID"

            ' No transaction is attached, and the method neither opens nor closes scConnection, so
            ' the caller must supply an open connection and keep ownership of it.
            Using scCommand As New SqlCommand(lstrSql, scConnection)
                With scCommand.Parameters
                    ' The key is typed BigInt to match the Long argument rather than letting the
                    ' type be inferred.
                    .Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                End With

                ' The caller's own SqlParameter objects are attached to this command; their names
                ' already match the placeholders written into the SET list above.
                scCommand.Parameters.AddRange(aspParams)
                ' The affected-row count is discarded, so an InventoryID that matches no row
                ' completes without error.
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is so it is not buried inside the wrapping
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' This also catches the ApplicationException thrown for a name without '@', so that
            ' message reaches the caller with this method's prefix and the original as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventory.Update: Error updating record in table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Updates record in the "iInventory" table.
    '''</summary>
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal lngInventoryID As Long, _
                ByVal intInventoryMinStockQty As Integer, _
                ByVal intInventoryMaxStockQty As Integer, _
                ByVal intInventoryReorderStockQty As Integer, _
                ByVal intInventoryPackedQty As Integer, _
                ByVal lngItemID As Long, _
                ByVal blnInventoryItemTrackingSelect As Boolean, _
                ByVal intInventoryInStockQty As Integer, _
                ByVal lngLocationID As Long, _
                ByVal blnInventoryIsActive As Nullable(Of Boolean))

        ' Writes all nine non-key columns at once; callers that want a partial change use a
        ' ParamArray overload instead.
        Try
            Dim lstrSql As String = "UPDATE [iInventory] SET [InventoryMinStockQty] = @InventoryMinStockQty, [InventoryMaxStockQty] = @InventoryMaxStockQty, [InventoryReorderStockQty] = @InventoryReorderStockQty, [InventoryPackedQty] = @InventoryPackedQty, [ItemID] = @ItemID, [InventoryItemTrackingSelect] = @InventoryItemTrackingSelect, [InventoryInStockQty] = @InventoryInStockQty, [LocationID] = @LocationID, [InventoryIsActive] = @InventoryIsActive WHERE [InventoryID] = @InventoryID"

            ' The command joins stTransaction, which must belong to scConnection; the caller
            ' commits or rolls back, and the connection must already be open.
            Using scCommand As New SqlCommand(lstrSql, scConnection, stTransaction)
                With scCommand.Parameters
                    ' The BigInt and Int types follow the Long and Integer arguments, and the Bit
                    ' types follow the Booleans.
                    .Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                    .Add("@InventoryMinStockQty", SqlDbType.Int).Value = intInventoryMinStockQty
                    .Add("@InventoryMaxStockQty", SqlDbType.Int).Value = intInventoryMaxStockQty
                    .Add("@InventoryReorderStockQty", SqlDbType.Int).Value = intInventoryReorderStockQty
                    .Add("@InventoryPackedQty", SqlDbType.Int).Value = intInventoryPackedQty
                    .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Add("@InventoryItemTrackingSelect", SqlDbType.Bit).Value = blnInventoryItemTrackingSelect
                    .Add("@InventoryInStockQty", SqlDbType.Int).Value = intInventoryInStockQty
                    .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                    ' InventoryIsActive is the only nullable input: a Nullable with no value is
                    ' written as DBNull, so the column becomes NULL instead of False.
                    If blnInventoryIsActive Is Nothing Then
                        .Add("@InventoryIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        ' When the Nullable holds a value, that Boolean is written as the Bit.
                        .Add("@InventoryIsActive", SqlDbType.Bit).Value = blnInventoryIsActive
                    End If
                End With

                ' As in the other overloads, a missing InventoryID updates nothing and raises no
                ' error.
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Update: Error updating record in table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Updates record in the "iInventory" table.
    '''</summary>
    Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal lngInventoryID As Long, _
                ByVal ParamArray aspParams() As SqlParameter)

        ' Same dynamic SET construction as the non-transactional overload, but the statement is
        ' enlisted in the caller's transaction.
        Dim lstrColumns As New List(Of String)

        Try
            Dim lstrSql As String

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' For example, "@ItemID" yields "[ItemID] = @ItemID"; multiple parameters are
                ' comma-joined in the order given.
                lstrColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            lstrSql = "UPDATE [iInventory] SET " & [String].Join(", ", lstrColumns.ToArray()) & " WHERE [InventoryID] = @InventoryID"

            ' stTransaction must belong to scConnection and the connection must already be open;
            ' this method does not commit.
            Using scCommand As New SqlCommand(lstrSql, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                End With

                ' Binding happens after @InventoryID is added, but order does not matter because
                ' SQL Server matches parameters by name.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.Update: Error updating record in table ""iInventory"": " & ex.Message, ex)
        End Try
    End Sub

    '''<summary>
    '''Gets single record from table "iInventory" into an initialized Data Row object.
    '''</summary>
    Friend Shared Function GetDataRow() As clsDriInventory
        Dim ldriDataRow As clsDriInventory = Nothing

        Try
            ' There is no WHERE or ORDER BY, so the "single record" is whichever row the server
            ' returns first, which SQL does not define.
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            ' Read methods open a private connection from the global connection string, so they
            ' run outside any transaction passed to Update.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' The typed table is disposed at the end of this block; only the row
                        ' reference taken from it is kept and returned.
                        Using dtiReturnTable As New clsDtiInventory
                            sdaAdapter.Fill(dtiReturnTable)
                            ' An empty result leaves ldriDataRow as Nothing, so callers must check
                            ' for Nothing rather than expect an exception.
                            If dtiReturnTable.Rows.Count > 0 Then ldriDataRow = dtiReturnTable.Rows(0)
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        ' Returns Nothing when no row was read; on any failure execution never reaches here
        ' because the Catch rethrows.
        Return ldriDataRow
    End Function

    '''<summary>
    '''Gets single record from table "iInventory" into an initialized Data Row object.
    '''</summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventory
        Dim ldriDataRow As clsDriInventory = Nothing

        Try
            ' Each parameter becomes one equality term; all terms are AND-joined into the WHERE
            ' clause.
            Dim lstrWhereExpressions As New List(Of String)
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim removes '@' from both ends of the name, so "@LocationID" gives
                ' "[LocationID] = @LocationID".
                lstrWhereExpressions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters no WHERE is added, and the result is the same as the
            ' parameterless GetDataRow. Join here is the Visual Basic Strings.Join.
            If lstrWhereExpressions.Count > 0 Then lstrSql &= " WHERE " & Join(lstrWhereExpressions.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    ' The values are bound only now, after the SQL text is fixed, so they are sent
                    ' as parameters and never spliced into the text.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtiReturnTable As New clsDtiInventory
                            sdaAdapter.Fill(dtiReturnTable)
                            ' With several matches only the first row is kept, and the order is
                            ' not defined since there is no ORDER BY.
                            If dtiReturnTable.Rows.Count > 0 Then ldriDataRow = dtiReturnTable.Rows(0)
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        Return ldriDataRow
    End Function

    '''<summary>
    '''Gets single record from table "iInventory" into an initialized Data Row object.
    '''</summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriInventory
        Dim ldriDataRow As clsDriInventory = Nothing

        Try
            Dim lstrWhereExpressions As New List(Of String)
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Only a parameter whose Value is a String uses LIKE, so % and _ in that value act
                ' as wildcards (for example "5%"). Any other value type, including DBNull, stays
                ' an equality test.
                If TypeOf spParam.Value Is String Then
                    lstrWhereExpressions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereExpressions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhereExpressions.Count > 0 Then lstrSql &= " WHERE " & Join(lstrWhereExpressions.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    ' The same parameter objects whose names built the WHERE terms are bound here,
                    ' keeping placeholders and values in step.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtiReturnTable As New clsDtiInventory
                            sdaAdapter.Fill(dtiReturnTable)
                            ' The first row of a LIKE match is returned, or Nothing if nothing
                            ' matched.
                            If dtiReturnTable.Rows.Count > 0 Then ldriDataRow = dtiReturnTable.Rows(0)
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        Return ldriDataRow
    End Function

    '''<summary>
    '''Gets single record from table "iInventory" into an initialized Data Row object.
    '''</summary>
    Friend Shared Function GetDataRow(ByVal lngInventoryID As Long) As clsDriInventory
        Dim ldriDataRow As clsDriInventory = Nothing

        Try
            ' Direct key lookup; this is the overload used when the caller already holds an
            ' InventoryID.
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    ' AddWithValue infers BigInt from the Long argument, matching the typed key
                    ' binding used in Update.
                    scCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtiReturnTable As New clsDtiInventory
                            sdaAdapter.Fill(dtiReturnTable)
                            ' Nothing is returned when the ID does not exist.
                            If dtiReturnTable.Rows.Count > 0 Then ldriDataRow = dtiReturnTable.Rows(0)
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        Return ldriDataRow
    End Function


    '''<summary>
    '''Gets records from table "iInventory" into an initialized Data Table object.
    '''</summary>
    Friend Shared Function GetDataTable() As clsDtiInventory
        ' Left unassigned until after the connection opens; a failure before that is rethrown, so
        ' Nothing is never returned.
        Dim ldtiReturnTable As clsDtiInventory

        Try
            ' Reads the whole table without a filter or sort, so row order is whatever the server
            ' returns.
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' The table is created outside any Using because it is returned, so the
                        ' caller owns it and is responsible for disposing it.
                        ldtiReturnTable = New clsDtiInventory
                        sdaAdapter.Fill(ldtiReturnTable)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        ' Returns the filled table; it is empty rather than Nothing when iInventory has no rows.
        Return ldtiReturnTable
    End Function

    '''<summary>
    '''Gets records from table "iInventory" into an initialized Data Table object.  The resulting records are sorted based upon a given Order By clause.
    '''</summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventory
        Dim ldtiReturnTable As clsDtiInventory

        Try
            ' strOrderBy is not concatenated raw; GetOrderByClause rebuilds it from known columns
            ' and throws on anything else before a connection is opened. For example, "ItemID
            ' desc, [iInventory].[LocationID]" becomes "[ItemID] DESC, [LocationID]".
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] ORDER BY " & GetOrderByClause(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ldtiReturnTable = New clsDtiInventory
                        ' As in GetDataTable, the filled table is handed back undisposed for the
                        ' caller to own.
                        sdaAdapter.Fill(ldtiReturnTable)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        Return ldtiReturnTable
    End Function


    '''<summary>
    '''Gets records from table "iInventory" into an initialized Data Table object.
    '''</summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventory
        Dim ldtiReturnTable As clsDtiInventory

        Try
            Dim lstrWhereExpressions As New List(Of String)
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Equality-only filtering; GetDataTableLike is the variant that switches String
                ' values to LIKE.
                lstrWhereExpressions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Several parameters narrow the result with AND; none returns every row.
            If lstrWhereExpressions.Count > 0 Then lstrSql &= " WHERE " & Join(lstrWhereExpressions.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    ' Values are bound by name after the text is built, so each name must keep its
                    ' '@' to match its WHERE term.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ldtiReturnTable = New clsDtiInventory
                        sdaAdapter.Fill(ldtiReturnTable)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        Return ldtiReturnTable
    End Function

    '''<summary>
    '''Gets records from table "iInventory" into an initialized Data Table object.  The resulting records are sorted based upon a given Order By clause.
    '''</summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventory
        Dim ldtiReturnTable As clsDtiInventory

        Try
            Dim lstrWhereExpressions As New List(Of String)
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Filter terms are built exactly as in GetDataTable(ParamArray) before the sort is
                ' appended.
                lstrWhereExpressions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstrWhereExpressions.Count > 0 Then
                lstrSql &= " WHERE " & Join(lstrWhereExpressions.ToArray(), " AND ")
            End If
            ' ORDER BY must follow WHERE, so it is appended last; an invalid sort throws here,
            ' still before any connection opens.
            lstrSql &= " ORDER BY " & GetOrderByClause(strOrderBy)
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    ' Only the filter values are bound; the ORDER BY text has no parameters
                    ' because it is rebuilt from known column names.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ldtiReturnTable = New clsDtiInventory
                        sdaAdapter.Fill(ldtiReturnTable)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        Return ldtiReturnTable
    End Function

    '''<summary>
    '''Gets records from table "iInventory" into an initialized Data Table object.
    '''</summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventory
        Dim ldtiReturnTable As clsDtiInventory

        Try
            Dim lstrWhereExpressions As New List(Of String)
            Dim lstrSql As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' A String value turns its term into LIKE so wildcards in the value apply;
                ' non-String values keep equality.
                If TypeOf spParam.Value Is String Then
                    lstrWhereExpressions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhereExpressions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Mixed terms are AND-joined, for example "[A] LIKE @A AND [B] = @B" for one String
            ' and one numeric parameter.
            If lstrWhereExpressions.Count > 0 Then lstrSql &= " WHERE " & Join(lstrWhereExpressions.ToArray(), " AND ")

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(lstrSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ldtiReturnTable = New clsDtiInventory
                        ' Returns every matching row, unlike GetDataRowLike, which keeps only the
                        ' first.
                        sdaAdapter.Fill(ldtiReturnTable)
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
        End Try

        Return ldtiReturnTable
    End Function

    ''' <summary>
    ''' The only column names GetOrderByClause will emit, in their canonical casing; they mirror the
    ''' SELECT lists, so adding a column to the table means updating both.
    ''' </summary>
    Private Shared ReadOnly mastrSortColumns() As String = {"InventoryID", "InventoryMinStockQty", "InventoryMaxStockQty", "InventoryReorderStockQty", "InventoryPackedQty", "ItemID", "InventoryItemTrackingSelect", "InventoryInStockQty", "LocationID", "InventoryIsActive"}

    '''<summary>
    '''Rebuilds an Order By clause from the columns of table "iInventory" and an optional ASC or DESC per column.
    '''</summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' Collects one rebuilt "[Column] DIRECTION" term per comma-separated input term.
        Dim lstrTerms As New List(Of String)

        ' A Nothing strOrderBy fails on Split; the calling Get method's Catch wraps that failure.
        ' An empty string or a trailing comma produces an empty term, which is rejected below.
        For Each lstrTerm As String In strOrderBy.Split(","c)
            ' Splits each term on spaces, tabs and line breaks, so a valid term is a column name
            ' optionally followed by one direction word.
            Dim lastrParts() As String = lstrTerm.Trim().Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Zero parts (an empty term) or more than two parts (for example "ItemID DESC NULLS")
            ' reject the whole clause.
            If lastrParts.Length < 1 OrElse lastrParts.Length > 2 Then
                Throw New ApplicationException("Invalid Order By clause: " & strOrderBy)
            End If

            Dim lstrColumn As String = lastrParts(0)
            ' Removes an optional table qualifier, bracketed or not, case-insensitively, so
            ' "iInventory.ItemID" and "[iInventory].ItemID" both reduce to "ItemID".
            For Each lstrPrefix As String In New String() {"[iInventory].", "iInventory."}
                If lstrColumn.StartsWith(lstrPrefix, StringComparison.OrdinalIgnoreCase) Then lstrColumn = lstrColumn.Substring(lstrPrefix.Length)
            Next
            ' Strips one pair of enclosing brackets. The length check keeps a lone "[" as is, and
            ' "[]" reduces to an empty name that matches nothing.
            If lstrColumn.Length > 1 AndAlso lstrColumn.StartsWith("[") AndAlso lstrColumn.EndsWith("]") Then
                lstrColumn = lstrColumn.Substring(1, lstrColumn.Length - 2)
            End If

            Dim lstrMatch As String = Nothing
            ' The comparison ignores case, so "itemid" matches "ItemID" and the canonical spelling
            ' from the list is what gets emitted.
            For Each lstrKnown As String In mastrSortColumns
                If String.Equals(lstrKnown, lstrColumn, StringComparison.OrdinalIgnoreCase) Then lstrMatch = lstrKnown
            Next
            ' An unknown column rejects the entire clause, and the message quotes the full
            ' original text.
            If lstrMatch Is Nothing Then
                Throw New ApplicationException("Invalid Order By clause: " & strOrderBy)
            End If

            ' With no direction word the term has no suffix and the server's default ascending
            ' order applies.
            Dim lstrDirection As String = ""
            If lastrParts.Length = 2 Then
                If String.Equals(lastrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    lstrDirection = " ASC"
                ElseIf String.Equals(lastrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    lstrDirection = " DESC"
                Else
                    ' Any second word other than ASC or DESC (case-insensitive) is rejected rather
                    ' than passed through.
                    Throw New ApplicationException("Invalid Order By clause: " & strOrderBy)
                End If
            End If

            ' Only a bracketed known column and a fixed ASC or DESC are written, so no caller text
            ' reaches the SQL unchanged.
            lstrTerms.Add("[" & lstrMatch & "]" & lstrDirection)
        Next

        ' Terms keep the caller's order, which sets sort precedence; "LocationID, ItemID DESC"
        ' returns "[LocationID], [ItemID] DESC".
        Return [String].Join(", ", lstrTerms.ToArray())
    End Function

#End Region
End Class
