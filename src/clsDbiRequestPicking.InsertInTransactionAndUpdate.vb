' Inserts and updates rows of the iRequestPicking table through parameterised SQL. The two Insert
' overloads run on a connection and transaction the caller supplies and never open, commit, roll
' back or close them, so they can be combined with other writes in one unit of work. The two
' Update overloads instead open their own connection from gConnectionString and run outside any
' caller transaction. In every method a Nothing string or an empty nullable becomes DBNull.Value,
' exactly one statement is executed, and any failure other than ThreadAbortException is rethrown
' as an ApplicationException that keeps the original as its inner exception.
Imports System.Data.Sql
Imports System.Data.SqlClient

#Region "RequestPicking Class"

''' <summary>
'''   Data access methods for table "iRequestPicking".
''' </summary>
Partial Friend NotInheritable Class clsDbiRequestPicking

    ''' <summary>
    ''' Adds one row under a key generated here and returns that key, so the caller can link other
    ''' rows to it inside the same transaction. The connection must already be open and
    ''' stTransaction must belong to it. Whether the row is kept depends entirely on the caller
    ''' committing or rolling back afterwards.
    ''' </summary>
    Friend Shared Function Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal decJobID As Decimal?, _
    ByVal guidTaskID As Guid?, _
    ByVal decItemID As Decimal?, _
    ByVal dtRequestPickingDate As Date?, _
    ByVal strRequestPickingNote As String, _
    ByVal dtRequestPickingRequiredDate As Date?, _
    ByVal intRequestPickingQuantity As Int32?, _
    ByVal decRequestPickingRequestedBy As Decimal?, _
    ByVal decRequestPickingPickedBy As Decimal?, _
    ByVal strRequestPickingQtyPicked As String, _
    ByVal dtRequestPickingCompleteDate As Date?, _
    ByVal strRequestPickingCourier As String, _
    ByVal guidRequestPickingKey As Guid?, _
    ByVal blnRequestPickingIsComplete As Boolean? _
    ) As Guid

        ' The fifteen column names and the fifteen @ placeholders must stay paired in the same
        ' order. SqlClient binds parameters by name, so each placeholder here must also match a
        ' name added below, though the Add calls themselves may be in any order.
        Const strSqlCommand As String = _
            "INSERT INTO [iRequestPicking] " & _
            "([RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]) " & _
            "VALUES " & _
            "(@RequestPickingID, @JobID, @TaskID, @ItemID, @RequestPickingDate, @RequestPickingNote, @RequestPickingRequiredDate, @RequestPickingQuantity, @RequestPickingRequestedBy, @RequestPickingPickedBy, @RequestPickingQtyPicked, @RequestPickingCompleteDate, @RequestPickingCourier, @RequestPickingKey, @RequestPickingIsComplete)"

        Try
            ' The key is created on the client before the command runs, so no read-back query is
            ' needed to learn it. If the insert fails, this value is dropped because the method
            ' throws instead of returning.
            Dim guidReturnID As Guid = Guid.NewGuid

            ' Passing stTransaction enlists the command in the caller's transaction. The Using
            ' block disposes only the command and leaves the connection and transaction to the
            ' caller.
            Using cmdCommand As New SqlCommand( _
            strSqlCommand, scConnection, stTransaction)

                With cmdCommand
                    ' The primary key is the only parameter with no NULL branch, because it is
                    ' always the freshly generated GUID.
                    .Parameters.Add("@RequestPickingID", SqlDbType.UniqueIdentifier).Value = guidReturnID
                    ' Each nullable follows the same pattern: an empty value sends DBNull.Value,
                    ' and anything else is boxed as its underlying value. For example, decJobID =
                    ' 42D sends 42 as a Decimal parameter.
                    If Not decJobID.HasValue Then
                        .Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not guidTaskID.HasValue Then
                        .Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        .Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If
                    If Not decItemID.HasValue Then
                        .Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    If Not dtRequestPickingDate.HasValue Then
                        .Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = dtRequestPickingDate
                    End If
                    ' Strings are tested only for Nothing, so a zero-length string is written
                    ' as-is rather than as NULL. No Size is set, so SqlClient infers the NVarChar
                    ' length from the value.
                    If strRequestPickingNote Is Nothing Then
                        .Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = strRequestPickingNote
                    End If
                    If Not dtRequestPickingRequiredDate.HasValue Then
                        .Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = dtRequestPickingRequiredDate
                    End If
                    If Not intRequestPickingQuantity.HasValue Then
                        .Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = intRequestPickingQuantity
                    End If
                    If Not decRequestPickingRequestedBy.HasValue Then
                        .Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = decRequestPickingRequestedBy
                    End If
                    If Not decRequestPickingPickedBy.HasValue Then
                        .Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = decRequestPickingPickedBy
                    End If
                    ' The picked quantity is sent as NVarChar text, unlike the Int32 requested
                    ' quantity. Nothing here checks that it holds a number.
                    If strRequestPickingQtyPicked Is Nothing Then
                        .Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = strRequestPickingQtyPicked
                    End If
                    If Not dtRequestPickingCompleteDate.HasValue Then
                        .Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = dtRequestPickingCompleteDate
                    End If
                    If strRequestPickingCourier Is Nothing Then
                        .Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = strRequestPickingCourier
                    End If
                    If Not guidRequestPickingKey.HasValue Then
                        .Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = guidRequestPickingKey
                    End If
                    If Not blnRequestPickingIsComplete.HasValue Then
                        .Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        ' SqlDbType.Bit stores True as 1 and False as 0.
                        .Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = blnRequestPickingIsComplete
                    End If
                    ' The affected-row count returned here is ignored. A failure shows up only as
                    ' an exception, which the handlers below wrap.
                    .ExecuteNonQuery()
                End With

            End Using

            ' This is reached only after ExecuteNonQuery succeeded and the command was disposed,
            ' so the returned key always refers to a row written within the caller's transaction.
            Return guidReturnID

        Catch exThreadEx As Threading.ThreadAbortException
            ' This rethrows unchanged, which keeps the abort from being wrapped into an
            ' ApplicationException by the general handler below.
            Throw

        Catch exProjectEx As Exception
            ' Callers receive an ApplicationException rather than the SqlException. Code that
            ' needs the database error number must therefore look at InnerException.
            Throw New System.ApplicationException( _
                "clsDbiRequestPicking.Insert: " & _
                "Error inserting record to table ""iRequestPicking"": " & _
                exProjectEx.Message, exProjectEx)

        End Try

    End Function

    ''' <summary>
    ''' This overload is the same as the function above, except that the caller supplies the key and
    ''' nothing is returned. Nothing here checks that the key is unused, so a clash surfaces only as
    ''' whatever error the database raises, wrapped below.
    ''' </summary>
    Friend Shared Sub Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidRequestPickingID As Guid, _
    ByVal decJobID As Decimal?, _
    ByVal guidTaskID As Guid?, _
    ByVal decItemID As Decimal?, _
    ByVal dtRequestPickingDate As Date?, _
    ByVal strRequestPickingNote As String, _
    ByVal dtRequestPickingRequiredDate As Date?, _
    ByVal intRequestPickingQuantity As Int32?, _
    ByVal decRequestPickingRequestedBy As Decimal?, _
    ByVal decRequestPickingPickedBy As Decimal?, _
    ByVal strRequestPickingQtyPicked As String, _
    ByVal dtRequestPickingCompleteDate As Date?, _
    ByVal strRequestPickingCourier As String, _
    ByVal guidRequestPickingKey As Guid?, _
    ByVal blnRequestPickingIsComplete As Boolean? _
    )

        ' This is the same statement text as in the key-generating overload, so the two must be
        ' edited together whenever a column changes.
        Const strSqlCommand As String = _
            "INSERT INTO [iRequestPicking] " & _
            "([RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete]) " & _
            "VALUES " & _
            "(@RequestPickingID, @JobID, @TaskID, @ItemID, @RequestPickingDate, @RequestPickingNote, @RequestPickingRequiredDate, @RequestPickingQuantity, @RequestPickingRequestedBy, @RequestPickingPickedBy, @RequestPickingQtyPicked, @RequestPickingCompleteDate, @RequestPickingCourier, @RequestPickingKey, @RequestPickingIsComplete)"

        Try

            Using cmdCommand As New SqlCommand( _
            strSqlCommand, scConnection, stTransaction)

                With cmdCommand
                    ' The caller's key is sent exactly as given, with no NULL branch.
                    .Parameters.Add("@RequestPickingID", SqlDbType.UniqueIdentifier).Value = guidRequestPickingID
                    If Not decJobID.HasValue Then
                        .Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not guidTaskID.HasValue Then
                        .Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        .Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If
                    If Not decItemID.HasValue Then
                        .Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    If Not dtRequestPickingDate.HasValue Then
                        .Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = dtRequestPickingDate
                    End If
                    If strRequestPickingNote Is Nothing Then
                        .Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = strRequestPickingNote
                    End If
                    If Not dtRequestPickingRequiredDate.HasValue Then
                        .Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = dtRequestPickingRequiredDate
                    End If
                    If Not intRequestPickingQuantity.HasValue Then
                        .Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = intRequestPickingQuantity
                    End If
                    If Not decRequestPickingRequestedBy.HasValue Then
                        .Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = decRequestPickingRequestedBy
                    End If
                    If Not decRequestPickingPickedBy.HasValue Then
                        .Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = decRequestPickingPickedBy
                    End If
                    If strRequestPickingQtyPicked Is Nothing Then
                        .Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = strRequestPickingQtyPicked
                    End If
                    If Not dtRequestPickingCompleteDate.HasValue Then
                        .Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = dtRequestPickingCompleteDate
                    End If
                    If strRequestPickingCourier Is Nothing Then
                        .Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = strRequestPickingCourier
                    End If
                    If Not guidRequestPickingKey.HasValue Then
                        .Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = guidRequestPickingKey
                    End If
                    If Not blnRequestPickingIsComplete.HasValue Then
                        .Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        .Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = blnRequestPickingIsComplete
                    End If
                    ' This runs within the caller's transaction. As in the other overload, the
                    ' affected-row count is discarded.
                    .ExecuteNonQuery()
                End With

            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw

        Catch exProjectEx As Exception
            ' The message prefix matches the other Insert overload, so log text alone does not
            ' tell the two apart.
            Throw New System.ApplicationException( _
                "clsDbiRequestPicking.Insert: " & _
                "Error inserting record to table ""iRequestPicking"": " & _
                exProjectEx.Message, exProjectEx)

        End Try

    End Sub

    ''' <summary>
    ''' Overwrites every non-key column of the row matching guidRequestPickingID. A Nothing argument
    ''' clears that column to NULL instead of leaving it unchanged, so for partial changes use the
    ''' ParamArray overload. This runs on its own connection, so it cannot join a transaction opened
    ''' for the Insert methods. If no row has this ID, nothing is changed and no error is raised.
    ''' </summary>
    Friend Overloads Shared Sub Update( _
    ByVal guidRequestPickingID As Guid, _
    ByVal decJobID As Decimal?, _
    ByVal guidTaskID As Guid?, _
    ByVal decItemID As Decimal?, _
    ByVal dtRequestPickingDate As Date?, _
    ByVal strRequestPickingNote As String, _
    ByVal dtRequestPickingRequiredDate As Date?, _
    ByVal intRequestPickingQuantity As Int32?, _
    ByVal decRequestPickingRequestedBy As Decimal?, _
    ByVal decRequestPickingPickedBy As Decimal?, _
    ByVal strRequestPickingQtyPicked As String, _
    ByVal dtRequestPickingCompleteDate As Date?, _
    ByVal strRequestPickingCourier As String, _
    ByVal guidRequestPickingKey As Guid?, _
    ByVal blnRequestPickingIsComplete As Boolean? _
    )

        ' RequestPickingID appears only in the WHERE clause, so this statement can never change a
        ' row's key.
        Const strSqlCommand As String = _
            "UPDATE [iRequestPicking] " & _
            "SET [JobID] = @JobID, [TaskID] = @TaskID, [ItemID] = @ItemID, [RequestPickingDate] = @RequestPickingDate, [RequestPickingNote] = @RequestPickingNote, [RequestPickingRequiredDate] = @RequestPickingRequiredDate, [RequestPickingQuantity] = @RequestPickingQuantity, [RequestPickingRequestedBy] = @RequestPickingRequestedBy, [RequestPickingPickedBy] = @RequestPickingPickedBy, [RequestPickingQtyPicked] = @RequestPickingQtyPicked, [RequestPickingCompleteDate] = @RequestPickingCompleteDate, [RequestPickingCourier] = @RequestPickingCourier, [RequestPickingKey] = @RequestPickingKey, [RequestPickingIsComplete] = @RequestPickingIsComplete " & _
            "WHERE [RequestPickingID] = @RequestPickingID"

        Try

            ' A new connection is opened for each call. The Using block ensures it is disposed
            ' even when the command throws.
            Using cnDbConnection As New SqlConnection( _
            gConnectionString)

                ' The connection must be open before ExecuteNonQuery, because SqlCommand does not
                ' open it on its own.
                cnDbConnection.Open()

                Using cmdCommand As New SqlCommand( _
                strSqlCommand, cnDbConnection)

                    With cmdCommand
                        ' @RequestPickingID feeds only the WHERE clause, while the remaining
                        ' parameters feed the SET list.
                        .Parameters.Add( _
                            "@RequestPickingID", SqlDbType.UniqueIdentifier).Value = guidRequestPickingID
                        ' This uses the same null mapping as Insert: an empty nullable becomes
                        ' DBNull.Value, so the column is cleared rather than skipped.
                        If Not decJobID.HasValue Then
                            .Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                        End If
                        If Not guidTaskID.HasValue Then
                            .Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                        Else
                            .Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                        End If
                        If Not decItemID.HasValue Then
                            .Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                        End If
                        If Not dtRequestPickingDate.HasValue Then
                            .Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingDate", SqlDbType.DateTime).Value = dtRequestPickingDate
                        End If
                        ' A Nothing note clears the column, while a zero-length string stores an
                        ' empty value.
                        If strRequestPickingNote Is Nothing Then
                            .Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingNote", SqlDbType.NVarChar).Value = strRequestPickingNote
                        End If
                        If Not dtRequestPickingRequiredDate.HasValue Then
                            .Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingRequiredDate", SqlDbType.DateTime).Value = dtRequestPickingRequiredDate
                        End If
                        If Not intRequestPickingQuantity.HasValue Then
                            .Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingQuantity", SqlDbType.Int).Value = intRequestPickingQuantity
                        End If
                        If Not decRequestPickingRequestedBy.HasValue Then
                            .Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingRequestedBy", SqlDbType.Decimal).Value = decRequestPickingRequestedBy
                        End If
                        If Not decRequestPickingPickedBy.HasValue Then
                            .Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingPickedBy", SqlDbType.Decimal).Value = decRequestPickingPickedBy
                        End If
                        If strRequestPickingQtyPicked Is Nothing Then
                            .Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingQtyPicked", SqlDbType.NVarChar).Value = strRequestPickingQtyPicked
                        End If
                        If Not dtRequestPickingCompleteDate.HasValue Then
                            .Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingCompleteDate", SqlDbType.DateTime).Value = dtRequestPickingCompleteDate
                        End If
                        If strRequestPickingCourier Is Nothing Then
                            .Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingCourier", SqlDbType.NVarChar).Value = strRequestPickingCourier
                        End If
                        If Not guidRequestPickingKey.HasValue Then
                            .Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingKey", SqlDbType.UniqueIdentifier).Value = guidRequestPickingKey
                        End If
                        If Not blnRequestPickingIsComplete.HasValue Then
                            .Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = DBNull.Value
                        Else
                            .Parameters.Add("@RequestPickingIsComplete", SqlDbType.Bit).Value = blnRequestPickingIsComplete
                        End If
                        ' The row count is ignored, so a missing ID and a successful update look
                        ' the same to the caller.
                        .ExecuteNonQuery()
                    End With

                End Using

                ' The connection is closed explicitly on the success path. On the failure path,
                ' the Using block's Dispose closes it instead.
                cnDbConnection.Close()

            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw

        Catch exProjectEx As Exception
            ' This wraps the failure the same way as Insert, but with the Update prefix and
            ' wording.
            Throw New System.ApplicationException( _
                "clsDbiRequestPicking.Update: " & _
                "Error updating record in table ""iRequestPicking"": " & _
                exProjectEx.Message, exProjectEx)

        End Try

    End Sub

    Friend Overloads Shared Sub Update( _
    ByVal guidRequestPickingID As Guid, _
    ByVal ParamArray aspParams() As SqlParameter _
    )

        ' This collects one "[Column] = @Column" fragment per parameter, in the order the
        ' parameters were passed.
        Dim strLstSetFields As New List(Of String)
        Dim strSqlCommand As String

        Try

            ' With no parameters the list stays empty and the text becomes "SET  WHERE", which the
            ' server rejects. That error reaches the caller wrapped like any other failure.
            For Each spParam As SqlParameter In aspParams
                ' The name check runs before any connection is opened. Its ApplicationException is
                ' thrown inside the Try, so the general handler wraps it again, and the final
                ' message carries the Update prefix followed by this text.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' TrimStart removes every leading @, then the bare name is bracketed as the
                ' column. For example, "@RequestPickingCourier" gives "[RequestPickingCourier] =
                ' @RequestPickingCourier".
                strLstSetFields.Add("[" & _
                    spParam.ParameterName.TrimStart("@".ToCharArray) & _
                    "] = " & spParam.ParameterName)
            Next

            ' The fragments are joined with ", ". The key is always matched through the
            ' @RequestPickingID parameter added to the command below.
            strSqlCommand = _
                "UPDATE [iRequestPicking] SET " & _
                String.Join(", ", strLstSetFields.ToArray) & _
                " WHERE [RequestPickingID] = @RequestPickingID"

            ' Like the full Update, this opens its own connection, so it takes part in no caller
            ' transaction.
            Using cnDbConnection As New SqlConnection( _
            gConnectionString)

                cnDbConnection.Open()

                Using cmdCommand As New SqlCommand( _
                strSqlCommand, cnDbConnection)

                    ' The key parameter is added first, then the caller's parameters, so every
                    ' name in the generated text has a matching parameter.
                    cmdCommand.Parameters.Add( _
                        "@RequestPickingID", SqlDbType.UniqueIdentifier).Value = guidRequestPickingID
                    ' AddRange attaches the caller's SqlParameter objects themselves. A
                    ' SqlParameter can belong to only one parameter collection, so reusing the
                    ' same objects on another command while this one exists raises an error.
                    cmdCommand.Parameters.AddRange(aspParams)
                    ' As in the full Update, the row count is ignored, so an unmatched ID passes
                    ' silently.
                    cmdCommand.ExecuteNonQuery()

                End Using

                cnDbConnection.Close()

            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw

        Catch exProjectEx As Exception
            ' Name-check failures and database errors both arrive here, and both are returned as
            ' one ApplicationException with the original kept as InnerException.
            Throw New System.ApplicationException( _
                "clsDbiRequestPicking.Update: " & _
                "Error updating record in table ""iRequestPicking"": " & _
                exProjectEx.Message, exProjectEx)

        End Try

    End Sub

End Class

#End Region
