' Loads rows of the iAttachment table (columns AttachmentID, iTaskID and FileLocation) into a
' caller's DataSet, under the table name "iAttachment", through a set of Fill, FillSort, FillLike
' and FillLikeSort overloads. Each overload builds a SELECT, may add a WHERE clause from a single
' Guid or from caller-supplied SqlParameters, and may add an ORDER BY from a sort string, then
' runs it through a SqlDataAdapter. Column names in the generated SQL come only from the shared
' column list, through AttachmentColumnName, which the WHERE builders and OrderByClause both call
' before any command is created. One FillSort opens its own connection from the application
' connection string; the rest use the caller's connection, some also enlisted in the caller's
' transaction. Every failure except a thread abort is rethrown as an ApplicationException that
' keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiAttachment

    ''' <summary>
    ''' These are the only column names this class writes into SQL text, and the casing written is
    ''' the casing here, whatever casing the caller used.
    ''' </summary>
    Private Shared ReadOnly astrAttachmentColumns() As String = {"AttachmentID", "iTaskID", "FileLocation"}

    ''' <summary>
    ''' Maps a caller-supplied name to its entry in astrAttachmentColumns with an ordinal,
    ''' case-insensitive match, so "itaskid" comes back as "iTaskID". The whole name is compared, so
    ''' callers must first strip brackets or a table prefix, as OrderByClause does.
    ''' </summary>
    Private Shared Function AttachmentColumnName(ByVal strName As String) As String

        For Each strColumn As String In astrAttachmentColumns
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then Return strColumn
        Next

        ' This is reached only when nothing matched. It is thrown inside the callers' Try blocks,
        ' so it reaches their callers wrapped in the "Error retrieving data" ApplicationException,
        ' with this message appended.
        Throw New ApplicationException("Unknown column: " & strName)

    End Function

    Private Shared Function ParameterColumn(ByVal param As SqlParameter) As String

        Return AttachmentColumnName(param.ParameterName.Substring(1))

    End Function

    ''' <summary>
    ''' Turns a comma-separated sort string into an ORDER BY list made only of known column names
    ''' and ASC or DESC. A term may carry an "iAttachment." or "[iAttachment]." prefix and brackets
    ''' around the column, and both are stripped before lookup. For example,
    ''' "iAttachment.[FileLocation] desc, iTaskID" becomes "[FileLocation] DESC, [iTaskID]". Any
    ''' other shape throws, including an empty string, a trailing comma, a three-word term or an
    ''' unknown direction word.
    ''' </summary>
    Private Shared Function OrderByClause(ByVal strOrderBy As String) As String

        ' A null sort string is rejected instead of producing an empty ORDER BY, so every sorting
        ' overload needs at least one valid term.
        If strOrderBy Is Nothing Then Throw New ApplicationException("Missing sort expression.")

        Dim lstTerms As New List(Of String)

        For Each strTerm As String In strOrderBy.Split(","c)

            ' Splitting on spaces, tabs and line breaks, with empty entries removed, tolerates
            ' extra whitespace: "  iTaskID \t ASC " gives two parts. A term made only of
            ' whitespace gives zero parts and is rejected on the next line.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

            ' A term must be a column alone or a column followed by one direction word; "iTaskID
            ' ASC NULLS" has three parts and is rejected.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strColumn As String = astrParts(0)
            ' The last dot separates an optional table qualifier from the column. In
            ' "[iAttachment].iTaskID" the dot is at index 13, which gives table "[iAttachment]"
            ' and column "iTaskID".
            Dim intDot As Integer = strColumn.LastIndexOf("."c)

            If intDot >= 0 Then
                Dim strTable As String = strColumn.Substring(0, intDot)
                ' Only this table's name, bare or bracketed, is accepted as a qualifier. In
                ' "dbo.iAttachment.iTaskID" the table part is "dbo.iAttachment", which does not
                ' match, so the term is rejected.
                If Not (String.Equals(strTable, "iAttachment", StringComparison.OrdinalIgnoreCase) OrElse _
                        String.Equals(strTable, "[iAttachment]", StringComparison.OrdinalIgnoreCase)) Then
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
                strColumn = strColumn.Substring(intDot + 1)
            End If

            ' One pair of enclosing brackets is removed, so "[iTaskID]" and "iTaskID" resolve to
            ' the same column.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If

            ' The column is re-bracketed using the name from the list, so the column text placed
            ' in the SQL comes from the list, not from the caller's string.
            Dim strTermSQL As String = "[" & AttachmentColumnName(strColumn) & "]"

            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                   String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction is upper-cased, so "desc" is written as "DESC". A term without
                    ' a direction gets none and sorts ascending, which is SQL Server's default.
                    strTermSQL &= " " & astrParts(1).ToUpperInvariant()
                Else
                    ' Only the two keywords pass; a misspelling such as "DSC" fails the whole call
                    ' instead of being dropped.
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If

            lstTerms.Add(strTermSQL)

        Next

        ' Terms keep their input order, which sets precedence: the first term is the main sort and
        ' later terms only break ties.
        Return Join(lstTerms.ToArray, ", ")

    End Function

    ''' <summary>
    ''' Reads the rows whose AttachmentID matches, sorted by strOrderBy. This overload opens and
    ''' disposes its own connection built from ApplicationVariables.gConnectionString; every other
    ''' overload here uses the caller's connection.
    ''' </summary>
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, _
                               ByVal strOrderBy As String, _
                               ByVal guidAttachmentID As Guid)

        Dim strSQL As String
        Dim cnConnection As SqlConnection
        Dim cmCommand As SqlCommand
        Dim daDataAdapter As SqlDataAdapter

        Try

            ' The sort expression is checked while this string is built, before the connection is
            ' opened, so a bad sort opens no connection and is reported through the catch below.
            strSQL = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                     " FROM [iAttachment]" & _
                     " WHERE [AttachmentID] = @AttachmentID" & _
                     " ORDER BY " & OrderByClause(strOrderBy)

            cnConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Try

                ' The connection is opened here and stays open across the command and the adapter,
                ' so Fill runs on an already open connection.
                cnConnection.Open()

                cmCommand = New SqlCommand(strSQL, cnConnection)

                Try

                    ' The Guid is sent as a parameter, so AddWithValue infers uniqueidentifier
                    ' from the value and no ID text is concatenated into the SQL.
                    cmCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
                    daDataAdapter = New SqlDataAdapter(cmCommand)

                    Try

                        ' Fill adds the rows to the DataSet table "iAttachment" and creates that
                        ' table if it is missing. Rows already in the table stay, so repeated
                        ' calls accumulate rows, unless the table has a primary key, in which case
                        ' matching rows are refreshed.
                        daDataAdapter.Fill(dsDataSet, "iAttachment")

                    Finally

                        If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                    End Try

                Finally

                    If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

                End Try

                ' Close runs only on success; if an exception is thrown, the Dispose in the
                ' Finally below still closes the connection.
                cnConnection.Close()

            Finally

                If Not (cnConnection Is Nothing) Then cnConnection.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged so it is not wrapped in the
            ' ApplicationException below, and the runtime still sees the original exception type.
            Throw

        Catch ex As Exception

            ' Every other failure, whether from validation, the connection or the query, is
            ' wrapped with the table name and the original message, and the original is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reads every row of the table, unfiltered and unsorted, on the caller's connection. The
    ''' adapter opens a closed connection for the call and closes it afterwards, but leaves an
    ''' already open connection open. A connection with a pending local transaction needs the
    ''' transaction overloads, because a command without its Transaction set is refused in that
    ''' state.
    ''' </summary>
    Friend Shared Sub Fill(ByVal dsDataSet As DataSet, _
                           ByVal scConnection As SqlConnection)

        Try

            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"
            Dim cmCommand As New SqlCommand(strSQL, scConnection)

            Try

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    ' The adapter and the command are disposed in their own Finally blocks, in
                    ' reverse order of creation, even when Fill throws. The caller's connection is
                    ' never disposed here.
                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Same query as the unfiltered Fill, plus an ORDER BY. Because OrderByClause runs while the
    ''' string is built, a bad sort expression throws before the command exists.
    ''' </summary>
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, _
                               ByVal strOrderBy As String, _
                               ByVal scConnection As SqlConnection)

        Try

            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]" & _
                                   " ORDER BY " & OrderByClause(strOrderBy)
            Dim cmCommand As New SqlCommand(strSQL, scConnection)

            Try

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    Friend Shared Sub Fill(ByVal dsDataSet As DataSet, _
                           ByVal scConnection As SqlConnection, _
                           ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                ' Requiring the "@" keeps ParameterColumn from cutting off a real character and
                ' ensures the name written into the SQL is a parameter reference.
                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                ' Only the column part is taken from the list; the parameter name is written as
                ' given, so it is the same string the command's parameter carries below.
                strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)

            Next

            ' WHERE is appended only when there is at least one condition, so an empty array
            ' leaves the plain SELECT.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Dim cmCommand As New SqlCommand(strSQL, scConnection)

            Try

                ' The caller's SqlParameter objects themselves are attached, so their values,
                ' types and sizes reach the server as the caller set them.
                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Combines the column filter with a sort expression on the caller's connection.
    ''' </summary>
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, _
                               ByVal strOrderBy As String, _
                               ByVal scConnection As SqlConnection, _
                               ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' ORDER BY must follow WHERE for the SQL to be valid, so the sort clause is added only
            ' after the loop and the optional WHERE.
            strSQL &= " ORDER BY " & OrderByClause(strOrderBy)
            Dim cmCommand As New SqlCommand(strSQL, scConnection)

            Try

                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    Friend Shared Sub FillLike(ByVal dsDataSet As DataSet, _
                               ByVal scConnection As SqlConnection, _
                               ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                ' The test uses the runtime type of Value, not the column or the SqlDbType. A
                ' value of Nothing or DBNull is not a String, so it takes the equality branch.
                If TypeOf param.Value Is String Then
                    strWhere.Add("[" & ParameterColumn(param) & "] LIKE " & param.ParameterName)
                Else
                    strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Dim cmCommand As New SqlCommand(strSQL, scConnection)

            Try

                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' LIKE-or-equality filter plus sort. The parameter loop runs before OrderByClause, so when
    ''' both a parameter name and the sort expression are invalid, the parameter error is the one
    ''' reported.
    ''' </summary>
    Friend Shared Sub FillLikeSort(ByVal dsDataSet As DataSet, _
                                   ByVal strOrderBy As String, _
                                   ByVal scConnection As SqlConnection, _
                                   ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                If TypeOf param.Value Is String Then
                    strWhere.Add("[" & ParameterColumn(param) & "] LIKE " & param.ParameterName)
                Else
                    strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)
                End If

            Next

            ' Conditions are ANDed, so each extra parameter narrows the result, whether it is a
            ' LIKE or an equality test.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            strSQL &= " ORDER BY " & OrderByClause(strOrderBy)
            Dim cmCommand As New SqlCommand(strSQL, scConnection)

            Try

                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the rows whose AttachmentID equals guidAttachmentID on the caller's connection,
    ''' passing the Guid as a parameter.
    ''' </summary>
    Friend Shared Sub Fill(ByVal dsDataSet As DataSet, _
                           ByVal scConnection As SqlConnection, _
                           ByVal guidAttachmentID As Guid)

        ' These are declared without values, but each is assigned before the Try whose Finally
        ' tests it for Nothing.
        Dim strSQL As String
        Dim cmCommand As SqlCommand
        Dim daDataAdapter As SqlDataAdapter

        Try

            strSQL = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                     " FROM [iAttachment]" & _
                     " WHERE [AttachmentID] = @AttachmentID"

            cmCommand = New SqlCommand(strSQL, scConnection)

            Try

                cmCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
                daDataAdapter = New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Same query as the self-connecting FillSort, but the connection's lifetime and open state
    ''' belong to the caller.
    ''' </summary>
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, _
                               ByVal strOrderBy As String, _
                               ByVal scConnection As SqlConnection, _
                               ByVal guidAttachmentID As Guid)

        Dim strSQL As String
        Dim cmCommand As SqlCommand
        Dim daDataAdapter As SqlDataAdapter

        Try

            strSQL = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                     " FROM [iAttachment]" & _
                     " WHERE [AttachmentID] = @AttachmentID" & _
                     " ORDER BY " & OrderByClause(strOrderBy)

            cmCommand = New SqlCommand(strSQL, scConnection)

            Try

                cmCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
                daDataAdapter = New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reads every row through a command bound to stTransaction, so the read is part of that
    ''' transaction and sees its uncommitted changes. scConnection must be the connection the
    ''' transaction was started on.
    ''' </summary>
    Friend Shared Sub Fill(ByVal dsDataSet As DataSet, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction)

        Dim strSQL As String
        Dim cmCommand As SqlCommand
        Dim daDataAdapter As SqlDataAdapter

        Try

            strSQL = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                     " FROM [iAttachment]"

            ' Passing the transaction to the constructor is what lets the command run while the
            ' connection has a pending local transaction.
            cmCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            Try

                daDataAdapter = New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Unfiltered, sorted read inside the caller's transaction. The sort string is checked before
    ''' the command is bound to the transaction.
    ''' </summary>
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, _
                               ByVal strOrderBy As String, _
                               ByVal scConnection As SqlConnection, _
                               ByVal stTransaction As SqlTransaction)

        Dim strSQL As String
        Dim cmCommand As SqlCommand
        Dim daDataAdapter As SqlDataAdapter

        Try

            strSQL = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                     " FROM [iAttachment]" & _
                     " ORDER BY " & OrderByClause(strOrderBy)

            cmCommand = New SqlCommand(strSQL, scConnection, stTransaction)

            Try

                daDataAdapter = New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Column-parameter filter run inside the caller's transaction, with the same "@" name rule and
    ''' AND joining as the connection-only overload.
    ''' </summary>
    Friend Shared Sub Fill(ByVal dsDataSet As DataSet, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            ' Only the command is bound to the transaction; the adapter picks it up through the
            ' command it is given.
            Dim cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

            Try

                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Column-parameter filter plus sort inside the caller's transaction. The WHERE is built first
    ''' and the ORDER BY appended after it.
    ''' </summary>
    Friend Shared Sub FillSort(ByVal dsDataSet As DataSet, _
                               ByVal strOrderBy As String, _
                               ByVal scConnection As SqlConnection, _
                               ByVal stTransaction As SqlTransaction, _
                               ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            strSQL &= " ORDER BY " & OrderByClause(strOrderBy)
            Dim cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

            Try

                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' LIKE-or-equality filter inside the caller's transaction. String values use LIKE and all
    ''' other values use equality.
    ''' </summary>
    Friend Shared Sub FillLike(ByVal dsDataSet As DataSet, _
                               ByVal scConnection As SqlConnection, _
                               ByVal stTransaction As SqlTransaction, _
                               ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                If TypeOf param.Value Is String Then
                    strWhere.Add("[" & ParameterColumn(param) & "] LIKE " & param.ParameterName)
                Else
                    strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Dim cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

            Try

                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Combines the LIKE-or-equality filter, the sort expression and the caller's transaction.
    ''' Parameter names are checked first, then the sort, and only then is a command created and
    ''' bound to stTransaction.
    ''' </summary>
    Friend Shared Sub FillLikeSort(ByVal dsDataSet As DataSet, _
                                   ByVal strOrderBy As String, _
                                   ByVal scConnection As SqlConnection, _
                                   ByVal stTransaction As SqlTransaction, _
                                   ByVal ParamArray aspParams() As SqlParameter)

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
                                   " FROM [iAttachment]"

            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)

                If TypeOf param.Value Is String Then
                    strWhere.Add("[" & ParameterColumn(param) & "] LIKE " & param.ParameterName)
                Else
                    strWhere.Add("[" & ParameterColumn(param) & "] = " & param.ParameterName)
                End If

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            strSQL &= " ORDER BY " & OrderByClause(strOrderBy)
            Dim cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

            Try

                cmCommand.Parameters.AddRange(aspParams)

                Dim daDataAdapter As New SqlDataAdapter(cmCommand)

                Try

                    daDataAdapter.Fill(dsDataSet, "iAttachment")

                Finally

                    If Not (daDataAdapter Is Nothing) Then daDataAdapter.Dispose()

                End Try

            Finally

                If Not (cmCommand Is Nothing) Then cmCommand.Dispose()

            End Try

        Catch exThread As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' The wrapped message names the table and includes the inner message, and the original
            ' error is kept as InnerException.
            Throw New ApplicationException("clsDbiAttachment.Fill: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

    End Sub

End Class
