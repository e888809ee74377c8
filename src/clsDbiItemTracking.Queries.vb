' Reads rows of the iItemTracking table from SQL Server into the typed classes clsDriItemTracking
' (row), clsDtiItemTracking (table) and clsDsiItemTracking (data set). Every query selects the
' same six columns. The overloads differ in how they filter (by one ItemTrackingID, by equality on
' caller-supplied SqlParameters, or by LIKE for string-valued parameters), in whether they sort,
' and in whether they return the first row or the whole result. Filtered overloads turn each
' parameter's name into a column name, so a parameter named "@PalletID" filters column [PalletID];
' sort expressions go through ValidOrderBy before being spliced into the SQL text. Each call opens
' and disposes its own connection from ApplicationVariables.gConnectionString, and any failure
' other than a thread abort reaches the caller wrapped in an ApplicationException, with the
' original kept as InnerException.
Option Strict On
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiItemTracking
#Region "Select Commands"

    ''' <summary>
    ''' Retrieve the first data row matching the passed parameter values from table "iItemTracking"
    ''' </summary>
    ''' <param name="aspParams">Parameter values to filter the data by</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemTracking.clsDriItemTracking
        ' Stays Nothing when no row matches, so callers must test for Nothing; a miss does not
        ' raise an exception.
        Dim dri As clsDbiItemTracking.clsDriItemTracking = Nothing

        Try
            ' Collects one "[Column] = @Column" condition per parameter. These are joined with
            ' AND, so a row must match every supplied parameter.
            Dim aspWhere As New List(Of String)
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            ' Example: parameters named "@PalletID" and "@LotID" produce " WHERE [PalletID] =
            ' @PalletID AND [LotID] = @LotID". With no parameters the loop adds nothing and the
            ' query runs over the whole table.
            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because one name serves both as the SQL placeholder
                ' and, once stripped, as the column name. A name without it is rejected before any
                ' connection is opened, and the exception is wrapped by the handler below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' Trim removes '@' from both ends of the name, so "@LotID" becomes column "LotID".
                ' The parameter name must therefore spell a column of iItemTracking, or SQL Server
                ' rejects the query.
                aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next
            ' The WHERE keyword is added only when there are conditions, which keeps the SQL valid
            ' for an empty parameter list.
            If aspWhere.Count > 0 Then
                sSqlCmd += " WHERE " + Join(aspWhere.ToArray(), " AND ")
            End If

            ' Each call uses a fresh connection. The nested Using blocks dispose the connection,
            ' command and adapter even when Fill throws.
            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    ' The caller's own parameter objects are bound here and matched to the
                    ' placeholders by name. ADO.NET lets a SqlParameter belong to only one
                    ' parameter collection at a time.
                    SqlCmd.Parameters.AddRange(aspParams)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        Using dti As New clsDtiItemTracking()
                            ' Fill maps result columns to the typed table's columns by name, so
                            ' the SELECT list and the table's column names must agree.
                            SqlDap.Fill(dti)

                            ' Only the first row is kept. When several rows match and there is no
                            ' ORDER BY, SQL Server decides which row comes first.
                            If dti.Rows.Count > 0 Then
                                ' The cast relies on clsDtiItemTracking creating its rows as
                                ' clsDriItemTracking; otherwise the InvalidCastException surfaces
                                ' wrapped by the general handler below.
                                dri = CType(dti.Rows(0), clsDbiItemTracking.clsDriItemTracking)
                            End If
                        End Using
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown as is, so that a thread abort is not caught by the general handler below
            ' and wrapped in an ApplicationException.
            Throw

        Catch ex As System.Exception
            ' Any other failure (connection, SQL syntax, unknown column, bad parameter name) is
            ' wrapped with the method name, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dri
    End Function

    ''' <summary>
    ''' Retrieve the first data row matching the passed parameter values from table "iItemTracking" using the LIKE keyword instead of =
    ''' </summary>
    ''' <param name="aspParams">Parameter values to filter the data by</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemTracking.clsDriItemTracking
        ' Nothing is returned when the pattern search finds no row.
        Dim dri As clsDbiItemTracking.clsDriItemTracking = Nothing

        Try
            Dim aspWhere As New List(Of String)
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            ' Validation and the name-to-column mapping are the same as in GetDataRow; only the
            ' comparison operator depends on the type of the value.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' String values get LIKE, so % and _ in the value act as wildcards. For example,
                ' an "@ItemTrackingSerialNumber" value of "AB%" matches every serial that starts
                ' with "AB". A string with no wildcards behaves like an equality test.
                If TypeOf spParam.Value Is String Then
                    aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)

                Else
                    ' Numbers, booleans and other non-string values, including DBNull, use an
                    ' ordinary equality comparison.
                    aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)

                End If
            Next
            If aspWhere.Count > 0 Then
                sSqlCmd += " WHERE " + Join(aspWhere.ToArray(), " AND ")
            End If

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    SqlCmd.Parameters.AddRange(aspParams)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        Using dti As New clsDtiItemTracking()
                            SqlDap.Fill(dti)

                            ' As in GetDataRow, the first row wins, and Nothing is returned when
                            ' the table comes back empty.
                            If dti.Rows.Count > 0 Then
                                dri = CType(dti.Rows(0), clsDbiItemTracking.clsDriItemTracking)
                            End If
                        End Using
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Wrapped like the other readers, so callers see a single exception type with the
            ' original as InnerException.
            Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dri
    End Function

    ''' <summary>
    ''' Retrieve a data row matching "ItemTrackingID"
    ''' </summary>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataRow(ByVal lngItemTrackingID As Int64) As clsDbiItemTracking.clsDriItemTracking
        ' Nothing when no row has this ItemTrackingID.
        Dim dri As clsDbiItemTracking.clsDriItemTracking = Nothing

        Try
            ' Fixed SQL with one placeholder. No parameter-name handling is needed because the
            ' only filter is the key column.
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]" & _
                    " WHERE [ItemTrackingID] = @ItemTrackingID"

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    ' AddWithValue infers the SQL type from the Int64 argument, which gives a
                    ' bigint parameter.
                    SqlCmd.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        Using dti As New clsDtiItemTracking()
                            SqlDap.Fill(dti)

                            ' An unknown ID yields an empty table here, and so Nothing is
                            ' returned.
                            If dti.Rows.Count > 0 Then
                                dri = CType(dti.Rows(0), clsDbiItemTracking.clsDriItemTracking)
                            End If
                        End Using
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dri
    End Function

    ''' <summary>
    ''' Retrieve all data rows from table "iItemTracking"
    ''' </summary>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTable() As clsDbiItemTracking.clsDtiItemTracking
        ' Assigned only inside the Using block. Any failure leaves by a throw, so Return is
        ' reached only after a successful Fill.
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' No WHERE and no ORDER BY: every row of iItemTracking is read, in whatever order SQL
            ' Server returns them.
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        ' Unlike the row readers, the table is not in a Using block, because it is
                        ' handed to the caller. The caller gets it even when it holds zero rows.
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unwrapped, as in the other readers.
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve all data rows from table "iItemTracking"
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) and sort direction to sort the result on</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbiItemTracking.clsDtiItemTracking
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' ValidOrderBy checks the sort text before it is concatenated. Because this happens
            ' inside the Try, an invalid or Nothing expression comes back wrapped like any other
            ' failure. Example: "LotID, PalletID DESC" appends " ORDER BY LotID, PalletID DESC".
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]" & _
                    " ORDER BY " + ValidOrderBy(strOrderBy)

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        ' When iItemTracking has no rows, an empty table is returned.
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve all data rows from table "iItemTracking"
    ''' </summary>
    ''' <param name="aspParams">Parameter values to filter the data by</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemTracking.clsDtiItemTracking
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' One equality condition per parameter, all joined with AND.
            Dim aspWhere As New List(Of String)
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            ' Example: a single "@IsInInventory" parameter with value True yields " WHERE
            ' [IsInInventory] = @IsInInventory" and returns every row whose IsInInventory equals
            ' it. With no parameters the whole table is returned, as from the parameterless
            ' overload.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next
            If aspWhere.Count > 0 Then
                sSqlCmd += " WHERE " + Join(aspWhere.ToArray(), " AND ")
            End If

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    ' The placeholders written into the WHERE text are resolved by name against
                    ' these same parameter objects.
                    SqlCmd.Parameters.AddRange(aspParams)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        ' Returned even when no row matches, so callers check Rows.Count rather
                        ' than testing for Nothing.
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve all data rows from table "iItemTracking"
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) and sort direction to sort the result on</param>
    ''' <param name="aspParams">Parameter values to filter the data by</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemTracking.clsDtiItemTracking
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' Conditions are built as in GetDataTable; only the trailing ORDER BY differs.
            Dim aspWhere As New List(Of String)
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next
            If aspWhere.Count > 0 Then
                sSqlCmd += " WHERE " + Join(aspWhere.ToArray(), " AND ")
            End If
            ' Appended after the optional WHERE because SQL requires ORDER BY to follow it. If the
            ' expression is not a plain column list, ValidOrderBy throws before any connection is
            ' opened. Example: "PalletID, ItemTrackingID DESC" with an "@LotID" parameter gives
            ' "... WHERE [LotID] = @LotID ORDER BY PalletID, ItemTrackingID DESC".
            sSqlCmd += " ORDER BY " + ValidOrderBy(strOrderBy)

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    SqlCmd.Parameters.AddRange(aspParams)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        ' Holds all matching rows in the requested order, possibly none.
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve all data rows from table "iItemTracking" using the LIKE keyword instead of = for string fields
    ''' </summary>
    ''' <param name="aspParams">Parameter values to filter the data by</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemTracking.clsDtiItemTracking
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' Each condition uses LIKE for a string value and = for anything else, and all are
            ' joined with AND.
            Dim aspWhere As New List(Of String)
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' Example: "@ItemTrackingSerialNumber" = "%42" and "@PalletID" = 7 give " WHERE
                ' [ItemTrackingSerialNumber] LIKE @ItemTrackingSerialNumber AND [PalletID] =
                ' @PalletID". The test looks at the runtime type of Value, not at the parameter's
                ' DbType.
                If TypeOf spParam.Value Is String Then
                    aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)

                Else
                    aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)

                End If
            Next
            If aspWhere.Count > 0 Then
                sSqlCmd += " WHERE " + Join(aspWhere.ToArray(), " AND ")
            End If

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    SqlCmd.Parameters.AddRange(aspParams)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        ' Returns all matching rows, possibly none.
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve all data rows from table "iItemTracking" using the LIKE keyword instead of = for string fields
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) and sort direction to sort the result on</param>
    ''' <param name="aspParams">Parameter values to filter the data by</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemTracking.clsDtiItemTracking
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' Combines the LIKE filtering of GetDataTableLike with the validated ordering of
            ' GetDataTableSort.
            Dim aspWhere As New List(Of String)
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' String values are matched as patterns; every other value must be equal.
                If TypeOf spParam.Value Is String Then
                    aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)

                Else
                    aspWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)

                End If
            Next
            If aspWhere.Count > 0 Then
                sSqlCmd += " WHERE " + Join(aspWhere.ToArray(), " AND ")
            End If
            ' The sort is placed after the WHERE clause, and an invalid expression throws here
            ' before the connection is opened.
            sSqlCmd += " ORDER BY " + ValidOrderBy(strOrderBy)

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    SqlCmd.Parameters.AddRange(aspParams)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve a data row from table "iItemTracking" by using the primary keys
    ''' </summary>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTable(ByVal lngItemTrackingID As Int64) As clsDbiItemTracking.clsDtiItemTracking
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' Same key lookup as GetDataRow(Int64), but the result is a table that holds the
            ' matching row or no rows at all.
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]" & _
                    " WHERE [ItemTrackingID] = @ItemTrackingID"

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    ' Bound as a bigint, inferred from the Int64 argument.
                    SqlCmd.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve a data row from table "iItemTracking" by using the primary keys
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) and sort direction to sort the result on</param>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngItemTrackingID As Int64) As clsDbiItemTracking.clsDtiItemTracking
        Dim dti As clsDbiItemTracking.clsDtiItemTracking

        Try
            ' The sort expression comes first in the argument list, ahead of the ID. It is still
            ' validated and applied even though the key filter narrows the result to rows sharing
            ' one ItemTrackingID.
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]" & _
                    " WHERE [ItemTrackingID] = @ItemTrackingID" & _
                    " ORDER BY " + ValidOrderBy(strOrderBy)

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    ' The same single key parameter as the unsorted key lookup.
                    SqlCmd.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)

                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        dti = New clsDtiItemTracking()
                        SqlDap.Fill(dti)
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dti
    End Function

    ''' <summary>
    ''' Retrieve all data rows from table "iItemTracking"
    ''' </summary>
    ''' <returns>"iItemTracking" data from SQL Server</returns>
    ''' <exception cref="Exception">Throws an exception if retrieval of data fails</exception>
    Friend Shared Function GetDataSet() As clsDsiItemTracking
        Dim dsi As clsDsiItemTracking

        Try
            ' Whole table, with no filter and no sort.
            Dim sSqlCmd As String = _
                "SELECT" & _
                    " [ItemTrackingID]" & _
                    ", [ItemTrackingSerialNumber]" & _
                    ", [PalletID]" & _
                    ", [LotID]" & _
                    ", [IsInInventory]" & _
                    ", [InventoryID]" & _
                    " FROM [iItemTracking]"

            Using SqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
                SqlConn.Open()

                Using SqlCmd As New SqlCommand(sSqlCmd, SqlConn)
                    Using SqlDap As New SqlDataAdapter(SqlCmd)
                        ' Handed to the caller, so it is not disposed here.
                        dsi = New clsDsiItemTracking()
                        ' Filling with a table name loads the rows into the data set's table
                        ' called "iItemTracking", and Fill creates that table if the data set has
                        ' none by that name. Callers reach the rows through that name.
                        SqlDap.Fill(dsi, "iItemTracking")
                    End Using
                End Using

                SqlConn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " + ex.Message, ex)

        End Try

        Return dsi
    End Function

    ''' <summary>
    ''' Accept only column names with an optional sort direction as a sort expression
    ''' </summary>
    ''' <param name="strOrderBy">Column(s) and sort direction to sort the result on</param>
    ''' <returns>The unchanged sort expression</returns>
    Private Shared Function ValidOrderBy(ByVal strOrderBy As String) As String
        ' One sort item: an optional qualifier followed by a dot, then a column name, each
        ' optionally in square brackets, then optional whitespace plus ASC or DESC. \w allows only
        ' letters, digits and underscores, so names with spaces or other punctuation are not
        ' accepted, even inside brackets.
        Dim sColumn As String = "(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?"

        ' The pattern is anchored at both ends and repeats the item after commas, so the whole
        ' string must be a column list. "[LotID] desc, dbo.PalletID" passes, since IgnoreCase
        ' admits lowercase directions. "LotID;" and "LEN(LotID)" fail because ';' and '(' match
        ' nowhere. An empty or all-blank string fails because at least one name is required.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*" + sColumn + "(\s*,\s*" + sColumn + ")*\s*$", RegexOptions.IgnoreCase) Then
            ' For Nothing, the message ends right after the colon, since concatenating Nothing
            ' adds no text. Callers invoke this inside their Try, so this exception reaches them
            ' wrapped.
            Throw New ApplicationException("Invalid sort expression: " + strOrderBy)
        End If

        ' Returned unchanged, including surrounding whitespace and the caller's capitalisation;
        ' the check only decides whether the text may be used.
        Return strOrderBy
    End Function

#End Region
End Class
