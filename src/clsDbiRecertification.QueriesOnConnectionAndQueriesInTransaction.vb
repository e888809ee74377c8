' Runs SELECT queries against the iRecertification table and returns the rows as a typed data set,
' a typed data table, or a single typed row. The methods differ in how they pick rows. Some match
' RecertificationID to a Guid. Some build an AND-ed WHERE clause from caller-supplied
' SqlParameters whose names become column names, with string values matched by LIKE in the Like
' variants. The rest apply no filter at all. The Sort variants append an ORDER BY produced by
' BuildOrderBy, which accepts only the names in mastrSortColumns. The methods that take only a
' connection run outside any transaction, while those taking stTransaction attach it to their
' command. Every Get method wraps failures in ApplicationException, except ThreadAbortException,
' which is rethrown as is.
Imports System.Data.SqlClient

' Class definitions
Partial Friend NotInheritable Class clsDbiRecertification

    ''' <summary>
    ''' Lists the columns callers may sort on. BuildOrderBy copies the matching entry from this
    ''' array into the SQL, not the caller's text, so each spelling here, RecertificationLongitutde
    ''' included, has to equal the column name in the table exactly. A column left out of this array
    ''' cannot be used in any Sort method.
    ''' </summary>
    Private Shared ReadOnly mastrSortColumns() As String = {
     "RecertificationID",
     "RecertificationDate",
     "JobID",
     "RecertificationSerialNumber",
     "ContactID",
     "RecertificationBuildingName",
     "RecertificationConnectionToStructureID",
     "RecertificationConditionID",
     "RecertificationLayoutQualityID",
     "RecertificationSignageID",
     "RecertificationLatitude",
     "RecertificationLongitutde",
     "RecertificationNote"}

    ''' <summary>
    ''' Build an ORDER BY list from column names of the iRecertification table, each optionally followed
    ''' by ASC or DESC.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String

        ' Collects one checked "[Column]" or "[Column] DIR" term per comma-separated item. For
        ' example, "recertificationdate desc, [JobID]" yields "[RecertificationDate] DESC" and
        ' "[JobID]".
        Dim lstrTerms As New List(Of String)

        ' An empty item has no words and is rejected below. This covers an empty strOrderBy, a
        ' trailing comma, or ",," in the middle. A Nothing strOrderBy fails here with
        ' NullReferenceException, which the calling Get method wraps in its own
        ' ApplicationException.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Passing a Nothing separator array makes Split break on white space, and
            ' RemoveEmptyEntries drops the runs. So "JobID    DESC" gives two parts, while "JobID
            ' DESC extra" gives three and is rejected.
            Dim astrParts() As String = strTerm.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException(
             "Invalid sort order: " & strOrderBy)

            Dim strColumn As String = astrParts(0)
            ' Brackets are removed only when a term both starts and ends with them. The length
            ' check keeps a lone "[" from being stripped, and "[]" strips to an empty name that
            ' matches nothing.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If

            ' Stays Nothing unless a known column matches under an ordinal, case-insensitive
            ' comparison.
            Dim strMatch As String = Nothing
            For Each strKnown As String In mastrSortColumns
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    ' Keeps the casing from mastrSortColumns, so "jobid" is emitted as "[JobID]".
                    strMatch = strKnown
                    Exit For
                End If
            Next
            ' One unknown column rejects the whole list. The message repeats the full original
            ' strOrderBy, not just the bad item.
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

            ' A term without a direction adds no keyword, which leaves SQL Server's default
            ' ascending order.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                ' Only ASC or DESC, in any casing, is allowed as the second word, and it is
                ' written back in upper case.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort order: " & strOrderBy)
                End If
            End If

            ' The known name is re-wrapped in brackets, so the ORDER BY holds only whitelisted
            ' identifiers and the two fixed keywords.
            lstrTerms.Add("[" & strMatch & "]" & strDirection)
        Next

        ' Terms keep the caller's order, which sets sort precedence. For example, "JobID,
        ' RecertificationDate DESC" sorts by JobID first and then by date, newest first, within
        ' each job.
        Return Join(lstrTerms.ToArray, ", ")

    End Function

#Region "Get Methods"

    ''' <summary>
    ''' Get an iRecertification data set.
    ''' </summary>
    ''' <param name="scConnection">A SQL connection</param>
    ''' <param name="guidRecertificationID">The Guid to match key fields with</param>
    ''' <returns>An iRecertification data set</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs.</exception>
    Friend Shared Function GetDataSet(
     ByVal scConnection As SqlConnection,
     ByVal guidRecertificationID As Guid
     ) As clsDsiRecertification

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' Building the SQL, adding parameters and filling all sit inside this Try, so any failure
        ' along the way leaves through the catches below.
        Try

            ' The same thirteen columns, in the same order, are repeated in every query of this
            ' class. Adding or renaming a table column means editing each copy.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification] " &
                     "WHERE [RecertificationID] = @RecertificationID"

            ' The command has no transaction, so this method suits a connection with no pending
            ' local transaction. SqlClient refuses to run a command whose Transaction is unset
            ' while one is pending.
            scCommand = New SqlCommand(strSQL, scConnection)
            Using scCommand
                ' The Guid is sent as a parameter value, and AddWithValue infers the
                ' uniqueidentifier type from the Guid.
                scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

                ' The adapter uses scCommand as its SelectCommand. Fill opens a closed connection
                ' and closes it again afterwards, and leaves an already open connection open.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    ' A new typed data set is created on each call and becomes the return value
                    ' once Fill completes.
                    GetDataSet = New clsDsiRecertification
                    ' Naming the source table "iRecertification" puts the rows into the typed
                    ' set's table of that name rather than a default "Table". A Guid with no match
                    ' leaves that table empty instead of returning Nothing.
                    sdaDataAdapter.Fill(GetDataSet, "iRecertification")
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            ' Rethrowing here keeps a ThreadAbortException from being wrapped by the general catch
            ' below.
            Throw

        Catch excError As Exception
            ' Any other failure, such as a SqlException from the server, is wrapped in
            ' ApplicationException. The original message is appended and the original exception is
            ' kept as InnerException.
            Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function


    ''' <summary>
    ''' Runs the same RecertificationID query as GetDataSet, but with a caller-chosen ORDER BY.
    ''' strOrderBy comes first and must satisfy BuildOrderBy, for example "RecertificationDate
    ''' DESC". The command runs without a transaction.
    ''' </summary>
    Friend Shared Function GetDataSetSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection,
     ByVal guidRecertificationID As Guid
     ) As clsDsiRecertification

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' BuildOrderBy runs while this string is being built, inside the Try. An invalid sort
            ' list therefore throws before any command exists, and its ApplicationException is
            ' wrapped a second time by the catch below.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification] " &
                     "WHERE [RecertificationID] = @RecertificationID " & _
                     "ORDER BY " & BuildOrderBy(strOrderBy)

            scCommand = New SqlCommand(strSQL, scConnection)
            Using scCommand
                ' Only the RecertificationID parameter is added, because the ORDER BY contains no
                ' parameters.
                scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataSetSort = New clsDsiRecertification
                    ' Rows arrive in the requested order, and the data set table keeps that order.
                    sdaDataAdapter.Fill(GetDataSetSort, "iRecertification")
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            ' A bad sort list and a database failure both end up here. The message text is the
            ' same in either case, so InnerException distinguishes them.
            Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function
    ''' <summary>
    ''' Get an iRecertification record.
    ''' </summary>
    ''' <param name="scConnection">A SQL Server connection</param>
    ''' <param name="guidRecertificationID">The Guid to match key fields with</param>
    ''' <returns>An iRecertification data set</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs.</exception>
    Friend Shared Function GetRecord(
     ByVal scConnection As SqlConnection,
     ByVal guidRecertificationID As Guid
     ) As clsDsiRecertification

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' The SELECT and WHERE are identical to GetDataSet, so the two overloads return the
            ' same rows for the same Guid.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification] " &
                     "WHERE [RecertificationID] = @RecertificationID"

            scCommand = New SqlCommand(strSQL, scConnection)
            Using scCommand
                ' RecertificationID is the only filter, so at most the rows sharing that Guid are
                ' loaded into the returned set.
                scCommand.Parameters.AddWithValue(
                 "@RecertificationID", guidRecertificationID)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetRecord = New clsDsiRecertification
                    ' Fills the typed set's "iRecertification" table. If no row matches, the table
                    ' is empty and the set is still returned.
                    sdaDataAdapter.Fill(GetRecord, "iRecertification")
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetRecord: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function


    ''' <summary>
    ''' Get an iRecertification record.
    ''' </summary>
    ''' <param name="scConnection">A SQL Server connection</param>
    ''' <param name="aspParams">Parameters to match to get the record with</param>
    ''' <returns>An iRecertification data set</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs.</exception>
    ''' <remarks>
    ''' The WHERE clause created using the key fields is equivalent to using the Equals (=) operator against each
    ''' value. To use a different operator, use the other GetRecord method with a value built with the desired
    ''' operator.
    ''' </remarks>
    Friend Shared Function GetRecord(
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams() As SqlParameter
     ) As clsDsiRecertification

        Dim lstrColumnNames As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Build the list of columns used to identify a record
            lstrColumnNames = New List(Of String)

            ' The query starts with no WHERE clause. One is appended below only when aspParams
            ' holds at least one parameter.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            ' Each parameter's name doubles as a column name. "@JobID" becomes the condition
            ' "[JobID] = @JobID". The name is not checked against mastrSortColumns, so a name that
            ' is not a column makes SQL Server reject the query, and that rejection surfaces as
            ' the wrapped error below.
            For Each spParameter In aspParams
                ' A name without a leading '@' is rejected before any SQL runs. Both the column
                ' name and the placeholder are taken from this one string.
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " &
                 spParameter.ParameterName)
                ' Trim removes '@' from both ends of the name. So "@ContactID" gives the column
                ' "ContactID", and the parameter name itself is reused unchanged as the
                ' placeholder.
                lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " &
                 spParameter.ParameterName)
            Next

            ' Conditions are joined with AND. For example, @JobID and @ContactID give " WHERE
            ' [JobID] = @JobID AND [ContactID] = @ContactID". With no parameters, nothing is
            ' appended and every row of the table is returned.
            If lstrColumnNames.Count > 0 Then strSQL &= " WHERE " &
             Join(lstrColumnNames.ToArray, " AND ")

            scCommand = New SqlCommand(strSQL, scConnection)
            Using scCommand
                ' The caller's own SqlParameter objects are attached. Their values, types and
                ' sizes therefore reach the server exactly as the caller set them.
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetRecord = New clsDsiRecertification
                    ' Every matching row is loaded, not just one. The name GetRecord does not
                    ' limit the count.
                    sdaDataAdapter.Fill(GetRecord, "iRecertification")
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetRecord: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Get an iRecertification record.
    ''' </summary>
    ''' <param name="scConnection">A SQL Server connection</param>
    ''' <param name="aspParams">Parameters to match to get the record with</param>
    ''' <returns>An iRecertification data set</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs.</exception>
    ''' <remarks>
    ''' Parameters with string values are matched with the LIKE operator, all others with the Equals (=)
    ''' operator.
    ''' </remarks>
    Friend Shared Function GetRecordLike(
     ByVal scConnection As SqlConnection,
     ByVal ParamArray aspParams() As SqlParameter
     ) As clsDsiRecertification

        Dim lstrColumnNames As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Build the list of columns used to identify a record
            lstrColumnNames = New List(Of String)

            ' The column list and FROM clause match the other queries. Only how the WHERE
            ' conditions are written differs in this method.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " &
                 spParameter.ParameterName)
                ' Only a String Value switches to LIKE, so % and _ inside it act as wildcards. For
                ' example, @RecertificationBuildingName = "North%" matches every building name
                ' that starts with North. Guid, date, number and DBNull values stay on "=".
                If TypeOf spParameter.Value Is String Then
                    lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " &
                     spParameter.ParameterName)
                Else
                    ' Values that are not strings keep exact equality, the same as in GetRecord.
                    lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " &
                     spParameter.ParameterName)
                End If
            Next

            ' Mixed conditions are still AND-ed. For example, "[JobID] = @JobID AND
            ' [RecertificationNote] LIKE @RecertificationNote".
            If lstrColumnNames.Count > 0 Then strSQL &= " WHERE " &
             Join(lstrColumnNames.ToArray, " AND ")

            scCommand = New SqlCommand(strSQL, scConnection)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetRecordLike = New clsDsiRecertification
                    ' All rows matching every condition are loaded into a new typed data set under
                    ' "iRecertification".
                    sdaDataAdapter.Fill(GetRecordLike, "iRecertification")
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetRecord: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function


    ''' <summary>
    ''' Runs an unfiltered SELECT over the whole table inside stTransaction and returns only the
    ''' first row, or Nothing when the table is empty. There is no ORDER BY, so the server decides
    ''' which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction
     ) As clsDriRecertification

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtiTable As clsDtiRecertification

        Try

            ' No WHERE clause is added, so the whole table is read even though at most one row is
            ' returned.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            ' Passing stTransaction attaches the command to that transaction. Passing Nothing
            ' suits a connection with no pending transaction.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    ' The rows land in a typed table that exists only within this call. The method
                    ' keeps only a single row from it.
                    dtiTable = New clsDtiRecertification
                    Try
                        sdaDataAdapter.Fill(dtiTable)
                        ' Only Rows(0) is kept. When no row is read, the return variable keeps its
                        ' default value, Nothing, so callers must test for Nothing.
                        If dtiTable.Rows.Count > 0 Then GetDataRow = dtiTable.Rows(0)
                    Finally
                        If dtiTable IsNot Nothing Then
                            ' The Finally disposes the table whether Fill succeeds or throws. The
                            ' row has already been taken into the return value by then.
                            dtiTable.Dispose()
                        End If
                    End Try
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function


    ''' <summary>
    ''' Get an iRecertification record.
    ''' </summary>
    ''' <param name="scConnection">A SQL Server connection</param>
    ''' <param name="stTransaction">Optional transaction</param>
    ''' <returns>An iRecertification data row</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs.</exception>
    ''' <remarks>
    ''' The WHERE clause created using the key fields is equivalent to using the Equals (=) operator against each
    ''' value. To use a different operator, use the other GetRecord method with a value built with the desired
    ''' operator.
    ''' </remarks>
    Friend Shared Function GetDataRow(
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction,
     ByVal ParamArray aspParams() As SqlParameter
     ) As clsDriRecertification

        Dim lstrColumnNames As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtiTable As clsDtiRecertification

        Try

            ' Build the list of columns used to identify a record
            lstrColumnNames = New List(Of String)

            ' The query begins with no WHERE clause. One is added below from aspParams, using the
            ' same rules as GetRecord.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            ' Each parameter name must start with '@' and names a column. For example, "@JobID"
            ' produces "[JobID] = @JobID".
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " &
                 spParameter.ParameterName)
                lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " &
                 spParameter.ParameterName)
            Next

            ' With no parameters, no WHERE is added. The method then behaves like the two-argument
            ' GetDataRow and returns the first row of the whole table.
            If lstrColumnNames.Count > 0 Then strSQL &= " WHERE " &
             Join(lstrColumnNames.ToArray, " AND ")

            ' The command runs inside stTransaction, so it can see rows the same transaction has
            ' written but not yet committed.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    dtiTable = New clsDtiRecertification
                    Try
                        sdaDataAdapter.Fill(dtiTable)
                        ' When several rows match, only the first one read is returned, and there
                        ' is no ORDER BY to decide which. When none match, the result is Nothing.
                        If dtiTable.Rows.Count > 0 Then GetDataRow = dtiTable.Rows(0)
                    Finally
                        If dtiTable IsNot Nothing Then
                            ' The table is disposed in every case, including when Fill raises an
                            ' error.
                            dtiTable.Dispose()
                        End If
                    End Try
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Get an iRecertification record.
    ''' </summary>
    ''' <param name="scConnection">A SQL Server connection</param>
    ''' <param name="stTransaction">Optional transaction</param>
    ''' <param name="aspParams">Parameters to match to get the record with</param>
    ''' <returns>An iRecertification data row</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs.</exception>
    ''' <remarks>
    ''' Parameters with string values are matched with the LIKE operator, all others with the Equals (=)
    ''' operator.
    ''' </remarks>
    Friend Shared Function GetDataRowLike(
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction,
     ByVal ParamArray aspParams() As SqlParameter
     ) As clsDriRecertification

        Dim lstrColumnNames As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtiTable As clsDtiRecertification

        Try

            ' Build the list of columns used to identify a record
            lstrColumnNames = New List(Of String)

            ' The SELECT and FROM are the same as in GetDataRow. Only the comparison operator per
            ' parameter differs in this method.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " &
                 spParameter.ParameterName)
                ' A String Value is compared with LIKE, so "%" alone matches any non-null value of
                ' that column. Any other value type is compared with "=".
                If TypeOf spParameter.Value Is String Then
                    lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " &
                     spParameter.ParameterName)
                Else
                    lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " &
                     spParameter.ParameterName)
                End If
            Next

            ' Conditions are AND-ed. With an empty aspParams, no WHERE is added and the first row
            ' of the table is returned.
            If lstrColumnNames.Count > 0 Then strSQL &= " WHERE " &
             Join(lstrColumnNames.ToArray, " AND ")

            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    dtiTable = New clsDtiRecertification
                    Try
                        sdaDataAdapter.Fill(dtiTable)
                        ' Only the first matching row is returned, or Nothing if none match.
                        If dtiTable.Rows.Count > 0 Then GetDataRowLike = dtiTable.Rows(0)
                    Finally
                        If dtiTable IsNot Nothing Then
                            ' Disposes the typed table after Rows(0) has been taken into the
                            ' return value.
                            dtiTable.Dispose()
                        End If
                    End Try
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Returns the row whose RecertificationID equals guidRecertificationID, read inside
    ''' stTransaction. It returns Nothing when no row has that Guid.
    ''' </summary>
    Friend Shared Function GetDataRow(
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction,
     ByVal guidRecertificationID As Guid
     ) As clsDriRecertification

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtiTable As clsDtiRecertification

        Try

            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification] " &
                     "WHERE [RecertificationID] = @RecertificationID"

            ' The transaction is attached to the command. Passing Nothing suits a connection with
            ' no pending transaction.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' The Guid goes in as a typed parameter, as in GetDataSet. No caller text is added
                ' to the SQL.
                scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    dtiTable = New clsDtiRecertification
                    Try
                        sdaDataAdapter.Fill(dtiTable)
                        ' If several rows shared the Guid, only the first read would be returned.
                        ' An unmatched Guid leaves the return value as Nothing.
                        If dtiTable.Rows.Count > 0 Then GetDataRow = dtiTable.Rows(0)
                    Finally
                        If dtiTable IsNot Nothing Then
                            dtiTable.Dispose()
                        End If
                    End Try
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function


    ''' <summary>
    ''' Loads every row of the table, unfiltered and unordered, into a new typed table inside
    ''' stTransaction.
    ''' </summary>
    Friend Shared Function GetDataTable(
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction
     ) As clsDtiRecertification

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            ' Passing stTransaction lets this read run on a connection that has a pending
            ' transaction.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataTable = New clsDtiRecertification
                    ' Fill without a table name loads straight into the typed table. An empty
                    ' table in the database yields an empty table here, never Nothing.
                    sdaDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Loads every row of the table in the order given by strOrderBy, checked by BuildOrderBy,
    ''' inside stTransaction. An invalid order list fails before the query is sent.
    ''' </summary>
    Friend Shared Function GetDataTableSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction
     ) As clsDtiRecertification

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' The ORDER BY follows FROM directly because this query has no WHERE clause.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification] " &
                     "ORDER BY " & BuildOrderBy(strOrderBy)

            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataTableSort = New clsDtiRecertification
                    ' The typed table keeps the rows in the order the server returned them.
                    sdaDataAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            ' This label is shared with GetDataTable. A sort-list error reaches here wrapped
            ' twice, with BuildOrderBy's message inside.
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Get an iRecertification data table.
    ''' </summary>
    ''' <param name="scConnection">A SQL connection</param>
    ''' <param name="stTransaction">Optional transaction</param>
    ''' <returns>An iRecertification data table</returns>
    ''' <exception cref="ApplicationException">Thrown if an error occurs.</exception>
    Friend Shared Function GetDataTable(
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction,
     ByVal ParamArray aspParams() As SqlParameter
     ) As clsDtiRecertification

        Dim lstrColumnNames As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Build the list of columns used to identify a record
            lstrColumnNames = New List(Of String)

            ' The query begins with no WHERE clause. Conditions are added below, one per
            ' parameter.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            ' Every parameter becomes an equality test on the column named after it. A string
            ' value here is not matched with LIKE, unlike in the Like methods.
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " &
                 spParameter.ParameterName)
                lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " &
                 spParameter.ParameterName)
            Next

            ' With at least one parameter, the conditions are AND-ed. With none, the whole table
            ' is loaded, as in the two-argument GetDataTable.
            If lstrColumnNames.Count > 0 Then strSQL &= " WHERE " &
             Join(lstrColumnNames.ToArray, " AND ")

            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' The caller's SqlParameter objects supply the values for the placeholders named
                ' in the WHERE clause.
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataTable = New clsDtiRecertification
                    ' All matching rows are loaded into a new typed table. An empty result gives
                    ' an empty table.
                    sdaDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function

    ''' <summary>
    ''' Filters rows by equality on each parameter, as GetDataTable does, then sorts them by the
    ''' checked strOrderBy. strOrderBy comes first because a ParamArray must be last.
    ''' </summary>
    Friend Shared Function GetDataTableSort(
     ByVal strOrderBy As String,
     ByVal scConnection As SqlConnection,
     ByVal stTransaction As SqlTransaction,
     ByVal ParamArray aspParams() As SqlParameter
     ) As clsDtiRecertification

        Dim lstrColumnNames As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Build the list of columns used to identify a record
            lstrColumnNames = New List(Of String)

            ' SQL clauses must appear in the order SELECT, FROM, WHERE, ORDER BY, so the WHERE is
            ' appended to this string before the sort.
            strSQL = "SELECT [RecertificationID], " &
                     "[RecertificationDate], " &
                     "[JobID], " &
                     "[RecertificationSerialNumber], " &
                     "[ContactID], " &
                     "[RecertificationBuildingName], " &
                     "[RecertificationConnectionToStructureID], " &
                     "[RecertificationConditionID], " &
                     "[RecertificationLayoutQualityID], " &
                     "[RecertificationSignageID], " &
                     "[RecertificationLatitude], " &
                     "[RecertificationLongitutde], " &
                     "[RecertificationNote] " &
                     "FROM [iRecertification]"

            ' Each parameter must start with '@', and its trimmed name becomes the column in an
            ' equality condition.
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then Throw New ApplicationException(
                 "Parameter name missing leading '@'. Parameter: " &
                 spParameter.ParameterName)
                lstrColumnNames.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " &
                 spParameter.ParameterName)
            Next

            ' The WHERE clause is added only when parameters were given. The ORDER BY appended
            ' next works with or without it, for example "... WHERE [JobID] = @JobID ORDER BY
            ' [RecertificationDate] DESC".
            If lstrColumnNames.Count > 0 Then strSQL &= " WHERE " &
             Join(lstrColumnNames.ToArray, " AND ")

            ' Add the sort order
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Using scCommand
                ' Parameters are attached after the SQL text is complete, and they are used only
                ' in the WHERE clause.
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataTableSort = New clsDtiRecertification
                    ' The rows arrive filtered and sorted in a new typed table, inside
                    ' stTransaction.
                    sdaDataAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch excError As System.Threading.ThreadAbortException
            Throw

        Catch excError As Exception
            ' Errors from the parameter checks, BuildOrderBy and the database all end up wrapped
            ' here under the same label.
            Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from " &
             "table ""iRecertification"": " & excError.Message, excError)
        End Try

    End Function

#End Region

End Class
