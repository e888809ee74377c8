' Reads rows of the iInventoryItemTracking table into typed results: a clsDtiInventoryItemTracking
' table, or a clsDsiInventoryItemTracking set whose table is named iInventoryItemTracking. Every
' method takes the same path. It builds a SELECT of the eight columns and may add a WHERE clause,
' taken either from SqlParameter names or from a single ID. It may then append the caller's ORDER
' BY text, and finally fills the result through a SqlDataAdapter on a connection it opens from
' gConnectionString. The Like variants compare String values with LIKE and other values with
' equals, while the plain parameter variants use equals only. Each call opens and disposes its own
' connection, and any failure other than a thread abort reaches the caller as an
' ApplicationException with the original as InnerException.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework
Partial Friend NotInheritable Class clsDbiInventoryItemTracking

#Region "Database Interaction"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Table associated with the specified WHERE Clause Parameters
    ''' </summary>
    ''' <param name="aspParams">List of parameters.</param>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryItemTracking
        ' Everything runs inside this Try, including the '@' check below. A bad parameter name
        ' therefore reaches the caller wrapped in the outer ApplicationException, with the check's
        ' own exception as InnerException.
        Try
            ' Define where clause
            Dim sb1 As New List(Of String)
            ' Each parameter becomes one condition, and its name without the '@' is used as the
            ' bracketed column name. The name must match a column of iInventoryItemTracking, e.g.
            ' @LotID filters [LotID]. An empty ParamArray produces no conditions.
            For Each sp1 As SqlParameter In aspParams
                ' A name without a leading '@' is rejected because the same name serves both as
                ' the source of the column name and as the placeholder in the SQL text.
                If Not sp1.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp1.ParameterName)
                ' The choice depends on the value's run-time type. @SerialNumber = "SN12%" yields
                ' [SerialNumber] LIKE @SerialNumber and matches serials starting with SN12, while
                ' @Quantity = 5 yields [Quantity] = @Quantity. A value of Nothing is not a String,
                ' so it also takes the equals branch.
                If TypeOf sp1.Value Is String Then
                    ' Trim removes every '@' at either end of the name, not only the first one, so
                    ' @@PalletID also maps to [PalletID].
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] LIKE " & sp1.ParameterName)
                Else
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] = " & sp1.ParameterName)
                End If
            Next
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"
            ' The conditions are joined with AND, so every one must hold. With String @LotID and
            ' numeric @Quantity the clause reads WHERE [LotID] LIKE @LotID AND [Quantity] =
            ' @Quantity. With no parameters the WHERE is left out and every row is returned.
            If sb1.Count > 0 Then strSQL = strSQL & " WHERE " & Join(sb1.ToArray, " AND ")

            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                ' The connection is opened here, so Fill uses it as it is and leaves it open. The
                ' Using block disposes it even when Fill throws.
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The caller's own SqlParameter objects are attached to this command. ADO.NET
                    ' lets a SqlParameter belong to only one parameter collection, so each call
                    ' needs parameter objects that have not been added to another command.
                    cm.Parameters.AddRange(aspParams)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        ' The function name doubles as the result variable, and a new typed table
                        ' is made on every call. If Fill throws, the Catch throws instead of
                        ' returning, so a partly filled table never reaches the caller.
                        GetDataTableLike = New clsDtiInventoryItemTracking
                        ' Fill adds one row per record read. A query that matches nothing returns
                        ' an empty table with zero rows, not Nothing.
                        da.Fill(GetDataTableLike)
                    End Using
                End Using
                ' Dispose at End Using would also close the connection. Closing here releases it
                ' before the method returns.
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged so it is not wrapped in an
            ' ApplicationException like other errors.
            Throw
        Catch ex As Exception
            ' Every other error is wrapped with the table name in the message and the original
            ' exception kept as InnerException. This includes SQL errors from a parameter name
            ' that is not a column.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Table associated with the specified WHERE Clause Parameters and ORDER BY Clause
    ''' </summary>
    ''' <param name="aspParams">List of parameters.</param>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryItemTracking
        ' The WHERE clause is built exactly as in GetDataTableLike, and the caller's ORDER BY text
        ' is then appended after it.
        Try
            ' Define where clause
            Dim sb1 As New List(Of String)
            For Each sp1 As SqlParameter In aspParams
                If Not sp1.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp1.ParameterName)
                ' The same type test chooses LIKE or equals. A String value without wildcard
                ' characters still goes through LIKE and then matches much like an exact
                ' comparison.
                If TypeOf sp1.Value Is String Then
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] LIKE " & sp1.ParameterName)
                Else
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] = " & sp1.ParameterName)
                End If
            Next
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"
            If sb1.Count > 0 Then strSQL = strSQL & " WHERE " & Join(sb1.ToArray, " AND ")
            ' strOrderBy is appended verbatim after any WHERE clause, so it must be a valid column
            ' list such as "[Quantity] DESC, [LotID]". An empty string leaves a bare ORDER BY, the
            ' query fails, and the caller gets the wrapped ApplicationException.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' As in GetDataTableLike, each parameter object must not already belong to
                    ' another command's collection.
                    cm.Parameters.AddRange(aspParams)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataTableLikeSort = New clsDtiInventoryItemTracking
                        ' The table is filled the same way as in GetDataTableLike; only the row
                        ' order differs.
                        da.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors, including a bad ORDER BY fragment, are wrapped the same way as in the other
            ' methods.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Table associated with the specified key values.
    ''' </summary>
    ''' <param name="lngInventoryItemTrackingID">Field to filter upon.</param>
    Friend Shared Function GetDataTable(ByVal lngInventoryItemTrackingID As Long) As clsDtiInventoryItemTracking
        ' The only filter is the single ID. When no row has that ID, the returned table is empty
        ' rather than Nothing.
        Try
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"
            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' bigint. The name must match the @InventoryItemTrackingID placeholder in the
                    ' query text.
                    cm.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataTable = New clsDtiInventoryItemTracking
                        ' The result is a new typed table on each call, built as in the other
                        ' table-returning methods.
                        da.Fill(GetDataTable)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Table associated with the specified paramters and order by clause.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY Statement.</param>
    ''' <param name="lngInventoryItemTrackingID">Field to filter upon.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryItemTrackingID As Long) As clsDtiInventoryItemTracking
        ' This runs the same single-ID query as GetDataTable with strOrderBy appended verbatim.
        ' The ordering applies only among the rows that carry that ID, and an empty strOrderBy
        ' makes the query fail.
        Try
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID ORDER BY " & strOrderBy
            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The bigint parameter is bound the same way as in GetDataTable.
                    cm.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataTableSort = New clsDtiInventoryItemTracking
                        da.Fill(GetDataTableSort)
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set containing the table [iInventoryItemTracking].
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiInventoryItemTracking
        ' No filter is applied, so every row of iInventoryItemTracking is read. A call with no
        ' arguments binds to this overload rather than the ParamArray one, because Visual Basic
        ' prefers the candidate that needs no ParamArray expansion.
        Try
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"
            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSet = New clsDsiInventoryItemTracking
                        ' Giving a table name makes Fill put the rows into the data set's table
                        ' called iInventoryItemTracking. If the typed set defines that table the
                        ' rows go there; otherwise the adapter adds a table by that name.
                        da.Fill(GetDataSet, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message prefix here names GetDataSet, and the original exception is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set containing the table [iInventoryItemTracking].
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY Statement.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryItemTracking
        ' This is an unfiltered read with the caller's ORDER BY text appended verbatim. A call
        ' that passes only a string binds here rather than to the ParamArray overload with an
        ' empty array.
        Try
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] ORDER BY " & strOrderBy
            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSetSort = New clsDsiInventoryItemTracking
                        ' Rows go into the iInventoryItemTracking table of a new data set, in the
                        ' order set by strOrderBy.
                        da.Fill(GetDataSetSort, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set containing the table [iInventoryItemTracking].
    ''' </summary>
    ''' <param name="aspParams">List of parameters.</param>
    Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsiInventoryItemTracking
        ' Unlike the Like variants, every condition here uses equals whatever the value's type. A
        ' string such as "SN12%" is therefore matched literally, percent sign included.
        Try
            ' Define where clause
            Dim sb1 As New List(Of String)
            For Each sp1 As SqlParameter In aspParams
                ' Names need the leading '@' here too. The check's exception is wrapped by the
                ' Catch below.
                If Not sp1.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp1.ParameterName)
                ' The name without its '@' becomes the column, e.g. @PalletID gives [PalletID] =
                ' @PalletID.
                sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] = " & sp1.ParameterName)
            Next
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"
            ' With no conditions the WHERE is left out, giving the same whole-table result as
            ' GetDataSet().
            If sb1.Count > 0 Then strSQL = strSQL & " WHERE " & Join(sb1.ToArray, " AND ")

            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' Each parameter object attached here must not already belong to another
                    ' command's collection.
                    cm.Parameters.AddRange(aspParams)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSet = New clsDsiInventoryItemTracking
                        ' The data set is filled into its iInventoryItemTracking table, as in the
                        ' unfiltered GetDataSet.
                        da.Fill(GetDataSet, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set containing the table [iInventoryItemTracking].
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY Statement.</param>
    ''' <param name="aspParams">List of parameters.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryItemTracking
        ' This applies the equals-only filter of GetDataSet(aspParams) and then orders the rows by
        ' the caller's text.
        Try
            ' Define where clause
            Dim sb1 As New List(Of String)
            For Each sp1 As SqlParameter In aspParams
                If Not sp1.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp1.ParameterName)
                ' This always uses equals, so String values get no wildcard matching here.
                sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] = " & sp1.ParameterName)
            Next
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"
            If sb1.Count > 0 Then strSQL = strSQL & " WHERE " & Join(sb1.ToArray, " AND ")
            ' The ORDER BY text comes after the WHERE clause; if the clause is empty it follows
            ' the FROM directly.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    cm.Parameters.AddRange(aspParams)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSetSort = New clsDsiInventoryItemTracking
                        da.Fill(GetDataSetSort, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set containing the table [iInventoryItemTracking].
    ''' </summary>
    ''' <param name="aspParams">List of parameters.</param>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryItemTracking
        ' The WHERE rules match GetDataTableLike, but the result is the typed data set. Callers
        ' whose String values carry wildcards need this method, not GetDataSet(aspParams).
        Try
            ' Define where clause
            Dim sb1 As New List(Of String)
            For Each sp1 As SqlParameter In aspParams
                If Not sp1.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp1.ParameterName)
                ' A String value takes LIKE, and any other value, or Nothing, takes equals.
                If TypeOf sp1.Value Is String Then
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] LIKE " & sp1.ParameterName)
                Else
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] = " & sp1.ParameterName)
                End If
            Next
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"
            ' The conditions are ANDed together. With none, the whole table is returned.
            If sb1.Count > 0 Then strSQL = strSQL & " WHERE " & Join(sb1.ToArray, " AND ")

            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    cm.Parameters.AddRange(aspParams)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSetLike = New clsDsiInventoryItemTracking
                        ' Matching rows go into the data set's iInventoryItemTracking table.
                        da.Fill(GetDataSetLike, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set containing the table [iInventoryItemTracking].
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY Statement.</param>
    ''' <param name="aspParams">List of parameters.</param>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryItemTracking
        ' This is GetDataSetLike with the caller's ORDER BY text added after the WHERE clause.
        Try
            ' Define where clause
            Dim sb1 As New List(Of String)
            For Each sp1 As SqlParameter In aspParams
                If Not sp1.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp1.ParameterName)
                ' The LIKE-or-equals choice is made per parameter, so one call can mix a wildcard
                ' match on [SerialNumber] with an exact match on [Quantity].
                If TypeOf sp1.Value Is String Then
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] LIKE " & sp1.ParameterName)
                Else
                    sb1.Add("[" & sp1.ParameterName.Trim("@"c) & "] = " & sp1.ParameterName)
                End If
            Next
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"
            If sb1.Count > 0 Then strSQL = strSQL & " WHERE " & Join(sb1.ToArray, " AND ")
            ' strOrderBy goes in verbatim and must be a valid column list, or the query fails and
            ' the error arrives wrapped.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' As elsewhere, the caller's parameter objects are attached directly to this
                    ' command.
                    cm.Parameters.AddRange(aspParams)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSetLikeSort = New clsDsiInventoryItemTracking
                        da.Fill(GetDataSetLikeSort, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set containing the table [iInventoryItemTracking].
    ''' </summary>
    ''' <param name="lngInventoryItemTrackingID">Field to filter upon.</param>
    Friend Shared Function GetDataSet(ByVal lngInventoryItemTrackingID As Long) As clsDsiInventoryItemTracking
        ' Passing a Long selects this overload rather than the ParamArray one, because a Long is
        ' not a SqlParameter. When no row has the ID, the set's table is empty.
        Try
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"
            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The Long binds as a bigint under the placeholder name used in the query
                    ' text.
                    cm.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSet = New clsDsiInventoryItemTracking
                        ' Rows land in the iInventoryItemTracking table of a new data set.
                        da.Fill(GetDataSet, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a Data Set associated with the specified paramters and order by clause.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY Statement.</param>
    ''' <param name="lngInventoryItemTrackingID">Field to filter upon.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryItemTrackingID As Long) As clsDsiInventoryItemTracking
        ' This is the single-ID query of GetDataSet(lngInventoryItemTrackingID) with strOrderBy
        ' appended verbatim. The order affects only the rows that share that ID.
        Try
            ' Define sql query
            Dim strSQL As String = "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID ORDER BY " & strOrderBy
            ' Create connection and command
            Using cn As New SqlConnection(gConnectionString)
                cn.Open()
                Using cm As New SqlCommand(strSQL, cn)
                    ' The parameter name must match the @InventoryItemTrackingID placeholder, or
                    ' execution fails.
                    cm.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)
                    ' Retrieve records and fill data table
                    Using da As New SqlDataAdapter(cm)
                        GetDataSetSort = New clsDsiInventoryItemTracking
                        ' The data set is filled as in the other set-returning methods.
                        da.Fill(GetDataSetSort, "iInventoryItemTracking")
                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors are wrapped with the same GetDataSet message prefix, and the original is kept
            ' as InnerException.
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataSet: Error retrieving data from table ""iInventoryItemTracking"": " & ex.Message, ex)
        End Try
    End Function
#End Region

End Class
