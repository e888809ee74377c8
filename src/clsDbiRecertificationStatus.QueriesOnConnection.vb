' Reads rows of the iRecertificationStatus table over a connection the caller supplies, returning
' a typed row, a typed table or a typed dataset. The filtered variants turn each SqlParameter's
' name, without its '@', into a bracketed column name, join the tests with AND, and attach the
' same parameter objects so each placeholder binds to its value. The Like variants compare string
' values with LIKE and all other values with =. The Sort variants append an ORDER BY text that
' ValidateOrderBy first checks against the four selected columns. Every method wraps failures,
' except ThreadAbortException, in an ApplicationException that keeps the original as its inner
' exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbiRecertificationStatus

    ''' <summary>
    ''' Checks caller-supplied sort text before it is pasted into SQL, because ORDER BY cannot be
    ''' parameterized. It splits on commas and trims each item. Each item must be one of the four
    ''' columns, with optional brackets, an optional iRecertificationStatus prefix and an optional
    ''' ASC or DESC; case is ignored. For example, "RecertificationStatusOrder DESC,
    ''' [RecertificationStatus]" passes, while "RecertificationStatus; DELETE" fails.
    ''' </summary>
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' Anchored at both ends, so any extra text in an item, such as a second statement or a
        ' function call, makes the match fail.
        Dim sPattern As String = "^(\[?iRecertificationStatus\]?\.)?\[?(RecertificationStatusID|RecertificationStatus|RecertificationStatusOrder|RecertificationStatusIsActive)\]?(\s+(ASC|DESC))?$"
        ' A null input becomes one empty item, and an empty input is also one empty item. Neither
        ' matches, so both throw rather than produce a bare ORDER BY.
        For Each sItem As String In If(strOrderBy, String.Empty).Split(","c)
            If Not Regex.IsMatch(sItem.Trim(), sPattern, RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        Next
        ' Returns the caller's text unchanged, including any spaces around the items. Only the
        ' trimmed copies were tested.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Returns the first row matching every parameter, or Nothing when none match or the table is
    ''' empty. There is no ORDER BY, so when several rows match, the row returned is whichever the
    ''' server sends first.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDriRecertificationStatus
        Dim drSingle As clsDriRecertificationStatus = Nothing

        Try
            Dim alsWhere As New List(Of String)()
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"
            For Each spParameter As SqlParameter In aspParams

                ' The name must start with '@' because it is used both as the SQL placeholder and,
                ' once stripped, as the column name.
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                ' For a string value the caller's own wildcards apply. For example,
                ' @RecertificationStatus = "Pend%" yields "[RecertificationStatus] LIKE
                ' @RecertificationStatus", which matches every status beginning with Pend. Guid,
                ' Boolean and Integer values use exact equality.
                If TypeOf spParameter.Value Is String Then
                    ' Trim removes '@' from both ends of the name. The column name is not checked
                    ' against the table, so an unknown name fails at the server and is reported
                    ' through the wrapping catch below.
                    alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
                Else
                    alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause, so every row qualifies and the first
            ' one returned is used.
            If alsWhere.Count > 0 Then sCommand &= " WHERE " & String.Join(" AND ", alsWhere.ToArray())

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                ' The parameter objects themselves go into this command, so the placeholders
                ' written above bind to the caller's values.
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    Using dtbSelect As New clsDtiRecertificationStatus()
                        sdaSelect.Fill(dtbSelect)
                        ' The cast expects the typed table to hold clsDriRecertificationStatus
                        ' rows. Only row zero is kept.
                        If dtbSelect.Rows.Count > 0 Then drSingle = DirectCast(dtbSelect.Rows(0), clsDriRecertificationStatus)
                    End Using
                End Using
            End Using

        Catch ex As ThreadAbortException
            ' Rethrown as is, so a thread abort is not disguised as a data error by the general
            ' catch below.
            Throw
        Catch ex As Exception
            ' Message text plus the inner exception keeps the server's error for the caller.
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return drSingle
    End Function

    ''' <summary>
    ''' Looks up one row by its ID through a bound parameter and returns Nothing when no row has
    ''' that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid) As clsDriRecertificationStatus
        Dim drSingle As clsDriRecertificationStatus = Nothing

        Try
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID"

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                ' The Guid value makes AddWithValue send a uniqueidentifier, so the comparison is
                ' done on the native type.
                scmdSelect.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    Using dtbSelect As New clsDtiRecertificationStatus()
                        sdaSelect.Fill(dtbSelect)
                        If dtbSelect.Rows.Count > 0 Then drSingle = DirectCast(dtbSelect.Rows(0), clsDriRecertificationStatus)
                    End Using
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return drSingle
    End Function

    ''' <summary>
    ''' Returns every row of the table in no guaranteed order. The new table belongs to the caller.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    ' Created inside the Using blocks and handed back after them, so only the
                    ' command and adapter are disposed here.
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    ''' <summary>
    ''' Like GetDataTable, but with a checked ORDER BY. A null, empty or disallowed sort text throws
    ''' before any query runs.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            ' ValidateOrderBy runs inside the Try, so its ApplicationException is caught and
            ' wrapped again with this method's message.
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            Dim alsWhere As New List(Of String)()
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"
            For Each spParameter As SqlParameter In aspParams

                ' A name without '@' would leave the placeholder and the column name out of step,
                ' so the call is refused.
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
            Next
            ' Tests are joined with AND, so a row must satisfy every parameter to be returned.
            If alsWhere.Count > 0 Then sCommand &= " WHERE " & String.Join(" AND ", alsWhere.ToArray())

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    ''' <summary>
    ''' Equality filter followed by a checked sort. The parameters shape only the WHERE clause, and
    ''' strOrderBy shapes only the ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            Dim alsWhere As New List(Of String)()
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"
            For Each spParameter As SqlParameter In aspParams

                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
            Next
            If alsWhere.Count > 0 Then sCommand &= " WHERE " & String.Join(" AND ", alsWhere.ToArray())
            ' Appended after the WHERE clause, since SQL requires ORDER BY to come last. It is
            ' also appended when no WHERE clause was built.
            sCommand &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    ''' <summary>
    ''' Table form of GetDataRowLike: every matching row is returned, with string parameters
    ''' compared by LIKE and others by =.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            Dim alsWhere As New List(Of String)()
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"
            For Each spParameter As SqlParameter In aspParams

                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                ' The branch depends on the runtime type of Value, so a string-like value held in
                ' another type, such as a Char, is compared with =.
                If TypeOf spParameter.Value Is String Then
                    alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
                Else
                    alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then sCommand &= " WHERE " & String.Join(" AND ", alsWhere.ToArray())

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            Dim alsWhere As New List(Of String)()
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"
            For Each spParameter As SqlParameter In aspParams

                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                If TypeOf spParameter.Value Is String Then
                    alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParameter.ParameterName)
                Else
                    alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then sCommand &= " WHERE " & String.Join(" AND ", alsWhere.ToArray())
            ' Validation failure here is wrapped by the catch below, after the WHERE text was
            ' already built but before anything is sent.
            sCommand &= " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    ''' <summary>
    ''' Same lookup as GetDataRow, but the result comes back as a table, which is empty rather than
    ''' Nothing when the ID is absent.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID"

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                ' The parameter name matches the placeholder in the command text exactly.
                scmdSelect.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    ''' <summary>
    ''' ID lookup with a checked sort. Sorting only changes order when more than one row carries the
    ''' ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid) As clsDtiRecertificationStatus
        Dim dtbSelect As clsDtiRecertificationStatus

        Try
            ' The validated sort text follows the fixed WHERE clause directly.
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus] WHERE [RecertificationStatusID] = @RecertificationStatusID ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                scmdSelect.Parameters.AddWithValue("@RecertificationStatusID", guidRecertificationStatusID)

                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dtbSelect = New clsDtiRecertificationStatus()
                    sdaSelect.Fill(dtbSelect)
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataTable: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dtbSelect
    End Function

    ''' <summary>
    ''' Fills a new typed dataset with every row, loaded under the table name
    ''' iRecertificationStatus.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiRecertificationStatus
        Dim dsSelect As clsDsiRecertificationStatus

        Try
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dsSelect = New clsDsiRecertificationStatus()
                    ' The name given to Fill decides which table in the dataset receives the rows,
                    ' so it must match the dataset's table name for the typed table to be filled.
                    sdaSelect.Fill(dsSelect, "iRecertificationStatus")
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dsSelect
    End Function

    ''' <summary>
    ''' Dataset form of GetDataTableSort. An invalid sort text is wrapped with the GetDataSet
    ''' message.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiRecertificationStatus
        Dim dsSelect As clsDsiRecertificationStatus

        Try
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dsSelect = New clsDsiRecertificationStatus()
                    ' Loaded into the same named table as GetDataSet, so callers read both results
                    ' the same way.
                    sdaSelect.Fill(dsSelect, "iRecertificationStatus")
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        Return dsSelect
    End Function

    ''' <summary>
    ''' Dataset form of the equality filter: each parameter becomes an exact match joined with AND,
    ''' and with no parameters every row is loaded.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsiRecertificationStatus
        Dim dsSelect As clsDsiRecertificationStatus

        Try
            Dim alsWhere As New List(Of String)()
            Dim sCommand As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"
            For Each spParameter As SqlParameter In aspParams

                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)

                alsWhere.Add("[" & spParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParameter.ParameterName)
            Next
            If alsWhere.Count > 0 Then sCommand &= " WHERE " & String.Join(" AND ", alsWhere.ToArray())

            Using scmdSelect As New SqlCommand(sCommand, scConnection)
                ' The caller's parameter objects are bound here, matching the placeholders that
                ' were built from their names.
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaSelect As New SqlDataAdapter(scmdSelect)
                    dsSelect = New clsDsiRecertificationStatus()
                    sdaSelect.Fill(dsSelect, "iRecertificationStatus")
                End Using
            End Using

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.GetDataSet: Error retrieving data from table ""iRecertificationStatus"": " & ex.Message, ex)
        End Try

        ' The dataset is created inside the Try. If Fill fails the method throws, so this line is
        ' reached only with a filled dataset.
        Return dsSelect
    End Function

End Class
