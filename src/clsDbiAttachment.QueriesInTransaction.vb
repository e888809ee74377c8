' Reads rows of the iAttachment table into a single typed row, a clsDtiAttachment table or a
' clsDsiAttachment data set, always running on the connection and transaction the caller passes
' in. Filter overloads turn each SqlParameter into one column condition: its name without the '@'
' becomes the bracketed column, and its name stays the placeholder. The "Like" variants compare
' string values with LIKE, and the others use "=". Sort variants pass a caller string through
' BuildOrderBy, which admits only the three selected columns and ASC or DESC. Each method rethrows
' ThreadAbortException as it is and wraps every other failure, including a rejected sort or
' parameter name, in an ApplicationException that keeps the original as InnerException.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiAttachment
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
    ) As clsDriAttachment

        ' Stays Nothing unless the fill returns at least one row, so callers must test the result
        ' for Nothing.
        Dim driReturn As clsDriAttachment = Nothing

        Try
            'Build list of SQL statement WHERE conditions
            Dim lstWhere As New List(Of String)
            ' The parameter name does two jobs here: it is the SQL placeholder, and without its
            ' '@' it is the column name.
            Dim spCurrent As SqlParameter

            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            For Each spCurrent In aspParams
                ' This check runs before any SQL is built. Trim("@"c) removes every leading and
                ' trailing '@', so "@iTaskID" becomes the column "iTaskID".
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Only a value whose runtime type is String takes the LIKE branch; Nothing, DBNull
                ' and every other type fall through to "=".
                If TypeOf spCurrent.Value Is String Then
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' The conditions are joined with AND, so every one must hold. For @iTaskID and
            ' @FileLocation this appends " WHERE [iTaskID] = @iTaskID AND [FileLocation] LIKE
            ' @FileLocation".
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are added here. SqlClient lets a parameter
                ' sit in only one command's collection at a time, so each call needs parameter
                ' objects that are not already attached to another command.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    ' The table is disposed at End Using, but the row taken from it is still
                    ' returned.
                    Using dtiResults As New clsDbiAttachment.clsDtiAttachment()
                        daSelect.Fill(dtiResults)
                        If dtiResults.Rows.Count > 0 Then
                            ' DirectCast depends on clsDtiAttachment creating its rows as
                            ' clsDriAttachment. Only the first row is kept.
                            driReturn = DirectCast(dtiResults.Rows(0), clsDriAttachment)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Rethrown unwrapped so a thread abort is not reported as a data error.
            Throw

        Catch ex As Exception
            ' The message text names GetDataRow. The original exception is kept as InnerException
            ' for diagnosis.
            Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return driReturn
    End Function

    ''' <summary>
    ''' Looks up one attachment by its key with a fixed, parameterised statement and returns the
    ''' first row found, or Nothing when the key is absent.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidAttachmentID As Guid _
    ) As clsDriAttachment

        Dim driReturn As clsDriAttachment = Nothing

        Try
            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] WHERE [AttachmentID] = @AttachmentID"
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Guid argument, which SqlClient maps to
                ' uniqueidentifier.
                cmdSelect.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtiResults As New clsDbiAttachment.clsDtiAttachment()
                        daSelect.Fill(dtiResults)
                        If dtiResults.Rows.Count > 0 Then
                            driReturn = DirectCast(dtiResults.Rows(0), clsDriAttachment)
                        End If
                    End Using
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return driReturn
    End Function


    ''' <summary>
    ''' Loads every row of iAttachment with no filter and no ORDER BY, so row order is whatever the
    ''' server returns.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    ' The table is created inside the adapter's Using block but is not itself in a
                    ' Using block, because it is the return value and must outlive the command and
                    ' adapter.
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function

    ''' <summary>
    ''' Loads the whole table sorted by a caller-supplied expression. For example, "FileLocation
    ''' desc" becomes "ORDER BY [FileLocation] DESC". An empty or invalid expression makes
    ''' BuildOrderBy throw inside the Try, so the caller receives the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] ORDER BY " & BuildOrderBy(strOrderBy)
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function


    ''' <summary>
    ''' Exact-match filter: every parameter becomes "=", whatever its type. A string such as "%.pdf"
    ''' is therefore compared literally, and % is not a wildcard here. No parameters means the whole
    ''' table.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            'Build list of SQL statement WHERE conditions
            Dim lstWhere As New Generic.List(Of String)
            Dim spCurrent As SqlParameter

            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            For Each spCurrent In aspParams
                ' Names without a leading '@' are rejected here, because the name also serves as
                ' the placeholder.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            ' Conditions are joined with AND. For example, @iTaskID alone gives " WHERE [iTaskID]
            ' = @iTaskID".
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function

    ''' <summary>
    ''' Same exact-match filtering as the ParamArray GetDataTable, with the result then sorted by
    ''' the validated order expression.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            'Build list of SQL statement WHERE conditions
            Dim lstWhere As New Generic.List(Of String)
            Dim spCurrent As SqlParameter

            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            ' The WHERE clause is appended only when there are parameters, so an empty ParamArray
            ' yields a sorted full table.
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' ORDER BY must come after WHERE in the statement, so it is appended only once the
            ' filter text is complete.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function

    ''' <summary>
    ''' Table form of GetDataRowLike: it keeps all matching rows instead of the first. String values
    ''' use LIKE and other values use "=".
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            'Build list of SQL statement WHERE conditions
            Dim lstWhere As New Generic.List(Of String)
            Dim spCurrent As SqlParameter

            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' LIKE is chosen only for String values; Nothing and DBNull values take the "="
                ' branch.
                If TypeOf spCurrent.Value Is String Then
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' With no parameters no WHERE is added, and every row is returned.
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function

    ''' <summary>
    ''' Combines the LIKE-style filter of GetDataTableLike with the validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            'Build list of SQL statement WHERE conditions
            Dim lstWhere As New Generic.List(Of String)
            Dim spCurrent As SqlParameter

            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' A string value makes this condition a pattern match, while any other value type
                ' makes it an exact comparison.
                If TypeOf spCurrent.Value Is String Then
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Appended after the optional WHERE. A null strOrderBy fails inside BuildOrderBy and
            ' is wrapped by the Catch below.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function


    ''' <summary>
    ''' Returns a table of the rows whose AttachmentID equals the given key, instead of a single row
    ''' as GetDataRow does. When nothing matches, the table is empty rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidAttachmentID As Guid _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] WHERE [AttachmentID] = @AttachmentID"
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The key is always sent as a parameter, never concatenated into the SQL text.
                cmdSelect.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function

    ''' <summary>
    ''' Key lookup with the validated ORDER BY appended after the fixed WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal guidAttachmentID As Guid _
    ) As clsDbiAttachment.clsDtiAttachment

        Dim dtiResults As clsDbiAttachment.clsDtiAttachment

        Try
            ' The order expression is validated before the command is created, so a bad expression
            ' throws before any query is sent.
            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] WHERE [AttachmentID] = @AttachmentID ORDER BY " & BuildOrderBy(strOrderBy)
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtiResults = New clsDbiAttachment.clsDtiAttachment()
                    daSelect.Fill(dtiResults)
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dtiResults
    End Function


    ''' <summary>
    ''' Fills a clsDsiAttachment data set with every row of iAttachment.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
    ) As clsDsiAttachment

        Dim dsiResults As clsDsiAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dsiResults = New clsDsiAttachment()
                    ' Fill with a table name maps the result into the data set table called
                    ' "iAttachment"; DataAdapter creates that table if the data set does not
                    ' already have it.
                    daSelect.Fill(dsiResults, "iAttachment")
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Failures are reported under GetDataSet with the original exception as
            ' InnerException.
            Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dsiResults
    End Function

    ''' <summary>
    ''' Whole-table data set sorted by the validated order expression.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction _
    ) As clsDsiAttachment

        Dim dsiResults As clsDsiAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] ORDER BY " & BuildOrderBy(strOrderBy)
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dsiResults = New clsDsiAttachment()
                    ' Rows are added in the sorted order the server returns, under the
                    ' "iAttachment" table of the data set.
                    daSelect.Fill(dsiResults, "iAttachment")
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dsiResults
    End Function


    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
    ) As clsDsiAttachment

        Dim dsiResults As clsDsiAttachment

        Try
            'Build list of SQL statement WHERE conditions
            Dim lstWhere As New Generic.List(Of String)
            Dim spCurrent As SqlParameter

            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            For Each spCurrent In aspParams
                ' The same '@' rule as the other filters applies, since the trimmed name becomes
                ' the bracketed column.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dsiResults = New clsDsiAttachment()
                    ' The filtered rows go into the "iAttachment" table of the new data set.
                    daSelect.Fill(dsiResults, "iAttachment")
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dsiResults
    End Function

    ''' <summary>
    ''' Data set form of the filtered, sorted query, with WHERE built first and ORDER BY appended
    ''' after it.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
    ) As clsDsiAttachment

        Dim dsiResults As clsDsiAttachment

        Try
            'Build list of SQL statement WHERE conditions
            Dim lstWhere As New Generic.List(Of String)
            Dim spCurrent As SqlParameter

            Dim strSql As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstWhere.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' The sort is validated against the column list; the filter columns come from
            ' parameter names and are only bracketed.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                    dsiResults = New clsDsiAttachment()
                    daSelect.Fill(dsiResults, "iAttachment")
                End Using
            End Using

        Catch exThread As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)

        End Try

        Return dsiResults
    End Function

    ''' <summary>
    ''' Turns a comma-separated sort expression into a bracketed ORDER BY list, accepting only
    ''' AttachmentID, iTaskID and FileLocation and only ASC or DESC. For example,
    ''' "[iAttachment].[iTaskID] desc, filelocation" becomes "[iTaskID] DESC, [FileLocation]". An
    ''' empty string, an empty term from a trailing comma, an unknown column or an unknown direction
    ''' throws ApplicationException.
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' The output takes its spelling from this array, so "filelocation" is written as
        ' [FileLocation] whatever case the caller used.
        Dim astrColumns() As String = {"AttachmentID", "iTaskID", "FileLocation"}
        Dim lstTerms As New Generic.List(Of String)
        ' Each comma-separated term is handled on its own and becomes exactly one output term, in
        ' the same order.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces and tabs with RemoveEmptyEntries lets several blanks separate
            ' the column from its direction.
            Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A term with no words, such as the empty term in "iTaskID,", or with three or more
            ' words, such as "iTaskID DESC x", throws an exception.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' Brackets are removed so bracketed and bare names are both accepted; they are added
            ' back at the end of each term.
            Dim strColumn As String = astrParts(0).Replace("[", "").Replace("]", "")
            ' A table-qualified name such as "iAttachment.FileLocation" is reduced to the bare
            ' column, with the prefix matched case-insensitively.
            If strColumn.StartsWith("iAttachment.", StringComparison.OrdinalIgnoreCase) Then strColumn = strColumn.Substring("iAttachment.".Length)
            ' Array.Find returns Nothing when no allowed column matches, which the next line turns
            ' into an error.
            Dim strName As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strName Is Nothing Then Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            ' With no direction word the term gets no suffix, which leaves the database's default
            ' ascending order.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " ASC"
                ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strDirection = " DESC"
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If
            ' Only the canonical column name and a fixed direction keyword from this method reach
            ' the SQL text.
            lstTerms.Add("[" & strName & "]" & strDirection)
        Next
        ' The terms are joined with ", " in the order given, so earlier terms take precedence in
        ' the sort.
        Return Join(lstTerms.ToArray, ", ")
    End Function

End Class
