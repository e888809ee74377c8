' Reads rows of the xConfigurations table (ConfigurationKey, ConfigurationValue, ConfigurationPC)
' into either a clsDtxConfigurations result or a clsDsxConfigurations data set, optionally
' filtered and sorted. Filtered overloads take SqlParameters whose names double as column names.
' Each parameter becomes one AND-joined WHERE condition, and the same parameter objects are then
' bound to the command. The Like overloads use LIKE for string values. Sorted overloads pass the
' caller's ORDER BY text through CheckOrderBy, which either throws or returns it unchanged for
' appending. Each call opens its own connection from ApplicationVariables.gConnectionString, and
' every failure except a thread abort reaches the caller as an ApplicationException wrapping the
' cause.
Option Explicit On

Partial Friend NotInheritable Class clsDbxConfigurations

    Friend Shared Function GetDataTable(ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                ' The '@' check runs before any connection is opened. Its exception is caught by
                ' the handler below and re-thrown wrapped in a second ApplicationException.
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                ' Trim removes '@' from both ends of the name, and the bracketed remainder is used
                ' as the column name. Only the leading '@' is checked, so the rest of the name
                ' must match a column of xConfigurations or the server rejects the statement when
                ' Fill runs.
                aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
            Next

            ' Join puts " AND " only between conditions, so a single parameter yields one
            ' condition with no connector.
            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    ' The parameters bound here are the same objects whose names produced the
                    ' WHERE text, so the names in the SQL and in the collection agree.
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataTable = New clsDtxConfigurations
                        ' Assigning to the function name sets the return value. If Fill throws,
                        ' the catch below raises the wrapped exception instead, so the caller
                        ' never receives a partly filled result.
                        oDat.Fill(GetDataTable)
                    End Using
                End Using
                ' This explicit Close runs only on success; on an exception, End Using disposes
                ' the connection instead.
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' A thread abort is re-thrown as itself rather than wrapped, so callers can still
            ' recognise it by its type.
            Throw
        Catch ex As Exception
            ' The wrapper keeps the original exception as InnerException and also copies its
            ' message into the new text.
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same equality filter as GetDataTable, plus an ORDER BY clause. The order text is validated
    ''' by CheckOrderBy but not rebuilt, so "ConfigurationValue DESC" is appended exactly as passed.
    ''' A call with only the order string, such as GetDataTableSort("ConfigurationKey"), binds here
    ''' with an empty parameter array and sorts all rows.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
            Next

            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            ' ORDER BY follows the WHERE clause as SQL requires. An empty or Nothing order string
            ' makes CheckOrderBy throw, so a sorted overload cannot be used to read unsorted rows.
            sSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataTableSort = New clsDtxConfigurations
                        oDat.Fill(GetDataTableSort)
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                ' TypeOf is False for a Nothing value, as well as for DBNull and numeric values,
                ' so all of those take the equality branch.
                If TypeOf oParameter.Value Is String Then
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] LIKE " & oParameter.ParameterName)
                Else
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
                End If
            Next

            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    ' String parameters are bound with their wildcard characters intact, and the
                    ' pattern matching is done by the server.
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataTableLike = New clsDtxConfigurations
                        oDat.Fill(GetDataTableLike)
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                If TypeOf oParameter.Value Is String Then
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] LIKE " & oParameter.ParameterName)
                Else
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
                End If
            Next

            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            ' The sort text is appended after the WHERE clause, so the statement reads "... WHERE
            ' [x] LIKE @x ORDER BY ...".
            sSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataTableLikeSort = New clsDtxConfigurations
                        oDat.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Exact-key lookup: returns the rows whose ConfigurationKey equals the given string, which is
    ''' zero rows when the key is absent.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal strConfigurationKey As String) As clsDtxConfigurations

        Try

            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey"

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    ' AddWithValue infers the SQL type from the .NET value, which here is a
                    ' string.
                    oCmd.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataTable = New clsDtxConfigurations
                        oDat.Fill(GetDataTable)
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Key lookup with ordering. The ORDER BY text is validated while the statement is built,
    ''' before the connection opens, so a bad sort order throws without contacting the database.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal strConfigurationKey As String) As clsDtxConfigurations

        Try

            ' The key remains a bound parameter; only the checked order text is concatenated into
            ' the statement.
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey ORDER BY " & CheckOrderBy(strOrderBy)

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    oCmd.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataTableSort = New clsDtxConfigurations
                        oDat.Fill(GetDataTableSort)
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    'DataSet

    Friend Shared Function GetDataSet() As clsDsxConfigurations

        Try

            ' Unfiltered read of the whole table into the data set.
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataSet = New clsDsxConfigurations
                        ' The two-argument Fill loads the rows into the table named
                        ' xConfigurations inside the data set, so callers find them under that
                        ' name rather than the adapter's default table name.
                        oDat.Fill(GetDataSet, "xConfigurations")
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table sorted; the order text goes through the same CheckOrderBy rules as the
    ''' other sorted overloads.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxConfigurations

        Try

            ' CheckOrderBy runs inside the Try, so an invalid order reaches the caller as a
            ' wrapped ApplicationException whose message starts with the GetDataSet prefix.
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] ORDER BY " & CheckOrderBy(strOrderBy)

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataSetSort = New clsDsxConfigurations
                        oDat.Fill(GetDataSetSort, "xConfigurations")
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Data set counterpart of the equality filter. A call with no arguments binds to the
    ''' parameterless GetDataSet above, which returns the same rows this overload returns for an
    ''' empty array.
    ''' </summary>
    Friend Shared Function GetDataSet(ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
            Next

            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataSet = New clsDsxConfigurations
                        oDat.Fill(GetDataSet, "xConfigurations")
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Data set counterpart of the parameter form of GetDataTableSort: equality conditions first,
    ''' then the validated ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
            Next

            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            sSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataSetSort = New clsDsxConfigurations
                        oDat.Fill(GetDataSetSort, "xConfigurations")
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Data set counterpart of the LIKE filter. String values are treated as patterns, and all
    ''' other values are compared with '='.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                If TypeOf oParameter.Value Is String Then
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] LIKE " & oParameter.ParameterName)
                Else
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
                End If
            Next

            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataSetLike = New clsDsxConfigurations
                        oDat.Fill(GetDataSetLike, "xConfigurations")
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Data set counterpart of GetDataTableLikeSort. Filter conditions come first, then ORDER BY,
    ''' and the rows are filled into the xConfigurations table of the new data set.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxConfigurations

        Try

            Dim aList As New List(Of String)
            Dim sSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

            For Each oParameter As SqlClient.SqlParameter In aspParams
                If Not oParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParameter.ParameterName)
                If TypeOf oParameter.Value Is String Then
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] LIKE " & oParameter.ParameterName)
                Else
                    aList.Add("[" & oParameter.ParameterName.Trim("@"c) & "] = " & oParameter.ParameterName)
                End If
            Next

            If aList.Count > 0 Then sSQL &= " WHERE " & Join(aList.ToArray, " AND ")
            sSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using oConn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                oConn.Open()
                Using oCmd As New SqlClient.SqlCommand(sSQL, oConn)
                    oCmd.Parameters.AddRange(aspParams)
                    Using oDat As New SqlClient.SqlDataAdapter(oCmd)
                        GetDataSetLikeSort = New clsDsxConfigurations
                        oDat.Fill(GetDataSetLikeSort, "xConfigurations")
                    End Using
                End Using
                oConn.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    'Accepts only a list of the table's columns, each optionally followed by ASC or DESC
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' Only these column names pass. The comparison below ignores letter case, so
        ' "configurationkey desc" is accepted and sent on exactly as written.
        Dim aColumns() As String = {"ConfigurationKey", "ConfigurationValue", "ConfigurationPC"}

        ' A Nothing order is treated as an empty string, and splitting "" yields one empty item,
        ' which fails the word count below. So Nothing and "" both throw, as does a trailing comma
        ' such as "ConfigurationKey,".
        For Each sItem As String In If(strOrderBy, "").Split(","c)
            ' Splitting on spaces and tabs with empty entries removed means extra whitespace is
            ' ignored; for example, "ConfigurationKey   DESC" gives exactly two words.
            Dim aWords() As String = sItem.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' One word is a bare column; two words are a column plus a direction. Three or more
            ' words, such as "ConfigurationKey DESC NULLS", are rejected.
            If aWords.Length < 1 OrElse aWords.Length > 2 Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' TrimStart and TrimEnd remove every leading '[' and trailing ']', so
            ' "[ConfigurationPC]" is compared as ConfigurationPC.
            If Not aColumns.Contains(aWords(0).TrimStart("["c).TrimEnd("]"c), StringComparer.OrdinalIgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' The second word must be exactly ASC or DESC in any letter case; anything else, such
            ' as "DOWN", throws.
            If aWords.Length = 2 AndAlso Not (String.Equals(aWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(aWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        Next

        ' Worked example: "[ConfigurationPC], ConfigurationKey DESC" splits into
        ' "[ConfigurationPC]" (one word, column found) and " ConfigurationKey DESC" (two words,
        ' column and DESC). The original string is therefore returned unchanged, with its brackets
        ' and spacing included.
        Return strOrderBy

    End Function

End Class
