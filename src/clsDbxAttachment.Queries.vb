' Reads rows of the xAttachment table (AttachmentID, AttachmentFileName, AttachmentTypeID,
' ContactID) into the typed table clsDtxAttachment, the typed data set clsDsxAttachment, or a
' single typed row. Each query method opens its own SqlConnection from gConnectionString, fills a
' new result object and disposes the connection before returning, so no connection or command
' state is shared between calls. Filter methods turn each SqlParameter name into a column through
' GetColumnName, and sort methods pass a caller's sort text through BuildOrderBy, which checks
' every column against the same four names. As a result, only those column names and the parameter
' names reach the SQL text, and all filter values travel as parameters. Any failure other than a
' thread abort comes back as an ApplicationException naming the method, with the original
' exception as InnerException.
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbxAttachment

    ''' <summary>
    ''' Looks up one attachment by key and returns the first typed row of the filled table, or
    ''' Nothing when no row has that AttachmentID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngAttachmentID As Long) As clsDbxAttachment.clsDrxAttachment

        ' Sets the result before the query so the "not found" case falls through to Nothing
        ' without any extra branch.
        GetDataRow = Nothing

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID"

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    ' AddWithValue infers the SQL type from the Long argument, so the key is sent
                    ' as a bigint parameter rather than being concatenated into the SQL text.
                    cmdSQL.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        Using dtxData As New clsDtxAttachment
                            daData.Fill(dtxData)
                            ' An empty result leaves the function value at Nothing, so callers
                            ' must test for Nothing instead of expecting an exception for a
                            ' missing ID.
                            If dtxData.Rows.Count > 0 Then
                                GetDataRow = dtxData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            ' Any error, including a connection failure or a bad cast inside Fill, is rewrapped
            ' with this method's name and the table name; ex stays as InnerException, so the
            ' original cause is still available.
            Throw New System.ApplicationException("clsDbxAttachment.GetDataRow: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Returns every row of xAttachment with no filter and no defined order; the row order is
    ''' whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDbxAttachment.clsDtxAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        ' A new typed table is created per call, so callers own the result and can
                        ' change it without affecting later calls.
                        GetDataTable = New clsDtxAttachment
                        daData.Fill(GetDataTable)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Same full-table read as GetDataTable, but the rows are ordered by a caller-supplied sort
    ''' string that BuildOrderBy validates first.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbxAttachment.clsDtxAttachment

        Try
            ' BuildOrderBy runs inside the Try, so a rejected sort string reaches the caller as an
            ' ApplicationException wrapped by the Catch below, with the validation message as
            ' InnerException.
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] ORDER BY " & BuildOrderBy(strOrderBy)
            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataTableSort = New clsDtxAttachment
                        daData.Fill(GetDataTableSort)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Builds an equality WHERE clause from any number of parameters, one condition per parameter,
    ''' combined with AND; passing no parameters returns the whole table.
    ''' </summary>
    Friend Shared Function GetDataTable( _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxAttachment.clsDtxAttachment

        Try
            Dim alsWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            ' Each parameter name doubles as the column name, for example a parameter "@contactid"
            ' with value 7 becomes "[ContactID] = @contactid", with the column spelled as
            ' GetColumnName returns it.
            For Each param As System.Data.SqlClient.SqlParameter In aspParams
                ' The leading "@" is required because the same name is used unchanged as the
                ' placeholder in the SQL text and must match the parameter added to the command
                ' below.
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                Else
                    ' Trim removes "@" from both ends of the name before the column lookup; a name
                    ' that matches none of the four columns makes GetColumnName throw, and the
                    ' query is never run.
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] = " & param.ParameterName)
                End If
            Next

            ' With no parameters the list stays empty and no WHERE is appended, so the statement
            ' reads the full table rather than producing an invalid bare WHERE.
            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    ' The caller's parameter objects are attached to this command as they are;
                    ' AddRange rejects a SqlParameter that already belongs to another command's
                    ' collection, so callers pass new parameter objects for each call.
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataTable = New clsDtxAttachment
                        daData.Fill(GetDataTable)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Combines the equality filter of the ParamArray GetDataTable with the validated ORDER BY of
    ''' GetDataTableSort; the sort string comes first because a ParamArray must be the last
    ''' argument.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxAttachment.clsDtxAttachment

        Try
            Dim alsWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each param As System.Data.SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                Else
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] = " & param.ParameterName)
                End If
            Next

            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            ' ORDER BY is appended only after the optional WHERE, which keeps the clauses in the
            ' order SQL requires, for example "... WHERE [ContactID] = @ContactID ORDER BY
            ' [AttachmentFileName] DESC".
            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataTableSort = New clsDtxAttachment
                        daData.Fill(GetDataTableSort)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Filter variant in which string values are matched as LIKE patterns and all other values by
    ''' equality, one condition per parameter joined with AND.
    ''' </summary>
    Friend Shared Function GetDataTableLike( _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxAttachment.clsDtxAttachment

        Try
            Dim alsWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each param As System.Data.SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                ElseIf TypeOf param.Value Is String Then
                    ' For a String value such as "inv%" on "@AttachmentFileName", this produces
                    ' "[AttachmentFileName] LIKE @AttachmentFileName", so "%" and "_" inside the
                    ' value act as wildcards; a string without wildcards behaves like an exact
                    ' match.
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] LIKE " & param.ParameterName)
                Else
                    ' Non-string values, such as a Long for "@ContactID" or DBNull.Value, take the
                    ' equality branch because only a String value satisfies the TypeOf test above.
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] = " & param.ParameterName)
                End If
            Next

            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataTableLike = New clsDtxAttachment
                        daData.Fill(GetDataTableLike)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Same LIKE-or-equality filter as GetDataTableLike, followed by the validated ORDER BY; the
    ''' SQL is assembled as filter first, then sort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
    ByVal strOrderBy As String, _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxAttachment.clsDtxAttachment

        Try
            Dim alsWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each param As System.Data.SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                ElseIf TypeOf param.Value Is String Then
                    ' The value's runtime type, not the SqlParameter's declared SqlDbType, decides
                    ' between LIKE and "="; a string value always gets LIKE.
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] LIKE " & param.ParameterName)
                Else
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] = " & param.ParameterName)
                End If
            Next

            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataTableLikeSort = New clsDtxAttachment
                        daData.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Key lookup that returns the whole typed table instead of one row, so a missing ID yields an
    ''' empty table instead of Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
    ByVal lngAttachmentID As Long) As clsDbxAttachment.clsDtxAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID"

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    cmdSQL.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataTable = New clsDtxAttachment
                        daData.Fill(GetDataTable)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Key lookup with the sort string applied after the WHERE; the sort string is the first
    ''' argument here, unlike the key-only overload.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ByVal lngAttachmentID As Long) As clsDbxAttachment.clsDtxAttachment

        Try
            ' The sort text is checked by BuildOrderBy before the connection is opened, so an
            ' invalid sort string fails without any database round trip.
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] WHERE [AttachmentID] = @AttachmentID ORDER BY " & BuildOrderBy(strOrderBy)
            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    cmdSQL.Parameters.AddWithValue("@AttachmentID", lngAttachmentID)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataTableSort = New clsDtxAttachment
                        daData.Fill(GetDataTableSort)
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataTable: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Same full-table read as GetDataTable, but the rows are loaded into a new typed data set
    ''' instead of a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsxAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"
            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataSet = New clsDsxAttachment
                        ' The table name "xAttachment" tells Fill which table of the data set
                        ' receives the rows, so the typed table in clsDsxAttachment is filled
                        ' rather than a new generic one.
                        daData.Fill(GetDataSet, "xAttachment")
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataSet: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Full-table read into a new typed data set, ordered by the validated sort string.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsxAttachment

        Try
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment] ORDER BY " & BuildOrderBy(strOrderBy)
            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataSetSort = New clsDsxAttachment
                        daData.Fill(GetDataSetSort, "xAttachment")
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataSet: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Equality-filtered read into a data set; it builds the WHERE clause the same way as the
    ''' ParamArray GetDataTable and fills the "xAttachment" table of a new clsDsxAttachment.
    ''' </summary>
    Friend Shared Function GetDataSet( _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxAttachment

        Try
            Dim alsWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each param As System.Data.SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                Else
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] = " & param.ParameterName)
                End If
            Next

            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataSet = New clsDsxAttachment
                        daData.Fill(GetDataSet, "xAttachment")
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataSet: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Equality filter plus validated sort, loaded into the "xAttachment" table of a new
    ''' clsDsxAttachment; the clauses are built in the same order as in the ParamArray
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxAttachment

        Try
            Dim alsWhere As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each param As System.Data.SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                Else
                    alsWhere.Add("[" & GetColumnName(param.ParameterName.Trim("@"c)) & "] = " & param.ParameterName)
                End If
            Next

            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using cnnDB As New System.Data.SqlClient.SqlConnection(gConnectionString)
                cnnDB.Open()
                Using cmdSQL As New System.Data.SqlClient.SqlCommand(strSQL, cnnDB)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daData As New System.Data.SqlClient.SqlDataAdapter(cmdSQL)
                        GetDataSetSort = New clsDsxAttachment
                        daData.Fill(GetDataSetSort, "xAttachment")
                    End Using
                End Using
                cnnDB.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            'Do nothing with the exception...This is controlled by the application
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbxAttachment.GetDataSet: " & _
                                      "Error retrieving data from table ""xAttachment"": " & _
                                      ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Maps a name to one of the four fixed xAttachment column names and is the only path by which
    ''' caller-supplied names reach SQL text.
    ''' </summary>
    Private Shared Function GetColumnName(ByVal strName As String) As String

        ' The comparison ignores case, but the spelling from this array is what is returned, for
        ' example "attachmenttypeid" gives back "AttachmentTypeID".
        For Each strColumn As String In New String() {"AttachmentID", "AttachmentFileName", "AttachmentTypeID", "ContactID"}
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then
                Return strColumn
            End If
        Next

        ' An unknown name, including an empty string left after trimming "@" or brackets, throws
        ' here instead of being put into the query.
        Throw New ApplicationException("Unknown column in table ""xAttachment"": " & strName)

    End Function


    ''' <summary>
    ''' Turns a comma-separated sort list into a checked ORDER BY body, for example "contactid desc,
    ''' [AttachmentFileName]" becomes "[ContactID] DESC, [AttachmentFileName]".
    ''' </summary>
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String

        Dim alsTerms As New System.Collections.Generic.List(Of String)

        ' Every comma starts a new term, so an empty string, a doubled comma or a trailing comma
        ' produces an empty term that is rejected below; a Nothing argument fails on Split itself.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate the column from the direction, and runs of
            ' them collapse because empty entries are dropped, so "ContactID   desc" splits into
            ' two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Each term must be a column alone or a column plus one direction word; more than two
            ' parts, such as "ContactID DESC NULLS", throws with the whole original sort string in
            ' the message.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' An empty direction leaves the term without ASC or DESC, so the server's default
            ' ascending order applies to that column.
            Dim strDirection As String = ""
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                   String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction keyword is written in upper case, so "desc" becomes " DESC",
                    ' and the text comes only from the two words just matched.
                    strDirection = " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If

            ' Brackets the caller may have typed around the column are stripped before the lookup,
            ' and the column is then bracketed again with GetColumnName's spelling, so
            ' "[contactid]" and "ContactID" both give "[ContactID]".
            alsTerms.Add("[" & GetColumnName(astrParts(0).TrimStart("["c).TrimEnd("]"c)) & "]" & strDirection)
        Next

        ' Terms keep the caller's order, and ", " joins them into one ORDER BY list; a single term
        ' needs no separator.
        Return Join(alsTerms.ToArray, ", ")

    End Function

End Class
