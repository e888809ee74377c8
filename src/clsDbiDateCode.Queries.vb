' Reads rows of the iDateCode table through ADO.NET and returns them as a single typed row, a
' typed table or a typed dataset. Each public method builds a SELECT of the same three columns,
' opens its own connection from gConnectionString, fills a new clsDtiDateCode or clsDsiDateCode
' through a SqlDataAdapter and returns it. No connection, command or result is shared between
' calls. Methods that take SqlParameter arrays turn each parameter name into a column test joined
' with AND. The Sort variants pass the caller's ORDER BY text through CheckOrderBy before
' appending it to the statement. Any failure other than a thread abort is raised again as an
' ApplicationException that names the method and keeps the original error as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiDateCode
#Region "    Public Functions    "


    ''' <summary>
    ''' Returns the first row whose DateCodeID matches, or Nothing when no row matches, so callers
    ''' must test for Nothing rather than expect an exception for an unknown ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngDateCodeID As Long) As clsDriDateCode
        Dim strSQL As String
        Dim dtiRow As clsDriDateCode = Nothing
        Try
            ' The ID goes in as the @DateCodeID placeholder, not as literal text, so the statement
            ' text is the same for every ID.
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode] " & _
                    "WHERE " & _
                        "[DateCodeID] = @DateCodeID"
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' AddWithValue infers the SQL type from the .NET Long, which gives a bigint
                    ' parameter.
                    cmd.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                    Using adp As New SqlDataAdapter(cmd)
                        Using dti As New clsDtiDateCode
                            adp.Fill(dti)
                            ' Only the first row is taken; if several rows carried the same ID,
                            ' the others would not be returned.
                            If dti.Rows.Count > 0 Then
                                ' The cast relies on clsDtiDateCode creating its rows as
                                ' clsDriDateCode; if it did not, DirectCast would raise
                                ' InvalidCastException, which the Catch below would wrap.
                                dtiRow = DirectCast(dti.Rows(0), clsDriDateCode)

                            End If
                        End Using
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so the general handler below does not catch it
            ' and wrap it in an ApplicationException.
            Throw
        Catch ex As Exception
            ' Other errors, such as a failed Open or a SQL error, are wrapped with the method and
            ' table name in front of the message; the original error stays reachable through
            ' InnerException.
            Throw New ApplicationException("clsDbiDateCode.GetDataRow: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dtiRow

    End Function
    ''' <summary>
    ''' Returns every row of iDateCode with no filter and no ORDER BY, so the row order is whatever
    ''' the server returns.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim strSQL As String
        Try
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode]"
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using adp As New SqlDataAdapter(cmd)
                        ' A new table is created on each call, so a caller can change the result
                        ' without affecting later calls.
                        dti = New clsDtiDateCode
                        adp.Fill(dti)

                    End Using
                End Using
                ' The explicit Close runs only on success; if Fill throws, the Using block still
                ' disposes the connection.
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function

    ''' <summary>
    ''' Returns all rows sorted by the caller's ORDER BY text, e.g. "DateCodeDescription DESC";
    ''' after the check the text is appended exactly as given, so it must name real columns.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim strSQL As String
        Try
            ' The check runs before any connection is opened, so a rejected clause costs no round
            ' trip to the server; its exception is wrapped by the Catch below like any other
            ' error.
            CheckOrderBy(strOrderBy)
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode] " & _
                    "ORDER BY " & strOrderBy
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using adp As New SqlDataAdapter(cmd)
                        dti = New clsDtiDateCode
                        adp.Fill(dti)

                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function

    ''' <summary>
    ''' Filters by equality on each passed parameter and takes the column name from the parameter
    ''' name; with no parameters it returns every row, like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim lstFields As List(Of String)
        Dim param As SqlParameter
        Dim strSQL As String
        Try
            lstFields = New List(Of String)
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode]"
            ' Validate and parse the passed SQL parameters, if any, for constructing the WHERE statement.
            For Each param In aspParams
                ' The '@' prefix is required because one name serves two purposes: it is the
                ' placeholder in the SQL text and, once trimmed, the column name.
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                ' For example, a parameter named "@DateCodeIsActive" with value True yields
                ' "[DateCodeIsActive] = @DateCodeIsActive"; Trim removes '@' from both ends of the
                ' name.
                lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next
            ' If SQL parameters were passed in then add a WHERE clause to the SQL statement.
            If lstFields.Count > 0 Then
                ' Parameters @DateCodeIsActive and @DateCodeID produce " WHERE [DateCodeIsActive]
                ' = @DateCodeIsActive AND [DateCodeID] = @DateCodeID", with the clauses in the
                ' order of the array.
                strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' The caller's own parameter objects are bound to the command, and a
                    ' SqlParameter already held by another command's collection is refused, so
                    ' callers need new parameter objects for each call.
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        dti = New clsDtiDateCode
                        adp.Fill(dti)
                    End Using
                End Using
                ' Reached only when Fill succeeds; on any exception the Using block closes the
                ' connection instead.
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function

    ''' <summary>
    ''' Combines the equality filter with sorting; ORDER BY goes after the WHERE clause, as SQL
    ''' grammar requires.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim lstFields As List(Of String)
        Dim param As SqlParameter
        Dim strSQL As String
        Try
            ' The sort text is checked before any parameter is examined, so a bad clause is
            ' reported even when a parameter name is also wrong.
            CheckOrderBy(strOrderBy)
            lstFields = New List(Of String)
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode]"
            ' Validate and parse the passed SQL parameters, if any, for constructing the WHERE statement.
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next
            ' If SQL parameters were passed in then add a WHERE clause to the SQL statement.
            If lstFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            ' Example: strOrderBy "DateCodeDescription" with one parameter @DateCodeID gives "...
            ' WHERE [DateCodeID] = @DateCodeID ORDER BY DateCodeDescription".
            strSQL &= " ORDER BY " & strOrderBy
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        dti = New clsDtiDateCode
                        adp.Fill(dti)

                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function
    ''' <summary>
    ''' Works like the parameterised GetDataTable, except that string values are matched with LIKE,
    ''' so the caller puts any wildcards into the value itself.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim lstFields As List(Of String)
        Dim param As SqlParameter
        Dim strSQL As String
        Try
            lstFields = New List(Of String)
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode]"
            ' Validate and parse the passed SQL parameters, if any, for constructing the WHERE statement.
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                End If
                ' The choice depends on the runtime type of Value: the String "%Week%" becomes a
                ' LIKE test matching any description that contains Week, while a Long, a Boolean,
                ' Nothing or DBNull takes the equality branch.
                If TypeOf param.Value Is String Then
                    lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)

                Else
                    lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)

                End If

            Next
            ' If SQL parameters were passed in then add a WHERE clause to the SQL statement.
            If lstFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' Adding the parameters gives the LIKE patterns their values at run time; the
                    ' wildcards come only from the values, never from the SQL text.
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        dti = New clsDtiDateCode
                        adp.Fill(dti)
                    End Using
                End Using

                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message carries the same method name as the other table methods, so the SQL text
            ' that was run cannot be read from it.
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function
    ''' <summary>
    ''' Sorted form of GetDataTableLike; the ORDER BY text is checked first and then appended after
    ''' the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim lstFields As List(Of String)
        Dim param As SqlParameter
        Dim strSQL As String
        Try
            CheckOrderBy(strOrderBy)
            lstFields = New List(Of String)
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode]"
            ' Validate and parse the passed SQL parameters, if any, for constructing the WHERE statement.
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                End If
                ' A string with no % or _ acts as an exact match under LIKE, so "Weekly" matches
                ' only that description, subject to the column's collation.
                If TypeOf param.Value Is String Then
                    lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)

                Else
                    lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)

                End If

            Next
            ' If SQL parameters were passed in then add a WHERE clause to the SQL statement.
            If lstFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            strSQL &= " ORDER BY " & strOrderBy
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' Parameters are added after the full text, including ORDER BY, has been
                    ' built; the placeholders in the WHERE clause bind to them by name.
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        dti = New clsDtiDateCode
                        adp.Fill(dti)
                    End Using
                End Using

                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function
    ''' <summary>
    ''' Unlike GetDataRow, returns the whole filled table, which is empty rather than Nothing when
    ''' no row has the ID.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal lngDateCodeID As Long) As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim strSQL As String
        Try
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode] " & _
                    "WHERE " & _
                        "[DateCodeID] = @DateCodeID"

            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' Same binding as GetDataRow: the Long becomes a bigint value for @DateCodeID.
                    cmd.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                    Using adp As New SqlDataAdapter(cmd)
                        dti = New clsDtiDateCode
                        adp.Fill(dti)

                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function

    ''' <summary>
    ''' ID filter plus sorting; the ordering only has an effect if more than one row carries that
    ''' ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                           ByVal lngDateCodeID As Long) As clsDtiDateCode
        Dim dti As clsDtiDateCode
        Dim strSQL As String
        Try
            CheckOrderBy(strOrderBy)
            ' ORDER BY is placed after the WHERE test, with a leading space so it does not run
            ' into the @DateCodeID placeholder.
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode] " & _
                    "WHERE " & _
                        "[DateCodeID] = @DateCodeID" & _
                    " ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddWithValue("@DateCodeID", lngDateCodeID)
                    Using adp As New SqlDataAdapter(cmd)
                        dti = New clsDtiDateCode
                        adp.Fill(dti)

                    End Using
                End Using

                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataTable: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dti

    End Function
    ''' <summary>
    ''' Runs the same query as the parameterless GetDataTable but fills a clsDsiDateCode dataset
    ''' instead of a single table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiDateCode
        Dim dsi As clsDsiDateCode
        Dim strSQL As String
        Try
            strSQL = "SELECT " & _
                "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                "FROM [iDateCode]"

            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using adp As New SqlDataAdapter(cmd)
                        dsi = New clsDsiDateCode
                        ' The source table name makes the adapter fill the dataset table called
                        ' "iDateCode", and Fill adds that table if the dataset does not yet have
                        ' it.
                        adp.Fill(dsi, "iDateCode")

                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dsi

    End Function
    ''' <summary>
    ''' Dataset form of the sorted read, with the same check on the sort text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiDateCode
        Dim dsi As clsDsiDateCode
        Dim strSQL As String
        Try
            CheckOrderBy(strOrderBy)
            strSQL = "SELECT " & _
                "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                "FROM [iDateCode] " & _
                "ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using adp As New SqlDataAdapter(cmd)
                        dsi = New clsDsiDateCode
                        ' Every dataset method fills into the "iDateCode" table name, so callers
                        ' find the rows there whichever overload they used.
                        adp.Fill(dsi, "iDateCode")

                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dsi

    End Function
    ''' <summary>
    ''' Dataset form of the equality filter; the WHERE building and the parameter rules match the
    ''' table overload.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode
        Dim dsi As clsDsiDateCode
        Dim lstFields As List(Of String)
        Dim param As SqlParameter
        Dim strSQL As String
        Try
            lstFields = New List(Of String)
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode]"
            ' Validate and parse the passed SQL parameters, if any, for constructing the WHERE statement.
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next
            ' If SQL parameters were passed in then add a WHERE clause to the SQL statement.
            If lstFields.Count > 0 Then
                ' With an empty parameter array no WHERE clause is added, and the dataset receives
                ' every row.
                strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        dsi = New clsDsiDateCode
                        adp.Fill(dsi, "iDateCode")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dsi

    End Function
    ''' <summary>
    ''' Dataset form of the sorted equality filter; the check, then the WHERE, then the ORDER BY are
    ''' built in the same order as in the table overload.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiDateCode
        Dim dsi As clsDsiDateCode
        Dim lstFields As List(Of String)
        Dim param As SqlParameter
        Dim strSQL As String
        Try
            CheckOrderBy(strOrderBy)
            lstFields = New List(Of String)
            strSQL = "SELECT " & _
                    "[DateCodeID], [DateCodeDescription], [DateCodeIsActive] " & _
                    "FROM [iDateCode]"
            ' Validate and parse the passed SQL parameters, if any, for constructing the WHERE statement.
            For Each param In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                End If
                lstFields.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
            Next
            ' If SQL parameters were passed in then add a WHERE clause to the SQL statement.
            If lstFields.Count > 0 Then
                strSQL &= " WHERE " & Join(lstFields.ToArray(), " AND ")
            End If
            ' Added after any WHERE clause; with an empty parameter array the statement is the
            ' plain SELECT followed directly by ORDER BY.
            strSQL &= " ORDER BY " & strOrderBy
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        dsi = New clsDsiDateCode
                        adp.Fill(dsi, "iDateCode")

                    End Using
                End Using
                cnn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiDateCode.GetDataSet: Error retrieving data from table ""iDateCode"": " & ex.Message, ex)
        End Try
        Return dsi

    End Function
#End Region

    ' Rejects sort clauses holding anything beyond column names, brackets, dots, commas and ASC/DESC words.
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' Null or empty input is accepted without running the pattern at all.
        If String.IsNullOrEmpty(strOrderBy) Then Return
        ' The pattern accepts only word characters, square brackets, whitespace, commas and dots,
        ' so "[DateCodeDescription] DESC, DateCodeID" passes, while text containing quotes,
        ' semicolons, dashes or parentheses, such as "LEN(DateCodeDescription)", is rejected.
        If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
            ' The message repeats the rejected text; callers receive it wrapped again by the
            ' public method's Catch, with this exception as the InnerException.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
    End Sub

End Class
