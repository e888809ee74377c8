' Reads rows of the iInventoryCheckOut table into the typed dataset, data table and data row
' classes, and every query selects the same fifteen columns. Filtered variants turn each
' SqlParameter into a WHERE condition whose column is the parameter name without its '@'. The
' conditions are joined with AND, and the same parameter objects are bound to the command, so
' values never enter the SQL text. The Like variants switch string-valued conditions to LIKE, and
' the Sort variants append an ORDER BY that BuildOrderBy rebuilds from a fixed list of column
' names. GetRecord and GetRecordLike open and close their own connection from gConnectionString,
' while the other query methods run on the connection the caller passes in. Failures come out as
' ApplicationException naming a method and the table, except ThreadAbortException, which passes
' through unchanged.
Partial Friend NotInheritable Class clsDbiInventoryCheckOut

#Region " SELECT Methods "

    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryCheckOut

        Try
            Dim slConditions As New List(Of String)

            ' This column list matches the one in every other query here and the names
            ' BuildOrderBy accepts, so each result has the same fifteen columns.
            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                  "FROM [iInventoryCheckOut]"

            ' The name check runs before any SQL is sent; the exception it throws is caught by the
            ' Catch below and comes out wrapped in the method's own ApplicationException.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim strips '@' from both ends of the name and the rest is bracketed as the
                ' column; the name is not checked against the selected columns here, so an unknown
                ' name fails only when the server runs the query.
                slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            ' Skipping WHERE when the list is empty keeps the SQL valid and makes a call with no
            ' parameters return every row.
            If slConditions.Count > 0 Then
                ' Conditions are ANDed, so a row must satisfy every parameter: two parameters give
                ' ' WHERE [InventoryCheckOutJobNo] = @InventoryCheckOutJobNo AND
                ' [InventoryCheckOutIsReturn] = @InventoryCheckOutIsReturn'.
                strSQL &= " WHERE " & Join(slConditions.ToArray(), " AND ")
            End If

            ' This method owns its connection: it is opened here from gConnectionString and
            ' disposed by the Using block even when Fill throws.
            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The caller's SqlParameter objects themselves are added, so their names must
                    ' match the placeholders built above exactly, '@' included.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiInventoryCheckOut
                        ' Fill writes into the table named iInventoryCheckOut inside the new
                        ' dataset, which is where callers read the rows.
                        sdaAdapter.Fill(GetRecord, "iInventoryCheckOut")
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            ' Rethrown as is so a thread abort is not turned into an ApplicationException by the
            ' general handler below.
            Throw
        Catch excError As Exception
            ' The original exception is kept as InnerException and its message is appended, so the
            ' caller sees both the table and the underlying reason.
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetRecord: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryCheckOut

        Try
            Dim slConditions As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                  "FROM [iInventoryCheckOut]"

            ' Names lacking '@' are refused here just as in GetRecord, before the command is
            ' built.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The choice rests on the runtime type of Value: a String gets LIKE, and anything
                ' else, such as DBNull, a number or a date, gets '='. A date passed as text is
                ' therefore compared with LIKE.
                If TypeOf spParam.Value Is String Then
                    slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If slConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(slConditions.ToArray(), " AND ")
            End If

            ' As in GetRecord, the connection is created, opened and disposed inside this method.
            Using scConnection As New SqlClient.SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsiInventoryCheckOut
                        sdaAdapter.Fill(GetRecordLike, "iInventoryCheckOut")
                    End Using
                End Using

                scConnection.Close()
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetRecord: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of the whole table, or Nothing when the table is empty; with no ORDER
    ''' BY, which row comes first is up to the server. The connection is the caller's;
    ''' SqlDataAdapter.Fill opens it if it is closed and closes it again afterwards, and leaves an
    ''' open one open.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDriInventoryCheckOut

        Try
            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut]"

            ' The command and adapter are disposed here but the connection is not; its lifetime
            ' stays with the caller.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' The table is a fresh clsDtiInventoryCheckOut, so the returned row belongs to
                    ' it rather than to any table the caller holds.
                    Using dtTable As New clsDtiInventoryCheckOut
                        sdaAdapter.Fill(dtTable)

                        ' Without this guard Rows(0) would throw on an empty result; skipping it
                        ' leaves the function's return value at Nothing.
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Applies the same equality filter as GetRecord on the caller's connection and returns only
    ''' the first matching row, so a filter matching several rows drops the rest; Nothing means no
    ''' row matched.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryCheckOut

        Try
            Dim slConditions As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same mapping as in GetRecord: the parameter name without '@' is the column
                ' compared.
                slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            If slConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(slConditions.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiInventoryCheckOut
                        sdaAdapter.Fill(dtTable)

                        ' An empty result leaves the return value at Nothing instead of indexing a
                        ' missing row.
                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE rule of GetRecordLike with the first-row result of GetDataRow, on the
    ''' caller's connection; Nothing means no row matched.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriInventoryCheckOut

        Try
            Dim slConditions As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values get LIKE with any wildcards the caller put in them; other values
                ' get '='.
                If TypeOf spParam.Value Is String Then
                    slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If slConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(slConditions.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiInventoryCheckOut
                        sdaAdapter.Fill(dtTable)

                        If dtTable.Rows.Count > 0 Then
                            GetDataRowLike = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a row by its InventoryCheckOutID through a fixed WHERE clause, so no parameter-name
    ''' checks are needed; an ID with no row returns Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal lngInventoryCheckOutID As Long) As clsDriInventoryCheckOut

        Try
            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut] " & _
                                                   "WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                scCommand.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiInventoryCheckOut
                        sdaAdapter.Fill(dtTable)

                        If dtTable.Rows.Count > 0 Then
                            GetDataRow = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataRow: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of the table in a new clsDtiInventoryCheckOut on the caller's connection,
    ''' with no filter and no order.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiInventoryCheckOut

        Try
            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' A new table is created on every call, so repeated calls never add rows to an
                    ' earlier result.
                    GetDataTable = New clsDtiInventoryCheckOut

                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row ordered by strOrderBy, whose text is never placed in the SQL as given.
    ''' BuildOrderBy rebuilds it from known column names and throws on anything else, including an
    ''' empty string. That error is raised while the SQL is built, before any query runs, and is
    ''' wrapped by the Catch below.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiInventoryCheckOut

        Try
            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut] " & _
                                                   "ORDER BY " & BuildOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtiInventoryCheckOut

                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows matching every parameter by equality on the caller's connection; with no
    ''' parameters it gives the same result as the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryCheckOut

        Try
            Dim slConditions As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut]"

            ' Names lacking '@' are refused before the command is created.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            If slConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(slConditions.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' A fresh table per call, filled only with the rows that pass the WHERE
                    ' clause.
                    GetDataTable = New clsDtiInventoryCheckOut

                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Filters as GetDataTable with parameters does and then sorts through BuildOrderBy; strOrderBy
    ''' comes first so that the ParamArray can be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryCheckOut

        Try
            Dim slConditions As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryCheckOutID], " & _
                                                               "[InventoryItemTrackingID], " & _
                                                               "[InventoryCheckOutDate], " & _
                                                               "[InventoryCheckOutSiteName], " & _
                                                               "[InventoryCheckOutLocationName], " & _
                                                               "[InventoryCheckOutQuantity], " & _
                                                               "[InventoryCheckOutNote], " & _
                                                               "[InventoryCheckOutFirstName], " & _
                                                               "[InventoryCheckOutLastName], " & _
                                                               "[InventoryCheckOutJobNo], " & _
                                                               "[InventoryCheckOutDueDate], " & _
                                                               "[InventoryCheckOutUserName], " & _
                                                               "[InventoryCheckOutIsReturn], " & _
                                                               "[InventoryCheckOutReturnDate], " & _
                                                               "[InventoryCheckOutIsRemain] " & _
                                                   "FROM [iInventoryCheckOut]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The parameter name without '@' is the column; the value stays in the bound
                ' parameter.
                slConditions.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next

            If slConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(slConditions.ToArray(), " AND ")
            End If

            ' ORDER BY is appended after the WHERE clause because SQL requires that order; the
            ' sort text is only what BuildOrderBy returns.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtiInventoryCheckOut

                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch thrIgnored As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Accepts a comma-separated list of 'column [ASC|DESC]' terms and returns it rebuilt from the
    ''' column list below, so only these fifteen names and the two directions reach the SQL. For
    ''' example 'inventorycheckoutdate desc, [InventoryCheckOutID]' becomes '[InventoryCheckOutDate]
    ''' DESC, [InventoryCheckOutID]'. Any term it cannot match makes it throw an
    ''' ApplicationException quoting the whole input.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' These names match the SELECT lists above one for one; a column added to the queries has
        ' to be added here too before it can be sorted on.
        Dim astrColumns() As String = {"InventoryCheckOutID", "InventoryItemTrackingID", "InventoryCheckOutDate", _
                                       "InventoryCheckOutSiteName", "InventoryCheckOutLocationName", "InventoryCheckOutQuantity", _
                                       "InventoryCheckOutNote", "InventoryCheckOutFirstName", "InventoryCheckOutLastName", _
                                       "InventoryCheckOutJobNo", "InventoryCheckOutDueDate", "InventoryCheckOutUserName", _
                                       "InventoryCheckOutIsReturn", "InventoryCheckOutReturnDate", "InventoryCheckOutIsRemain"}
        Dim slTerms As New List(Of String)

        ' An empty string or a stray comma, as in 'InventoryCheckOutID,', produces an empty term,
        ' which has no parts and is rejected below; a Nothing argument fails on Split itself.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Runs of spaces, tabs and line breaks count as one separator, so
            ' 'InventoryCheckOutDate   DESC' splits into exactly two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

            ' Zero parts means an empty term, and three or more, such as 'InventoryCheckOutDate
            ' DESC NULLS', means extra words; both are refused.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strColumn As String = astrParts(0)
            ' Optional brackets are dropped so '[InventoryCheckOutNote]' and
            ' 'InventoryCheckOutNote' are treated alike; '[]' alone is only two characters, is
            ' kept as it is and then matches no column.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If

            ' The match ignores case but must cover the whole name, so 'inventorycheckoutid' is
            ' accepted while 'CheckOutID' is not; the spelling from the list, not the caller's,
            ' goes into the result.
            Dim strMatch As String = Array.Find(astrColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' Bracketing the name taken from the list means the caller's column text never reaches
            ' the SQL.
            Dim strSortTerm As String = "[" & strMatch & "]"
            ' A term without a direction is left bare, so the server's default ascending order
            ' applies to it.
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                   String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction is written in upper case, so 'desc' becomes 'DESC'.
                    strSortTerm &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If

            slTerms.Add(strSortTerm)
        Next

        ' Terms are joined with ', ' in the order given, so the first term is the primary sort
        ' key; a column listed twice is passed through twice.
        Return Join(slTerms.ToArray(), ", ")
    End Function
#End Region

End Class
