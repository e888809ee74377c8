' Reads rows of the iInventoryItemTracking table, always selecting the same eight columns, and
' returns them as a typed dataset, a typed table or a single typed row. The GetRecord methods open
' and close their own connection from ApplicationVariables.gConnectionString, while the GetDataRow
' and GetDataTable methods run on a connection the caller passes in. Overloads taking SqlParameter
' objects turn each parameter name into a test on the column of the same name, joined with AND,
' and the Like variants test String values with LIKE. Sort variants pass the ORDER BY text through
' CheckOrderBy before appending it.
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryItemTracking

#Region "GetRecord"

    ''' <summary>
    ''' Get a single record by its key.
    ''' </summary>
    ''' <param name="lngInventoryItemTrackingID">Key of the record.</param>
    Friend Shared Function GetRecord(ByVal lngInventoryItemTrackingID As Long) As clsDsiInventoryItemTracking
        ' Looks up one row by its key on a connection of its own. The result is created before
        ' Fill, so with no match the caller still gets a dataset, never Nothing, and must check
        ' the row count.
        Dim strSql As String
        Try

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            ' The Using blocks dispose connection, command and adapter even when Fill throws, so a
            ' failed query does not leave the connection open; the explicit Close below only runs
            ' on success.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCmd As New SqlCommand(strSql, scConnection)
                    ' AddWithValue infers the SQL type from the Long argument, so the key is sent
                    ' as bigint and never becomes part of the SQL text.
                    scCmd.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                    Using sdaAdapter As New SqlDataAdapter(scCmd)
                        ' Fill adds the rows into the table named iInventoryItemTracking of the
                        ' typed dataset created here.
                        GetRecord = New clsDsiInventoryItemTracking()
                        sdaAdapter.Fill(GetRecord, "iInventoryItemTracking")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch thrEx As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not reported as a data error; every
            ' other exception is wrapped below in an ApplicationException naming the method and
            ' table, with the original kept as the inner exception.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetRecord: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetRecord() w/ ByVal lngInventoryItemTrackingID As Long


    ''' <summary>
    ''' Get records.
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameter objects that usually specify a WHERE clause.</param>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams As SqlParameter()) As clsDsiInventoryItemTracking
        ' Same query as the key overload, but the filter comes from the parameters. Called with no
        ' parameters it builds no WHERE clause and returns every row of the table; an Integer or
        ' Long argument binds to the key overload instead.
        Dim slFields As List(Of String) ' Used to contruct a WHERE clause.
        Dim spParam As SqlParameter
        Dim strSql As String
        Try
            slFields = New List(Of String)()

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Construct the WHERE clause based on the specified parameters.
            For Each spParam In aspParams
                ' Each parameter name must start with '@' because the same name serves both as the
                ' placeholder in the SQL text and, stripped of '@', as the column name; a name
                ' without it stops the query before any connection is opened.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                       spParam.ParameterName)
                End If
                ' Example: @InventoryID = 5 and @LotID = "L7" give "[InventoryID] = @InventoryID"
                ' and "[LotID] = @LotID". Trim removes '@' from both ends, so the rest of the name
                ' must be a column name exactly, or the server rejects the query.
                slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If slFields.Count > 0 Then
                ' The conditions are joined with AND, so the example becomes " WHERE [InventoryID]
                ' = @InventoryID AND [LotID] = @LotID"; these overloads offer no way to express
                ' OR.
                strSql &= " WHERE " & Join(slFields.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCmd As New SqlCommand(strSql, scConnection)
                    ' The values travel as command parameters, so only the names, already checked
                    ' for the '@', enter the SQL text.
                    scCmd.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCmd)
                        GetRecord = New clsDsiInventoryItemTracking()
                        sdaAdapter.Fill(GetRecord, "iInventoryItemTracking")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetRecord: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetRecord() w/ ParamArray ...


    ''' <summary>
    ''' Get records using LIKE for string comparisons.
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameter objects that usually specify a WHERE clause.</param>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As SqlParameter()) As clsDsiInventoryItemTracking
        ' Same as the ParamArray GetRecord except that parameters holding a String value are
        ' compared with LIKE, so wildcards such as % and _ in the value take effect; the caller
        ' supplies them, none are added here.
        Dim slFields As List(Of String) ' Used to contruct a WHERE clause.
        Dim spParam As SqlParameter
        Dim strSql As String
        Try
            slFields = New List(Of String)()

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Construct the WHERE clause based on the specified parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                       spParam.ParameterName)
                End If
                ' The choice follows the runtime type of Value, not the parameter's SqlDbType:
                ' @SerialNumber = "AB%" gives "[SerialNumber] LIKE @SerialNumber", while a numeric
                ' value keeps the equality test.
                If TypeOf spParam.Value Is String Then
                    slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If slFields.Count > 0 Then
                strSql &= " WHERE " & Join(slFields.ToArray(), " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCmd As New SqlCommand(strSql, scConnection)
                    scCmd.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlDataAdapter(scCmd)
                        GetRecordLike = New clsDsiInventoryItemTracking()
                        sdaAdapter.Fill(GetRecordLike, "iInventoryItemTracking")
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetRecord: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetRecordLike()

#End Region

#Region "GetDataRow"

    ''' <summary>
    ''' Get the first record.
    ''' </summary>
    ''' <param name="scConnection">Database connection.</param>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiInventoryItemTracking.clsDriInventoryItemTracking
        ' Runs on the caller's connection and returns only the first row of the whole table, or
        ' Nothing when the table is empty. Without ORDER BY, SQL Server does not promise which row
        ' comes first.
        Dim strSql As String
        Try

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' The connection is neither opened nor closed here; Fill opens a closed connection for
            ' the call and closes it again, and leaves an already open one open.
            Using scCmd As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    ' The typed table is filled rather than a plain DataTable so that its rows are
                    ' of the typed row class the cast below requires; any other row type would
                    ' make the cast throw, and the error would be wrapped below.
                    Using dtTable As New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                        sdaAdapter.Fill(dtTable)
                        ' When no row is read the If is skipped and the function returns its
                        ' default, Nothing, so callers must test for Nothing.
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtTable.Rows(0), clsDbiInventoryItemTracking.clsDriInventoryItemTracking)
                        End If
                    End Using
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataRow() w/ ByVal scConnection As SqlConnection


    ''' <summary>
    ''' Get the first matching record.
    ''' </summary>
    ''' <param name="scConnection">Database connection.</param>
    ''' <param name="aspParams">One or more SqlParameter objects that usually specify a WHERE clause.</param>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams As SqlParameter()) As clsDbiInventoryItemTracking.clsDriInventoryItemTracking
        ' Caller's-connection version of the ParamArray GetRecord: same WHERE rules, but only the
        ' first matching row is returned, or Nothing when none match. All matching rows are still
        ' read into the table before the first is taken.
        Dim slFields As List(Of String) ' Used to contruct a WHERE clause.
        Dim spParam As SqlParameter
        Dim strSql As String
        Try
            slFields = New List(Of String)()

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Construct the WHERE clause based on the specified parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                       spParam.ParameterName)
                End If
                slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters no WHERE is added, so this returns the first row of the whole
            ' table, like the parameterless overload.
            If slFields.Count > 0 Then
                strSql &= " WHERE " & Join(slFields.ToArray(), " AND ")
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Using dtTable As New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtTable.Rows(0), clsDbiInventoryItemTracking.clsDriInventoryItemTracking)
                        End If
                    End Using
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataRow() w/ ByVal scConnection As SqlConnection and ParamArray ...


    ''' <summary>
    ''' Get the first matching record using LIKE for string comparisons.
    ''' </summary>
    ''' <param name="scConnection">Database connection.</param>
    ''' <param name="aspParams">One or more SqlParameter objects that usually specify a WHERE clause.</param>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams As SqlParameter()) As clsDbiInventoryItemTracking.clsDriInventoryItemTracking
        ' LIKE version of the GetDataRow above: String values are matched with LIKE, others with
        ' =, and the first row read is returned. A pattern such as "A%" can match many rows, and
        ' which of them comes first is not fixed without ORDER BY.
        Dim slFields As List(Of String) ' Used to contruct a WHERE clause.
        Dim spParam As SqlParameter
        Dim strSql As String
        Try
            slFields = New List(Of String)()

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Construct the WHERE clause based on the specified parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                       spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If slFields.Count > 0 Then
                strSql &= " WHERE " & Join(slFields.ToArray(), " AND ")
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Using dtTable As New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            GetDataRowLike = CType(dtTable.Rows(0), clsDbiInventoryItemTracking.clsDriInventoryItemTracking)
                        End If
                    End Using
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataRowLike()


    ''' <summary>
    ''' Get a single record by its key.
    ''' </summary>
    ''' <param name="scConnection">Database connection.</param>
    ''' <param name="lngInventoryItemTrackingID">Key of the record.</param>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
       ByVal lngInventoryItemTrackingID As Long) As clsDbiInventoryItemTracking.clsDriInventoryItemTracking
        ' Fetches by key on the caller's connection; a key that does not exist gives Nothing
        ' rather than an exception.
        Dim strSql As String
        Try

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

            Using scCmd As New SqlCommand(strSql, scConnection)
                ' Same bigint key parameter as in GetRecord; the WHERE clause is fixed text here,
                ' so no name checks are needed.
                scCmd.Parameters.AddWithValue("@InventoryItemTrackingID", lngInventoryItemTrackingID)

                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    Using dtTable As New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = CType(dtTable.Rows(0), clsDbiInventoryItemTracking.clsDriInventoryItemTracking)
                        End If
                    End Using
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataRow: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataRow() w/ ByVal scConnection As SqlConnection and ByVal lngInventoryItemTrackingID As Long

#End Region

#Region "GetDataTable"

    ''' <summary>
    ''' Get a table of records.
    ''' </summary>
    ''' <param name="scConnection">Database connection.</param>
    ''' <param name="aspParams">One or more SqlParameter objects that usually specify a WHERE clause.</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams As SqlParameter()) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking
        ' Returns all rows matching the AND of the parameter tests on the caller's connection;
        ' with no parameters it returns the whole table.
        Dim slFields As List(Of String) ' Used to contruct a WHERE clause.
        Dim spParam As SqlParameter
        Dim strSql As String
        Try
            slFields = New List(Of String)()

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Construct the WHERE clause based on the specified parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                       spParam.ParameterName)
                End If
                slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If slFields.Count > 0 Then
                strSql &= " WHERE " & Join(slFields.ToArray(), " AND ")
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    ' The table is created before Fill, so even when Fill adds no rows the caller
                    ' gets an empty typed table instead of Nothing.
                    GetDataTable = New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataTable() w/ ByVal scConnection As SqlConnection and ParamArray ... 


    ''' <summary>
    ''' Get a table of records.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies the order by fields.</param>
    ''' <param name="scConnection">Database connection.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking
        ' Whole table sorted by caller-supplied text. A column name cannot be supplied through a
        ' SqlParameter, so the text is concatenated into the SQL and must first pass CheckOrderBy.
        Dim strSql As String
        Try
            ' Validation comes before any SQL is built or run; an invalid clause throws from
            ' CheckOrderBy and is rewrapped by the catch below, so the caller sees an
            ' ApplicationException whose message includes "Invalid ORDER BY clause".
            CheckOrderBy(strOrderBy)

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking] ORDER BY " & strOrderBy

            Using scCmd As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    GetDataTableSort = New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataTableSort()


    ''' <summary>
    ''' Get a table of records.
    ''' </summary>
    ''' <param name="scConnection">Database connection.</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking
        ' Unfiltered, unsorted read of every row into a new typed table on the caller's
        ' connection.
        Dim strSql As String
        Try

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            Using scCmd As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    GetDataTable = New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataTable() w/ ByVal scConnection As SqlConnection


    ''' <summary>
    ''' Get a table of records.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies the order by fields.</param>
    ''' <param name="scConnection">Database connection.</param>
    ''' <param name="aspParams">One or more SqlParameter objects that usually specify a WHERE clause.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams As SqlParameter()) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking
        ' Combines the filtered GetDataTable with sorting: the WHERE clause is built first and
        ' ORDER BY is appended after it, as SQL requires.
        Dim slFields As List(Of String) ' Used to contruct a WHERE clause.
        Dim spParam As SqlParameter
        Dim strSql As String
        Try
            slFields = New List(Of String)()

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Construct the WHERE clause based on the specified parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                       spParam.ParameterName)
                End If
                slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If slFields.Count > 0 Then
                strSql &= " WHERE " & Join(slFields.ToArray(), " AND ")
            End If

            ' The order text is checked only after the WHERE loop, so a parameter name without '@'
            ' is reported before a bad ORDER BY. Example: "Quantity DESC, LotID" with @InventoryID
            ' = 5 gives "... WHERE [InventoryID] = @InventoryID ORDER BY Quantity DESC, LotID".
            CheckOrderBy(strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    GetDataTableSort = New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataTableSort()



    ''' <summary>
    ''' Get a table of records using LIKE for string comparisons.
    ''' </summary>
    ''' <param name="scConnection">Database connection.</param>
    ''' <param name="aspParams">One or more SqlParameter objects that usually specify a WHERE clause.</param>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams As SqlParameter()) As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking
        ' Table version of GetDataRowLike: every row matching the mix of LIKE and = tests is
        ' returned, in no defined order.
        Dim slFields As List(Of String) ' Used to contruct a WHERE clause.
        Dim spParam As SqlParameter
        Dim strSql As String
        Try
            slFields = New List(Of String)()

            strSql = _
               "SELECT [InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity] FROM [iInventoryItemTracking]"

            ' Construct the WHERE clause based on the specified parameters.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                       spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    slFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If slFields.Count > 0 Then
                strSql &= " WHERE " & Join(slFields.ToArray(), " AND ")
            End If

            Using scCmd As New SqlCommand(strSql, scConnection)
                scCmd.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCmd)
                    GetDataTableLike = New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking()
                    sdaAdapter.Fill(GetDataTableLike)
                End Using
            End Using

        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryItemTracking.GetDataTable: " & _
               "Error retrieving data from table ""iInventoryItemTracking"": " & _
                  ex.Message, ex)
        End Try

    End Function ' GetDataTableLike()


    ''' <summary>
    ''' Accepts only a list of this table's columns, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies the order by fields.</param>
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' The accepted names are the eight columns selected by every query here; they are compared
        ' ignoring case, so "quantity" passes just like "Quantity".
        Dim astrColumns As String() = {"InventoryItemTrackingID", "InventoryID", "SerialNumber", "PalletID", _
           "LotID", "Quantity", "DateCode", "CheckOutQuantity"}
        ' The text is split at commas into sort items, each checked on its own. Example: "Quantity
        ' DESC, [LotID]" gives "Quantity DESC" and " [LotID]", and both pass. A Nothing clause
        ' fails at Split and is wrapped by the calling method's catch.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Spaces and tabs separate words, and empty entries are dropped, so extra whitespace
            ' is allowed; " [LotID]" becomes the single word "[LotID]".
            Dim astrWords As String() = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' An item passes only with one or two words: a listed column, optionally in square
            ' brackets, then optionally ASC or DESC in any case. An empty clause or a trailing
            ' comma leaves an item with no words, and "Quantity DESC X" has three, so both are
            ' rejected.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 _
               OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) _
               OrElse (astrWords.Length = 2 AndAlso Not {"ASC", "DESC"}.Contains(astrWords(1).ToUpperInvariant())) Then
                ' The whole clause is refused on the first bad item; accepted text is later
                ' appended unchanged, brackets and spacing included.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next
    End Sub ' CheckOrderBy()


#End Region

End Class ' clsDbiInventoryItemTracking
