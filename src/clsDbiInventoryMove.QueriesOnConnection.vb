' Reads rows of the iInventoryMove table over a caller-supplied SqlConnection and returns them as
' a single typed row, a typed table or a typed data set. Every query selects the same seven
' columns, and the overloads differ only in the filter: none, the InventoryMoveID key, or one
' condition per SqlParameter joined with AND. The Like variants use LIKE for String values and =
' for others, while the rest use = throughout. The Sort variants append an ORDER BY clause
' produced by BuildOrderBy, which accepts only names found in astrSortColumns. Each query method
' builds its SQL, attaches parameters, fills through a SqlDataAdapter and disposes the command and
' adapter in nested Finally blocks, rethrowing every failure except a thread abort as an
' ApplicationException that carries the method name and the inner message.
Partial Friend NotInheritable Class clsDbiInventoryMove

    ''' <summary>
    ''' Turns a caller's sort text into an ORDER BY list whose column names come only from
    ''' astrSortColumns and whose directions are only ASC or DESC, so the result can be concatenated
    ''' into SQL. Terms are separated by commas, and each term has one or two whitespace-separated
    ''' words. Example: "iInventoryMove.inventorymoveqty desc, [InventoryMoveDate]" gives
    ''' "[InventoryMoveQty] DESC, [InventoryMoveDate]" when astrSortColumns holds those two names.
    ''' Any rejected part throws ArgumentException.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        Dim lstTerms As New List(Of String)

        ' Nothing, empty or all-whitespace input is rejected up front, so callers of the Sort
        ' methods must supply at least one column.
        If strOrderBy Is Nothing OrElse strOrderBy.Trim().Length = 0 Then
            Throw New ArgumentException("Sort expression is empty.")
        End If

        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on space, tab, CR and LF with empty entries removed lets terms carry extra
            ' whitespace. An empty term, as from "a,,b" or a trailing comma, yields zero parts and
            ' is rejected, as is a term with three or more words.
            Dim astrParts As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strColumn As String = astrParts(0)
            ' The last dot separates an optional table prefix. With "dbo.iInventoryMove.X" the
            ' prefix is "dbo.iInventoryMove", which fails the comparison below.
            Dim intDot As Integer = strColumn.LastIndexOf("."c)
            If intDot >= 0 Then
                ' Brackets at the ends of the prefix are stripped, so
                ' "[iInventoryMove].[InventoryMoveQty]" is accepted like the bare form.
                Dim strTable As String = strColumn.Substring(0, intDot).Trim("["c, "]"c)
                If Not String.Equals(strTable, "iInventoryMove", StringComparison.OrdinalIgnoreCase) Then
                    Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
                End If
                strColumn = strColumn.Substring(intDot + 1)
            End If
            strColumn = strColumn.Trim("["c, "]"c)

            ' The case-insensitive match yields the spelling stored in astrSortColumns. That
            ' stored name, not the caller's text, is what goes into the output.
            Dim strMatch As String = Nothing
            For Each strName As String In astrSortColumns
                If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strName
                    Exit For
                End If
            Next
            If strMatch Is Nothing Then
                Throw New ArgumentException("Invalid sort column: " & strColumn)
            End If

            ' A missing direction leaves the server default, ascending. The two accepted words are
            ' written in upper case whatever case the caller used.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
                End If
            End If

            ' Brackets around the stored name delimit it as an identifier in the SQL text.
            lstTerms.Add("[" & strMatch & "]" & strDirection)
        Next

        ' The list is never empty here, because blank input threw above and every term either adds
        ' an entry or throws. A single term comes back without a separator.
        Return Join(lstTerms.ToArray, ", ")
    End Function

    ''' <summary>
    ''' Runs the unfiltered query and returns its first row, or Nothing when the table is empty.
    ''' Without ORDER BY, which row comes first is up to the server. SqlDataAdapter.Fill opens a
    ''' closed connection for the call and closes it again afterwards, and leaves an already open
    ''' one open.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDriInventoryMove
        Dim drRet As clsDriInventoryMove = Nothing

        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
        Dim dtData As clsDtiInventoryMove

        ' The nested Try/Finally blocks dispose the table, adapter and command in reverse order of
        ' creation, even when Fill throws.
        Try
            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtData = New clsDtiInventoryMove
                    Try
                        sdaAdapter.Fill(dtData)

                        ' Only the first row is kept; any further rows the query returns are
                        ' dropped.
                        If dtData.Rows.Count > 0 Then
                            drRet = dtData.Rows(0)
                        End If
                    Finally
                        If Not dtData Is Nothing Then
                            dtData.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Every other failure, including a closed or invalid connection, is wrapped with the
            ' method name and the inner message. The original exception stays available as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return drRet
    End Function

    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDriInventoryMove
        Dim drRet As clsDriInventoryMove = Nothing

        Dim lstQuery As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
        Dim dtData As clsDtiInventoryMove

        Try
            lstQuery = New List(Of String)

            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            For Each spParam In aspParams
                ' Names without a leading "@" are rejected because the same name serves both as
                ' the column source and as the placeholder in the SQL text. A Nothing entry in the
                ' array fails here and is wrapped by the general handler.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@"c) removes every "@" at either end of the name, so "@@X" also becomes
                ' column [X].
                lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstQuery.Count > 0 Then
                strSql &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            End If

            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                ' The parameters are attached only after the SQL text is final, and their names
                ' must match the placeholders written above. A SqlParameter already held by
                ' another command's collection cannot be added here.
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtData = New clsDtiInventoryMove
                    Try
                        sdaAdapter.Fill(dtData)

                        If dtData.Rows.Count > 0 Then
                            drRet = dtData.Rows(0)
                        End If
                    Finally
                        If Not dtData Is Nothing Then
                            dtData.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return drRet
    End Function

    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDriInventoryMove
        Dim drRet As clsDriInventoryMove = Nothing

        Dim lstQuery As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
        Dim dtData As clsDtiInventoryMove

        Try
            lstQuery = New List(Of String)

            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A DBNull value is not a String and falls to "=". Under SQL Server's default null
                ' handling, "= NULL" matches no rows.
                If TypeOf spParam.Value Is String Then
                    lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstQuery.Count > 0 Then
                strSql &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            End If

            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtData = New clsDtiInventoryMove
                    Try
                        sdaAdapter.Fill(dtData)

                        If dtData.Rows.Count > 0 Then
                            drRet = dtData.Rows(0)
                        End If
                    Finally
                        If Not dtData Is Nothing Then
                            dtData.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return drRet
    End Function

    ''' <summary>
    ''' Looks up rows by InventoryMoveID and returns the first one, or Nothing when no row has that
    ''' value.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryMoveID As Int64) As clsDriInventoryMove
        Dim drRet As clsDriInventoryMove = Nothing

        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
        Dim dtData As clsDtiInventoryMove

        Try
            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove] WHERE [InventoryMoveID] = @InventoryMoveID"
            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                ' AddWithValue infers the parameter type from the Int64 argument, which maps to
                ' bigint.
                scCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtData = New clsDtiInventoryMove
                    Try
                        sdaAdapter.Fill(dtData)

                        If dtData.Rows.Count > 0 Then
                            drRet = dtData.Rows(0)
                        End If
                    Finally
                        If Not dtData Is Nothing Then
                            dtData.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return drRet
    End Function

    ''' <summary>
    ''' Returns all rows in a new typed table that the caller owns and must dispose; unlike the row
    ''' methods, this method does not dispose the table. Row order is not defined because there is
    ''' no ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        ' This Return is reached only after Fill has succeeded, because every failure path above
        ' throws.
        Return dtRet
    End Function

    ''' <summary>
    ''' Same as the unfiltered GetDataTable, with rows ordered by BuildOrderBy's output.
    ''' BuildOrderBy runs inside the Try, so a rejected sort expression surfaces as an
    ''' ApplicationException reported under the GetDataTable name, with the ArgumentException as its
    ''' InnerException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove] ORDER BY " & BuildOrderBy(strOrderBy)
            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' Counterpart of the parameter overload of GetDataRow that returns every matching row instead
    ''' of the first. An empty parameter list returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim lstQuery As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            lstQuery = New List(Of String)

            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstQuery.Count > 0 Then
                strSql &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            End If

            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' Combines the equality filter of the parameter overload with an ORDER BY built by
    ''' BuildOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim lstQuery As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            lstQuery = New List(Of String)

            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstQuery.Count > 0 Then
                strSql &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            End If
            ' ORDER BY is appended after the WHERE clause because SQL requires that order. With no
            ' parameters, the clause follows FROM directly.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' Returns all rows matching the parameters, with LIKE for String values and = for the others,
    ''' as in GetDataRowLike.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim lstQuery As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            lstQuery = New List(Of String)

            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstQuery.Count > 0 Then
                strSql &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            End If

            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' Applies LIKE or = per parameter as in GetDataTableLike, then the ORDER BY built by
    ''' BuildOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim lstQuery As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            lstQuery = New List(Of String)

            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstQuery.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstQuery.Count > 0 Then
                strSql &= " WHERE " & Join(lstQuery.ToArray, " AND ")
            End If
            ' A blank or unlisted sort expression makes BuildOrderBy throw before any command is
            ' created, so nothing is sent to the server.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' Returns the rows whose InventoryMoveID equals the value, in a table the caller owns. An
    ''' unmatched value gives an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryMoveID As Int64) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove] WHERE [InventoryMoveID] = @InventoryMoveID"
            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                scCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' Key lookup with an ORDER BY from BuildOrderBy appended after the fixed WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryMoveID As Int64) As clsDtiInventoryMove
        Dim dtRet As clsDtiInventoryMove

        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove] WHERE [InventoryMoveID] = @InventoryMoveID ORDER BY " & BuildOrderBy(strOrderBy)
            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                scCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dtRet = New clsDtiInventoryMove
                    sdaAdapter.Fill(dtRet)
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataTable: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' Fills a new typed data set instead of a table, and the caller owns and must dispose it.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiInventoryMove
        Dim dsRet As clsDsiInventoryMove

        Dim strSql As String
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter

        Try
            strSql = "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty], [inventoryMoveSiteName], [InventoryMoveLocationName] FROM [iInventoryMove]"
            scCommand = New SqlClient.SqlCommand(strSql, scConnection)
            Try
                sdaAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Try
                    dsRet = New clsDsiInventoryMove
                    ' The table name argument makes Fill load the rows into the data set's table
                    ' named iInventoryMove, creating a table by that name if the data set has
                    ' none.
                    sdaAdapter.Fill(dsRet, "iInventoryMove")
                Finally
                    If Not sdaAdapter Is Nothing Then
                        sdaAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " & ex.Message, ex)
        End Try

        Return dsRet
    End Function

End Class
