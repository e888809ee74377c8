' Reads rows of the iJobCopyRegister table into typed containers. One group of shared functions
' fills a clsDtiJobCopyRegister object, and the rest fill the "iJobCopyRegister" table of a new
' clsDsiJobCopyRegister. Each function follows the same path: it builds a SELECT over the same
' four columns, may add a WHERE clause from a GUID key or from caller-supplied SqlParameter
' objects, and may append a caller's ORDER BY text once it passes a fixed pattern check. It then
' opens its own connection on gConnectionString and fills the result through a SqlDataAdapter. No
' state is kept between calls, and any failure other than a thread abort is rethrown as an
' ApplicationException with the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiJobCopyRegister

#Region "Retrieve Records - By Single Key"

    ''' <summary>
    ''' Looks up rows whose key equals the given GUID and fills them straight into a new
    ''' clsDtiJobCopyRegister, with no table name passed to Fill. A GUID that matches nothing still
    ''' returns the object, just with zero rows.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidJobCopyRegisterID As System.Guid) As clsDtiJobCopyRegister

        ' Assigned only inside the Try. Every failure leaves the method by an exception, so the
        ' Return below is reached only after a successful fill and never returns Nothing.
        Dim dtiJobCopyRegister As clsDtiJobCopyRegister

        Try

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister] WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

            '-- Create connection and command, and fill data table.
            Using cnn As New SqlConnection(gConnectionString)
                ' The connection is opened here, so Fill uses it as it finds it rather than
                ' opening and closing one itself.
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    ' AddWithValue infers a uniqueidentifier parameter from the Guid, so the key
                    ' value never becomes part of the SQL text.
                    cmd.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data table.
                        dtiJobCopyRegister = New clsDtiJobCopyRegister
                        da.Fill(dtiJobCopyRegister)
                    End Using
                End Using
                ' Runs only when Fill succeeds. When an exception is thrown, End Using still
                ' closes the connection.
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so the generic handler below does not wrap it
            ' in an ApplicationException.
            Throw
        Catch ex As Exception
            ' The prefix names the method and table, the database message follows it, and the
            ' original exception is kept as InnerException for its stack trace.
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dtiJobCopyRegister

    End Function

    ''' <summary>
    ''' Does the same key lookup as GetDataTable, with the caller's ORDER BY text appended after it
    ''' passes the pattern check. The check throws inside the Try, so a rejected expression reaches
    ''' the caller wrapped by the generic handler, and the outer message carries the GetDataTable
    ''' prefix followed by "Invalid sort expression: ...".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidJobCopyRegisterID As System.Guid) As clsDtiJobCopyRegister

        Dim dtiJobCopyRegister As clsDtiJobCopyRegister

        Try

            '-- Only column names and sort directions are accepted as sort expression.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                ' Reached when the text is not a comma-separated list of word-character names,
                ' each optionally in square brackets, optionally with one dotted qualifier, and
                ' optionally followed by ASC or DESC in any case. For example,
                ' "[JobCopyRegisterDate] desc, JobCopyRegisterTo" passes, "JobCopyRegisterDate;
                ' DELETE" fails on the semicolon, and an empty string fails because at least one
                ' word character is required. A null strOrderBy makes IsMatch throw
                ' ArgumentNullException instead, which is wrapped the same way.
                Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister] WHERE [JobCopyRegisterID] = @JobCopyRegisterID ORDER BY " & strOrderBy

            '-- Create connection and command, and fill data table.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data table.
                        dtiJobCopyRegister = New clsDtiJobCopyRegister
                        da.Fill(dtiJobCopyRegister)
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' This message uses the GetDataTable prefix, the same one the unsorted overload uses.
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dtiJobCopyRegister

    End Function

#End Region

#Region "Retrieve Records - All"

    ''' <summary>
    ''' Returns every row of the table unfiltered. With no ORDER BY, the row order is whatever the
    ''' server produces.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister]"

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        ' Passing the source table name makes Fill put the rows in the data set
                        ' table called "iJobCopyRegister", creating that table if the data set
                        ' lacks it.
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

    ''' <summary>
    ''' Returns all rows, ordered by the caller's expression. The pattern check runs before any
    ''' connection is opened, so a rejected expression never reaches the server.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            '-- Only column names and sort directions are accepted as sort expression.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister] ORDER BY " & strOrderBy

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors from this sorted overload carry the GetDataSet prefix, the same as the
            ' unsorted one; the other sorted and filtered overloads below behave alike.
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

#End Region

#Region "Retrieve Records - By Parameters"

    ''' <summary>
    ''' Filters by equality on one column per parameter, taking each column name from the parameter
    ''' name, and joins the conditions with AND. Given an empty array, the loop adds nothing, no
    ''' WHERE is appended, and every row comes back.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            ' Collects one condition per parameter, in the order the parameters were passed.
            Dim lstWhere As New List(Of String)

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister]"

            '-- Build WHERE clause from parameters.
            For Each prm As SqlParameter In aspParams
                ' The name serves both as the placeholder in the SQL text and, stripped of "@", as
                ' the column name. A name without the leading "@" therefore throws before any SQL
                ' is sent, and a Nothing element fails here with a NullReferenceException that is
                ' wrapped as well.
                If Not prm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                ' Trim removes every leading and trailing "@", so "@JobCopyRegisterFrom" yields
                ' "[JobCopyRegisterFrom] = @JobCopyRegisterFrom". Only the name enters the SQL
                ' text, while the value stays in the parameter. A Value of DBNull.Value is
                ' compared with "=", which matches no NULL column under the server's default
                ' ANSI_NULLS setting.
                lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
            Next

            ' For example, @JobCopyRegisterFrom and @JobCopyRegisterTo together produce "... FROM
            ' [iJobCopyRegister] WHERE [JobCopyRegisterFrom] = @JobCopyRegisterFrom AND
            ' [JobCopyRegisterTo] = @JobCopyRegisterTo".
            If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    ' The caller's own SqlParameter objects join this command's collection, so
                    ' each call needs fresh instances. A SqlParameter already held by another
                    ' command's collection is rejected with an exception, which reaches the caller
                    ' wrapped.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

    ''' <summary>
    ''' Combines the parameter filter with the checked ORDER BY, building the WHERE text first
    ''' because ORDER BY must follow it in the statement. Parameter names are checked before the
    ''' sort expression, so a bad name is reported even when the sort is also invalid.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            Dim lstWhere As New List(Of String)

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister]"

            '-- Build WHERE clause from parameters.
            For Each prm As SqlParameter In aspParams
                If Not prm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            '-- Only column names and sort directions are accepted as sort expression.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' The text is appended last, giving for example " WHERE [JobCopyRegisterTo] =
            ' @JobCopyRegisterTo ORDER BY JobCopyRegisterDate DESC".
            strSql = strSql & " ORDER BY " & strOrderBy

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

    ''' <summary>
    ''' Works like the equality filter above, except that a parameter whose Value is a String is
    ''' compared with LIKE. The choice rests on the runtime type of Value, not on the parameter's
    ''' SqlDbType.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            Dim lstWhere As New List(Of String)

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister]"

            '-- Build WHERE clause from parameters; string values are matched with LIKE.
            For Each prm As SqlParameter In aspParams
                If Not prm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                ' No wildcards are added, so the caller puts them in the value: "AB%" on
                ' @JobCopyRegisterFrom matches values beginning with AB, while "AB" alone acts
                ' much like equality. Underscores and square brackets inside the value are also
                ' read as LIKE patterns. Guid, DateTime and DBNull values fall through to the "="
                ' branch.
                If TypeOf prm.Value Is String Then
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName)
                Else
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

    ''' <summary>
    ''' Applies the LIKE filter of GetDataSetLike and then the checked ORDER BY, in that order, so
    ''' the statement reads SELECT ... WHERE ... ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            Dim lstWhere As New List(Of String)

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister]"

            '-- Build WHERE clause from parameters; string values are matched with LIKE.
            For Each prm As SqlParameter In aspParams
                If Not prm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                If TypeOf prm.Value Is String Then
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] LIKE " & prm.ParameterName)
                Else
                    lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            '-- Only column names and sort directions are accepted as sort expression.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            strSql = strSql & " ORDER BY " & strOrderBy

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

#End Region

#Region "Retrieve Records - Data Set By Single Key"

    ''' <summary>
    ''' Does the same key lookup as GetDataTable, but the rows go into the "iJobCopyRegister" table
    ''' of a new clsDsiJobCopyRegister.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal guidJobCopyRegisterID As System.Guid) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister] WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

    ''' <summary>
    ''' Does the key lookup into a data set, with the checked ORDER BY appended directly after the
    ''' WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidJobCopyRegisterID As System.Guid) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            '-- Only column names and sort directions are accepted as sort expression.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister] WHERE [JobCopyRegisterID] = @JobCopyRegisterID ORDER BY " & strOrderBy

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

#End Region

#Region "Retrieve Record"

    ''' <summary>
    ''' Runs the same query and fill as GetDataSet with a Guid and differs only in the GetRecord
    ''' prefix on wrapped errors. The SQL has no TOP clause, so every row with that key is returned.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidJobCopyRegisterID As System.Guid) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister] WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    cmd.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetRecord: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

    ''' <summary>
    ''' Uses the same equality filter and fill as the parameter overload of GetDataSet, with the
    ''' GetRecord error prefix. Several matching rows all come back, and an empty array returns the
    ''' whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobCopyRegister

        Dim dsiJobCopyRegister As clsDsiJobCopyRegister

        Try

            Dim lstWhere As New List(Of String)

            '-- Prepare SQL.
            Dim strSql As String = _
                "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] FROM [iJobCopyRegister]"

            '-- Build WHERE clause from parameters.
            For Each prm As SqlParameter In aspParams
                ' The same "@" rule as in the other parameter overloads applies, because the name
                ' is reused as both placeholder and column.
                If Not prm.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prm.ParameterName)
                lstWhere.Add("[" & prm.ParameterName.Trim("@"c) & "] = " & prm.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")

            '-- Create connection and command, and fill data set.
            Using cnn As New SqlConnection(gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSql, cnn)
                    ' Fresh SqlParameter instances are needed here too, since these objects stay
                    ' attached to this command's collection after the call.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        '-- Fill data set.
                        dsiJobCopyRegister = New clsDsiJobCopyRegister
                        da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
                    End Using
                End Using
                cnn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobCopyRegister.GetRecord: Error retrieving data from table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

        Return dsiJobCopyRegister

    End Function

#End Region

End Class
