#Region "Namespaces"
Imports System.Data.SqlClient
#End Region

#Region "Partial clsDbiRequestPicking"
Partial Friend NotInheritable Class clsDbiRequestPicking

#Region "Methods"

#Region "GetDataRow"

    ''' <summary>
    ''' Retrieve a single row of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <returns>A <c>clsDriRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal guidRequestPickingID As Guid) As clsDriRequestPicking

        ' Reads rows of the iRequestPicking table over a SqlConnection supplied by the caller and
        ' returns them as one typed row, a typed table or a typed data set. Every method builds
        ' the same fifteen-column SELECT. Depending on the method, it then adds a WHERE clause (by
        ' key, by equality per parameter, or LIKE for string-valued parameters) and an ORDER BY
        ' taken from the caller's expression. A SqlDataAdapter then fills a new
        ' clsDtiRequestPicking or clsDsiRequestPicking. The parameter-array methods take each
        ' filtered column's name from its parameter's name, so "@JobID" filters [JobID]. The
        ' methods keep nothing between calls, and any failure except a thread abort reaches the
        ' caller as an ApplicationException wrapping the original error.
        Dim driRequestPicking As clsDriRequestPicking = Nothing

        ' The whole query build and fill sits inside the Try, so a failure in any step comes out
        ' through the same wrapping handler below.
        Try
            ' Columns are named explicitly rather than with *. Fill matches result columns to the
            ' typed table's columns by name, so a column renamed here but not in
            ' clsDtiRequestPicking would not fill the typed column.
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking] " & _
                "WHERE [RequestPickingID] = @RequestPickingID"

            ' The command only borrows the caller's connection. Disposing the command at the end
            ' of this block does not close or dispose scConnection, which stays owned by the
            ' caller.
            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' The key is bound as a parameter rather than concatenated into the text.
                ' AddWithValue infers the SQL type from the Guid, so it is compared as a
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

                ' Fill opens a closed connection itself and closes it again afterwards. A
                ' connection that was already open is left open, so callers may pass either state.
                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    ' The table is only a carrier for the fill. The method keeps the first row
                    ' from it and hands back nothing else.
                    Using dtiRequestPicking As New clsDtiRequestPicking
                        sdtAdapter.Fill(dtiRequestPicking)
                        ' When no row has this ID, driRequestPicking keeps its initial Nothing, so
                        ' callers must test the result for Nothing. If several rows shared the ID,
                        ' only the first one Fill returned would be used.
                        If dtiRequestPicking.Rows.Count > 0 Then
                            ' The cast depends on clsDtiRequestPicking producing rows of type
                            ' clsDriRequestPicking. If it did not, the InvalidCastException would
                            ' reach the caller wrapped by the general handler below.
                            driRequestPicking = CType(dtiRequestPicking.Rows(0), clsDriRequestPicking)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped. This clause must stay
            ' before the general Catch, because Visual Basic uses the first clause whose type
            ' matches.
            Throw

        Catch ex As Exception
            ' Every other error, including SqlException and cast failures, is wrapped with the
            ' method and table name prefixed to the original message. The original exception is
            ' kept as InnerException for callers that need the SQL error number.
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataRow: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        ' The result is either the first matching typed row or Nothing; this method never returns
        ' an empty row object.
        Return driRequestPicking

    End Function

#End Region

#Region "GetDataTable - No Params"

    ''' <summary>
    ''' Retrieve all rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection) As clsDtiRequestPicking
        ' This is declared without a value, but every path either assigns it inside the Using
        ' blocks or leaves by an exception, so the Return never sees it unassigned.
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            ' With no WHERE clause the query returns every row of the table, so the result size
            ' grows with the table.
            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    ' A new table is filled on each call. When the table has no rows, the result
                    ' is an empty clsDtiRequestPicking, never Nothing.
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' As in GetDataRow, a thread abort passes through unwrapped ahead of the general
            ' handler.
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        ' The caller receives the filled table and becomes responsible for disposing it.
        Return dtiRequestPicking

    End Function


    ''' <summary>
    ''' Retrieve all rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="strOrderBy">Order By clause expression</param>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTableSort( _
       ByVal strOrderBy As String, _
       ByVal scConnection As SqlConnection) As clsDtiRequestPicking
        ' Same flow as GetDataTable above, with the caller's sort expression appended to the
        ' query.
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            ' strOrderBy is appended verbatim after ORDER BY. For example, "[RequestPickingDate]
            ' DESC" yields "... FROM [iRequestPicking] ORDER BY [RequestPickingDate] DESC". An
            ' empty string leaves a bare ORDER BY, which the server rejects, and that error is
            ' wrapped below.
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking] " & _
                "ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    ' Rows arrive in the order the server sorted them, and Fill adds them to the
                    ' table in that order.
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Failures here are wrapped with the same message prefix that GetDataTable uses.
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dtiRequestPicking

    End Function


#End Region

#Region "GetDataTable - Param Array"

    ''' <summary>
    ''' Retrieve selected rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtiRequestPicking
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            ' This list collects one condition per parameter, which are later joined with AND.
            Dim alstrWhere As New List(Of String)

            ' The FROM text ends without a trailing space, so the WHERE appended later supplies
            ' its own leading space.
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            ' An empty parameter array is allowed and leaves the list empty, which makes this
            ' method behave like the parameterless GetDataTable.
            For Each spParam As SqlParameter In aspParams
                ' Each parameter name must start with "@" because the same name is used both as
                ' the placeholder in the SQL text and, without the "@", as the column name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This exception is raised inside the Try, so the general handler below
                    ' catches it and rewraps it. The caller therefore sees the GetDataTable prefix
                    ' in front of this message, with this exception as InnerException.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' Trim removes "@" from both ends of the name. For example, "@JobID" becomes the
                ' condition "[JobID] = @JobID", so a parameter must be named exactly after an
                ' existing column.
                alstrWhere.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            ' With parameters "@JobID" and "@TaskID", the query ends "FROM [iRequestPicking] WHERE
            ' [JobID] = @JobID AND [TaskID] = @TaskID". Only rows matching every condition are
            ' returned.
            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' The same SqlParameter objects supply the values for the placeholders built
                ' above. SqlParameterCollection rejects a parameter that already belongs to
                ' another collection, so callers should pass new SqlParameter objects on each
                ' call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    ' When no row meets all the conditions, the result is an empty table rather
                    ' than Nothing.
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dtiRequestPicking

    End Function

    ''' <summary>
    ''' Retrieve selected rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="strOrderBy">Order By clause expression</param>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtiRequestPicking
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            ' Same condition-building steps as the unsorted parameter-array GetDataTable, followed
            ' by a sort.
            Dim alstrWhere As New List(Of String)

            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            ' The "@" check and the column-from-name rule are the same as in GetDataTable:
            ' "@ItemID" filters on [ItemID].
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                alstrWhere.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If
            ' ORDER BY is appended only after the optional WHERE, because SQL requires that order.
            ' With "@JobID" and "[RequestPickingRequiredDate]", the query ends "WHERE [JobID] =
            ' @JobID ORDER BY [RequestPickingRequiredDate]".
            strSelect &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' The values are bound after the full text is built, so the placeholders in both
                ' the WHERE and the ORDER BY text can be resolved.
                scCommand.Parameters.AddRange(aspParams)
                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dtiRequestPicking

    End Function

    ''' <summary>
    ''' Retrieve data from [iRequestPicking] using the LIKE operator for string values.
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtiRequestPicking
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            ' Same flow as the parameter-array GetDataTable, except that string values are matched
            ' with LIKE.
            Dim alstrWhere As New List(Of String)

            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            'Do not use Like if value is not String
            For Each spParam As SqlParameter In aspParams
                ' The "@" rule applies to every parameter, whether it ends up in a LIKE or an
                ' equality condition.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' The operator is chosen from the runtime type of the parameter's Value, not from
                ' its SqlDbType. A string "%Smith%" for "@RequestPickingRequestedBy" gives
                ' "[RequestPickingRequestedBy] LIKE @RequestPickingRequestedBy". Wildcards have to
                ' be in the value itself, because none are added here.
                If TypeOf spParam.Value Is String Then
                    alstrWhere.Add("[" & _
                                   spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                   spParam.ParameterName)
                Else
                    ' Every non-string value, such as a Guid, a number, a date or DBNull, uses
                    ' plain equality. For example, "@JobID" with a Guid value still becomes
                    ' "[JobID] = @JobID".
                    alstrWhere.Add("[" & _
                      spParam.ParameterName.Trim("@"c) & "] = " & _
                      spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' The parameters are bound as given, so each LIKE pattern reaches the server
                ' exactly as the caller wrote it.
                scCommand.Parameters.AddRange(aspParams)
                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dtiRequestPicking

    End Function

    ''' <summary>
    ''' Retrieve data from [iRequestPicking] using the LIKE operator for string values.
    ''' </summary>
    ''' <param name="strOrderBy">Order By clause expression</param>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtiRequestPicking
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            ' Same condition building as GetDataTableLike, followed by a sort.
            Dim alstrWhere As New List(Of String)

            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            'Do not use Like if value is not String
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' As in GetDataTableLike, only values whose runtime type is String get LIKE, and
                ' all other values use equality.
                If TypeOf spParam.Value Is String Then
                    alstrWhere.Add("[" & _
                                   spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                   spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & _
                      spParam.ParameterName.Trim("@"c) & "] = " & _
                      spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If
            ' The sort follows the optional WHERE. For example, one string parameter plus
            ' "[RequestPickingDate]" gives "WHERE [RequestPickingNote] LIKE @RequestPickingNote
            ' ORDER BY [RequestPickingDate]".
            strSelect &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dtiRequestPicking

    End Function

#End Region

#Region "GetDataTable - Primary Key"

    ''' <summary>
    ''' Retrieve selected rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal guidRequestPickingID As Guid) As clsDtiRequestPicking
        ' Same key filter as GetDataRow, but this method returns the table rather than picking out
        ' a single row.
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            ' The FROM text ends with a space here, so WHERE can follow it directly.
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                    "FROM [iRequestPicking] " & _
                "WHERE [RequestPickingID] = @RequestPickingID"

            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' The ID is bound as a parameter, just as in GetDataRow.
                scCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    ' When no row has the ID, the result is an empty table rather than Nothing,
                    ' unlike GetDataRow.
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dtiRequestPicking

    End Function


    ''' <summary>
    ''' Retrieve selected rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <returns>A <c>clsDtiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
       ByVal scConnection As SqlConnection, _
        ByVal guidRequestPickingID As Guid) As clsDtiRequestPicking
        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            ' The sort applies only among rows sharing this one ID, so it changes the order only
            ' if the ID is not unique. strOrderBy is appended verbatim after the key condition.
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                    "FROM [iRequestPicking] " & _
                "WHERE [RequestPickingID] = @RequestPickingID ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

                Using sdtAdapter As New SqlDataAdapter(scCommand)
                    dtiRequestPicking = New clsDtiRequestPicking
                    ' The rows land in a new table, and the caller owns the returned table.
                    sdtAdapter.Fill(dtiRequestPicking)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dtiRequestPicking

    End Function

#End Region

#Region "GetDataSet - No Params"

    ''' <summary>
    ''' Retrieve all rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <returns>A <c>clsDsiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection) As clsDsiRequestPicking
        ' Same query as the parameterless GetDataTable, but the result is a clsDsiRequestPicking
        ' data set.
        Dim dsiRequestPicking As clsDsiRequestPicking

        Try
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiRequestPicking = New clsDsiRequestPicking
                    ' Rows go into the data set's table named "iRequestPicking". Fill uses that
                    ' table if the typed data set defines it, and creates it under that name if
                    ' not. Callers read the rows through that table name.
                    sdaAdapter.Fill(dsiRequestPicking, "iRequestPicking")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message prefix names GetDataSet, so callers can tell data-set failures apart
            ' from table failures.
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dsiRequestPicking

    End Function


    ''' <summary>
    ''' Retrieve all rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <returns>A <c>clsDsiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection) As clsDsiRequestPicking
        ' Same flow as GetDataSet, with the caller's sort expression appended.
        Dim dsiRequestPicking As clsDsiRequestPicking

        Try
            ' strOrderBy follows ORDER BY directly with no checking. For example, "[JobID],
            ' [RequestPickingDate]" sorts by job and then by date.
            Dim strSelect As String = "SELECT " & _
                    "[RequestPickingID], " & _
                    "[JobID], " & _
                    "[TaskID], " & _
                    "[ItemID], " & _
                    "[RequestPickingDate], " & _
                    "[RequestPickingNote], " & _
                    "[RequestPickingRequiredDate], " & _
                    "[RequestPickingQuantity], " & _
                    "[RequestPickingRequestedBy], " & _
                    "[RequestPickingPickedBy], " & _
                    "[RequestPickingQtyPicked], " & _
                    "[RequestPickingCompleteDate], " & _
                    "[RequestPickingCourier], " & _
                    "[RequestPickingKey], " & _
                    "[RequestPickingIsComplete] " & _
                    "FROM [iRequestPicking] ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiRequestPicking = New clsDsiRequestPicking
                    ' The sorted rows fill the same "iRequestPicking" table name as the unsorted
                    ' version, so callers read both results the same way.
                    sdaAdapter.Fill(dsiRequestPicking, "iRequestPicking")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dsiRequestPicking

    End Function

#End Region

#Region "GetDataSet - Param Array"

    ''' <summary>
    ''' Retrieve selected rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns>A <c>clsDsiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking
        ' Same WHERE building as the parameter-array GetDataTable, but the result is a data set.
        Dim dsiRequestPicking As clsDsiRequestPicking

        Try
            Dim alstrWhere As New List(Of String)

            Dim strSelect As String = "SELECT " & _
                 "[RequestPickingID], " & _
                 "[JobID], " & _
                 "[TaskID], " & _
                 "[ItemID], " & _
                 "[RequestPickingDate], " & _
                 "[RequestPickingNote], " & _
                 "[RequestPickingRequiredDate], " & _
                 "[RequestPickingQuantity], " & _
                 "[RequestPickingRequestedBy], " & _
                 "[RequestPickingPickedBy], " & _
                 "[RequestPickingQtyPicked], " & _
                 "[RequestPickingCompleteDate], " & _
                 "[RequestPickingCourier], " & _
                 "[RequestPickingKey], " & _
                 "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            ' Each parameter becomes an equality condition on the column of the same name, with no
            ' LIKE handling in this method. An empty array returns every row.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Because this exception is raised inside the Try, it is rewrapped below with
                    ' the GetDataSet prefix.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                alstrWhere.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiRequestPicking = New clsDsiRequestPicking
                    ' All filtered rows go into the "iRequestPicking" table of a new data set.
                    ' That table is empty when nothing matches.
                    sdaAdapter.Fill(dsiRequestPicking, "iRequestPicking")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        Return dsiRequestPicking

    End Function

    ''' <summary>
    ''' Retrieve selected rows of data from [iRequestPicking].
    ''' </summary>
    ''' <param name="scConnection">A <c>SqlConnection</c> to the data store.</param>
    ''' <param name="aspParams">An array of <c>SqlParameter</c> objects.</param>
    ''' <returns>A <c>clsDsiRequestPicking</c> object containing the selected data.</returns>
    Friend Shared Function GetDataSetSort( _
    ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDsiRequestPicking
        Dim dsiRequestPicking As clsDsiRequestPicking

        Try
            ' Same WHERE building as the parameter-array GetDataSet, followed by a sort.
            Dim alstrWhere As New List(Of String)

            Dim strSelect As String = "SELECT " & _
                 "[RequestPickingID], " & _
                 "[JobID], " & _
                 "[TaskID], " & _
                 "[ItemID], " & _
                 "[RequestPickingDate], " & _
                 "[RequestPickingNote], " & _
                 "[RequestPickingRequiredDate], " & _
                 "[RequestPickingQuantity], " & _
                 "[RequestPickingRequestedBy], " & _
                 "[RequestPickingPickedBy], " & _
                 "[RequestPickingQtyPicked], " & _
                 "[RequestPickingCompleteDate], " & _
                 "[RequestPickingCourier], " & _
                 "[RequestPickingKey], " & _
                 "[RequestPickingIsComplete] " & _
                "FROM [iRequestPicking]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                alstrWhere.Add("[" & _
                    spParam.ParameterName.Trim("@"c) & "] = " & _
                    spParam.ParameterName)
            Next
            If alstrWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If
            ' ORDER BY must come after the WHERE clause. With "@TaskID" and
            ' "[RequestPickingQuantity] DESC", the query ends "WHERE [TaskID] = @TaskID ORDER BY
            ' [RequestPickingQuantity] DESC".
            strSelect &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSelect, scConnection)
                ' The caller's parameter objects supply the values for the placeholders, so the
                ' same rule of passing new SqlParameter objects on each call applies.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsiRequestPicking = New clsDsiRequestPicking
                    sdaAdapter.Fill(dsiRequestPicking, "iRequestPicking")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " & _
                ex.Message, ex)

        End Try

        ' The caller receives the data set and reads the rows from its "iRequestPicking" table.
        Return dsiRequestPicking

    End Function

#End Region

#End Region

End Class

#End Region
