' Reads and updates rows of the iPurchaseOrderItem table through ADO.NET, returning rows and
' tables as the typed clsDriPurchaseOrderItem and clsDtiPurchaseOrderItem. Update comes in two
' shapes. One sets all eight non-key columns from typed arguments. The other builds its SET list
' from SqlParameter names, where each name minus its '@' must equal a column name. Each shape runs
' on a caller's open connection, with or without a transaction, and the parameter shape also has a
' form that opens its own connection. The read methods open their own connection from
' gConnectionString, fill a typed table through a SqlDataAdapter and return either its first row
' or the whole table, while every method rethrows thread aborts untouched and wraps other failures
' in an ApplicationException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports CyrofenInventoryBusinessFramework.Messages

Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

#Region "UPDATE"

    ''' <summary>
    ''' Opens a connection of its own from gConnectionString for this single statement, so the
    ''' change commits by itself and cannot join a caller's transaction; the overloads taking a
    ''' connection or transaction exist for that case.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngPurchaseOrderItemID As Long, ByVal ParamArray aspParams() As SqlParameter)

        ' Collects one "[Column] = @Column" fragment per caller parameter, later joined with
        ' commas into the SET list.
        Dim astrSql As List(Of String) = New List(Of String)
        Dim p As SqlParameter

        ' This subroutine updates a record in the iPurchaseOrderItem table.
        '
        ' The subroutine will build the update command and execute it to effect the requested changes.

        Try

            For Each p In aspParams
                ' Each parameter name is used twice, trimmed as the column and whole as the SQL
                ' placeholder, so without a leading '@' the statement text would not name a
                ' variable; this throw is caught below and comes out wrapped like any other
                ' failure.
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                End If
                ' For a parameter named "@PurchaseOrderItemQty" the fragment is
                ' "[PurchaseOrderItemQty] = @PurchaseOrderItemQty"; TrimStart removes only leading
                ' '@' characters.
                astrSql.Add("[" & p.ParameterName.TrimStart("@"c) & "] = " & p.ParameterName)
            Next

            ' With parameters @ItemID and @PurchaseOrderCost the text becomes UPDATE
            ' [iPurchaseOrderItem] SET [ItemID] = @ItemID, [PurchaseOrderCost] =
            ' @PurchaseOrderCost WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID; with no
            ' parameters the SET list is empty, the server rejects the statement and the error
            ' surfaces as the wrapped ApplicationException.
            Dim strSql As String = "UPDATE [" & "iPurchaseOrderItem" & "]" & _
              " SET " & String.Join(", ", astrSql.ToArray) & _
              " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' The key is bound here as BigInt, apart from the caller's list, so callers
                    ' pass only the columns they want changed.
                    scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                    scCommand.Parameters.AddRange(aspParams)
                    ' The affected-row count is not checked, so an ID that matches no row changes
                    ' nothing and raises no error.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are, so callers see the abort itself rather than
            ' an ApplicationException wrapping it.
            Throw

        Catch exError As Exception
            ' Every other failure, including SqlException from the server, is wrapped with the
            ' method and table named in the message and kept as the inner exception for callers
            ' that need the original.
            Throw New ApplicationException("clsDbiPurchaseOrderItem.Update: Error updating record in table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

    End Sub

    ''' <summary>
    ''' Writes every non-key column, so a caller changing one field must pass the current values of
    ''' the others or they are overwritten. The connection must already be open, and must not have a
    ''' pending local transaction, since SqlClient refuses to execute a command without its
    ''' Transaction set on such a connection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderItemID As Long, ByVal lngPurchaseOrderID As Long, ByVal intPurchaseOrderItemQty As Integer, ByVal lngItemID As Long, ByVal intPurchaseOrderItemReceivedQty As Integer, ByVal dtPurchaseOrderItemModified As Date?, ByVal decPurchaseOrderCost As Decimal?, ByVal decInventoryID As Decimal?, ByVal strPurchaseOrderItemComment As String)

        ' This subroutine updates a record in the iPurchaseOrderItem table.  The calling module must provide
        ' the connection.  In this instance the subroutine makes no attempt to open or close the connection.
        '
        ' The subroutine will build the update command and execute it to effect the requested changes.

        Try

            Dim strSql As String = "UPDATE [" & "iPurchaseOrderItem" & "]" & _
              " SET [PurchaseOrderID] = @PurchaseOrderID" & _
                  ", [PurchaseOrderItemQty] = @PurchaseOrderItemQty" & _
                  ", [ItemID] = @ItemID" & _
                  ", [PurchaseOrderItemReceivedQty] = @PurchaseOrderItemReceivedQty" & _
                  ", [PurchaseOrderItemModified] = @PurchaseOrderItemModified" & _
                  ", [PurchaseOrderCost] = @PurchaseOrderCost" & _
                  ", [InventoryID] = @InventoryID" & _
                  ", [PurchaseOrderItemComment] = @PurchaseOrderItemComment" & _
                  " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            Using scCommand As New SqlCommand(strSql, scConnection)
                ' Each parameter gets an explicit SqlDbType instead of one inferred from the
                ' value, so the longs go as BigInt and the counts as Int.
                scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = _
                  intPurchaseOrderItemQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = _
                  intPurchaseOrderItemReceivedQty
                ' An empty Nullable is sent as DBNull, so the column is set to SQL NULL rather
                ' than to a default date; the same rule applies to cost and InventoryID below.
                If Not dtPurchaseOrderItemModified.HasValue = True Then
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                End If
                If Not decPurchaseOrderCost.HasValue = True Then
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                End If
                If Not decInventoryID.HasValue = True Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                ' Only Nothing becomes NULL; an empty string is written as an empty string.
                If strPurchaseOrderItemComment Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                End If
                ' As in the other overloads, an ID matching no row updates nothing without any
                ' error.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.Update: Error updating record in table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the SET list the same way as the self-connecting overload, but runs on the caller's
    ''' already open connection and leaves it open afterwards, so several calls can share one
    ''' connection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngPurchaseOrderItemID As Long, ByVal ParamArray aspParams() As SqlParameter)

        Dim astrSql As List(Of String) = New List(Of String)
        Dim p As SqlParameter

        ' This subroutine updates a record in the iPurchaseOrderItem table.  The calling module must provide the connection

        Try

            ' A name without a leading '@' stops the build before any SQL is sent.
            For Each p In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                End If
                ' Example: "@ItemID" gives "[ItemID] = @ItemID".
                astrSql.Add("[" & p.ParameterName.TrimStart("@"c) & "] = " & p.ParameterName)
            Next

            Dim strSql As String = "UPDATE [" & "iPurchaseOrderItem" & "]" & _
              " SET " & String.Join(", ", astrSql.ToArray) & _
              " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.Update: Error updating record in table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

    End Sub
    ''' <summary>
    ''' Same full-row write as the earlier fixed overload, but the command joins stTransaction, so
    ''' the change commits or rolls back with the caller's other work on that transaction;
    ''' stTransaction must belong to scConnection or SqlClient throws when the command runs.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal lngPurchaseOrderItemID As Long, ByVal lngPurchaseOrderID As Long, ByVal intPurchaseOrderItemQty As Integer, ByVal lngItemID As Long, ByVal intPurchaseOrderItemReceivedQty As Integer, ByVal dtPurchaseOrderItemModified As Date?, ByVal decPurchaseOrderCost As Decimal?, ByVal decInventoryID As Decimal?, ByVal strPurchaseOrderItemComment As String)

        ' This subroutine updates a record in the iPurchaseOrderItem table.  The calling module must provide
        ' the connection.  In this instance the subroutine makes no attempt to open or close the connection.
        '
        ' The subroutine will build the update command and execute it to effect the requested changes.

        Try

            Dim strSql As String = "UPDATE [" & "iPurchaseOrderItem" & "]" & _
              " SET [PurchaseOrderID] = @PurchaseOrderID" & _
                  ", [PurchaseOrderItemQty] = @PurchaseOrderItemQty" & _
                  ", [ItemID] = @ItemID" & _
                  ", [PurchaseOrderItemReceivedQty] = @PurchaseOrderItemReceivedQty" & _
                  ", [PurchaseOrderItemModified] = @PurchaseOrderItemModified" & _
                  ", [PurchaseOrderCost] = @PurchaseOrderCost" & _
                  ", [InventoryID] = @InventoryID" & _
                  ", [PurchaseOrderItemComment] = @PurchaseOrderItemComment" & _
                  " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            ' Passing the transaction to the constructor is what enlists the command; the
            ' parameter binding below matches the non-transaction overload.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@PurchaseOrderItemQty", SqlDbType.Int).Value = _
                  intPurchaseOrderItemQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@PurchaseOrderItemReceivedQty", SqlDbType.Int).Value = _
                  intPurchaseOrderItemReceivedQty
                If Not dtPurchaseOrderItemModified.HasValue = True Then
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemModified", SqlDbType.DateTime).Value = dtPurchaseOrderItemModified
                End If
                If Not decPurchaseOrderCost.HasValue = True Then
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderCost", SqlDbType.Decimal).Value = decPurchaseOrderCost
                End If
                If Not decInventoryID.HasValue = True Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If
                If strPurchaseOrderItemComment Is Nothing Then
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@PurchaseOrderItemComment", SqlDbType.NVarChar).Value = strPurchaseOrderItemComment
                End If
                scCommand.ExecuteNonQuery()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.Update: Error updating record in table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

    End Sub

    ''' <summary>
    ''' Parameter-driven update inside the caller's transaction. Columns are chosen by parameter
    ''' name exactly as in the other ParamArray overloads, and the caller owns both connection and
    ''' transaction, committing or rolling back after this returns.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal lngPurchaseOrderItemID As Long, ByVal ParamArray aspParams() As SqlParameter)

        Dim astrSql As List(Of String) = New List(Of String)
        Dim p As SqlParameter

        ' This subroutine updates a record in the iPurchaseOrderItem table.  The calling module must provide the connection

        Try

            For Each p In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                End If
                astrSql.Add("[" & p.ParameterName.TrimStart("@"c) & "] = " & p.ParameterName)
            Next

            Dim strSql As String = "UPDATE [" & "iPurchaseOrderItem" & "]" & _
              " SET " & String.Join(", ", astrSql.ToArray) & _
              " WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            ' The command is tied to stTransaction as well as the connection, so SqlClient accepts
            ' it on a connection that has a pending transaction.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.BigInt).Value = lngPurchaseOrderItemID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.Update: Error updating record in table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Reads the whole table with no WHERE and no ORDER BY and keeps the first row returned, so
    ''' which row that is is not fixed by the query; returns Nothing when the table is empty.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriPurchaseOrderItem

        Dim drSelected As clsDriPurchaseOrderItem = Nothing

        ' This function reads a record from the iPurchaseOrderItem table

        Try

            Dim strSql As String = "SELECT" & _
              " [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
              " FROM [" & "iPurchaseOrderItem" & "]"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiPurchaseOrderItem
                            sdaAdapter.Fill(dtTable)
                            ' An empty result leaves drSelected as Nothing, which is what the
                            ' caller receives.
                            If dtTable.Rows.Count > 0 Then
                                drSelected = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: Error retrieving data from table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

        GetDataRow = drSelected

    End Function

    ''' <summary>
    ''' Filters on every parameter given, joining the conditions with AND so a row must match all of
    ''' them; with no parameters no WHERE is added and this behaves like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriPurchaseOrderItem

        Dim drSelected As clsDriPurchaseOrderItem = Nothing
        Dim strSearch As List(Of String) = New List(Of String)
        Dim p As SqlParameter

        ' This function reads a record from the iPurchaseOrderItem table

        Try

            Dim strSql As String = "SELECT" & _
              " [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
              " FROM [" & "iPurchaseOrderItem" & "]"

            For Each p In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name, so "@PurchaseOrderID" gives
                ' "[PurchaseOrderID] = @PurchaseOrderID".
                strSearch.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
            Next

            If strSearch.Count > 0 Then
                ' Example: @PurchaseOrderID = 12 and @ItemID = 7 yield WHERE [PurchaseOrderID] =
                ' @PurchaseOrderID AND [ItemID] = @ItemID, returning the first row with both
                ' values.
                strSql &= " WHERE " & Join(strSearch.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' The caller's parameters are attached only after the text is built, so each
                    ' placeholder in the WHERE clause binds to the parameter of the same name.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiPurchaseOrderItem
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                drSelected = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: Error retrieving data from table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

        GetDataRow = drSelected

    End Function

    ''' <summary>
    ''' Like the filtered GetDataRow, except that string values are compared with LIKE, so wildcards
    ''' in the value apply. A comment value of "%valve%" matches any row whose comment contains
    ''' "valve", and even a value without '%' treats '_' and bracket patterns as wildcards.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriPurchaseOrderItem

        Dim drSelected As clsDriPurchaseOrderItem = Nothing
        Dim strSearch As List(Of String) = New List(Of String)
        Dim p As SqlParameter

        ' This function reads a record from the iPurchaseOrderItem table

        Try

            Dim strSql As String = "SELECT" & _
              " [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
              " FROM [" & "iPurchaseOrderItem" & "]"

            For Each p In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                End If
                ' The choice rests on the runtime type of Value, not on the declared SqlDbType, so
                ' an NVarChar parameter whose value is a number or Nothing takes the '=' branch.
                If TypeOf (p.Value) Is String Then
                    strSearch.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
                Else
                    strSearch.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
                End If
            Next

            If strSearch.Count > 0 Then
                strSql &= " WHERE " & Join(strSearch.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiPurchaseOrderItem
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                drSelected = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: Error retrieving data from table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

        GetDataRowLike = drSelected

    End Function

    ''' <summary>
    ''' Looks up one row by primary key and returns it, or Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngPurchaseOrderItemID As Long) As clsDriPurchaseOrderItem

        ' This function reads a record from the iPurchaseOrderItem table

        Dim drSelected As clsDriPurchaseOrderItem = Nothing

        Try

            Dim strSql As String = "SELECT [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment] FROM [" & "iPurchaseOrderItem" & "] WHERE [PurchaseOrderItemID] = @PurchaseOrderItemID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' AddWithValue infers the SQL type from the Long argument, giving a BigInt to
                    ' match the key column.
                    scCommand.Parameters.AddWithValue("@PurchaseOrderItemID", lngPurchaseOrderItemID)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTable As New clsDtiPurchaseOrderItem
                            sdaAdapter.Fill(dtTable)
                            If dtTable.Rows.Count > 0 Then
                                drSelected = dtTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataRow: Error retrieving data from table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

        GetDataRow = drSelected

    End Function

    ''' <summary>
    ''' Returns every row of the table in the order the server yields them; when nothing fails the
    ''' result is always a table, empty if there are no rows, and the caller owns it.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiPurchaseOrderItem

        Dim dtSelected As clsDtiPurchaseOrderItem

        ' This function reads all records from the iPurchaseOrderItem table

        Try

            Dim strSql As String = "SELECT" & _
              " [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
              " FROM [" & "iPurchaseOrderItem" & "]"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' The table is created outside any Using block so it stays alive after the
                        ' adapter and connection are disposed and can be returned.
                        dtSelected = New clsDtiPurchaseOrderItem
                        sdaAdapter.Fill(dtSelected)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

        GetDataTable = dtSelected

    End Function

    ''' <summary>
    ''' Same as GetDataTable but sorted by strOrderBy, which is placed verbatim after ORDER BY once
    ''' it passes the character check below, so it must be column names with optional ASC or DESC.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiPurchaseOrderItem

        Dim dtSelected As clsDtiPurchaseOrderItem

        ' This function reads all records from the iPurchaseOrderItem table

        Try

            ' Only column names, brackets, dots, commas and spaces may form the sort clause
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s,\.\[\]]*$") Then
                ' Example: "[ItemID] DESC, PurchaseOrderItemQty" passes, while "PurchaseOrderCost
                ' * 2" fails on the '*' and throws here, and the Catch below then wraps it like
                ' any other failure.
                Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
            End If

            ' The sort text is concatenated, not parameterized, since SQL parameters cannot stand
            ' in for column names in ORDER BY.
            Dim strSql As String = "SELECT" & _
              " [PurchaseOrderItemID], [PurchaseOrderID], [PurchaseOrderItemQty], [ItemID], [PurchaseOrderItemReceivedQty], [PurchaseOrderItemModified], [PurchaseOrderCost], [InventoryID], [PurchaseOrderItemComment]" & _
              " FROM [" & "iPurchaseOrderItem" & "] ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dtSelected = New clsDtiPurchaseOrderItem
                        sdaAdapter.Fill(dtSelected)
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiPurchaseOrderItem.GetDataTable: Error retrieving data from table """ & "iPurchaseOrderItem" & """: " & exError.Message, exError)

        End Try

        ' The filled table goes back to the caller unsorted in memory; the order is the one the
        ' server applied.
        GetDataTableSort = dtSelected

    End Function

End Class
