' Reads rows from the iInventory table with ADO.NET and returns them as a filled clsDsiInventory,
' a whole clsDtiInventory, or only its first row as a clsDriInventory. Every query selects the
' same ten columns. The filtered variants turn each SqlParameter into a WHERE term whose column is
' the parameter name without its '@', joined with AND, and the Like variants compare String values
' with LIKE. GetRecord and GetRecordLike open and dispose their own connection from
' ApplicationVariables.gConnectionString, while the rest run on a connection the caller owns. The
' Sort variants append a caller-supplied ORDER BY after checking its characters, and every failure
' except ThreadAbortException leaves as an ApplicationException wrapping the original.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventory

#Region " Methods "

    Friend Shared Function GetRecord( _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsiInventory

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? = ? AND ? = ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                ' The same name is used as the SQL placeholder and, with '@' removed, as the
                ' column, so it must start with '@'. The generic Catch below catches this throw
                ' and wraps it again, so callers see the GetRecord prefix ahead of this message.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@ItemID" becomes "[ItemID] =
                ' @ItemID". The brackets let a column named like a SQL keyword still parse.
                saWhereClauses.Add( _
                    "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                        "] = " & spParameter.ParameterName)
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                ' Joining with " AND " means a row must match every parameter. Passing @ItemID and
                ' @LocationID gives " WHERE [ItemID] = @ItemID AND [LocationID] = @LocationID". An
                ' empty ParamArray skips this step and the query returns all rows.
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            ' Open connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' AddRange attaches the caller's own SqlParameter objects, and their values
                    ' never enter the SQL text. ADO.NET rejects a parameter that already belongs
                    ' to another command's collection, so each call needs freshly created
                    ' parameter objects.
                    scCommand.Parameters.AddRange(aspParams)

                    '' Using adapter to fill DataTable
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        '' Fill DataTable
                        GetRecord = New clsDsiInventory
                        ' This Fill overload loads the rows into the dataset table named
                        ' "iInventory" and adds that table if the dataset lacks it. When no rows
                        ' match, the table is empty, and the dataset itself is still returned
                        ' rather than Nothing.
                        sdaAdapter.Fill(GetRecord, "iInventory")
                    End Using
                End Using

                ' Close open connection.
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and the method and table are added
            ' in front of its message. A caller catching ApplicationException therefore sees SQL
            ' errors, connection failures and the '@' check through one type.
            Throw New ApplicationException( _
                "clsDbiInventory.GetRecord: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    Friend Shared Function GetRecordLike( _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDsiInventory

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? LIKE ? AND ? LIKE ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                ' The choice depends only on the runtime type of Value. A String selects LIKE,
                ' while numbers, booleans, DBNull and Nothing fall through to equality. A String
                ' with no % or _ still goes through LIKE but gets no partial matching.
                If TypeOf spParameter.Value Is String Then
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] LIKE " & spParameter.ParameterName)
                Else
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] = " & spParameter.ParameterName)
                End If
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            ' Open connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection

                scConnection.Open()

                ' Like GetRecord, this method runs on a connection it opened itself, and End Using
                ' disposes that connection even when Fill throws.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    '' Using adapter to fill DataTable
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        '' Fill DataTable
                        GetRecordLike = New clsDsiInventory
                        sdaAdapter.Fill(GetRecordLike, "iInventory")
                    End Using
                End Using

                ' Close open connection.
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetRecord: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of an unfiltered SELECT over iInventory, or Nothing if the table has
    ''' no rows. The query has no ORDER BY, so SQL Server gives no fixed order and the row that
    ''' comes first is not guaranteed.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection) _
            As clsDbiInventory.clsDriInventory

        ' Starting from Nothing makes a query with no rows return Nothing, so callers must test
        ' for it before reading any column.
        GetDataRow = Nothing

        Try
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            ' The command uses the caller's connection. SqlDataAdapter.Fill opens a closed
            ' connection and closes it afterwards, and it leaves an open one open. This method
            ' never disposes the connection.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    Using dtiInventory As New clsDtiInventory
                        ' The rows are loaded into the typed clsDtiInventory so that Rows(0) can
                        ' be cast to clsDriInventory. If the row were of another type, CType would
                        ' throw InvalidCastException, which the Catch wraps.
                        sdaAdapter.Fill(dtiInventory)

                        'If recordset has record
                        If dtiInventory.Rows.Count > 0 Then
                            'Retrieve first record
                            GetDataRow = CType(dtiInventory.Rows(0), _
                                clsDriInventory)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters with equality on every parameter, as GetRecord does, but runs on the caller's
    ''' connection and keeps only the first matching row. It returns Nothing when no row matches,
    ''' and with no parameters it behaves like the one-argument overload.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiInventory.clsDriInventory

        GetDataRow = Nothing

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? = ? AND ? = ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                ' This check runs while the SQL is being built, before anything reaches the
                ' server, so one bad name stops the whole call even when earlier parameters were
                ' valid.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                saWhereClauses.Add( _
                    "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                        "] = " & spParameter.ParameterName)
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                ' With @ItemID = 12 and @LocationID = 4, the text ends "FROM [iInventory] WHERE
                ' [ItemID] = @ItemID AND [LocationID] = @LocationID". If several rows match, only
                ' the first one returned is kept.
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The parameters are sent with whatever SqlDbType and Size the caller set on them,
                ' and only their values travel to the server.
                scCommand.Parameters.AddRange(aspParams)

                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    Using dtiInventory As New clsDtiInventory
                        sdaAdapter.Fill(dtiInventory)

                        'If recordset has record
                        If dtiInventory.Rows.Count > 0 Then
                            'Retrieve first record
                            GetDataRow = _
                                CType(dtiInventory.Rows(0), clsDriInventory)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of a query that compares String values with LIKE and other values with
    ''' equality, or Nothing if no row matches. A pattern that matches several rows still yields one
    ''' row, taken in whatever order the server returns them.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiInventory.clsDriInventory

        GetDataRowLike = Nothing

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? LIKE ? AND ? LIKE ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                ' Example: @ItemID = 12 (an Integer) and @InventoryItemTrackingSelect = "A%"
                ' produce "[ItemID] = @ItemID AND [InventoryItemTrackingSelect] LIKE
                ' @InventoryItemTrackingSelect".
                If TypeOf spParameter.Value Is String Then
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] LIKE " & spParameter.ParameterName)
                Else
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] = " & spParameter.ParameterName)
                End If
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    Using dtiInventory As New clsDtiInventory
                        ' The temporary table lives only inside this Using block. The caller gets
                        ' back only the row taken from it, or Nothing.
                        sdaAdapter.Fill(dtiInventory)

                        'If recordset has record
                        If dtiInventory.Rows.Count > 0 Then
                            'Retrieve first record
                            GetDataRowLike = _
                                CType(dtiInventory.Rows(0), clsDriInventory)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a row by InventoryID through a fixed WHERE clause and returns Nothing when that ID
    ''' does not exist. Unlike the ParamArray overloads, the caller does not need to build any
    ''' SqlParameter.
    ''' </summary>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal lngInventoryID As Long) _
            As clsDbiInventory.clsDriInventory

        GetDataRow = Nothing

        Try
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the .NET value, so a Long is sent as
                ' bigint. The parameter is created anew on each call, so no parameter is shared
                ' between commands.
                scCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)
                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    Using dtiInventory As New clsDtiInventory
                        sdaAdapter.Fill(dtiInventory)

                        'If recordset has record
                        If dtiInventory.Rows.Count > 0 Then
                            'Retrieve first record
                            GetDataRow = CType(dtiInventory.Rows(0), _
                                clsDriInventory)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataRow: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of iInventory in a new clsDtiInventory. An empty table comes back with
    ''' zero rows, never as Nothing, unlike the GetDataRow overloads.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection) _
            As clsDbiInventory.clsDtiInventory

        Try
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            Using scCommand As New SqlCommand(strSQL, scConnection)
                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    GetDataTable = New clsDtiInventory
                    ' The returned table is not inside a Using block here, so it stays alive, and
                    ' the caller owns and disposes it.
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row sorted by strOrderBy. The value is placed directly into the SQL text,
    ''' because ORDER BY cannot take a parameter, so its characters are checked first.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
            ByVal scConnection As SqlConnection) _
            As clsDbiInventory.clsDtiInventory

        Try
            ' Appending "" turns Nothing into an empty string, so IsMatch is never given a null.
            ' The pattern allows only letters, digits, underscore, whitespace, square brackets,
            ' commas and dots. "[ItemID] DESC, LocationID" passes, but a semicolon, quote, dash or
            ' parenthesis fails. An empty value passes and leaves "ORDER BY" with nothing after
            ' it, which SQL Server rejects and the Catch wraps.
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],\.]*$") Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' With strOrderBy = "[InventoryInStockQty] DESC", the text ends "FROM [iInventory]
            ' ORDER BY [InventoryInStockQty] DESC".
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory] ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)
                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    GetDataTableSort = New clsDtiInventory
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            ' The Catch also catches the "Invalid ORDER BY clause" exception thrown above, so
            ' callers receive it nested inside this wrapper, with both messages joined.
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The equality-filtered form of GetDataTable returns every row whose columns equal all the
    ''' parameter values, in a new table the caller owns. When no row matches, the table is empty.
    ''' </summary>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiInventory.clsDtiInventory

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? = ? AND ? = ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                ' The column name comes straight from the parameter name. A name that is not a
                ' real column of iInventory is therefore only reported by the server when the
                ' command runs.
                saWhereClauses.Add( _
                    "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                        "] = " & spParameter.ParameterName)
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Every parameter that made a WHERE term is attached here, so each placeholder in
                ' the text has a value to bind to.
                scCommand.Parameters.AddRange(aspParams)

                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    GetDataTable = New clsDtiInventory
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality WHERE of GetDataTable with the checked ORDER BY of GetDataTableSort.
    ''' The WHERE clause is built first because SQL requires ORDER BY to come after it.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiInventory.clsDtiInventory

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? = ? AND ? = ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                saWhereClauses.Add( _
                    "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                        "] = " & spParameter.ParameterName)
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            'Append ORDER BY Clause
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],\.]*$") Then
                ' Here the ORDER BY check runs after the '@' checks. A call with both a bad
                ' parameter name and a bad sort clause therefore reports the parameter name.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' Example: @LocationID with strOrderBy "ItemID" gives "... WHERE [LocationID] =
            ' @LocationID ORDER BY ItemID".
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    GetDataTableSort = New clsDtiInventory
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row that matches all the parameters, comparing String values with LIKE and
    ''' others with equality, in a new clsDtiInventory. When nothing matches, the table is empty.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiInventory.clsDtiInventory

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? LIKE ? AND ? LIKE ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                ' Because the choice depends only on the value's type, any parameter given as a
                ' String is compared with LIKE, even if it holds no wildcard.
                If TypeOf spParameter.Value Is String Then
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] LIKE " & spParameter.ParameterName)
                Else
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] = " & spParameter.ParameterName)
                End If
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    GetDataTableLike = New clsDtiInventory
                    ' A new table is created on each call, so results from earlier calls are never
                    ' merged into it.
                    sdaAdapter.Fill(GetDataTableLike)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds the LIKE and equality WHERE from the parameters, then appends the checked ORDER BY.
    ''' It returns all matching rows in that order in a new table the caller owns.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiInventory.clsDtiInventory

        Try
            Dim saWhereClauses As New List(Of String)
            Dim spParameter As SqlParameter
            Dim strSQL As String = "SELECT " & _
                 "[InventoryID], " & _
                 "[InventoryMinStockQty], " & _
                 "[InventoryMaxStockQty], " & _
                 "[InventoryReorderStockQty], " & _
                 "[InventoryPackedQty], " & _
                 "[ItemID], " & _
                 "[InventoryItemTrackingSelect], " & _
                 "[InventoryInStockQty], " & _
                 "[LocationID], " & _
                 "[InventoryIsActive] FROM [iInventory]"

            'Generate a WHERE ? LIKE ? AND ? LIKE ? etc. clause for each parameter (ensure [ ] around field names)
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParameter.ParameterName)
                End If
                ' Example: @InventoryItemTrackingSelect = "B%" and @LocationID = 2 give
                ' "[InventoryItemTrackingSelect] LIKE @InventoryItemTrackingSelect AND
                ' [LocationID] = @LocationID".
                If TypeOf spParameter.Value Is String Then
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] LIKE " & spParameter.ParameterName)
                Else
                    saWhereClauses.Add( _
                        "[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & _
                            "] = " & spParameter.ParameterName)
                End If
            Next

            'Append WHERE clause if necessary
            If saWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(saWhereClauses.ToArray, " AND ")
            End If

            'Append ORDER BY Clause
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],\.]*$") Then
                ' This check happens after the WHERE text is complete, so a rejected sort clause
                ' throws before any command or connection is used.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' With strOrderBy "[InventoryPackedQty], ItemID", the matching rows come back sorted
            ' by packed quantity and then by ItemID.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                '' Using adapter to fill DataTable
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    '' Fill DataTable
                    GetDataTableLikeSort = New clsDtiInventory
                    ' Fill opens the caller's connection only if it is closed and restores its
                    ' earlier state afterwards, so a caller running several of these methods can
                    ' keep one connection open across them.
                    sdaAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            'Ignore Redirect Thread Abort Raised
            Throw
        Catch ex As Exception
            ' As in the other methods, both the ORDER BY and '@' checks end up wrapped here, with
            ' the original exception kept as InnerException.
            Throw New ApplicationException( _
                "clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & _
                ex.Message, ex)
        End Try
    End Function

#End Region

End Class
