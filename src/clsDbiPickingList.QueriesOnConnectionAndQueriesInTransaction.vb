' Reads rows of the iPickingList table into one of three shapes: the typed data set
' clsDsiPickingList, the typed table clsDtiPickingList, or a single typed row clsDriPickingList.
' Every query selects the same five columns. Filters come either as one PickingListID value or as
' a list of SqlParameter objects whose names double as column names, joined with AND; the "Like"
' variants switch string-valued filters to LIKE. Sorting goes through BuildOrderBy, which accepts
' only the five known columns plus ASC or DESC. The data-set and record methods run on a bare
' connection, while the row and table methods also take a SqlTransaction so they can read inside
' an open transaction.
Imports System
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework


Partial Friend NotInheritable Class clsDbiPickingList

    ''' <summary>
    ''' Fills the "iPickingList" table of a new clsDsiPickingList with the rows whose PickingListID
    ''' matches, sorted by the validated strOrderBy. An invalid sort string makes BuildOrderBy throw
    ''' inside the Try, so the caller receives it wrapped in an ApplicationException whose message
    ''' starts with "clsDbiPickingList.GetDataSet:".
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
   ByVal scConnection As SqlConnection, ByVal lngPickingListID As Long) As clsDsiPickingList

        Try

            ' The ORDER BY text is produced by BuildOrderBy from the allowed column list, so the
            ' id is the only value sent as a parameter.
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList] " & _
                   "WHERE [PickingListID] = @PickingListID " & _
                    "ORDER BY " & BuildOrderBy(strOrderBy)


            Using cmd As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long, so the id is sent as bigint.
                cmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)

                Using da As New SqlDataAdapter(cmd)
                    ' The function variable is assigned before Fill; if Fill throws, the Catch
                    ' raises an exception instead, so a half-filled data set is never returned.
                    GetDataSetSort = New clsDsiPickingList()
                    ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
                    ' afterwards, so the caller may pass an open or a closed connection. The rows
                    ' land in the table named "iPickingList" inside the data set.
                    da.Fill(GetDataSetSort, "iPickingList")
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged, so they are not turned into
            ' ApplicationException like other errors.
            Throw
        Catch exp As Exception
            ' Any other failure, including a bad sort expression, is wrapped with the table name
            ' and the original message, and the original exception is kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataSet: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function


    ''' <summary>
    ''' Loads the rows with the given PickingListID into the "iPickingList" table of a new
    ''' clsDsiPickingList, with no ORDER BY, so row order is whatever the server returns. An empty
    ''' result still returns a data set, just with no rows in that table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngPickingListID As Long) As clsDsiPickingList

        Try

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList] " & _
                    "WHERE [PickingListID] = @PickingListID"


            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)

                Using da As New SqlDataAdapter(cmd)
                    GetRecord = New clsDsiPickingList()
                    da.Fill(GetRecord, "iPickingList")
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetRecord: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingList

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            ' Example: parameters @PickingSlipID = 7 and @ItemID = 12 give " WHERE [PickingSlipID]
            ' = @PickingSlipID AND [ItemID] = @ItemID".
            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because the same name serves as the SQL placeholder
                ' and, with the '@' removed, as the column name; a bad name stops the call before
                ' any SQL runs, and the Catch below wraps the message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@ItemID" yields the column
                ' ItemID; the name must match a real column of iPickingList or the server rejects
                ' the query.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Checking the count keeps an empty parameter list from producing a dangling " WHERE
            ' ".
            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects themselves are added, so their names, types
                ' and values reach the server as the caller built them.
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)
                    GetRecord = New clsDsiPickingList()
                    da.Fill(GetRecord, "iPickingList")
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetRecord: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function


    ''' <summary>
    ''' Same as the parameter overload of GetRecord, except that a parameter holding a String is
    ''' compared with LIKE, so the caller supplies any wildcards in the value; other values still
    ''' use "=". Errors are reported under the name "clsDbiPickingList.GetRecord:".
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingList

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value. A value of "Box%" on
                ' @PickingListNote gives "[PickingListNote] LIKE @PickingListNote" and matches
                ' notes starting with "Box", while a Long on @ItemID gives "[ItemID] = @ItemID". A
                ' Value of Nothing or DBNull is not a String, so it takes the "=" form.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection)
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)
                    GetRecordLike = New clsDsiPickingList()
                    da.Fill(GetRecordLike, "iPickingList")
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetRecord: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole iPickingList table inside the given transaction and returns its first row as
    ''' a clsDriPickingList, or Nothing when the table is empty. The query has no WHERE or ORDER BY,
    ''' so when there are several rows the query does not fix which one comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDbiPickingList.clsDriPickingList
        ' Starting from Nothing gives the empty-result case its return value, since the assignment
        ' below runs only when a row exists.
        GetDataRow = Nothing

        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            ' Passing stTransaction lets the command run on a connection that has a pending
            ' transaction, which SqlClient requires to be set on the command. The read then also
            ' sees that transaction's uncommitted changes.
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                Using da As New SqlDataAdapter(cmd)

                    ' A typed table is filled here instead of a data set, and only a row taken
                    ' from it leaves the Using block.
                    Using dtiPickingList As New clsDtiPickingList()
                        da.Fill(dtiPickingList)

                        If dtiPickingList.Rows.Count > 0 Then
                            ' Only the first row is kept; any further rows are discarded.
                            GetDataRow = dtiPickingList.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataRow: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row matching all the supplied parameters, compared with "=" and joined
    ''' with AND, read within stTransaction; returns Nothing when no row matches. With an empty
    ''' parameter list it behaves like the parameterless GetDataRow.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbiPickingList.clsDriPickingList
        GetDataRow = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)

                    Using dtiPickingList As New clsDtiPickingList()
                        da.Fill(dtiPickingList)

                        If dtiPickingList.Rows.Count > 0 Then
                            GetDataRow = dtiPickingList.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataRow: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Transaction-bound counterpart of GetRecordLike that returns only the first matching row, or
    ''' Nothing. String-valued parameters become LIKE conditions, so a pattern matching many rows
    ''' still yields one row, picked by whatever order the server returns.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
       ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) _
       As clsDbiPickingList.clsDriPickingList
        GetDataRowLike = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)

                    Using dtiPickingList As New clsDtiPickingList()
                        da.Fill(dtiPickingList)

                        If dtiPickingList.Rows.Count > 0 Then
                            GetDataRowLike = dtiPickingList.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataRow: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a row by PickingListID within the given transaction and returns it as a
    ''' clsDriPickingList, or Nothing when the id is not present.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal lngPickingListID As Long) As clsDbiPickingList.clsDriPickingList
        GetDataRow = Nothing

        Try

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList] " & _
                    "WHERE [PickingListID] = @PickingListID"

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddWithValue("@PickingListID", lngPickingListID)

                Using da As New SqlDataAdapter(cmd)
                    Using dtiPickingList As New clsDtiPickingList()
                        da.Fill(dtiPickingList)

                        If dtiPickingList.Rows.Count > 0 Then
                            ' If several rows share the id, only the first one returned by the
                            ' server is kept.
                            GetDataRow = dtiPickingList.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataRow: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function


    ''' <summary>
    ''' Returns every row of iPickingList as a new clsDtiPickingList, read inside stTransaction; an
    ''' empty table gives an empty typed table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDbiPickingList.clsDtiPickingList
        ' Nothing is only the value before the Try; a successful call always replaces it, and a
        ' failed call throws instead of returning.
        GetDataTable = Nothing

        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                Using da As New SqlDataAdapter(cmd)
                    GetDataTable = New clsDtiPickingList()
                    da.Fill(GetDataTable)
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataTable: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole table ordered by the validated strOrderBy; for example "ItemID DESC,
    ''' PickingListID" produces "ORDER BY [ItemID] DESC, [PickingListID]". Errors are reported under
    ''' "clsDbiPickingList.GetDataTable:".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                      ByVal scConnection As SqlConnection, _
                     ByVal stTransaction As SqlTransaction) As clsDbiPickingList.clsDtiPickingList
        GetDataTableSort = Nothing

        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList] ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                Using da As New SqlDataAdapter(cmd)
                    GetDataTableSort = New clsDtiPickingList()
                    da.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataTable: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function


    ''' <summary>
    ''' Returns every row matching all the supplied parameters by equality, read inside
    ''' stTransaction, as a new clsDtiPickingList; no parameters means the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
       ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) _
       As clsDbiPickingList.clsDtiPickingList
        GetDataTable = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)
                    GetDataTable = New clsDtiPickingList()
                    da.Fill(GetDataTable)
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataTable: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function


    ''' <summary>
    ''' Combines the equality filter of the parameter overload with sorting: the parameters build
    ''' the WHERE clause and strOrderBy builds ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbiPickingList.clsDtiPickingList
        GetDataTableSort = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY is appended after WHERE because SQL requires that order. The sort text is
            ' validated only here, after the filter loop, so a bad parameter name is reported
            ' before a bad sort expression.
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)
                    GetDataTableSort = New clsDtiPickingList()
                    da.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataTable: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Like GetDataTable with parameters, except that string values use LIKE; all rows matching the
    ''' patterns are returned, not only the first as in GetDataRowLike.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
       ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) _
       As clsDbiPickingList.clsDtiPickingList
        GetDataTableLike = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                    "FROM [iPickingList]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)
                cmd.Parameters.AddRange(aspParams)

                Using da As New SqlDataAdapter(cmd)
                    GetDataTableLike = New clsDtiPickingList()
                    da.Fill(GetDataTableLike)
                End Using
            End Using
        Catch exp As System.Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException( _
                    "clsDbiPickingList.GetDataTable: " & _
                    "Error retrieving data from table ""iPickingList"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' These are the only column names BuildOrderBy accepts. It writes them into the SQL with this
    ''' exact spelling, whatever case the caller used, so a new sortable column must be added here.
    ''' </summary>
    Private Shared ReadOnly astrSortColumns() As String = _
        {"PickingListID", "PickingSlipID", "PickingListQty", "PickingListNote", "ItemID"}

    ''' <summary>
    ''' Turns caller sort text such as "itemid desc, [PickingListQty]" into "[ItemID] DESC,
    ''' [PickingListQty]". Each comma-separated term is checked against astrSortColumns, so no
    ''' unchecked text reaches the SQL. Any invalid term throws ArgumentException, which the calling
    ''' methods wrap in ApplicationException.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim lstTerms As New List(Of String)
        ' Every comma starts a new term, so an empty string, a trailing comma or ",," yields an
        ' empty term that fails the part-count check below; a null strOrderBy fails here on Split.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces and tabs with empty entries removed tolerates extra whitespace,
            ' so "ItemID   DESC" still gives two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column alone or a column plus a direction; "ItemID DESC X" (three
            ' parts) or an empty term (zero parts) is rejected.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' One pair of surrounding brackets is removed so that "[ItemID]" matches. A lone "["
            ' fails the length test and is left as is, and "[]" becomes empty and then fails the
            ' lookup.
            If strColumn.Length > 1 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The comparison ignores case, and the matched name from the array, not the caller's
            ' text, is what goes into the SQL.
            Dim strMatch As String = Array.Find(astrSortColumns, _
                Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                ' The message quotes the term as the caller wrote it, brackets included.
                Throw New ArgumentException("Invalid sort column: " & astrParts(0))
            End If
            Dim strTermSql As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' Only ASC or DESC, in any case, are accepted, and they are written in upper case.
                ' With no direction the column is emitted alone and SQL Server's default ascending
                ' order applies.
                If astrParts(1).Equals("ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                   astrParts(1).Equals("DESC", StringComparison.OrdinalIgnoreCase) Then
                    strTermSql &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
                End If
            End If
            lstTerms.Add(strTermSql)
        Next
        ' Terms keep the caller's order, so the first term is the primary sort key.
        Return String.Join(", ", lstTerms)
    End Function

End Class
