Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbxAttachmentType

    '''<summary>
    '''Only allows sorting by this table's columns, optionally ASC or DESC
    '''</summary>
    Private Shared Function ValidatedAttachmentTypeOrderBy(strOrderBy As String) As String
        ' ORDER BY text cannot be sent as a SqlParameter, so it is checked against this pattern
        ' before being pasted into the SQL. Each item is one of the two column names, optionally
        ' in brackets, optionally followed by ASC or DESC. For example
        ' "[AttachmentTypeDescription] desc, AttachmentTypeID" passes, and so does
        ' "attachmenttypeid" because the match ignores case.
        Const strItem As String = "\s*\[?(AttachmentTypeID|AttachmentTypeDescription)\]?(\s+(ASC|DESC))?\s*"
        ' Nothing throws, and so does an empty string, since at least one column is required.
        ' Anything else outside the pattern, such as a semicolon, a comment or a third column,
        ' also throws. The input is returned unchanged, so the accepted spelling and case go into
        ' the SQL as given.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^" & strItem & "(," & strItem & ")*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        End If
        Return strOrderBy
    End Function

    '''<summary>
    '''Retrieve records from the associated database table
    ''' HAS BOTH LIKE AND EQUAL OPTION
    '''</summary>
    '''<param name="strOrderBy">
    '''SQL Order By Statement (without the words 'Order By')
    '''</param>
    '''<param name="aspParams">
    '''Array of SqlParameters to be used in the WHERE clause
    '''</param>
    '''<returns>clsDsxAttachmentType besetzte DataSet</returns>
    Friend Shared Function GetDataSetLikeSort( _
      strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlParameter _
     ) As clsDsxAttachmentType

        Try

            Dim listWhereConditions As New List(Of String)
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            'move thru params and build up a list of where conditions
            Dim paramTmp As SqlParameter
            For Each paramTmp In aspParams
                ' The parameter name without its '@' becomes the column name, so
                ' "@AttachmentTypeDescription" yields "[AttachmentTypeDescription] LIKE
                ' @AttachmentTypeDescription". Names must therefore match column names exactly.
                ' Trim removes '@' from both ends of the name.
                If Not paramTmp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. " & _
                     "Parameter: " & paramTmp.ParameterName _
                    )
                End If
                ' The operator is chosen by the runtime type of Value. String values use LIKE, so
                ' the caller supplies any % or _ wildcards, and a string without them behaves like
                ' equality. Every other value uses =, including DBNull and Nothing.
                If TypeOf paramTmp.Value Is System.String Then
                    listWhereConditions.Add( _
                                    "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                                    " LIKE " & _
                                    paramTmp.ParameterName _
                                    )
                Else
                    listWhereConditions.Add( _
                        "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                        " = " & _
                        paramTmp.ParameterName _
                    )
                End If

            Next

            'add where statement to SQL if we have any conditions
            If listWhereConditions.Count > 0 Then
                ' Conditions are joined with AND, so every parameter narrows the result. Called
                ' with no parameters, the ParamArray is empty, no WHERE is added, and all rows
                ' come back.
                sbSQL += " WHERE " & Join(listWhereConditions.ToArray, " AND ")
            End If

            ' The check runs inside the Try, so an invalid sort order reaches the caller wrapped
            ' in the ApplicationException below, with the check's own exception as the inner one.
            sbSQL += " ORDER BY " & ValidatedAttachmentTypeOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(sbSQL, scConnection)
                    ' The SQL text already names every parameter, so the same array must be added
                    ' here unchanged. ADO.NET will not add a SqlParameter that another collection
                    ' still holds, so callers pass new parameter objects on each call.
                    scCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsTmp As New clsDsxAttachmentType
                        ' Filling the table named "xAttachmentType" puts the rows into the typed
                        ' dataset's table of that name rather than a new untyped one.
                        daAdapter.Fill(dsTmp, "xAttachmentType")
                        GetDataSetLikeSort = dsTmp
                    End Using
                End Using

                ' Using already closes the connection on every path, including exceptions, so this
                ' call only matters when the query succeeds.
                scConnection.Close()

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            ' Every other failure is rethrown as an ApplicationException with the table named, and
            ' the original is kept as InnerException for the full detail.
            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataSet: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve records from the associated database table
    '''</summary>
    '''<param name="lngAttachmentTypeID">Integer containing a value to be used as the record to retrieve</param>
    '''<returns>clsDsxAttachmentType filled with the selected record</returns>
    Friend Shared Function GetDataSet( _
      lngAttachmentTypeID As Long _
     ) As clsDsxAttachmentType

        Try

            ' Using... End Using ensures connection is closed and disposed
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(sbSQL, scConnection)

                    ' A Long argument makes AddWithValue infer a bigint parameter.
                    scCommand.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        Dim dsTmp As New clsDsxAttachmentType
                        daAdapter.Fill(dsTmp, "xAttachmentType")
                        GetDataSet = dsTmp

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataSet: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve records from the associated database table
    '''</summary>
    '''<param name="lngAttachmentTypeID">Integer containing a value to be used as the record to retrieve</param>
    '''<returns>clsDsxAttachmentType filled with the selected record</returns>
    Friend Shared Function GetDataSetSort( _
      strOrderBy As String, _
      lngAttachmentTypeID As Long _
     ) As clsDsxAttachmentType

        Try

            ' Using... End Using ensures connection is closed and disposed
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID" & _
            " ORDER BY " & ValidatedAttachmentTypeOrderBy(strOrderBy)

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(sbSQL, scConnection)

                    scCommand.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        Dim dsTmp As New clsDsxAttachmentType
                        daAdapter.Fill(dsTmp, "xAttachmentType")
                        GetDataSetSort = dsTmp

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataSet: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve records from the associated database table
    '''</summary>
    '''<param name="lngAttachmentTypeID">Integer containing a value to be used as the record to retrieve</param>
    '''<returns>clsDsxAttachmentType filled with the selected record</returns>
    Friend Shared Function GetRecord( _
      lngAttachmentTypeID As Long _
     ) As clsDsxAttachmentType

        Try

            ' Using... End Using ensures connection is closed and disposed
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(sbSQL, scConnection)

                    scCommand.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                    Using daAdapter As New SqlDataAdapter(scCommand)

                        Dim dsTmp As New clsDsxAttachmentType
                        daAdapter.Fill(dsTmp, "xAttachmentType")
                        GetRecord = dsTmp

                    End Using

                End Using

                scConnection.Close()

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetRecord: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve records from the associated database table
    ''' HAS ONLY EQUAL OPTION - AND is used to only get 1 record
    '''</summary>
    '''<param name="aspParams">
    '''Array of SqlParameters to be used in the WHERE clause
    '''</param>
    '''<returns>clsDsxAttachmentType filled with the selected record</returns>
    Friend Shared Function GetRecord( _
      ByVal ParamArray aspParams() As SqlParameter _
     ) As clsDsxAttachmentType

        Try

            Dim listWhereConditions As New List(Of String)
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            'move thru params and build up a list of where conditions
            Dim paramTmp As SqlParameter
            For Each paramTmp In aspParams
                If Not paramTmp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. " & _
                     "Parameter: " & paramTmp.ParameterName _
                    )
                End If
                ' This overload always uses =, even for strings, so a value such as "Photo%"
                ' matches only that literal text.
                listWhereConditions.Add( _
                    "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                    " = " & _
                    paramTmp.ParameterName _
                )
            Next

            'add where statement to SQL if we have any conditions
            If listWhereConditions.Count > 0 Then
                sbSQL += " WHERE " & Join(listWhereConditions.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(sbSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsTmp As New clsDsxAttachmentType
                        daAdapter.Fill(dsTmp, "xAttachmentType")
                        GetRecord = dsTmp
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetRecord: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve records from the associated database table
    ''' HAS BOTH LIKE AND EQUAL OPTION - AND is used to only get 1 record
    '''</summary>
    '''<param name="aspParams">
    '''Array of SqlParameters to be used in the WHERE clause
    '''</param>
    '''<returns>clsDsxAttachmentType filled with the selected record</returns>
    Friend Shared Function GetRecordLike( _
      ByVal ParamArray aspParams() As SqlParameter _
     ) As clsDsxAttachmentType

        Try

            Dim listWhereConditions As New List(Of String)
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            'move thru params and build up a list of where conditions
            Dim paramTmp As SqlParameter
            For Each paramTmp In aspParams
                If Not paramTmp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. " & _
                     "Parameter: " & paramTmp.ParameterName _
                    )
                End If
                If TypeOf paramTmp.Value Is System.String Then
                    listWhereConditions.Add( _
                                    "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                                    " LIKE " & _
                                    paramTmp.ParameterName _
                                    )
                Else
                    listWhereConditions.Add( _
                        "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                        " = " & _
                        paramTmp.ParameterName _
                    )
                End If

            Next

            'add where statement to SQL if we have any conditions
            If listWhereConditions.Count > 0 Then
                sbSQL += " WHERE " & Join(listWhereConditions.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(sbSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlDataAdapter(scCommand)
                        Dim dsTmp As New clsDsxAttachmentType
                        daAdapter.Fill(dsTmp, "xAttachmentType")
                        GetRecordLike = dsTmp
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetRecord: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve a single record only - will return Nothing if DataTable not populated
    '''</summary>
    '''<returns>clsDtrxAttachmentType for first row, Nothing if no rows returned</returns>
    Friend Shared Function GetDataRow( _
      scConnection As SqlConnection _
      ) As clsDbxAttachmentType.clsDrxAttachmentType

        ' Nothing stays the result when the query returns no rows. Callers must test for it.
        GetDataRow = Nothing

        Try

            ' There is no WHERE and no ORDER BY, so the whole table is read and the row returned
            ' is whichever row the server sends first.
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            ' The caller owns scConnection, and it is not closed or disposed here.
            ' SqlDataAdapter.Fill opens a closed connection for the call and closes it again,
            ' while an open one is left open.
            Using scCommand As New SqlCommand(sbSQL, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtTmp As New clsDtxAttachmentType
                        daAdapter.Fill(dtTmp)
                        ' The cast depends on clsDtxAttachmentType creating clsDrxAttachmentType
                        ' rows. If it does not, the resulting InvalidCastException is wrapped
                        ' below. The returned row stays attached to dtTmp after this Using ends.
                        If dtTmp.Rows.Count > 0 Then GetDataRow = _
                            DirectCast(dtTmp.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
                    End Using
                End Using
            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataRow: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve a single record only - will return Nothing if DataTable not populated
    ''' HAS ONLY EQUAL OPTION
    '''</summary>
    '''<param name="aspParams">
    '''Array of SqlParameters to be used in the WHERE clause
    '''</param>
    '''<returns>clsDtrxAttachmentType for first row, Nothing if no rows returned</returns>
    Friend Shared Function GetDataRow( _
      scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDbxAttachmentType.clsDrxAttachmentType

        ' Nothing is returned when no row meets all the equality conditions.
        GetDataRow = Nothing

        Try

            Dim listWhereConditions As New List(Of String)
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            'move thru params and build up a list of where conditions
            Dim paramTmp As SqlParameter
            For Each paramTmp In aspParams
                If Not paramTmp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. " & _
                     "Parameter: " & paramTmp.ParameterName _
                    )
                End If
                listWhereConditions.Add( _
                    "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                    " = " & _
                    paramTmp.ParameterName _
                )
            Next

            'add where statement to SQL if we have any conditions
            If listWhereConditions.Count > 0 Then
                sbSQL += " WHERE " & Join(listWhereConditions.ToArray, " AND ")
            End If


            Using scCommand As New SqlCommand(sbSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtTmp As New clsDtxAttachmentType
                        daAdapter.Fill(dtTmp)
                        ' No ORDER BY is used, so when several rows match, the one returned is not
                        ' defined by this query.
                        If dtTmp.Rows.Count > 0 Then GetDataRow = _
                            DirectCast(dtTmp.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
                    End Using
                End Using
            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataRow: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '''<summary>
    '''Retrieve a single record only - will return Nothing if DataTable not populated
    ''' HAS BOTH LIKE AND EQUAL OPTION
    '''</summary>
    '''<param name="aspParams">
    '''Array of SqlParameters to be used in the WHERE clause
    '''</param>
    '''<returns>clsDtrxAttachmentType for first row, Nothing if no rows returned</returns>
    Friend Shared Function GetDataRowLike( _
      scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
      ) As clsDbxAttachmentType.clsDrxAttachmentType

        ' Nothing is returned when no row meets the conditions. String parameters are matched with
        ' LIKE here.
        GetDataRowLike = Nothing

        Try

            Dim listWhereConditions As New List(Of String)
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            'move thru params and build up a list of where conditions
            Dim paramTmp As SqlParameter
            For Each paramTmp In aspParams
                If Not paramTmp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. " & _
                     "Parameter: " & paramTmp.ParameterName _
                    )
                End If
                If TypeOf paramTmp.Value Is System.String Then
                    listWhereConditions.Add( _
                                    "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                                    " LIKE " & _
                                    paramTmp.ParameterName _
                                    )
                Else
                    listWhereConditions.Add( _
                        "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                        " = " & _
                        paramTmp.ParameterName _
                    )
                End If

            Next

            'add where statement to SQL if we have any conditions
            If listWhereConditions.Count > 0 Then
                sbSQL += " WHERE " & Join(listWhereConditions.ToArray, " AND ")
            End If


            Using scCommand As New SqlCommand(sbSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Using dtTmp As New clsDtxAttachmentType
                        daAdapter.Fill(dtTmp)
                        ' With LIKE patterns, several rows can match, and only the first one the
                        ' server returns is kept.
                        If dtTmp.Rows.Count > 0 Then GetDataRowLike = _
                            DirectCast(dtTmp.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
                    End Using
                End Using
            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataRow: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '< Summary>
    '< Retrieve a single record only - will return Nothing if DataTable not populated
    '< /Summary>
    '<returns> clsDtrxAttachmentType for first row, Nothing if no rows returned</returns>
    Friend Shared Function GetDataRow( _
     scConnection As SqlConnection, _
      lngAttachmentTypeID As Long _
     ) As clsDbxAttachmentType.clsDrxAttachmentType

        ' Nothing is returned when no row has this ID.
        GetDataRow = Nothing

        Try

            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"

            Using scCommand As New SqlCommand(sbSQL, scConnection)

                ' The parameter is inferred as bigint from the Long argument, like the other ID
                ' lookups.
                scCommand.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                Using daAdapter As New SqlDataAdapter(scCommand)

                    Using dtTmp As New clsDtxAttachmentType
                        daAdapter.Fill(dtTmp)
                        If dtTmp.Rows.Count > 0 Then GetDataRow = _
                          DirectCast(dtTmp.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
                    End Using

                End Using

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataRow: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '< Summary>
    '< Retrieve all records from the associated database table
    '< /Summary>
    '<returns> clsDtxAttachmentType filled with all records</returns>
    Friend Shared Function GetDataTable( _
      scConnection As SqlConnection _
      ) As clsDbxAttachmentType.clsDtxAttachmentType

        Try

            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            Using scCommand As New SqlCommand(sbSQL, scConnection)

                Using daAdapter As New SqlDataAdapter(scCommand)

                    ' The table is not disposed here because the caller receives it and owns it.
                    Dim dtTmp As New clsDtxAttachmentType
                    daAdapter.Fill(dtTmp)
                    GetDataTable = dtTmp

                End Using

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataTable: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '< Summary>
    '< Retrieve all records from the associated database table
    '< /Summary>
    '<returns> clsDtxAttachmentType filled with all records</returns>
    Friend Shared Function GetDataTableSort( _
      strOrderBy As String, _
      scConnection As SqlConnection _
      ) As clsDbxAttachmentType.clsDtxAttachmentType

        Try

            ' The whole table is returned in the validated order. A rejected sort order throws
            ' before the command is created, and the exception is wrapped below.
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]" & _
            " ORDER BY " & ValidatedAttachmentTypeOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(sbSQL, scConnection)

                Using daAdapter As New SqlDataAdapter(scCommand)

                    Dim dtTmp As New clsDtxAttachmentType
                    daAdapter.Fill(dtTmp)
                    GetDataTableSort = dtTmp

                End Using

            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataTable: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function


    '< Summary>
    '< Retrieve selected records from the associated database table
    '< /Summary>
    '<returns> clsDtxAttachmentType filled with the selected records</returns>
    Friend Shared Function GetDataTable( _
      scConnection As SqlConnection, _
      ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbxAttachmentType.clsDtxAttachmentType

        Try
            Dim listWhereConditions As New List(Of String)
            Dim sbSQL As String = _
            "SELECT [AttachmentTypeID], [AttachmentTypeDescription]" & _
            " FROM [xAttachmentType]"

            'move thru params and build up a list of where conditions
            Dim paramTmp As SqlParameter
            For Each paramTmp In aspParams
                If Not paramTmp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. " & _
                     "Parameter: " & paramTmp.ParameterName _
                    )
                End If
                ' Every condition uses =, so string values are compared literally, without
                ' wildcards.
                listWhereConditions.Add( _
                    "[" & paramTmp.ParameterName.Trim("@"c) & "]" & _
                    " = " & _
                    paramTmp.ParameterName _
                )
            Next

            'add where statement to SQL if we have any conditions
            If listWhereConditions.Count > 0 Then
                sbSQL += " WHERE " & Join(listWhereConditions.ToArray, " AND ")
            End If

            ' The caller's connection is used as it is. Fill opens it if it is closed and leaves
            ' it in the state it was found.
            Using scCommand As New SqlCommand(sbSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtTmp As New clsDtxAttachmentType
                    daAdapter.Fill(dtTmp)
                    GetDataTable = dtTmp
                End Using
            End Using

        Catch tae As ThreadAbortException
            Throw 'new, top

        Catch e As Exception

            Throw New ApplicationException( _
             "clsDbxAttachmentType.GetDataTable: " & _
             "Error retrieving data from table ""xAttachmentType"": " & _
             e.Message, _
             e _
            )

        End Try

    End Function

End Class
