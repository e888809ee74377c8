' Builds and runs SELECT queries against the iRecertificationSignage table. It returns either a
' filled typed DataSet or a single typed row. The filter methods turn each SqlParameter's name,
' minus its '@', into a bracketed column name compared with that same parameter, and join the
' comparisons with AND. The Like variants compare string values with LIKE instead of equality. The
' Sort variants append an ORDER BY only after ValidatedOrderBy has checked it against the table's
' four column names. Most methods open and dispose their own connection from
' ApplicationVariables.gConnectionString, while GetDataRow runs on a connection the caller passes
' in.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationSignage

#Region " Methods (11) "

    ''' <summary>
    ''' Retrieves a populated DataSet.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to filter the result. All are assumed to be related by AND in the WHERE 
    ''' clause of the database query.</param>
    ''' <returns>DataSet containing table "iRecertificationSignage".</returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        ' dsReturn is only assigned inside the Try, and any failure leaves through a Catch that
        ' throws, so the Return at the end never sees it unset.
        Dim dsReturn As clsDsiRecertificationSignage

        Try
            ' Collects one "[Column] = @Column" clause per parameter; they are joined with AND
            ' further down.
            Dim strasEqualityExpressions As New List(Of String)
            Dim scParam As SqlParameter
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam In aspParams
                ' This check runs inside the Try, so its ApplicationException is caught below and
                ' thrown again wrapped in a second ApplicationException. Callers find this message
                ' in InnerException.
                If (Not scParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name, and what remains is used as the
                    ' column name. For example, "@RecertificationSignageIsActive" yields
                    ' "[RecertificationSignageIsActive] = @RecertificationSignageIsActive", so
                    ' each parameter name must spell a column of this table.
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            ' With no parameters, the WHERE is left out and every row of the table is returned.
            If (strasEqualityExpressions.Count > 0) Then
                ' Example: parameters @RecertificationSignageIsActive and
                ' @RecertificationSignageOrder give " WHERE [RecertificationSignageIsActive] =
                ' @RecertificationSignageIsActive AND [RecertificationSignageOrder] =
                ' @RecertificationSignageOrder".
                strSQLSelect &= " WHERE " & Join(strasEqualityExpressions.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    ' The same parameter objects that named the columns now supply the values, so
                    ' the placeholders in the SQL text and the entries in the collection match by
                    ' construction.
                    scCommand.Parameters.AddRange(aspParams)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        ' Fills the typed DataSet's table by name. A query that matches nothing
                        ' still returns the DataSet, with that table empty.
                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                ' End Using also closes the connection when it disposes it, including when Fill
                ' throws; this Close only releases it a step earlier on success.
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged, so they are not wrapped as
            ' ApplicationException like every other error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, so SQL error details and stack
            ' survive the wrap.
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Same filtering as GetDataSet with parameters, plus an ORDER BY. strOrderBy must pass
    ''' ValidatedOrderBy, and Nothing or an empty string is rejected, so a sort is always required
    ''' here.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            Dim strasEqualityExpressions As New List(Of String)
            Dim scParam As SqlParameter
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam In aspParams
                If (Not scParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If (strasEqualityExpressions.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(strasEqualityExpressions.ToArray, " AND ")
            End If
            ' ORDER BY has to follow the WHERE clause. ValidatedOrderBy throws before any
            ' connection is opened if the text names anything but this table's columns with ASC or
            ' DESC. That exception is then wrapped by the Catch below.
            strSQLSelect &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            Dim strasEqualityExpressions As New List(Of String)
            Dim scParam As SqlParameter
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam In aspParams
                If (Not scParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ElseIf (TypeOf scParam.Value Is String) Then
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    ' Non-string values such as Boolean, Integer or Guid keep plain equality.
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If (strasEqualityExpressions.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(strasEqualityExpressions.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Combines the LIKE filtering of GetDataSetLike with the validated ORDER BY of GetDataSetSort.
    ''' The WHERE clause is finished before the sort is appended.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            Dim strasEqualityExpressions As New List(Of String)
            Dim scParam As SqlParameter
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam In aspParams
                If (Not scParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ElseIf (TypeOf scParam.Value Is String) Then
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If (strasEqualityExpressions.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(strasEqualityExpressions.ToArray, " AND ")
            End If
            ' Appended only after every LIKE or equality clause is in place, since ORDER BY must
            ' close the statement.
            strSQLSelect &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Retrieves a populated DataSet.
    ''' </summary>
    ''' <param name="guidRecertificationSignageID"></param>
    ''' <returns>DataSet containing table "iRecertificationSignage".</returns>
    Friend Shared Function GetDataSet(ByVal guidRecertificationSignageID As Guid) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            ' The single filter is written into the text, so no parameter-name checking is needed.
            ' AddWithValue infers a uniqueidentifier type from the Guid argument.
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        ' The DataSet is returned even when no row has this ID; callers must check
                        ' the table's row count rather than expect Nothing.
                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Adds a validated ORDER BY to the lookup by RecertificationSignageID. Validation happens
    ''' while the SQL string is built, before a connection is opened, and a rejected sort reaches
    ''' the caller wrapped by the Catch below.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRecertificationSignageID As Guid) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID ORDER BY " & ValidatedOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataSet: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Retrieves a populated DataSet.
    ''' </summary>
    ''' <param name="guidRecertificationSignageID"></param>
    ''' <returns>DataSet containing table "iRecertificationSignage".</returns>
    Friend Shared Function GetRecord(ByVal guidRecertificationSignageID As Guid) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            ' Runs the same query as GetDataSet with a Guid and likewise returns the whole
            ' DataSet, not a single row; only the label in the error message differs.
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage] WHERE [RecertificationSignageID] = @RecertificationSignageID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddWithValue("@RecertificationSignageID", guidRecertificationSignageID)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetRecord: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Retrieves a populated DataSet.
    ''' </summary>
    ''' <param name="aspParams">SqlParameters to filter the result. All are assumed to be related by AND in the WHERE 
    ''' clause of the database query.</param>
    ''' <returns>DataSet containing table "iRecertificationSignage".</returns>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            ' Behaves exactly like GetDataSet with parameters: equality only, AND-joined, and
            ' every row when no parameters are given. Only the error label differs.
            Dim strasEqualityExpressions As New List(Of String)
            Dim scParam As SqlParameter
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam In aspParams
                If (Not scParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If (strasEqualityExpressions.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(strasEqualityExpressions.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetRecord: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Same LIKE-for-strings, equality-for-others rules as GetDataSetLike, returning a full
    ''' DataSet; only the error label differs.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationSignage

        Dim dsReturn As clsDsiRecertificationSignage

        Try
            Dim strasEqualityExpressions As New List(Of String)
            Dim scParam As SqlParameter
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam In aspParams
                If (Not scParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ElseIf (TypeOf scParam.Value Is String) Then
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If (strasEqualityExpressions.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(strasEqualityExpressions.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using siDataAdapter As New SqlDataAdapter(scCommand)
                        dsReturn = New clsDsiRecertificationSignage

                        siDataAdapter.Fill(dsReturn, "iRecertificationSignage")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetRecord: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return dsReturn

    End Function

    ''' <summary>
    ''' Uses the caller's connection and neither opens nor closes it itself. SqlDataAdapter.Fill
    ''' opens a closed connection and closes it again afterward, and leaves an already open one
    ''' open. There is no WHERE or ORDER BY, so the row returned is whichever the server sends
    ''' first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriRecertificationSignage

        ' Stays Nothing when the table has no rows, which is how callers see that nothing was
        ' found.
        Dim driReturn As clsDriRecertificationSignage = Nothing

        Try
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"

            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                Using siDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiRecertificationSignage
                        ' Without a table name, Fill loads directly into this typed table, which
                        ' is disposed when the Using ends.
                        siDataAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' Only the first row is kept, cast to the typed row class; any further
                            ' rows are dropped.
                            driReturn = CType(dtTable.Rows(0), clsDriRecertificationSignage)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return driReturn

    End Function

    ''' <summary>
    ''' Applies the same parameter-to-column equality rules as GetDataSet with parameters, but on
    ''' the caller's connection. It returns the first matching row, or Nothing when none match, and
    ''' an empty parameter list reads the whole table.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationSignage

        Dim driReturn As clsDriRecertificationSignage = Nothing

        Try
            Dim strasEqualityExpressions As New List(Of String)
            Dim scParam As SqlParameter
            Dim strSQLSelect As String = "SELECT [RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive] FROM [iRecertificationSignage]"
            For Each scParam In aspParams
                If (Not scParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                Else
                    strasEqualityExpressions.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If (strasEqualityExpressions.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(strasEqualityExpressions.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                ' As in the other filter methods, the parameter objects passed in supply the
                ' values for the placeholders built from their own names.
                scCommand.Parameters.AddRange(aspParams)
                Using siDataAdapter As New SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtiRecertificationSignage
                        siDataAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' With several matches and no ORDER BY, which one comes first is left
                            ' to the server.
                            driReturn = CType(dtTable.Rows(0), clsDriRecertificationSignage)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & ex.Message, ex)
        End Try

        Return driReturn

    End Function

    ''' <summary>
    ''' Accepts only a sort expression made of this table's columns, each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String

        ' One term is a column name, with an optional bracket on each side, followed by optional
        ' whitespace and ASC or DESC. Alternation order does not matter, because the anchored
        ' pattern backtracks until a longer name such as RecertificationSignageOrder fits.
        Dim strTerm As String = "\[?(RecertificationSignageID|RecertificationSignage|RecertificationSignageOrder|RecertificationSignageIsActive)\]?(\s+(ASC|DESC))?"
        ' The ^ and $ anchors mean the whole string must be comma-separated terms. Nothing becomes
        ' "" and matches no term, so it throws. With IgnoreCase, "RecertificationSignageOrder
        ' desc, RecertificationSignage" passes, while "RecertificationSignageOrder; SELECT 1"
        ' fails at the semicolon.
        If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*" & strTerm & "(\s*,\s*" & strTerm & ")*\s*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
        End If
        ' The input is returned unchanged, case and spacing included, once the whole string has
        ' matched.
        Return strOrderBy

    End Function

#End Region

End Class
