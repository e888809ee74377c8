' Reads the three columns of table iTimeSheetAction over a connection the caller supplies, and
' returns a single typed row, a typed table or a typed dataset. The filtered variants turn each
' SqlParameter named "@Col" into a predicate on column [Col], using LIKE for string values in the
' Like variants and = otherwise, and join the predicates with AND. The same parameter objects are
' then attached to the command. The sort variants never splice the caller's order text directly;
' they pass it through GetOrderByClause, which accepts only the three known column names and ASC
' or DESC. Every Get method wraps its failures in an ApplicationException that keeps the original
' as InnerException, but lets ThreadAbortException pass unchanged; SqlDataAdapter.Fill opens a
' closed connection and closes it afterwards, and leaves an open one open.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTimeSheetAction

#Region " Select Methods "

    'Populates and returns a clsDriTimeSheetAction
    'The clsDriTimeSheetAction is the first row whose
    'parameterized where clause matches the arguments
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDriTimeSheetAction

        ' Stays Nothing when no row matches, so callers must test for Nothing before using the
        ' result.
        Dim driData As clsDriTimeSheetAction = Nothing
        Try

            ' Collects one predicate per parameter, in the order the parameters were passed.
            Dim lstFieldEqualsParameter As New List(Of String)
            Dim spCurrent As SqlParameter
            ' Every method uses the same three-column select list, so the rows fit the typed table
            ' and dataset the same way.
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            For Each spCurrent In aspParams
                ' The column name is derived from the parameter name, so the "@" prefix is
                ' required. For example, "@TimeSheetActionCode" becomes [TimeSheetActionCode].
                ' Without the prefix the name could not serve as both column and placeholder.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' A string value is compared with LIKE, so the caller can put % or _ wildcards in
                ' the value itself. For example, the value "AB%" matches every code that starts
                ' with AB. Guid, DBNull and other non-string values are compared with =.
                If TypeOf spCurrent.Value Is String Then
                    ' Trim("@"c) strips "@" from both ends of the name, and the bracketed result
                    ' is the column name. The parameter name stays the placeholder on the
                    ' right-hand side.
                    lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & _
                        spCurrent.ParameterName)
                Else
                    lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                        spCurrent.ParameterName)
                End If
            Next

            ' With no parameters there is no WHERE clause. The method then returns whichever row
            ' the server delivers first from the whole table, because no ORDER BY is applied.
            If lstFieldEqualsParameter.Count > 0 Then
                ' Two parameters give, for example, " WHERE [TimeSheetActionCode] LIKE
                ' @TimeSheetActionCode AND [TimeSheetActionID] = @TimeSheetActionID".
                strSQL &= " WHERE " & Join(lstFieldEqualsParameter.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The caller's own SqlParameter objects are attached, so their names match the
                ' placeholders generated above one to one.
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtData As New clsDtiTimeSheetAction()
                        daAdapter.Fill(dtData)
                        ' Only the first filled row is kept, even if several match. The cast
                        ' relies on clsDtiTimeSheetAction producing rows of type
                        ' clsDriTimeSheetAction.
                        If dtData.Rows.Count > 0 Then driData = CType(dtData.Rows(0), clsDriTimeSheetAction)
                    End Using
                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            ' A bare Throw keeps the abort exception and its stack intact instead of wrapping it
            ' in the ApplicationException below.
            Throw

        Catch ex As Exception
            ' The database or SQL error text is appended to the message and the original exception
            ' is kept as InnerException, so callers see one exception type for every failure.
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return driData

    End Function

    'Populates and returns a clsDriTimeSheetAction
    'The clsDriTimeSheetAction is the row whose
    'parameterized where clause matches the arguments
    Friend Shared Function GetDataRow _
    (ByVal scConnection As SqlClient.SqlConnection, _
     ByVal guidTimeSheetActionID As Guid) _
    As clsDriTimeSheetAction

        ' Nothing is returned when no row has the given ID.
        Dim driData As clsDriTimeSheetAction = Nothing
        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Guid argument, which maps to
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    Using dtData As New clsDtiTimeSheetAction
                        daAdapter.Fill(dtData)
                        ' If the ID matched more than one row, only the first would be returned.
                        If dtData.Rows.Count > 0 Then driData = CType(dtData.Rows(0), clsDriTimeSheetAction)
                    End Using
                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return driData

    End Function

    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains all rows and columns from table "iTimeSheetAction"
    'The datatable is neither filtered nor sorted
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiTimeSheetAction

        ' Assigned only inside the Try block. Every failure path throws, so the Return below is
        ' reached only after Fill has completed.
        Dim dtData As clsDtiTimeSheetAction
        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' The typed table is created inside the adapter block, and Fill adds the
                    ' selected columns' rows to it.
                    dtData = New clsDtiTimeSheetAction

                    daAdapter.Fill(dtData)

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            ' Rethrown as is so a thread abort is not reported as a data retrieval error.
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try

        ' An empty table is returned when iTimeSheetAction has no rows.
        Return dtData


    End Function

    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains all rows and columns from table "iTimeSheetAction"
    'The datatable not filtered but is sorted per arguments
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiTimeSheetAction

        Dim dtData As clsDtiTimeSheetAction
        Try

            ' ORDER BY cannot be parameterized, so the text is rebuilt from whitelisted column
            ' names. For example, "code desc" fails because "code" is not a full column name,
            ' while "timesheetactioncode desc" becomes "[TimeSheetActionCode] DESC". An
            ' ApplicationException raised by GetOrderByClause is wrapped again by the Catch below.
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtData = New clsDtiTimeSheetAction

                    daAdapter.Fill(dtData)

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dtData


    End Function

    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains all columns from table "iTimeSheetAction"
    'The datatable is filtered per the parameters
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheetAction

        ' This variant always uses equality, unlike the Like variants further down.
        Dim dtData As clsDtiTimeSheetAction
        Try

            Dim lstFieldEqualsParameter As New List(Of String)
            Dim spCurrent As SqlParameter
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' The parameter is compared with = even when its value is a string, so a value of
                ' "AB%" matches only a stored code that is literally "AB%".
                lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' With no parameters the WHERE clause is omitted and the whole table is returned.
            If lstFieldEqualsParameter.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFieldEqualsParameter.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The parameters must be attached before Fill runs, because the generated SQL
                ' refers to each one by name.
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtData = New clsDtiTimeSheetAction

                    daAdapter.Fill(dtData)

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dtData


    End Function

    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains all columns from table "iTimeSheetAction"
    'The datatable is filtered per the parameters
    'The datatable is sorted per arguments
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheetAction

        Dim dtData As clsDtiTimeSheetAction
        Try

            Dim lstFieldEqualsParameter As New List(Of String)
            Dim spCurrent As SqlParameter
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Same equality rule as the unsorted parameter version, so the filter does not
                ' treat % as a wildcard.
                lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstFieldEqualsParameter.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFieldEqualsParameter.ToArray, " AND ")
            End If
            ' ORDER BY must follow the WHERE clause. An empty strOrderBy throws: Split(","c)
            ' yields one empty item, which splits into zero parts and fails the item-count check.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Parameter names must match the placeholders built in the loop above.
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtData = New clsDtiTimeSheetAction

                    daAdapter.Fill(dtData)

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            ' Lets the thread abort propagate without being wrapped.
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dtData


    End Function


    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains the rows whose
    'parameterized where clause matches the arguments
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTimeSheetAction

        ' Filled with every matching row, or with no rows when nothing matches.
        Dim dtData As clsDtiTimeSheetAction
        Try

            Dim lstFieldEqualsParameter As New List(Of String)
            Dim spCurrent As SqlParameter
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' As in GetDataRowLike, a string value becomes a LIKE pattern and any other value
                ' an exact match.
                If TypeOf spCurrent.Value Is String Then
                    lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & _
                        spCurrent.ParameterName)
                Else
                    lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                        spCurrent.ParameterName)
                End If
            Next

            ' With an empty parameter array the query is unfiltered and returns all rows.
            If lstFieldEqualsParameter.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFieldEqualsParameter.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtData = New clsDtiTimeSheetAction
                    ' Fill appends to the freshly created table, so no rows from earlier calls can
                    ' be mixed in.
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dtData


    End Function

    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains the rows whose
    'parameterized where clause matches the arguments, sorted per arguments
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiTimeSheetAction

        Dim dtData As clsDtiTimeSheetAction
        Try

            Dim lstFieldEqualsParameter As New List(Of String)
            Dim spCurrent As SqlParameter
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' String values become LIKE patterns, so wildcards in the value control the match
                ' while the ORDER BY below fixes the row order.
                If TypeOf spCurrent.Value Is String Then
                    lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & _
                        spCurrent.ParameterName)
                Else
                    lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & _
                        spCurrent.ParameterName)
                End If
            Next

            If lstFieldEqualsParameter.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFieldEqualsParameter.ToArray, " AND ")
            End If
            ' The sort is appended after the optional WHERE clause and goes through the same
            ' column whitelist as the other sort methods.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Attached after the SQL text is complete; the order of the parameters does not
                ' matter because SqlClient binds them by name.
                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtData = New clsDtiTimeSheetAction
                    daAdapter.Fill(dtData)
                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dtData


    End Function


    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains all columns from table "iTimeSheetAction"
    'The datatable is filtered on the TimeSheetActionID
    Friend Shared Function GetDataTable _
    (ByVal scConnection As SqlClient.SqlConnection, _
     ByVal guidTimeSheetActionID As Guid) _
    As clsDtiTimeSheetAction

        ' Returns a table rather than a row, so no match gives an empty table instead of Nothing.
        Dim dtData As clsDtiTimeSheetAction
        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The Guid is passed as a parameter value, never concatenated into the SQL text.
                scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtData = New clsDtiTimeSheetAction

                    ' The table holds every row whose ID equals the argument.
                    daAdapter.Fill(dtData)

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dtData

    End Function

    'Populates and returns a clsDtiTimeSheetAction
    'The clsDtiTimeSheetAction contains all columns from table "iTimeSheetAction"
    'The datatable is filtered on the TimeSheetActionID and sorted per arguments
    Friend Shared Function GetDataTableSort _
    (ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
     ByVal guidTimeSheetActionID As Guid) _
    As clsDtiTimeSheetAction

        Dim dtData As clsDtiTimeSheetAction
        Try

            ' The ORDER BY comes after the fixed key filter. Sorting only matters if more than one
            ' row shares the ID.
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] WHERE [TimeSheetActionID] = @TimeSheetActionID ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Bound to the single @TimeSheetActionID placeholder in the SQL above.
                scCommand.Parameters.AddWithValue("@TimeSheetActionID", guidTimeSheetActionID)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtData = New clsDtiTimeSheetAction

                    daAdapter.Fill(dtData)

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataTable: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dtData

    End Function


    'Populates and returns a clsDsiTimeSheetAction
    'The clsDsiTimeSheetAction contains one datatable filled from table "iTimeSheetAction"
    'The datatable is neither filtered nor sorted
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiTimeSheetAction

        ' The dataset is created inside the Try block, so a failed query never returns a partly
        ' built dataset.
        Dim dsData As clsDsiTimeSheetAction
        Try

            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsData = New clsDsiTimeSheetAction

                    ' The second argument names the filled table "iTimeSheetAction". With the
                    ' default table mappings, the rows go into the dataset table with that name,
                    ' and the table is added if the dataset does not already define it.
                    daAdapter.Fill(dsData, "iTimeSheetAction")

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Same wrapping rule as the table methods; only the method name in the message
            ' differs.
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dsData


    End Function

    'Populates and returns a clsDsiTimeSheetAction
    'The clsDsiTimeSheetAction contains one datatable filled from table "iTimeSheetAction"
    'The datatable not filtered but is sorted per arguments
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiTimeSheetAction

        Dim dsData As clsDsiTimeSheetAction
        Try

            ' The sort text goes through GetOrderByClause, so an invalid column or direction
            ' surfaces as a wrapped ApplicationException.
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction] ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsData = New clsDsiTimeSheetAction

                    ' Rows arrive in the ORDER BY sequence and keep that order in the filled
                    ' table.
                    daAdapter.Fill(dsData, "iTimeSheetAction")

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dsData


    End Function

    'Populates and returns a clsDsiTimeSheetAction
    'The clsDsiTimeSheetAction contains one datatable filled from table "iTimeSheetAction"
    'The datatable is filtered per the parameters
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        Dim dsData As clsDsiTimeSheetAction
        Try

            Dim lstFieldEqualsParameter As New List(Of String)
            Dim spCurrent As SqlParameter
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Plain equality for every value type, matching the GetDataTable parameter
                ' version.
                lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstFieldEqualsParameter.Count > 0 Then
                ' Predicates are joined with AND, so each extra parameter narrows the result.
                strSQL &= " WHERE " & Join(lstFieldEqualsParameter.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsData = New clsDsiTimeSheetAction

                    ' The filled table takes the fixed name "iTimeSheetAction" whatever filter was
                    ' applied.
                    daAdapter.Fill(dsData, "iTimeSheetAction")

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dsData


    End Function

    'Populates and returns a clsDsiTimeSheetAction
    'The clsDsiTimeSheetAction contains one datatable filled from table "iTimeSheetAction"
    'The datatable is filtered per the parameters
    'The datatable is sorted per arguments
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheetAction

        Dim dsData As clsDsiTimeSheetAction
        Try

            Dim lstFieldEqualsParameter As New List(Of String)
            Dim spCurrent As SqlParameter
            Dim strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], [TimeSheetActionDescription] FROM [iTimeSheetAction]"

            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Equality only, so string values are matched literally.
                lstFieldEqualsParameter.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            If lstFieldEqualsParameter.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFieldEqualsParameter.ToArray, " AND ")
            End If
            ' Appended after the WHERE clause. An empty sort string throws rather than producing a
            ' query with no order.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsData = New clsDsiTimeSheetAction

                    ' Fills the dataset table named "iTimeSheetAction" in sorted order.
                    daAdapter.Fill(dsData, "iTimeSheetAction")

                End Using
            End Using

        Catch thrd As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTimeSheetAction.GetDataSet: Error retrieving data from table ""iTimeSheetAction"": " & ex.Message, ex)

        End Try
        Return dsData


    End Function

    'Builds the ORDER BY list from column names of table "iTimeSheetAction",
    'each optionally bracketed and followed by ASC or DESC
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String

        ' This is the whitelist; only these names can appear in any generated ORDER BY clause.
        Dim astrColumns() As String = {"TimeSheetActionID", "TimeSheetActionCode", "TimeSheetActionDescription"}
        Dim lstOrderBy As New List(Of String)

        ' Each comma-separated item is one sort key. A trailing comma leaves an empty item, which
        ' is rejected below.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Splits the item on whitespace into a column token and an optional direction. For
            ' example, "  TimeSheetActionCode   desc " gives two parts, while "a b c" gives three
            ' and throws.
            Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid ORDER BY item: " & strItem)
            End If

            Dim strColumn As String = astrParts(0)
            ' Strips one pair of brackets, so "[TimeSheetActionID]" becomes "TimeSheetActionID".
            ' The length test leaves "[]" unchanged, and it then fails the column lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strName As String = strColumn
            ' The lookup ignores case, and the canonical spelling from the whitelist is what gets
            ' emitted. For example, "timesheetactioncode" becomes "[TimeSheetActionCode]".
            Dim strMatch As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                ' The error message shows the token as the caller wrote it, brackets included.
                Throw New ApplicationException("Invalid ORDER BY column: " & astrParts(0))
            End If

            Dim strEntry As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' The direction is uppercased, so "desc" becomes "DESC". An omitted direction
                ' leaves the server's default ascending order.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
                    Throw New ApplicationException("Invalid ORDER BY direction: " & astrParts(1))
                End If
                strEntry &= " " & strDirection
            End If
            lstOrderBy.Add(strEntry)
        Next

        ' Keys keep the caller's order. For example, "timesheetactioncode
        ' desc,[TimeSheetActionID]" becomes "[TimeSheetActionCode] DESC, [TimeSheetActionID]".
        Return Join(lstOrderBy.ToArray, ", ")

    End Function

#End Region

End Class
