' Reads rows of the iAssemblyKitItem table through SqlClient and returns them as a single typed
' row, a typed table or a typed dataset, always selecting the same four columns. Each Friend
' method opens its own connection from gConnectionString, runs one SELECT, loads the result
' through a SqlDataAdapter and closes the connection, so no connection or command is shared
' between calls. Filters come in three forms: a fixed AssemblyKitItemID parameter; caller-supplied
' SqlParameters whose names double as column names and are joined with AND; and Like variants that
' compare string values with LIKE. The sorting overloads pass the caller's text through
' FormatOrderBy, which rebuilds the ORDER BY clause from a fixed list of column names. Any failure
' other than a thread abort is rethrown as an ApplicationException whose message names the table
' and whose InnerException is the original error.
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbiAssemblyKitItem

    ''' <summary>
    ''' Returns the first row that matches every supplied parameter, or Nothing when no row matches;
    ''' with no parameters at all there is no WHERE clause, so the first row of the whole table is
    ''' returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriAssemblyKitItem

        Dim drAssemblyKitItem As clsDriAssemblyKitItem = Nothing

        Try

            ' Collects one "[Column] op @Column" condition per parameter; the conditions are
            ' joined with AND further down.
            Dim aList As New List(Of String)

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem]"

            ' Each parameter's name is used verbatim as the SQL placeholder, and the same name
            ' without its '@' is used as the column name, so "@ItemID" becomes "[ItemID] =
            ' @ItemID".
            For Each oParam As SqlParameter In aspParams

                ' The leading '@' is required because the name is written straight into the query
                ' text as a placeholder. This exception is raised inside the Try, so the caller
                ' receives it wrapped by the outer Catch.
                If Not oParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)

                ' A String value is compared with LIKE, so a caller who passes "ABC%" gets prefix
                ' matching; a string without wildcards still matches whole values only. Any other
                ' value type, including numbers, uses plain equality.
                If TypeOf oParam.Value Is String Then
                    aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If

            Next

            ' Skipped when no parameters were passed, leaving an unfiltered SELECT.
            If aList.Count > 0 Then _
                strQuery &= " WHERE " & Join(aList.ToArray, " AND ")

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    ' The parameter objects are attached only after the query text is built, and
                    ' their names match the placeholders written into the WHERE clause, which is
                    ' how each value is bound to its column.
                    oComm.Parameters.AddRange(aspParams)

                    Using oDad As New SqlDataAdapter(oComm)

                        Using ods As New clsDtiAssemblyKitItem

                            oDad.Fill(ods)

                            ' Only the first row is kept; any further matching rows are discarded,
                            ' and the order among them is whatever the server returns, since this
                            ' query has no ORDER BY.
                            If ods.Rows.Count > 0 Then _
                                drAssemblyKitItem = ods.Rows(0)

                        End Using  ' ods

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not converted into an
            ' ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended so the
            ' cause shows up in the outer message.
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return drAssemblyKitItem

    End Function

    ''' <summary>
    ''' Looks up a row by its AssemblyKitItemID and returns Nothing when none exists; if several
    ''' rows share the ID, only the first one returned is kept.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngAssemblyKitItemID As Long) As clsDriAssemblyKitItem

        Dim drAssemblyKitItem As clsDriAssemblyKitItem = Nothing

        Try

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem] WHERE " & _
                "[AssemblyKitItemID] = @AssemblyKitItemID"

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    ' The value is typed from the Long argument, so the parameter is sent as a
                    ' 64-bit integer.
                    oComm.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

                    Using oDad As New SqlDataAdapter(oComm)

                        Using ods As New clsDtiAssemblyKitItem

                            oDad.Fill(ods)

                            ' An empty result leaves the function returning Nothing rather than
                            ' raising an error, so callers must test for Nothing.
                            If ods.Rows.Count > 0 Then _
                                drAssemblyKitItem = ods.Rows(0)

                        End Using  ' ods

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return drAssemblyKitItem

    End Function

    ''' <summary>
    ''' Returns every row of the table, unfiltered and in server order, as a new typed table.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem]"

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    Using oDad As New SqlDataAdapter(oComm)

                        ' The table is created only after the connection has opened; if anything
                        ' fails first, the Catch rethrows and no partly built table is ever
                        ' returned.
                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    ''' <summary>
    ''' Returns the whole table sorted by a caller-supplied expression such as "ItemID DESC,
    ''' AssemblyKitID".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            ' FormatOrderBy runs while the query string is being built, so an invalid sort
            ' expression fails before any connection is opened and reaches the caller wrapped by
            ' the Catch below.
            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem] ORDER BY " & FormatOrderBy(strOrderBy)

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    Using oDad As New SqlDataAdapter(oComm)

                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            Dim aList As New List(Of String)

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem]"

            For Each oParam As SqlParameter In aspParams

                If Not oParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)

                ' Unlike the Like variants, a string value here must match exactly; wildcard
                ' characters in it are compared literally.
                aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)

            Next

            If aList.Count > 0 Then _
                strQuery &= " WHERE " & Join(aList.ToArray, " AND ")

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    oComm.Parameters.AddRange(aspParams)

                    Using oDad As New SqlDataAdapter(oComm)

                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    ''' <summary>
    ''' Combines the equality filter with sorting; the WHERE clause is appended before ORDER BY
    ''' because SQL requires that order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            Dim aList As New List(Of String)

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem]"

            For Each oParam As SqlParameter In aspParams

                If Not oParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)

                aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)

            Next

            If aList.Count > 0 Then _
                strQuery &= " WHERE " & Join(aList.ToArray, " AND ")

            ' Appended after the optional WHERE, so the sort applies whether or not any filter
            ' parameters were given.
            strQuery &= " ORDER BY " & FormatOrderBy(strOrderBy)

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    oComm.Parameters.AddRange(aspParams)

                    Using oDad As New SqlDataAdapter(oComm)

                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    ''' <summary>
    ''' Returns every row matching all parameters, with string values compared by LIKE and other
    ''' values by equality; no parameters means the whole table.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            Dim aList As New List(Of String)

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem]"

            For Each oParam As SqlParameter In aspParams

                If Not oParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)

                ' The choice depends on the runtime type of Value, so a numeric ID passed as a
                ' String would be compared with LIKE rather than with equality.
                If TypeOf oParam.Value Is String Then
                    aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If

            Next

            If aList.Count > 0 Then _
                strQuery &= " WHERE " & Join(aList.ToArray, " AND ")

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    oComm.Parameters.AddRange(aspParams)

                    Using oDad As New SqlDataAdapter(oComm)

                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    ''' <summary>
    ''' Same filter as GetDataTableLike, followed by an ORDER BY clause built from strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            Dim aList As New List(Of String)

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem]"

            For Each oParam As SqlParameter In aspParams

                If Not oParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)

                If TypeOf oParam.Value Is String Then
                    aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    aList.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If

            Next

            If aList.Count > 0 Then _
                strQuery &= " WHERE " & Join(aList.ToArray, " AND ")

            ' For example, the parameter "@ItemID" with value "A%" and the order "itemid desc"
            ' give "... WHERE [ItemID] LIKE @ItemID ORDER BY [ItemID] DESC".
            strQuery &= " ORDER BY " & FormatOrderBy(strOrderBy)

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    oComm.Parameters.AddRange(aspParams)

                    Using oDad As New SqlDataAdapter(oComm)

                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    ''' <summary>
    ''' Returns the rows with the given AssemblyKitItemID as a typed table instead of a single row,
    ''' so a missing ID yields an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngAssemblyKitItemID As Long) As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem] WHERE " & _
                "[AssemblyKitItemID] = @AssemblyKitItemID"

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    oComm.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

                    Using oDad As New SqlDataAdapter(oComm)

                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    ''' <summary>
    ''' Because this overload takes a Long rather than a ParamArray, a call such as
    ''' GetDataTableSort("ItemID", 5L) binds here and filters by AssemblyKitItemID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngAssemblyKitItemID As Long) As clsDbiAssemblyKitItem.clsDtiAssemblyKitItem

        Dim dtAssemblyKitItem As clsDtiAssemblyKitItem

        Try

            ' The ID placeholder is fixed text and only the ORDER BY part comes from the caller,
            ' after FormatOrderBy has checked it.
            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem] WHERE " & _
                "[AssemblyKitItemID] = @AssemblyKitItemID ORDER BY " & FormatOrderBy(strOrderBy)

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    oComm.Parameters.AddWithValue("@AssemblyKitItemID", lngAssemblyKitItemID)

                    Using oDad As New SqlDataAdapter(oComm)

                        dtAssemblyKitItem = New clsDtiAssemblyKitItem

                        oDad.Fill(dtAssemblyKitItem)

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataTable: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dtAssemblyKitItem

    End Function

    ''' <summary>
    ''' Returns the whole table inside a typed dataset rather than as a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiAssemblyKitItem

        Dim dsAssemblyKitItem As clsDsiAssemblyKitItem

        Try

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem]"

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    Using oDad As New SqlDataAdapter(oComm)

                        dsAssemblyKitItem = New clsDsiAssemblyKitItem

                        ' The name "iAssemblyKitItem" directs Fill to the dataset's table of that
                        ' name, creating it if the dataset has none, so consumers must look the
                        ' rows up under this table name.
                        oDad.Fill(dsAssemblyKitItem, "iAssemblyKitItem")

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dsAssemblyKitItem

    End Function

    ''' <summary>
    ''' Dataset version of GetDataTableSort, with the same sort rules and the same table name used
    ''' for filling.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiAssemblyKitItem

        Dim dsAssemblyKitItem As clsDsiAssemblyKitItem

        Try

            Dim strQuery As String = "SELECT " & _
                "[AssemblyKitItemID], " & _
                "[AssemblyKitID], " & _
                "[ItemID], " & _
                "[AssemblyKitItemQuantity] " & _
                "FROM " & _
                "[iAssemblyKitItem] ORDER BY " & FormatOrderBy(strOrderBy)

            Using oConn As New SqlConnection(gConnectionString)

                oConn.Open()

                Using oComm As New SqlCommand(strQuery, oConn)

                    Using oDad As New SqlDataAdapter(oComm)

                        dsAssemblyKitItem = New clsDsiAssemblyKitItem

                        oDad.Fill(dsAssemblyKitItem, "iAssemblyKitItem")

                    End Using  ' oDad

                End Using  ' oComm

                oConn.Close()

            End Using  ' oConn

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataSet: Error retrieving data from table ""iAssemblyKitItem"": " & ex.Message, ex)
        End Try

        Return dsAssemblyKitItem

    End Function

    ''' <summary>
    ''' Checks a comma-separated sort expression and rebuilds it. Each term must be a known column,
    ''' optionally prefixed by the table name and optionally followed by ASC or DESC. Any other term
    ''' throws an ApplicationException that quotes the whole expression.
    ''' </summary>
    Private Shared Function FormatOrderBy(ByVal strOrderBy As String) As String

        ' The only column names that can appear in the output; the casing written out always comes
        ' from this list, whatever casing the caller used.
        Dim astrColumns() As String = {"AssemblyKitItemID", "AssemblyKitID", "ItemID", "AssemblyKitItemQuantity"}
        Dim aTerms As New List(Of String)

        ' An empty or whitespace-only input, or a trailing comma as in "ItemID,", yields an empty
        ' term, which the length check below rejects. A Nothing input fails on Split, and the
        ' calling method's Catch wraps that error.
        For Each strTerm As String In strOrderBy.Split(","c)

            ' Splits on runs of spaces, tabs and line breaks, so "ItemID   DESC" gives two parts,
            ' while "Item ID" gives the parts "Item" and "ID", and the second is then rejected as
            ' a direction.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

            ' A term may hold only a column, or a column and a direction; three or more words, as
            ' in "ItemID DESC NULLS", are rejected.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strColumn As String = astrParts(0)

            ' LastIndexOf splits off everything before the final dot as the table part.
            ' "[iAssemblyKitItem].ItemID" is accepted, but "[dbo].[iAssemblyKitItem].ItemID"
            ' leaves "dbo].[iAssemblyKitItem" after trimming and is rejected.
            Dim intDot As Integer = strColumn.LastIndexOf("."c)
            If intDot >= 0 Then
                ' Trim removes only the outer brackets, so "[iAssemblyKitItem]" compares as
                ' "iAssemblyKitItem"; the comparison ignores case.
                Dim strTable As String = strColumn.Substring(0, intDot).Trim("["c, "]"c)
                If Not String.Equals(strTable, "iAssemblyKitItem", StringComparison.OrdinalIgnoreCase) Then _
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                strColumn = strColumn.Substring(intDot + 1)
            End If

            ' Removes one pair of enclosing brackets, so "[ItemID]" becomes "ItemID"; "[]" is too
            ' short to strip and then fails the name lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
                strColumn = strColumn.Substring(1, strColumn.Length - 2)

            ' Stays Nothing unless the column equals one of the listed names, ignoring case; no
            ' two listed names are equal, so at most one can match.
            Dim strMatch As String = Nothing
            For Each strName As String In astrColumns
                If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strName
            Next

            If strMatch Is Nothing Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' When no direction is given, none is emitted, leaving the server's default ascending
            ' order.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If

            ' Built from the matched list entry and a fixed keyword, so "iassemblykititem.[itemid]
            ' desc" becomes "[ItemID] DESC".
            aTerms.Add("[" & strMatch & "]" & strDirection)

        Next

        ' For example, "ItemID desc, AssemblyKitID" returns "[ItemID] DESC, [AssemblyKitID]",
        ' which the callers append after "ORDER BY ".
        Return Join(aTerms.ToArray, ", ")

    End Function

End Class
